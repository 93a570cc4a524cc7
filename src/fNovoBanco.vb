''' <summary>
''' Lets the user create a new, empty SQL Server Compact database file and then hands it to the main
''' form to open. The user picks a target path through a save dialog, because the path box rejects
''' typing. The user may enter a password, can tick encryption only while a password is present, and
''' picks a locale identifier (LCID) from a list filled on load. On confirm, these values are built
''' into a connection string for SqlCeEngine, any file already at the path is removed, the database
''' is created, and fMain.OpenSDF opens it before the form closes. Any failure shows one error
''' message and leaves the form open, while cancel, Escape and F10 just close it.
''' </summary>
Public Class fNovoBanco

    ''' <summary>
    ''' Creates the database from the current inputs in a fixed order: read the chosen locale, clear
    ''' the target path, create the file, open it through the main form, then close. Me.Close sits
    ''' after OpenSDF inside the Try, so the form closes only when every earlier step succeeded.
    ''' </summary>
    Private Sub bCreateOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCreateOK.Click
        ' The selected list entry keeps its numeric value in Valor, and casting it to Integer
        ' gives the LCID used below: "English - United States" yields 1033 and "General" yields 0.
        ' This line runs before the Try, so it depends on an entry being selected, which
        ' CarregaLanguage arranges when the form loads.
        Dim lcid As Integer = CType(CType(mLanguage.Items(mLanguage.SelectedIndex), MeuItemData).Valor, Integer)
        Try
            ' Kill removes a file already at the chosen path, so CreateDatabase writes a fresh
            ' file there rather than meeting an existing one.
            If IO.File.Exists(mPath.Text) Then Kill(mPath.Text)

            ' Each optional part is appended only when it applies. An empty password adds nothing,
            ' an LCID of 0 ("General") adds nothing, and the encrypt clause appears only when the
            ' box is ticked, which mPassword_TextChanged permits only alongside a password.
            ' Example: path C:\d.sdf, password pw, locale 1033 and encrypt ticked give "Data
            ' Source=C:\d.sdf;password=pw;LCID=1033;Encrypt = TRUE". With an empty password and
            ' "General", the string is just "Data Source=C:\d.sdf".
            Dim dbngine As New System.Data.SqlServerCe.SqlCeEngine("Data Source=" & mPath.Text & _
                  IIf(mPassword.Text.Length = 0, "", ";password=" & mPassword.Text) & _
                  IIf(lcid = 0, "", ";LCID=" & lcid) & _
                  IIf(mEncrypt.Checked = False, "", ";Encrypt = TRUE"))
            ' CreateDatabase writes the new file using the settings in the connection string
            ' above. A SqlCeException raised here is caught below and shown as the common error
            ' message.
            dbngine.CreateDatabase()

            ' The main form opens the file just created, given the same path and the trimmed
            ' password text, so the new database is ready to use once this form is gone.
            fMain.OpenSDF(mPath.Text, mPassword.Text.Trim)
            ' Reached only after creation and opening both succeeded. On any exception control
            ' jumps to a handler instead, so the dialog stays open with the user's path, password
            ' and locale still filled in.
            Me.Close()
        Catch x As MissingMethodException
            ' All three handlers show the same message, Erro(7), with the application name as
            ' caption, so the user sees one error whatever the cause.
            ' MessageBoxOptions.DefaultDesktopOnly puts the box on the active desktop rather than
            ' owning it to this form.
            MessageBox.Show(Erro(7), gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly, False)
        Catch x As System.Data.SqlServerCe.SqlCeException
            ' SqlCeException covers failures reported by the database engine itself, for example a
            ' connection string value it rejects or a file it cannot write.
            MessageBox.Show(Erro(7), gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly, False)
        Catch x As Exception
            ' Catch-all for anything else thrown in the Try, such as an IO failure from Kill when
            ' the existing file is held open elsewhere.
            MessageBox.Show(Erro(7), gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly, False)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form without creating anything. It is also reached from the keyboard through
    ''' fNovoBanco_KeyDown.
    ''' </summary>
    Private Sub bCreateCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bCreateCancel.Click
        Me.Close()
    End Sub

    Private Sub fNovoBanco_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' Either F10 or Escape forwards to the cancel handler. The KeyEventArgs is passed as its
        ' EventArgs, which that handler does not read.
        If e.KeyCode = Keys.F10 Or e.KeyCode = Keys.Escape Then
            bCreateCancel_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Sets the caption from the application name plus a fixed suffix, then fills the locale list
    ''' so a selection exists before the create button is used.
    ''' </summary>
    Private Sub fNovoBanco_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = gNomeAplicativo & "    [Create Database]"
        CarregaLanguage()
    End Sub

    ''' <summary>
    ''' Fills the locale combo with one MeuItemData per entry, pairing a numeric LCID value with a
    ''' display label, and selects "General" at the end. It is public, and each call rebuilds the
    ''' whole list, so calling it again resets the user's choice to "General".
    ''' </summary>
    Public Sub CarregaLanguage()
        ' Clearing first keeps a repeated call from duplicating every entry.
        mLanguage.Items.Clear()

        ' The 0 entry is the special case: bCreateOK_Click leaves the LCID clause out of the
        ' connection string for it, so the engine uses its default locale.
        mLanguage.Items.Add(New MeuItemData(0, "General"))
        ' For each remaining entry, the first constructor argument is the value that becomes
        ' "LCID=..." in the connection string, and the second is only what the user sees in the
        ' list.
        mLanguage.Items.Add(New MeuItemData(1078, "Afrikaans - South Africa"))
        mLanguage.Items.Add(New MeuItemData(1052, "Albanian - Albania"))
        mLanguage.Items.Add(New MeuItemData(1118, "Amharic - Ethiopia"))
        mLanguage.Items.Add(New MeuItemData(1025, "Arabic - Saudi Arabia"))
        mLanguage.Items.Add(New MeuItemData(5121, "Arabic - Algeria"))
        mLanguage.Items.Add(New MeuItemData(15361, "Arabic - Bahrain"))
        mLanguage.Items.Add(New MeuItemData(3073, "Arabic - Egypt"))
        mLanguage.Items.Add(New MeuItemData(2049, "Arabic - Iraq"))
        mLanguage.Items.Add(New MeuItemData(11265, "Arabic - Jordan"))
        mLanguage.Items.Add(New MeuItemData(13313, "Arabic - Kuwait"))
        mLanguage.Items.Add(New MeuItemData(12289, "Arabic - Lebanon"))
        mLanguage.Items.Add(New MeuItemData(4097, "Arabic - Libya"))
        mLanguage.Items.Add(New MeuItemData(6145, "Arabic - Morocco"))
        mLanguage.Items.Add(New MeuItemData(8193, "Arabic - Oman"))
        mLanguage.Items.Add(New MeuItemData(16385, "Arabic - Qatar"))
        mLanguage.Items.Add(New MeuItemData(10241, "Arabic - Syria"))
        mLanguage.Items.Add(New MeuItemData(7169, "Arabic - Tunisia"))
        mLanguage.Items.Add(New MeuItemData(14337, "Arabic - U.A.E."))
        mLanguage.Items.Add(New MeuItemData(9217, "Arabic - Yemen"))
        mLanguage.Items.Add(New MeuItemData(1067, "Armenian - Armenia"))
        mLanguage.Items.Add(New MeuItemData(1101, "Assamese"))
        mLanguage.Items.Add(New MeuItemData(2092, "Azeri (Cyrillic)"))
        mLanguage.Items.Add(New MeuItemData(1068, "Azeri (Latin)"))
        mLanguage.Items.Add(New MeuItemData(1069, "Basque"))
        mLanguage.Items.Add(New MeuItemData(1059, "Belarusian"))
        mLanguage.Items.Add(New MeuItemData(1093, "Bengali (India)"))
        mLanguage.Items.Add(New MeuItemData(2117, "Bengali (Bangladesh)"))
        mLanguage.Items.Add(New MeuItemData(5146, "Bosnian (Bosnia/Herzegovina)"))
        mLanguage.Items.Add(New MeuItemData(1026, "Bulgarian"))
        mLanguage.Items.Add(New MeuItemData(1109, "Burmese"))
        mLanguage.Items.Add(New MeuItemData(1027, "Catalan"))
        mLanguage.Items.Add(New MeuItemData(1116, "Cherokee - United States"))
        mLanguage.Items.Add(New MeuItemData(2052, "Chinese - People's Republic of China"))
        mLanguage.Items.Add(New MeuItemData(4100, "Chinese - Singapore"))
        mLanguage.Items.Add(New MeuItemData(1028, "Chinese - Taiwan"))
        mLanguage.Items.Add(New MeuItemData(3076, "Chinese - Hong Kong SAR"))
        mLanguage.Items.Add(New MeuItemData(5124, "Chinese - Macao SAR"))
        mLanguage.Items.Add(New MeuItemData(1050, "Croatian"))
        mLanguage.Items.Add(New MeuItemData(4122, "Croatian (Bosnia/Herzegovina)"))
        mLanguage.Items.Add(New MeuItemData(1029, "Czech"))
        mLanguage.Items.Add(New MeuItemData(1030, "Danish"))
        mLanguage.Items.Add(New MeuItemData(1125, "Divehi"))
        mLanguage.Items.Add(New MeuItemData(1043, "Dutch - Netherlands"))
        mLanguage.Items.Add(New MeuItemData(2067, "Dutch - Belgium"))
        mLanguage.Items.Add(New MeuItemData(1126, "Edo"))
        mLanguage.Items.Add(New MeuItemData(1033, "English - United States"))
        mLanguage.Items.Add(New MeuItemData(2057, "English - United Kingdom"))
        mLanguage.Items.Add(New MeuItemData(3081, "English - Australia"))
        mLanguage.Items.Add(New MeuItemData(10249, "English - Belize"))
        mLanguage.Items.Add(New MeuItemData(4105, "English - Canada"))
        mLanguage.Items.Add(New MeuItemData(9225, "English - Caribbean"))
        mLanguage.Items.Add(New MeuItemData(15369, "English - Hong Kong SAR"))
        mLanguage.Items.Add(New MeuItemData(16393, "English - India"))
        mLanguage.Items.Add(New MeuItemData(14345, "English - Indonesia"))
        mLanguage.Items.Add(New MeuItemData(6153, "English - Ireland"))
        mLanguage.Items.Add(New MeuItemData(8201, "English - Jamaica"))
        mLanguage.Items.Add(New MeuItemData(17417, "English - Malaysia"))
        mLanguage.Items.Add(New MeuItemData(5129, "English - New Zealand"))
        mLanguage.Items.Add(New MeuItemData(13321, "English - Philippines"))
        mLanguage.Items.Add(New MeuItemData(18441, "English - Singapore"))
        mLanguage.Items.Add(New MeuItemData(7177, "English - South Africa"))
        mLanguage.Items.Add(New MeuItemData(11273, "English - Trinidad"))
        mLanguage.Items.Add(New MeuItemData(12297, "English - Zimbabwe"))
        mLanguage.Items.Add(New MeuItemData(1061, "Estonian"))
        mLanguage.Items.Add(New MeuItemData(1080, "Faroese"))
        mLanguage.Items.Add(New MeuItemData(1065, "Farsi"))
        mLanguage.Items.Add(New MeuItemData(1124, "Filipino"))
        mLanguage.Items.Add(New MeuItemData(1035, "Finnish"))
        mLanguage.Items.Add(New MeuItemData(1036, "French - France"))
        mLanguage.Items.Add(New MeuItemData(2060, "French - Belgium"))
        mLanguage.Items.Add(New MeuItemData(11276, "French - Cameroon"))
        mLanguage.Items.Add(New MeuItemData(3084, "French - Canada"))
        mLanguage.Items.Add(New MeuItemData(9228, "French - Democratic Rep. of Congo"))
        mLanguage.Items.Add(New MeuItemData(12300, "French - Cote d'Ivoire"))
        mLanguage.Items.Add(New MeuItemData(15372, "French - Haiti"))
        mLanguage.Items.Add(New MeuItemData(5132, "French - Luxembourg"))
        mLanguage.Items.Add(New MeuItemData(13324, "French - Mali"))
        mLanguage.Items.Add(New MeuItemData(6156, "French - Monaco"))
        mLanguage.Items.Add(New MeuItemData(14348, "French - Morocco"))
        mLanguage.Items.Add(New MeuItemData(58380, "French - North Africa"))
        mLanguage.Items.Add(New MeuItemData(8204, "French - Reunion"))
        mLanguage.Items.Add(New MeuItemData(10252, "French - Senegal"))
        mLanguage.Items.Add(New MeuItemData(4108, "French - Switzerland"))
        mLanguage.Items.Add(New MeuItemData(7180, "French - West Indies"))
        mLanguage.Items.Add(New MeuItemData(1122, "Frisian - Netherlands"))
        mLanguage.Items.Add(New MeuItemData(1127, "Fulfulde - Nigeria"))
        mLanguage.Items.Add(New MeuItemData(1071, "FYRO Macedonian"))
        mLanguage.Items.Add(New MeuItemData(2108, "Gaelic (Ireland)"))
        mLanguage.Items.Add(New MeuItemData(1084, "Gaelic (Scotland)"))
        mLanguage.Items.Add(New MeuItemData(1110, "Galician"))
        mLanguage.Items.Add(New MeuItemData(1079, "Georgian"))
        mLanguage.Items.Add(New MeuItemData(1031, "German - Germany"))
        mLanguage.Items.Add(New MeuItemData(3079, "German - Austria"))
        mLanguage.Items.Add(New MeuItemData(5127, "German - Liechtenstein"))
        mLanguage.Items.Add(New MeuItemData(4103, "German - Luxembourg"))
        mLanguage.Items.Add(New MeuItemData(2055, "German - Switzerland"))
        mLanguage.Items.Add(New MeuItemData(1032, "Greek"))
        mLanguage.Items.Add(New MeuItemData(1140, "Guarani - Paraguay"))
        mLanguage.Items.Add(New MeuItemData(1095, "Gujarati"))
        mLanguage.Items.Add(New MeuItemData(1128, "Hausa - Nigeria"))
        mLanguage.Items.Add(New MeuItemData(1141, "Hawaiian - United States"))
        mLanguage.Items.Add(New MeuItemData(1037, "Hebrew"))
        mLanguage.Items.Add(New MeuItemData(1081, "Hindi"))
        mLanguage.Items.Add(New MeuItemData(1038, "Hungarian"))
        mLanguage.Items.Add(New MeuItemData(1129, "Ibibio - Nigeria"))
        mLanguage.Items.Add(New MeuItemData(1039, "Icelandic"))
        mLanguage.Items.Add(New MeuItemData(1136, "Igbo - Nigeria"))
        mLanguage.Items.Add(New MeuItemData(1057, "Indonesian"))
        mLanguage.Items.Add(New MeuItemData(1117, "Inuktitut"))
        mLanguage.Items.Add(New MeuItemData(1040, "Italian - Italy"))
        mLanguage.Items.Add(New MeuItemData(2064, "Italian - Switzerland"))
        mLanguage.Items.Add(New MeuItemData(1041, "Japanese"))
        mLanguage.Items.Add(New MeuItemData(1099, "Kannada"))
        mLanguage.Items.Add(New MeuItemData(1137, "Kanuri - Nigeria"))
        mLanguage.Items.Add(New MeuItemData(2144, "Kashmiri"))
        mLanguage.Items.Add(New MeuItemData(1120, "Kashmiri (Arabic)"))
        mLanguage.Items.Add(New MeuItemData(1087, "Kazakh"))
        mLanguage.Items.Add(New MeuItemData(1107, "Khmer"))
        mLanguage.Items.Add(New MeuItemData(1111, "Konkani"))
        mLanguage.Items.Add(New MeuItemData(1042, "Korean"))
        mLanguage.Items.Add(New MeuItemData(1088, "Kyrgyz (Cyrillic)"))
        mLanguage.Items.Add(New MeuItemData(1108, "Lao"))
        mLanguage.Items.Add(New MeuItemData(1142, "Latin"))
        mLanguage.Items.Add(New MeuItemData(1062, "Latvian"))
        mLanguage.Items.Add(New MeuItemData(1063, "Lithuanian"))
        mLanguage.Items.Add(New MeuItemData(1086, "Malay - Malaysia"))
        mLanguage.Items.Add(New MeuItemData(2110, "Malay - Brunei Darussalam"))
        mLanguage.Items.Add(New MeuItemData(1100, "Malayalam"))
        mLanguage.Items.Add(New MeuItemData(1082, "Maltese"))
        mLanguage.Items.Add(New MeuItemData(1112, "Manipuri"))
        mLanguage.Items.Add(New MeuItemData(1153, "Maori - New Zealand"))
        mLanguage.Items.Add(New MeuItemData(1102, "Marathi"))
        mLanguage.Items.Add(New MeuItemData(1104, "Mongolian (Cyrillic)"))
        mLanguage.Items.Add(New MeuItemData(2128, "Mongolian (Mongolian)"))
        mLanguage.Items.Add(New MeuItemData(1121, "Nepali"))
        mLanguage.Items.Add(New MeuItemData(2145, "Nepali - India"))
        mLanguage.Items.Add(New MeuItemData(1044, "Norwegian (Bokmål)"))
        mLanguage.Items.Add(New MeuItemData(2068, "Norwegian (Nynorsk)"))
        mLanguage.Items.Add(New MeuItemData(1096, "Oriya"))
        mLanguage.Items.Add(New MeuItemData(1138, "Oromo"))
        mLanguage.Items.Add(New MeuItemData(1145, "Papiamentu"))
        mLanguage.Items.Add(New MeuItemData(1123, "Pashto"))
        mLanguage.Items.Add(New MeuItemData(1045, "Polish"))
        mLanguage.Items.Add(New MeuItemData(1046, "Portuguese - Brazil"))
        mLanguage.Items.Add(New MeuItemData(2070, "Portuguese - Portugal"))
        mLanguage.Items.Add(New MeuItemData(1094, "Punjabi"))
        mLanguage.Items.Add(New MeuItemData(2118, "Punjabi (Pakistan)"))
        mLanguage.Items.Add(New MeuItemData(1131, "Quecha - Bolivia"))
        mLanguage.Items.Add(New MeuItemData(2155, "Quecha - Ecuador"))
        mLanguage.Items.Add(New MeuItemData(3179, "Quecha - Peru"))
        mLanguage.Items.Add(New MeuItemData(1047, "Rhaeto-Romanic"))
        mLanguage.Items.Add(New MeuItemData(1048, "Romanian"))
        mLanguage.Items.Add(New MeuItemData(2072, "Romanian - Moldava"))
        mLanguage.Items.Add(New MeuItemData(1049, "Russian"))
        mLanguage.Items.Add(New MeuItemData(2073, "Russian - Moldava"))
        mLanguage.Items.Add(New MeuItemData(1083, "Sami (Lappish)"))
        mLanguage.Items.Add(New MeuItemData(1103, "Sanskrit"))
        mLanguage.Items.Add(New MeuItemData(1132, "Sepedi"))
        mLanguage.Items.Add(New MeuItemData(3098, "Serbian (Cyrillic)"))
        mLanguage.Items.Add(New MeuItemData(2074, "Serbian (Latin)"))
        mLanguage.Items.Add(New MeuItemData(1113, "Sindhi - India"))
        mLanguage.Items.Add(New MeuItemData(2137, "Sindhi - Pakistan"))
        mLanguage.Items.Add(New MeuItemData(1115, "Sinhalese - Sri Lanka"))
        mLanguage.Items.Add(New MeuItemData(1051, "Slovak"))
        mLanguage.Items.Add(New MeuItemData(1060, "Slovenian"))
        mLanguage.Items.Add(New MeuItemData(1143, "Somali"))
        mLanguage.Items.Add(New MeuItemData(1070, "Sorbian"))
        mLanguage.Items.Add(New MeuItemData(3082, "Spanish - Spain (Modern Sort)"))
        mLanguage.Items.Add(New MeuItemData(1034, "Spanish - Spain (Traditional Sort)"))
        mLanguage.Items.Add(New MeuItemData(11274, "Spanish - Argentina"))
        mLanguage.Items.Add(New MeuItemData(16394, "Spanish - Bolivia"))
        mLanguage.Items.Add(New MeuItemData(13322, "Spanish - Chile"))
        mLanguage.Items.Add(New MeuItemData(9226, "Spanish - Colombia"))
        mLanguage.Items.Add(New MeuItemData(5130, "Spanish - Costa Rica"))
        mLanguage.Items.Add(New MeuItemData(7178, "Spanish - Dominican Republic"))
        mLanguage.Items.Add(New MeuItemData(12298, "Spanish - Ecuador"))
        mLanguage.Items.Add(New MeuItemData(17418, "Spanish - El Salvador"))
        mLanguage.Items.Add(New MeuItemData(4106, "Spanish - Guatemala"))
        mLanguage.Items.Add(New MeuItemData(18442, "Spanish - Honduras"))
        mLanguage.Items.Add(New MeuItemData(58378, "Spanish - Latin America"))
        mLanguage.Items.Add(New MeuItemData(2058, "Spanish - Mexico"))
        mLanguage.Items.Add(New MeuItemData(19466, "Spanish - Nicaragua"))
        mLanguage.Items.Add(New MeuItemData(6154, "Spanish - Panama"))
        mLanguage.Items.Add(New MeuItemData(15370, "Spanish - Paraguay"))
        mLanguage.Items.Add(New MeuItemData(10250, "Spanish - Peru"))
        mLanguage.Items.Add(New MeuItemData(20490, "Spanish - Puerto Rico"))
        mLanguage.Items.Add(New MeuItemData(21514, "Spanish - United States"))
        mLanguage.Items.Add(New MeuItemData(14346, "Spanish - Uruguay"))
        mLanguage.Items.Add(New MeuItemData(8202, "Spanish - Venezuela"))
        mLanguage.Items.Add(New MeuItemData(1072, "Sutu"))
        mLanguage.Items.Add(New MeuItemData(1089, "Swahili"))
        mLanguage.Items.Add(New MeuItemData(1053, "Swedish"))
        mLanguage.Items.Add(New MeuItemData(2077, "Swedish - Finland"))
        mLanguage.Items.Add(New MeuItemData(1114, "Syriac"))
        mLanguage.Items.Add(New MeuItemData(1064, "Tajik"))
        mLanguage.Items.Add(New MeuItemData(1119, "Tamazight (Arabic)"))
        mLanguage.Items.Add(New MeuItemData(2143, "Tamazight (Latin)"))
        mLanguage.Items.Add(New MeuItemData(1097, "Tamil"))
        mLanguage.Items.Add(New MeuItemData(1092, "Tatar"))
        mLanguage.Items.Add(New MeuItemData(1098, "Telugu"))
        mLanguage.Items.Add(New MeuItemData(1054, "Thai"))
        mLanguage.Items.Add(New MeuItemData(2129, "Tibetan - Bhutan"))
        mLanguage.Items.Add(New MeuItemData(1105, "Tibetan - People's Republic of China"))
        mLanguage.Items.Add(New MeuItemData(2163, "Tigrigna - Eritrea"))
        mLanguage.Items.Add(New MeuItemData(1139, "Tigrigna - Ethiopia"))
        mLanguage.Items.Add(New MeuItemData(1073, "Tsonga"))
        mLanguage.Items.Add(New MeuItemData(1074, "Tswana"))
        mLanguage.Items.Add(New MeuItemData(1055, "Turkish"))
        mLanguage.Items.Add(New MeuItemData(1090, "Turkmen"))
        mLanguage.Items.Add(New MeuItemData(1152, "Uighur - China"))
        mLanguage.Items.Add(New MeuItemData(1058, "Ukrainian"))
        mLanguage.Items.Add(New MeuItemData(1056, "Urdu"))
        mLanguage.Items.Add(New MeuItemData(2080, "Urdu - India"))
        mLanguage.Items.Add(New MeuItemData(2115, "Uzbek (Cyrillic)"))
        mLanguage.Items.Add(New MeuItemData(1091, "Uzbek (Latin)"))
        mLanguage.Items.Add(New MeuItemData(1075, "Venda"))
        mLanguage.Items.Add(New MeuItemData(1066, "Vietnamese"))
        mLanguage.Items.Add(New MeuItemData(1106, "Welsh"))
        mLanguage.Items.Add(New MeuItemData(1076, "Xhosa"))
        mLanguage.Items.Add(New MeuItemData(1144, "Yi"))
        mLanguage.Items.Add(New MeuItemData(1085, "Yiddish"))
        mLanguage.Items.Add(New MeuItemData(1130, "Yoruba"))
        mLanguage.Items.Add(New MeuItemData(1077, "Zulu"))
        mLanguage.Items.Add(New MeuItemData(1279, "HID (Human Interface Device)"))

        ' FindStringExact matches the displayed text, so this relies on the 0 entry showing
        ' exactly "General". If that label is changed, this string must change with it, or nothing
        ' is selected and bCreateOK_Click cannot read a selection.
        mLanguage.SelectedIndex = mLanguage.FindStringExact("General")
    End Sub

    ''' <summary>
    ''' Sets the path only when the dialog returns OK. Cancelling the dialog keeps whatever path was
    ''' there before. Because typing into the path box is blocked, this dialog is how the path
    ''' normally gets filled.
    ''' </summary>
    Private Sub bChoicePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bChoicePath.Click
        If mFileCreate.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            mPath.Text = mFileCreate.FileName
        End If
    End Sub

    ''' <summary>
    ''' Marking every key press as handled stops typed characters from reaching the path box, so its
    ''' text comes from the file dialog.
    ''' </summary>
    Private Sub mPath_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mPath.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Ties the encryption option to the password. With an empty password the box is unticked and
    ''' disabled, so the Encrypt clause can only reach the connection string together with a
    ''' password clause.
    ''' </summary>
    Private Sub mPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mPassword.TextChanged
        If mPassword.Text.Length = 0 Then
            mEncrypt.Checked = False
            mEncrypt.Enabled = False
        Else
            ' Re-enabling does not tick the box. After clearing and retyping the password, the
            ' user must choose encryption again.
            mEncrypt.Enabled = True
        End If
    End Sub
End Class
