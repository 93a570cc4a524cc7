' Runs the main window of a tool for SQL Server Compact .sdf files. At load it checks a trial
' marker in the registry, then opens a file named on the command line; files can also be opened
' from the open dialog or by drag and drop. Its tables are listed, and work on a table is handed
' to other forms. OpenSDF is the one route by which a file becomes open, and it leaves the shared
' connection Conn closed, so later steps such as ListaTabelas and Menu_Drop open and close Conn
' around their own work. Choices reach other forms through globals: gNomeTabela holds a bracketed
' table name or is empty for a free query, gEditTableName holds the table to design or is empty
' for a new one, and gRDA selects remote data access.
Imports System.Data
Imports System.Data.SqlServerCe
Imports System.Windows.Forms
Imports System.Security.Permissions
Imports Microsoft.Win32

Public Class fMain

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Asks only when gQuestionaSaida is True. Answering No sets e.Cancel so the window stays open,
    ''' and Yes lets the close go on. With the flag False the form closes without any question.
    ''' </summary>
    Private Sub fMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If gQuestionaSaida = True Then
            If MessageBox.Show("Quit ?", gNomeAplicativo, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly) = Windows.Forms.DialogResult.Yes Then
            Else
                e.Cancel = True
            End If
        End If
    End Sub

    ' Capturando teclas teclas...
    Private Sub fMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' F4 opens a file, and F10 or Escape leave the application, the same as the Open and Quit
        ' buttons.
        If (e.KeyCode = Keys.F4) Then
            Menu_Open()
        ElseIf e.KeyCode = Keys.F10 Or e.KeyCode = Keys.Escape Then
            Menu_Exit()
        End If
    End Sub

    Private Sub fMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim iKey As String
        Dim wActive As Boolean
        Dim iaRegistry As RegistryKey

        Me.Text = gNomeAplicativo

        '---------------------------------------------------
        ' Verificação de validade do aplicativo trial
        '---------------------------------------------------
        wActive = True ' Não ativado
        ' The trial marker is a value named activewindows under this key. The key is opened for
        ' writing because the marker may be created below. Value names are compared in lower case,
        ' so any casing of the name counts as present.
        iaRegistry = Registry.LocalMachine.OpenSubKey("Software\microsoft\windows\currentversion\", True)

        For Each iKey In iaRegistry.GetValueNames
            If iKey.ToLower = "activewindows" Then wActive = False
        Next

        Dim wAviso As Boolean = False

        ' No marker means a first run. The marker is written, and wAviso stays False, so the
        ' serial form is shown below.
        If wActive = True Then
            Dim DataInicial As String = "8"
            Dim DataControl As String = Format(Date.Now.Year, "0000") & "-" & Format(Date.Now.Month, "00") & "-" & Format(Date.Now.Day, "00")
            Dim DataFinal As String = Format(Date.Now.Year, "0000") & "-" & Format(Date.Now.Month, "00") & "-" & Format(Date.Now.Day, "00")
            Dim WhereAm As String = "0"
            Dim wReg As String = "00000000000000000"
            ' The plain string passed to Encript is 39 characters long. DataInicial is at position
            ' 1, the two ten-character yyyy-MM-dd copies of today's date are at 2 to 11 and 12 to
            ' 21, WhereAm is at 22, and the 17-character wReg is at 23 to 39.
            iaRegistry.SetValue("activewindows", Encript(DataInicial & DataControl & DataFinal & WhereAm & wReg, 9))

        Else
            ' Checando se o aplicativo já foi registrado...
            Dim Resultado As String
            Dim Chk1_gResult As String
            Dim Chk2_gResult As String

            ' Character 1 of the result is compared with character 8 of the slice starting at 23,
            ' which is character 30 of the result (23 + 8 − 1). Only a match sets wAviso and skips
            ' the serial form.
            Resultado = Check_Register()
            Chk1_gResult = Mid(Resultado, 1, 1)
            Chk2_gResult = Mid(Resultado, 23, 17)

            If Chk1_gResult = Mid(Chk2_gResult, 8, 1) Then
                wAviso = True
            End If


        End If

        ' Reached on a first run and whenever the comparison above fails. If gTrialCancel is False
        ' once fSerial closes, the application is ended.
        If wAviso = False Then
            Dim fSer As New fSerial
            fSer.ShowDialog()
            If gTrialCancel = False Then
                Me.Menu_Exit()
            End If
        End If

        'Opções de linha de comando..
        Try
            ' The whole argument string is taken as one file path and no password is passed. Any
            ' other failure here says the file can not be open.
            Dim linhaComando As String = Command()

            Dim ArquivoSDF As String = ""
            Dim Senha As String = ""

            If linhaComando.Length > 0 Then
                ' Abertura direta do arquivo.
                ArquivoSDF = linhaComando
                ' The Boolean that OpenSDF returns is not checked here, because OpenSDF shows its
                ' own error messages.
                OpenSDF(ArquivoSDF, Senha)
            End If

        Catch
            MessageBox.Show(Erro(2), gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly, False)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the given .sdf to prove it can be reached, asking for a password as often as the file
    ''' needs one. It then closes Conn and fills the table list. On success it returns True with
    ''' gOpenFile, the status bar and the table buttons and menus set. On failure it shows an error
    ''' and returns False, with Conn and gRDAPWS as they were.
    ''' </summary>
    Public Function OpenSDF(ByVal pDatabase As String, ByVal pPassword As String) As Boolean

        Dim txtSenha As String = ""
        ' The open file's connection and password are kept, and a failed open puts them back.
        Dim lConnAberta As SqlCeConnection = Conn
        Dim lRDAPWSAberta As String = gRDAPWS
        gRDAPWS = ""

        ' An empty pPassword leaves txtSenha empty, so the first attempt connects with no
        ' password.
        If pPassword.Length > 0 Then
            txtSenha = pPassword
        End If

        ' Each pass builds a fresh connection from the current txtSenha. A successful Open reaches
        ' Exit Do. Only the password error loops back, through Continue Do, and only when fSenha
        ' returns OK.
        Do
            Conn = New SqlCeConnection("Data Source=" + pDatabase + ";password=" + txtSenha)

            Try
                Conn.Open()
                'Depois que abrir... armazena uma senha encriptada para ser usada nos processos de RDA.
                gRDAPWS = Encript(txtSenha, 9)

            Catch ExcSQL As SqlCeException
                ' Native errors 28609 and 25011 each show their own message, and 25028 asks for a
                ' password. Any other native error, or a cancelled password dialog, falls through
                ' to the restore below.
                If ExcSQL.NativeError = 28609 Then
                    MessageBox.Show(Erro(3), gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly, False)
                ElseIf ExcSQL.NativeError = 25011 Then
                    MessageBox.Show(Erro(4), gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly, False)
                ElseIf ExcSQL.NativeError = 25028 Then
                    Dim fSenha As New fSenha
                    If fSenha.ShowDialog(Me) = DialogResult.OK Then
                        ' The password is read from the dialog's Text property.
                        txtSenha = fSenha.Text
                        fSenha.Dispose()
                        fSenha = Nothing
                        Continue Do
                    End If
                End If

                ' The file that was open stays open.
                Conn = lConnAberta : gRDAPWS = lRDAPWSAberta
                Return False

            End Try

            Exit Do
        Loop

        ' The file was opened only to check it, so Conn stays closed between operations.
        Conn.Close()

        'Listando tabelas
        ListaTabelas()

        ' mTabelas_MouseDown checks that gStatusAbertura is 1 before it shows the table context
        ' menu.
        gStatusAbertura = 1

        ' The buttons that need an open file are enabled here and nowhere else in this form.
        bTables.Enabled = True
        bRefresh.Enabled = True
        bQuery.Enabled = True
        bView.Enabled = True
        bDrop.Enabled = True

        mMenu_NewTable.Enabled = True
        mMenu_Refresh.Enabled = True
        mMenu_QueryAnalyzer.Enabled = True

        mStatus_StatusConexao.Text = "Connected at " & pDatabase
        ' Menu_Open compares the picked file against gOpenFile to skip reopening the same file.
        gOpenFile = pDatabase
        mStatus_StatusConexao.ForeColor = Color.Blue

        Return True

    End Function

#End Region

#Region "Menu - About"

    '--------------------------------------------------------------------------------------
    ' Chamada do to formulario de Sobre
    '--------------------------------------------------------------------------------------
    Private Sub Show_About()
        Dim About As New fAbout
        About.ShowDialog(Me)
    End Sub

    ' Botão Sobre
    Private Sub bSobre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bSobre.Click
        Show_About()
    End Sub

    ' Menu Sobre...
    Private Sub mMenu_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mMenu_About.Click
        Show_About()
    End Sub

#End Region

#Region "Menu - Exit"

    ''' <summary>
    ''' Used by the Quit button, the exit menu, the F10 and Escape keys, and a failed trial check at
    ''' load.
    ''' </summary>
    Public Sub Menu_Exit()
        Application.Exit()
    End Sub

    ' Botão de saída
    Private Sub bQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bQuit.Click
        Menu_Exit()
    End Sub

    ' Menu de Saida
    Private Sub mMenu_Sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mMenu_Sair.Click
        Menu_Exit()
    End Sub
#End Region

#Region "Menu - New DB"

    ' Chamada do formulario de Create DB...
    Private Sub bNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bNew.Click
        New_Database()
    End Sub
    Private Sub mMenu_NewDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mMenu_NewDB.Click
        New_Database()
    End Sub

    ''' <summary>
    ''' Shows the create-database form modally. The new file is not opened afterwards.
    ''' </summary>
    Private Sub New_Database()
        Dim CreateDB As New fNovoBanco
        CreateDB.ShowDialog()
    End Sub

#End Region

#Region "Menu - Open DB"

    Private Sub bOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOpen.Click
        Menu_Open()
    End Sub

    ' Abertura de arquivo SDF
    Private Sub mMenu_OpenDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mMenu_OpenDB.Click
        Menu_Open()
    End Sub

    Public Sub Menu_Open()

        If mFile.ShowDialog(Me) = DialogResult.OK Then
            ' Picking the file that is already open does nothing. OpenSDF sets gOpenFile once a
            ' file has opened, whichever way it was opened.
            If mFile.FileName = gOpenFile Or mFile.FileName.Length = 0 Then
                Exit Sub
            End If
            OpenSDF(mFile.FileName, "")
        End If

    End Sub

#End Region

#Region "Menu - New / Edit Table"

    ''' <summary>
    ''' With a row selected, the structure form edits that table. With no selection, gEditTableName
    ''' is empty, the same value the New Table menus set.
    ''' </summary>
    Private Sub bTables_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bTables.Click
        If mTabelas.SelectedItems.Count > 0 Then
            gEditTableName = mTabelas.SelectedItems(0).Text
        Else
            gEditTableName = ""
        End If

        Table_Structure()
    End Sub

    Private Sub mMenu_NewTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mMenu_NewTable.Click
        gEditTableName = "" : Table_Structure()
    End Sub

    Private Sub mMenuTabela_NewTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mMenuTabela_NewTable.Click
        gEditTableName = "" : Table_Structure()
    End Sub

    ''' <summary>
    ''' SelectedItems(0) needs a selection. mTabelas_SelectedIndexChanged enables this item and
    ''' mMenu_EditTable only while a row is selected.
    ''' </summary>
    Private Sub mMenuTabela_Design_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mMenuTabela_Design.Click
        gEditTableName = mTabelas.SelectedItems(0).Text : Table_Structure()
    End Sub

    Private Sub mMenu_EditTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mMenu_EditTable.Click
        gEditTableName = mTabelas.SelectedItems(0).Text : Table_Structure()
    End Sub

    Private Sub Table_Structure()
        Dim TableStructure As New fEditTable
        TableStructure.ShowDialog(Me)
    End Sub

#End Region

#Region "Menu - Drop"

    ''' <summary>
    ''' Drops the selected table after a Yes answer. It then closes Conn and reloads the list, even
    ''' when the drop fails.
    ''' </summary>
    Public Sub Menu_Drop()
        Dim cmd As SqlCeCommand

        If mTabelas.SelectedItems.Count = 0 Then Exit Sub

        ' The name is bracket-quoted with any ] doubled, so a table named a]b becomes [a]]b] and
        ' stays one identifier in the DROP statement.
        gNomeTabela = "[" & mTabelas.SelectedItems(0).Text.Replace("]", "]]") & "]"

        ' The default button is the third one, Cancel. Answering No or Cancel, or closing the box,
        ' leaves the table in place.
        If MessageBox.Show("Do you realy want remove the table " & mTabelas.SelectedItems(0).Text & " ?", gNomeAplicativo, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button3, MessageBoxOptions.DefaultDesktopOnly, False) <> DialogResult.Yes Then
            Exit Sub
        End If

        Try
            Application.UseWaitCursor = True
            Conn.Open()
            cmd = New SqlCeCommand("Drop Table " & gNomeTabela, Conn)
            cmd.ExecuteNonQuery()

        Catch ExcSQL As SqlCeException
            MessageBox.Show(Erro(5), gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly, False)

        Finally
            ' Also runs when Conn.Open throws. Reloading the list shows whether the table is gone.
            Conn.Close()
            ListaTabelas()
            Application.UseWaitCursor = False
        End Try
    End Sub

    ''' <summary>
    ''' Menu_Drop turns the wait cursor off in its own Finally. The reset here also covers the exits
    ''' Menu_Drop takes before its Try.
    ''' </summary>
    Private Sub bDrop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bDrop.Click
        Application.UseWaitCursor = True
        Menu_Drop()
        Application.UseWaitCursor = False
    End Sub

    Private Sub mMenuTabela_DropTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mMenuTabela_DropTable.Click
        Application.UseWaitCursor = True
        Menu_Drop()
        Application.UseWaitCursor = False
    End Sub

    Private Sub mMenu_Drop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mMenu_Drop.Click
        Application.UseWaitCursor = True
        Menu_Drop()
        Application.UseWaitCursor = False
    End Sub

#End Region

#Region "Tabelas - ListView"

    Private Sub mTabelas_AfterLabelEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles mTabelas.AfterLabelEdit

    End Sub

    Private Sub mTabelas_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mTabelas.DoubleClick
        Application.UseWaitCursor = True
        Menu_View()
        Application.UseWaitCursor = False
    End Sub

    Private Sub bView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bView.Click
        Application.UseWaitCursor = True
        Menu_View()
        Application.UseWaitCursor = False
    End Sub

    Private Sub mMenuTabela_OpenTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mMenuTabela_OpenTable.Click
        Application.UseWaitCursor = True
        Menu_View()
        Application.UseWaitCursor = False
    End Sub

    Private Sub mMenu_OpenTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mMenu_OpenTable.Click
        Application.UseWaitCursor = True
        Menu_View()
        Application.UseWaitCursor = False
    End Sub

    ''' <summary>
    ''' gRDA is cleared before the selection test, so it is False even when nothing opens.
    ''' gNomeTabela gets the same bracket quoting as in Menu_Drop. Each call shows a new fview
    ''' without waiting for it to close.
    ''' </summary>
    Public Sub Menu_View()
        gRDA = False
        If mTabelas.SelectedItems.Count = 0 Then Exit Sub
        gNomeTabela = "[" & mTabelas.SelectedItems(0).Text.Replace("]", "]]") & "]"
        Dim view As New fview
        view.Show()
    End Sub

    Private Sub bQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bQuery.Click
        gRDA = False
        Menu_Query()
    End Sub

    Private Sub mMenu_QueryAnalyzer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mMenu_QueryAnalyzer.Click
        gRDA = False
        Menu_Query()
    End Sub

    ''' <summary>
    ''' An empty gNomeTabela separates this path from Menu_View, which fills it with a table name.
    ''' This method does not set gRDA, so each caller sets it first: False for the query buttons and
    ''' True for the remote data access ones.
    ''' </summary>
    Public Sub Menu_Query()
        gNomeTabela = ""
        Dim view As New fview
        view.Show()
    End Sub

    Private Sub bRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRefresh.Click
        Application.UseWaitCursor = True
        ListaTabelas()
        Application.UseWaitCursor = False
    End Sub
    Private Sub mMenuTabela_Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mMenuTabela_Refresh.Click
        Application.UseWaitCursor = True
        ListaTabelas()
        Application.UseWaitCursor = False
    End Sub

    Private Sub mMenu_Refresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mMenu_Refresh.Click
        Application.UseWaitCursor = True
        ListaTabelas()
        Application.UseWaitCursor = False
    End Sub

    Public Sub ListaTabelas()
        Dim x As Integer
        ' The list is emptied before Open, so if the open fails the list stays empty and the
        ' user is told the file can not be accessed.
        mTabelas.Items.Clear()

        Try
            Conn.Open()
            ' Column index 2 of INFORMATION_SCHEMA.TABLES is TABLE_NAME. Each name is added with
            ' image index 0.
            Dim dta As New SqlCeDataAdapter("SELECT * FROM INFORMATION_SCHEMA.TABLES", Conn)
            Dim dts As New DataSet
            dta.Fill(dts)

            For x = 0 To dts.Tables(0).Rows.Count - 1
                mTabelas.Items.Add(dts.Tables(0).Rows(x).Item(2).ToString, 0)
            Next

        Catch ExcSQL As SqlCeException
            ' Only SqlCeException is caught here. The Finally closes Conn in every case.
            MessageBox.Show(Erro(1), gNomeAplicativo, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly, False)
        Finally
            Conn.Close()
        End Try
    End Sub

    Private Sub mTabelas_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles mTabelas.DragDrop
        Dim FileItems As Object
        FileItems = e.Data.GetData(DataFormats.FileDrop, True)
        ' Only the first dropped file is opened. mTabelas_DragEnter has already checked its path
        ' for .sdf.
        OpenSDF(CType(FileItems, String())(0), "")
    End Sub

    Private Sub mTabelas_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles mTabelas.DragEnter
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            Dim FileItems As Object
            FileItems = e.Data.GetData(DataFormats.FileDrop, True)
            ' The path is lower-cased and searched for .sdf anywhere in it, not only at the end,
            ' so file.SDF is accepted and shows Copy. Data that is not a file drop shows None.
            If InStr(CType(FileItems, String())(0).ToLower, ".sdf") <> 0 Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        Else
            e.Effect = DragDropEffects.None
        End If

    End Sub

    Private Sub mTabelas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles mTabelas.KeyDown
        ' The Delete key goes straight to Menu_Drop, which still asks for confirmation.
        If e.KeyCode = Keys.Delete Then
            Me.Menu_Drop()
        End If
    End Sub

    Private Sub mTabelas_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles mTabelas.KeyPress
        ' The Enter key opens the selected table, as a double click does.
        If e.KeyChar = ControlChars.Cr Then
            Me.Menu_View()
        End If
    End Sub

    Private Sub mTabelas_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles mTabelas.MouseDown
        ' A right click shows the context menu only after OpenSDF has set gStatusAbertura to 1.
        If gStatusAbertura = 1 And e.Button = Windows.Forms.MouseButtons.Right Then
            Me.mMenuTabelas.Show(Me.mTabelas, New Point(e.X, e.Y))
        End If

    End Sub

    Private Sub mTabelas_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mTabelas.SelectedIndexChanged
        ' Keeps the table menus and gEditTableName in step with the selection. Refresh and New
        ' Table stay enabled either way. The items that act on one table are enabled only while a
        ' row is selected.
        If mTabelas.SelectedItems.Count > 0 Then
            mMenu_EditTable.Enabled = True
            mMenu_Drop.Enabled = True
            mMenu_OpenTable.Enabled = True
            mMenu_EditTable.Enabled = True

            mMenuTabela_OpenTable.Enabled = True
            mMenuTabela_Refresh.Enabled = True
            mMenuTabela_NewTable.Enabled = True
            mMenuTabela_Design.Enabled = True
            mMenuTabela_DropTable.Enabled = True

            gEditTableName = mTabelas.SelectedItems(0).Text
        Else
            mMenu_EditTable.Enabled = False
            mMenu_Drop.Enabled = False
            mMenu_OpenTable.Enabled = False

            mMenuTabela_OpenTable.Enabled = False
            mMenuTabela_Refresh.Enabled = True
            mMenuTabela_NewTable.Enabled = True
            mMenuTabela_Design.Enabled = False
            mMenuTabela_DropTable.Enabled = False

            gEditTableName = ""
        End If
    End Sub
#End Region

#Region "Menu - Remote Data Access"

    ''' <summary>
    ''' Opens the same query window as Menu_Query, with gRDA set to True for remote data access.
    ''' </summary>
    Private Sub bRDA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRDA.Click
        gRDA = True
        Menu_Query()
    End Sub

    Private Sub RemoteDataAccessToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoteDataAccessToolStripMenuItem.Click
        gRDA = True
        Menu_Query()
    End Sub

#End Region

    Private Sub mStatus_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mStatus.ItemClicked

    End Sub
End Class
