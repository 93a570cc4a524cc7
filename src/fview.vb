' Runs SQL typed into a rich text box against one of two targets. The first is the local SQL
' Server Compact database held in Conn. The second, in RDA mode, is a remote SQL Server reached
' through SqlCeRemoteDataAccess. RunQuery splits the text on semicolons and hands each statement
' to a local or remote select or command method, which bind rows to gGrade and report to the
' status bar. A remote select pulls rows into a table in a temporary encrypted database or the
' open one, then reads them back. Connection templates are kept encoded in the registry, and each
' run's text goes into a history walked by Back and Forward.
Imports System.Data.SqlServerCe
Imports Microsoft.Win32
Imports Desktop_SDF.ColorRichTextBox

Public Class fview

    ''' <summary>
    ''' Shared RDA object; Connect_RDAServer replaces it on every remote call, and the remote
    ''' methods dispose it once their Pull or SubmitSql is done.
    ''' </summary>
    Public rda As SqlCeRemoteDataAccess = Nothing
    ''' <summary>
    ''' Fixed when the form is created from gRDA; fview_Load uses it to choose which tabs stay, and
    ''' RunQuery uses it to send each statement to the remote or local methods.
    ''' </summary>
    Public mRDA As Boolean = gRDA
    Private m_ColorRTB As clsColorRichTextBox

    '*** Queries
    Public mMatrizQueries(0) As String
    ''' <summary>
    ''' Index of the history entry currently in the query box; VerificaMatrizQuery compares it with
    ''' 1 and UBound to enable the arrows.
    ''' </summary>
    Public mQueryAtiva As Integer = 0
    ''' <summary>
    ''' Database that an RDA Pull writes into and is read back from; Query_Remote_Select points it
    ''' at either the temporary file or Conn before Connect_RDAServer reads its DataSource.
    ''' </summary>
    Public ConnTemp As New SqlCeConnection
    ''' <summary>
    ''' Encoded password of the database in ConnTemp, decoded by Connect_RDAServer with the same key
    ''' 9.
    ''' </summary>
    Public mRDAPWS As String = ""

    '*** RDA
    Private Sub CarregaComboRDA(ByVal pDefault As String)
        ' If the registry key is missing, Key is Nothing and the loop and selection raise errors;
        ' Resume Next skips them and leaves the combo empty.
        On Error Resume Next
        Dim lKey As Microsoft.Win32.RegistryKey
        Dim Key As Microsoft.Win32.RegistryKey
        Dim Key1 As String

        lKey = Registry.LocalMachine
        Key = lKey.OpenSubKey("Software\" & _
                        gNomeEmpresa & _
                        "\" & _
                        gNomeAplicativo & _
                        "\RDA", False)

        Me.mRDAGravados.Items.Clear()
        For Each Key1 In Key.GetValueNames()
            ' Each item holds the encoded template as its value and the registry value name as its
            ' label; CarregaTemplateRDA later reads the value back through Valor.
            Me.mRDAGravados.Items.Add(New MeuItemData(Key.GetValue(Key1).ToString, Key1))
        Next

        ' Setting SelectedIndex raises SelectedIndexChanged, which runs CarregaTemplateRDA, so
        ' picking the first or the named template also fills the RDA fields.
        If (pDefault = "") Then
            mRDAGravados.SelectedIndex = 0
        Else
            mRDAGravados.SelectedIndex = mRDAGravados.FindStringExact(pDefault)
        End If
    End Sub
    Private Sub fview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = gNomeAplicativo
        Me.mViewStatusBar.Text = ""

        'Color Texto
        m_ColorRTB = New clsColorRichTextBox(Me.mBoxQuery)


        ' RDA mode drops the second result tab and loads saved templates; local mode drops the
        ' first general tab, which holds the RDA connection settings.
        If mRDA Then
            mDownloadOpen.Enabled = True
            mBoxQuery.BackColor = Color.Black
            mBoxQuery.ForeColor = Color.Green
            Me.Tabs_ResultQuery.TabPages.RemoveAt(1)
            CarregaComboRDA("")
        Else
            mDownloadOpen.Enabled = False
            mBoxQuery.BackColor = Color.White
            mBoxQuery.ForeColor = Color.Black
            Me.Tabs_Geral.TabPages.RemoveAt(0)
            ' Under Mono the page left after removing the selected one stays hidden until it is
            ' selected again.
            Me.Tabs_Geral.SelectedIndex = -1
            Me.Tabs_Geral.SelectedIndex = 0
        End If

        ' This runs after the mode branch, so gStatusAbertura alone decides whether the
        ' download-into-open-database option can be used.
        If gStatusAbertura = 1 Then
            mDownloadOpen.Enabled = True
        Else
            mDownloadOpen.Enabled = False
        End If

        ' When a table name was handed in, the form opens already showing all its rows.
        If gNomeTabela.Length > 0 Then
            mBoxQuery.Text = "Select * from " & gNomeTabela
            RunQuery()
        End If

        '*** Queries
        mMatrizQueries(0) = ""
    End Sub
    ''' <summary>
    ''' Statements run in order, one at a time. A failing statement does not stop the ones after it,
    ''' because each worker method catches its own errors and reports them. Only a SqlCeException
    ''' reaching this level is shown in a message box.
    ''' </summary>
    Private Sub RunQuery()
        Dim i As Integer
        Application.UseWaitCursor = True
        Dim BaixaBlob As Boolean = False

        '*** Apaga o resultado da última query
        gGrade.DataSource = Nothing
        '*** Força uma atualização fake da janela
        Application.DoEvents()

        '*** Message
        Me.mViewStatusBar.ForeColor = Color.Black
        Me.mViewStatusBar.Text = "Running query..."
        '*** Força uma atualização fake da janela
        Application.DoEvents()

        Try
            Dim lQueryParts() As String
            Dim lUltima As Integer

            gGrade.DataSource = Nothing

            '*** ------------
            '*** Corrigi a rotina que verifica etapas da Query com um
            '*** espaço depois do ponteiro e a ultima instrução com 
            '*** <enter> após ponteiro.
            '*** ------------

            lQueryParts = Split(Replace(Me.mBoxQuery.Text, vbLf, " "), ";")
            For i = 0 To UBound(lQueryParts)
                ' A part is a comment only when its trimmed text starts with "--"; a comment
                ' followed by a statement in the same part is treated as that statement.
                If Trim(lQueryParts(i)) Like "--*" Or Len(Trim(lQueryParts(i))) = 0 Then 'Comando de comentário (comando que será ignorado pelo SQL CE)
                    'Do nothing
                ElseIf Not UCase(Trim(lQueryParts(i))) Like "SELECT*" Then    'Se diferente de SELECT para UPDATE, INSERT, etc.
                    If mRDA Then
                        Query_Remote_Command(lQueryParts(i))
                    Else
                        Query_Local_Command(lQueryParts(i))
                    End If
                Else                              'QUERY É SELECT
                    If mRDA Then
                        Query_Remote_Select(lQueryParts(i))
                    Else
                        Query_Local_Select(lQueryParts(i))
                    End If
                End If
            Next

            ' Only a text that differs from the last history entry is added, so running the same
            ' text twice in a row keeps one entry. Running an older entry again after Back appends
            ' a new copy at the end.
            lUltima = UBound(mMatrizQueries)
            If Not Me.mBoxQuery.Text.Trim = Trim(mMatrizQueries(lUltima)) Then
                lUltima = lUltima + 1
                ReDim Preserve mMatrizQueries(lUltima)
                mMatrizQueries(lUltima) = Me.mBoxQuery.Text.Trim
                mQueryAtiva = lUltima
            End If
            VerificaMatrizQuery()
        Catch ex As SqlCeException
            ' i is the index of the semicolon-separated part being run, so the number shown is
            ' that part's 1-based position in the split text.
            MessageBox.Show("Error at line " & CStr(i + 1) & vbCrLf & ex.Message)
            Me.mViewStatusBar.ForeColor = Color.Red
            Me.mViewStatusBar.Text = "Query Error"
        Finally

        End Try
        Application.UseWaitCursor = False
    End Sub

    '** Query Local
    Private Sub Query_Local_Select(ByVal pCommand As String)
        Dim lSdf As String = ""
        Dim lBMsg As Color = Color.Blue
        Dim lRMsg As String = ""
        Dim queryTime As TimeSpan
        Dim lStart As DateTime = Now
        Dim lEnd As DateTime
        Dim sds As SqlCeDataAdapter
        Dim ds As DataSet

        Try
            ' Conn is opened and closed around every statement, so it must be closed on entry; the
            ' Finally block puts it back in that state even on failure.
            Conn.Open()

            sds = New SqlCeDataAdapter(pCommand, Conn)
            ds = New DataSet
            sds.Fill(ds)
            ' Only the first result table is shown; each select in a batch replaces the grid's
            ' source, so the last select's rows stay visible.
            gGrade.DataSource = ds.Tables(0)

            lEnd = Now
            queryTime = lEnd.Subtract(lStart)
            lRMsg = "Query executed in " & queryTime.TotalSeconds.ToString("0.000000") & " second(s)"
            lBMsg = Color.Blue
            ' The log line starts with a timestamp in year/month/day
            ' hour:minute:second.millisecond form, followed by the row count.
            Me.mMensagens.AppendText(Format(Date.Now.Date.Year, "00") & "/" & Format(Date.Now.Date.Month, "00") & "/" & Format(Date.Now.Date.Day, "00") & " " & Format(Date.Now.Hour, "00") & ":" & Format(Date.Now.Minute, "00") & ":" & Format(Date.Now.Second, "00") & "." & Format(Date.Now.Millisecond, "000") & " - " & ds.Tables(0).Rows.Count & " Selected Record(s)" & vbNewLine & lSdf & vbNewLine & vbNewLine)

        Catch lErr As Exception
            lRMsg = "Query Error"
            lBMsg = Color.Red
            Me.mMensagens.AppendText(Format(Date.Now.Date.Year, "00") & "/" & Format(Date.Now.Date.Month, "00") & "/" & Format(Date.Now.Date.Day, "00") & " " & Format(Date.Now.Hour, "00") & ":" & Format(Date.Now.Minute, "00") & ":" & Format(Date.Now.Second, "00") & "." & Format(Date.Now.Millisecond, "000") & " -  Query Error" & vbNewLine & lErr.Message & vbNewLine & vbNewLine)
        Finally
            Me.mViewStatusBar.ForeColor = lBMsg
            Me.mViewStatusBar.Text = lRMsg
            Conn.Close()
        End Try

    End Sub
    Private Sub Query_Local_Command(ByVal pCommand As String)
        Dim lSdf As String = ""
        Dim lBMsg As Color = Color.Blue
        Dim lRMsg As String = ""
        Dim queryTime As TimeSpan
        Dim lStart As DateTime = Now
        Dim lEnd As DateTime
        Dim lAffected As Integer
        Dim cmd As SqlCeCommand


        Try
            Conn.Open()

            cmd = New SqlCeCommand(pCommand, Conn)
            ' ExecuteNonQuery returns the affected row count, which is logged; for DDL statements
            ' SQL Server Compact reports its own value here.
            lAffected = cmd.ExecuteNonQuery
            lEnd = Now
            queryTime = lEnd.Subtract(lStart)
            lRMsg = "Query executed in " & queryTime.TotalSeconds.ToString("0.000000") & " second(s)"
            lBMsg = Color.Blue
            Me.mMensagens.AppendText(Format(Date.Now.Date.Year, "00") & "/" & Format(Date.Now.Date.Month, "00") & "/" & Format(Date.Now.Date.Day, "00") & " " & Format(Date.Now.Hour, "00") & ":" & Format(Date.Now.Minute, "00") & ":" & Format(Date.Now.Second, "00") & "." & Format(Date.Now.Millisecond, "000") & " - " & lAffected.ToString & " Affected Rows(s)" & vbNewLine & lSdf & vbNewLine & vbNewLine)

        Catch lErr As Exception
            lRMsg = "Query Error"
            lBMsg = Color.Red
            Me.mMensagens.AppendText(Format(Date.Now.Date.Year, "00") & "/" & Format(Date.Now.Date.Month, "00") & "/" & Format(Date.Now.Date.Day, "00") & " " & Format(Date.Now.Hour, "00") & ":" & Format(Date.Now.Minute, "00") & ":" & Format(Date.Now.Second, "00") & "." & Format(Date.Now.Millisecond, "000") & " -  Query Error" & vbNewLine & lErr.Message & vbNewLine & vbNewLine)
        Finally
            Me.mViewStatusBar.ForeColor = lBMsg
            Me.mViewStatusBar.Text = lRMsg
            Conn.Close()
        End Try
    End Sub

    '** Query Remota
    Private Sub Query_Remote_Select(ByVal pCommand As String)
        Dim lSdf As String = ""
        Dim lBMsg As Color = Color.Blue
        Dim lRMsg As String = ""
        Dim lTimeRDA As TimeSpan
        Dim lStart As DateTime = Now
        Static lEndRDA As DateTime
        Dim sds As SqlCeDataAdapter
        Dim ds As DataSet
        Dim conString As String
        Dim engine As SqlCeEngine
        Dim lPassword As String
        Dim lTemp As String

        ' Unchecked: rows land in tempsdf.sdf in the current directory, created encrypted with the
        ' fixed password the first time. Checked: they land in the open database through Conn and
        ' its stored password.
        If Not Me.mDownloadOpen.Checked Then
            lPassword = "TEMP_DATABASE_PASSWORD"
            If Not System.IO.File.Exists(System.IO.Directory.GetCurrentDirectory() & "\tempsdf.sdf") Then
                engine = New SqlCeEngine("Data Source=" & System.IO.Directory.GetCurrentDirectory() & "\tempsdf.sdf;password=" & lPassword & ";Encrypt=TRUE")
                engine.CreateDatabase()
            End If
            ConnTemp = New SqlCeConnection("Data Source=" & System.IO.Directory.GetCurrentDirectory() & "\tempsdf.sdf;Password=" & lPassword)
            ' The temporary database's password is kept for this form only, so gRDAPWS still
            ' holds the open database's password for a later pull into it.
            mRDAPWS = Encript(lPassword, 9)
        Else
            ConnTemp = Conn
            mRDAPWS = gRDAPWS
        End If

        ' Any table of that name is dropped first, since Pull creates the local table itself and
        ' needs the name free; Del_Temp_Table ignores a table that does not exist.
        lTemp = RDATableName(pCommand)
        Del_Temp_Table(lTemp)

        If Not Connect_RDAServer() Then
            lBMsg = Color.Red
            lRMsg = "Cannot connect to database server"
        Else
            ' OLE DB connection string the RDA server uses to reach SQL Server, built from the
            ' four database fields of the current template.
            conString = "Provider=SQLOLEDB; Data Source=" & _
                Me.mDatabaseServerName.Text & _
                ";Initial Catalog=" & _
                Me.mDatabaseName.Text & _
                ";User Id=" & _
                Me.mDatabaseUser.Text & _
                ";Password=" & _
                Me.mDatabasePassword.Text
            Try
                ' Pull runs pCommand on the server and writes the rows into the local table lTemp
                ' without change tracking but with indexes; server-side errors go to a table named
                ' Error_.
                rda.Pull(lTemp, _
                        pCommand, _
                         conString, _
                        RdaTrackOption.TrackingOffWithIndexes, "Error_")
            Catch lErr As Exception
                lBMsg = Color.Red
                lRMsg = "RDA connection or query error"
                ' Leaving through the label skips reading the table back; the Finally block still
                ' disposes rda before the jump completes.
                GoTo MostraStatus
            Finally
                rda.Dispose()
            End Try
            rda = Nothing

            ConnTemp.Open()
            Try
                sds = New SqlCeDataAdapter("select * from " & lTemp, ConnTemp)
                ds = New DataSet
                sds.Fill(ds)

                gGrade.DataSource = ds.Tables(0)

                ' The time shown covers the whole round trip, from entry through the Pull and the
                ' read-back, not just the server query.
                lEndRDA = Now
                lTimeRDA = lEndRDA.Subtract(lStart)
                lRMsg = "Query executed in " & _
                    lTimeRDA.TotalSeconds.ToString("0.000000") & _
                    " second(s) - " & _
                    ds.Tables(0).Rows.Count & _
                    " Selected record(s)"
            Catch lErr As Exception
                lBMsg = Color.Red
                lRMsg = "Cannot open the temporary table"
            Finally
                ConnTemp.Close()
            End Try

            ' In temporary mode the pulled table is dropped again, so its rows stay only in the
            ' grid's DataSet; in download-open mode the table remains in the open database.
            If Not Me.mDownloadOpen.Checked Then Del_Temp_Table(lTemp)


        End If

' Both the success and failure paths finish here, so the status bar always shows the last message
' set above.
MostraStatus:
        Me.mViewStatusBar.ForeColor = lBMsg
        Me.mViewStatusBar.Text = lRMsg
    End Sub
    ''' <summary>
    ''' Sends a non-select statement to the server through SubmitSql; no local table is touched and
    ''' no row count comes back.
    ''' </summary>
    Private Sub Query_Remote_Command(ByVal pCommand As String)
        Dim lRMsg As String = ""
        Dim lBMsg As Color = Color.Blue
        Dim lSdf As String = ""
        Dim lTimeRDA As TimeSpan
        Static lStartRDA As DateTime
        Static lEndRDA As DateTime


        lStartRDA = Now

        ' If the RDA object cannot be set up, the method returns without updating the status bar.
        If Not Connect_RDAServer() Then Exit Sub

        Try
            Dim conString As String

            conString = "Provider=SQLOLEDB; Data Source=" & _
               Me.mDatabaseServerName.Text & _
               ";Initial Catalog=" & _
               Me.mDatabaseName.Text & _
               ";User Id=" & _
               Me.mDatabaseUser.Text & _
               ";Password=" & _
               Me.mDatabasePassword.Text

            ' SubmitSql runs pCommand directly on SQL Server through the RDA URL, using the same
            ' connection string shape as Query_Remote_Select.
            rda.SubmitSql(pCommand, conString)

            lEndRDA = Now
            lTimeRDA = lEndRDA.Subtract(lStartRDA)

            lRMsg = "Query executed in " & lTimeRDA.TotalSeconds.ToString("0.000000") & " second(s)"
            lBMsg = Color.Blue
        Catch ex As Exception
            lRMsg = "Query Error"
            lBMsg = Color.Red
        Finally
            Me.mViewStatusBar.ForeColor = lBMsg
            Me.mViewStatusBar.Text = lRMsg
            Conn.Close()
            rda.Dispose()
        End Try
    End Sub

    '** Funções de RDA ("libs")
    Private Function Connect_RDAServer() As Boolean
        ' No network contact happens here; False comes only from an exception while setting
        ' properties, so server and login failures surface later in Pull or SubmitSql.
        Try
            ' A new RDA object is created per call, and each path disposes it after its call.
            rda = New SqlCeRemoteDataAccess

            rda.InternetLogin = Me.mInternetUser.Text
            rda.InternetPassword = Me.mInternetPassword.Text
            rda.InternetUrl = Me.mURL.Text
            ' Built from ConnTemp, so ConnTemp must already point at the target database;
            ' Query_Remote_Select assigns it before calling here. The password is decoded with key
            ' 9, which must match the Encript call that stored mRDAPWS.
            rda.LocalConnectionString = "Data Source=" & ConnTemp.DataSource.ToLowerInvariant & ";Password=" & Decript(mRDAPWS, 9)

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Private Sub bClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bClear.Click
        ' gQueryClear is True only while the query box, grid and message log are emptied.
        gQueryClear = True
        Me.mBoxQuery.Text = ""
        Me.gGrade.DataSource = Nothing
        Me.mMensagens.Text = ""
        gQueryClear = False
    End Sub
    Private Sub bExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bExit.Click
        Me.Close()
    End Sub
    Private Sub bRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRun.Click
        RunQuery()
    End Sub
    Private Sub Write_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Write.Click
        Dim lSQLFileName As String


        Me.mSaveSQLFile.Filter = "SQL Files (*.sql)|*.SQL"
        Me.mSaveSQLFile.FileName = ""
        Me.mSaveSQLFile.OverwritePrompt = True
        If Me.mSaveSQLFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            lSQLFileName = Me.mSaveSQLFile.FileName
            ' Appends .sql when the chosen name lacks it, in any letter case, because the dialog
            ' filter alone does not add it.
            If Not UCase(lSQLFileName) Like "*.SQL" Then lSQLFileName = lSQLFileName & ".sql"
            ' The existing file is deleted first because WriteAllText is called with append True;
            ' without the delete, the new text would be added after the old contents.
            If System.IO.File.Exists(lSQLFileName) Then
                Kill(lSQLFileName)
            End If

            My.Computer.FileSystem.WriteAllText(lSQLFileName, Me.mBoxQuery.Text, True)
        End If
    End Sub
    Private Sub bRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRead.Click
        If Me.mOpenSQLFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim lSQLFileName As String = Me.mOpenSQLFile.FileName

            ' The whole file replaces the query box text; it is not run until Run or F5 is used.
            Me.mBoxQuery.Text = My.Computer.FileSystem.ReadAllText(lSQLFileName)
        End If
    End Sub

    '*** Foward/Back Query
    Public Sub VerificaMatrizQuery()
        ' With the sentinel at index 0, entry 1 is the oldest real query, so Back is off at 1. For
        ' example, with three queries run, UBound is 3: at 3 only Back is on, and at 1 only
        ' Forward is on.
        If mQueryAtiva <= 1 Then
            Me.bBack.Enabled = False
        Else
            Me.bBack.Enabled = True
        End If

        If mQueryAtiva >= UBound(mMatrizQueries) Then
            Me.bFoward.Enabled = False
        Else
            Me.bFoward.Enabled = True
        End If

    End Sub
    Private Sub bBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bBack.Click
        ' Clamped to 1 so the empty sentinel at index 0 is never loaded into the query box.
        mQueryAtiva = mQueryAtiva - 1
        If mQueryAtiva <= 1 Then
            mQueryAtiva = 1
        End If
        Me.mBoxQuery.Text = Trim(mMatrizQueries(mQueryAtiva))
        VerificaMatrizQuery()
    End Sub
    Private Sub bFoward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bFoward.Click
        ' Clamped to UBound so Forward never reads past the newest entry.
        mQueryAtiva = mQueryAtiva + 1
        If mQueryAtiva >= UBound(mMatrizQueries) Then
            mQueryAtiva = UBound(mMatrizQueries)
        End If
        Me.mBoxQuery.Text = Trim(mMatrizQueries(mQueryAtiva))
        VerificaMatrizQuery()
    End Sub

    Private Sub gGrade_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Any key press copies the grid's currently selected cells to the clipboard in the grid's
        ' clipboard format.
        Clipboard.SetDataObject(Me.gGrade.GetClipboardContent)
    End Sub


    Private Sub fview_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' F5 runs the query box text like the Run button; F10 and Escape close the form like Exit.
        If e.KeyCode = Keys.F5 Then
            RunQuery()
        ElseIf e.KeyCode = Keys.F10 Or e.KeyCode = Keys.Escape Then
            bExit_Click(sender, e)
        End If
    End Sub
    Private Sub mDownloadOpen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mDownloadOpen.CheckedChanged
        ' The local table name box is usable only when rows go into the open database;
        ' RDATableName uses its text first, and CarregaTemplateRDA fills it only while it is
        ' enabled.
        Me.mLocalTableName.Enabled = Me.mDownloadOpen.Checked
    End Sub

    Private Sub bRDA_NextStep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRDA_NextStep.Click
        Me.Tabs_Geral.SelectTab(1)
    End Sub
    ''' <summary>
    ''' Order of choice: the typed local table name, then the word after the first " as " that follows
    ''' " from " in the statement being pulled, then the word after its first " from ". Returns "" if
    ''' none match.
    ''' </summary>
    Private Function RDATableName(ByVal pQuery As String) As String
        Dim lTableName As String
        Dim lTableInFrom As String

        If Me.mLocalTableName.Text.Length > 0 Then
            Return Me.mLocalTableName.Text.Trim
        End If


        ' The search for " as " starts at " from " so an alias in the select list is not taken.
        ' "select a as b from t" finds no " as " after from and falls through to "t", while
        ' "select * from Clientes as c where x=1" yields "c". With no " from ", InStr gives 0 and
        ' the whole query is searched.
        lTableName = Between(Mid(pQuery, InStr(1, pQuery, " from ", CompareMethod.Text) + 1), " as ", " ")
        If lTableName.Length > 0 Then
            Return lTableName
        End If

        lTableInFrom = Between(pQuery, " From ", " ")
        If lTableInFrom.Length > 0 Then
            Return lTableInFrom
        End If

        Return ""
    End Function
    ''' <summary>
    ''' Searches case-insensitively for the text between the first pStringInicio and the next
    ''' pStringFim after it, and returns it in its original case. The appended space lets a final
    ''' word be closed by " ": Between("select * from T", " from ", " ") gives "T". It returns ""
    ''' when either marker is missing.
    ''' </summary>
    Public Function Between(ByVal pString As String, ByVal pStringInicio As String, ByVal pStringFim As String) As String
        Dim lPosIni As Integer
        Dim lPosFim As Integer
        Dim lResult As String
        Dim lString As String = pString & " "
        lPosIni = lString.ToLower.IndexOf(pStringInicio.ToLower)

        If lPosIni = -1 Then Return ""

        lPosIni = lPosIni + pStringInicio.Length
        lPosFim = lString.ToLower.IndexOf(pStringFim.ToLower, lPosIni)

        If lPosFim = -1 Then Return ""

        lResult = lString.Substring(lPosIni, lPosFim - lPosIni)
        Return lResult

    End Function
    ''' <summary>
    ''' Drops pTabela in ConnTemp and ignores every failure, such as a missing table, so the result
    ''' is always True.
    ''' </summary>
    Public Function Del_Temp_Table(ByVal pTabela As String) As Boolean
        Try
            ConnTemp.Open()
            Dim cmd As New SqlCeCommand("Drop table " & pTabela, ConnTemp)
            cmd.ExecuteNonQuery()
        Catch lErr As Exception
        Finally
            ConnTemp.Close()
        End Try
        Return True
    End Function

    Private Sub bRDA_Novo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRDA_Novo.Click
        mRDAGravados.Text = ""
        mDatabaseUser.Text = ""
        mDatabasePassword.Text = ""
        mDatabaseServerName.Text = ""
        mURL.Text = ""
        mInternetUser.Text = ""
        mInternetPassword.Text = ""
        mDatabaseName.Text = ""
        mLocalTableName.Text = ""
        mRDAGravados.Focus()
    End Sub
    Private Sub bRDA_Grava_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRDA_Grava.Click
        ' The text typed in the combo names the template and becomes its registry value name.
        Dim lRDANome As String = mRDAGravados.Text.Trim
        Dim lRDAXmlString As String = ""
        Dim lKey As Microsoft.Win32.RegistryKey
        Dim lKey1 As Microsoft.Win32.RegistryKey
        Dim Key2 As String

        '*** Check if the template name is empty
        If lRDANome.Trim.Length = 0 Then
            MessageBox.Show("Invalid template name", gNomeAplicativo, MessageBoxButtons.OK, _
                            MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, _
                            MessageBoxOptions.DefaultDesktopOnly, False)
            Me.mRDAGravados.Focus()
            Exit Sub
        End If

        '*** Save to the registry
        lRDAXmlString = lRDAXmlString & "<?xml version='1.0'?>"
        lRDAXmlString = lRDAXmlString & "<rda>"
        ' Field values are placed between tags as typed and trimmed; CarregaTemplateRDA reads them
        ' back with Between by tag name, so the tag names here and there must match.
        lRDAXmlString = lRDAXmlString & "<nome>" & mRDAGravados.Text.Trim & "</nome>"
        lRDAXmlString = lRDAXmlString & "<data>" & DateTime.Now.Year & "-" & DateTime.Now.Month & "-" & DateTime.Now.Day & "</data>"
        lRDAXmlString = lRDAXmlString & "<DatabaseUser>" & mDatabaseUser.Text.Trim & "</DatabaseUser>"
        lRDAXmlString = lRDAXmlString & "<DatabasePassword>" & mDatabasePassword.Text.Trim & "</DatabasePassword>"
        lRDAXmlString = lRDAXmlString & "<DatabaseServerName>" & mDatabaseServerName.Text.Trim & "</DatabaseServerName>"
        lRDAXmlString = lRDAXmlString & "<URL>" & mURL.Text.Trim & "</URL>"
        lRDAXmlString = lRDAXmlString & "<InternetUser>" & mInternetUser.Text.Trim & "</InternetUser>"
        lRDAXmlString = lRDAXmlString & "<InternetPassword>" & mInternetPassword.Text.Trim & "</InternetPassword>"
        lRDAXmlString = lRDAXmlString & "<DatabaseName>" & mDatabaseName.Text.Trim & "</DatabaseName>"
        lRDAXmlString = lRDAXmlString & "<LocalTableName>" & mLocalTableName.Text.Trim & "</LocalTableName>"
        lRDAXmlString = lRDAXmlString & "</rda>"

        '*** Verifica se a chave já existe
        lKey = Registry.LocalMachine
        ' CreateSubKey makes sure the RDA key exists; it is then reopened writable for the name
        ' check and SetValue.
        lKey1 = lKey.CreateSubKey("Software\" & _
                        gNomeEmpresa & _
                        "\" & _
                        gNomeAplicativo & _
                        "\RDA")


        '*** Procura existir o template
        lKey = Registry.LocalMachine
        lKey1 = lKey.OpenSubKey("Software\" & _
                        gNomeEmpresa & _
                        "\" & _
                        gNomeAplicativo & _
                        "\RDA", True)

        For Each Key2 In lKey1.GetValueNames()
            ' Names are compared ignoring case; any answer but Yes to the replace prompt leaves
            ' the stored template unchanged.
            If Key2.ToLower = lRDANome.ToLower Then
                If MessageBox.Show("Replace the template " & lRDANome.ToLower & " ?", gNomeAplicativo, _
                                  MessageBoxButtons.YesNoCancel, _
                                  MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, _
                                  MessageBoxOptions.DefaultDesktopOnly, False) <> Windows.Forms.DialogResult.Yes Then Exit Sub
            End If
        Next

        '*** Grava o template
        lKey1.SetValue(lRDANome, Encript(lRDAXmlString, 9))

        '*** Recarrega o Combo
        CarregaComboRDA(lRDANome)
    End Sub
    Private Sub bRDA_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRDA_Delete.Click
        Dim lRDANome As String = mRDAGravados.Text.Trim
        Dim lKey As Microsoft.Win32.RegistryKey
        Dim lKey1 As Microsoft.Win32.RegistryKey
        Dim Key2 As String

        '*** Verifica se a chave já existe
        lKey = Registry.LocalMachine
        ' The key is created if missing so OpenSubKey below never returns Nothing for the loop.
        lKey1 = lKey.CreateSubKey("Software\" & _
                        gNomeEmpresa & _
                        "\" & _
                        gNomeAplicativo & _
                        "\RDA")

        lKey = Registry.LocalMachine
        lKey1 = lKey.OpenSubKey("Software\" & _
                        gNomeEmpresa & _
                        "\" & _
                        gNomeAplicativo & _
                        "\RDA", True)

        For Each Key2 In lKey1.GetValueNames()
            If Key2.ToLower = lRDANome.ToLower Then
                If MessageBox.Show("Delete the template " & lRDANome.ToLower & " ?", gNomeAplicativo, MessageBoxButtons.YesNoCancel, _
                                  MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, MessageBoxOptions.DefaultDesktopOnly, False) = Windows.Forms.DialogResult.Yes Then
                    ' Deletes by the typed name; the combo then reloads and selects its first
                    ' remaining template.
                    lKey1.DeleteValue(lRDANome)
                    CarregaComboRDA("")
                End If
            End If
        Next

    End Sub
    Private Sub mRDAGravados_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mRDAGravados.SelectedIndexChanged
        CarregaTemplateRDA()
    End Sub
    Public Sub CarregaTemplateRDA()
        On Error GoTo L0
        Dim lRDATemplate As String
        ' The selected item's encoded value is decoded with key 9 into the tagged text written by
        ' bRDA_Grava_Click; any error here or below jumps to L0.
        lRDATemplate = Decript(CStr(CType(mRDAGravados.Items.Item(mRDAGravados.SelectedIndex), MeuItemData).Valor), 9)
        Me.mDatabaseUser.Text = Between(lRDATemplate, "<DatabaseUser>", "</DatabaseUser>")
        Me.mDatabasePassword.Text = Between(lRDATemplate, "<DatabasePassword>", "</DatabasePassword>")
        Me.mDatabaseServerName.Text = Between(lRDATemplate, "<DatabaseServerName>", "</DatabaseServerName>")
        Me.mURL.Text = Between(lRDATemplate, "<URL>", "</URL>")
        Me.mInternetUser.Text = Between(lRDATemplate, "<InternetUser>", "</InternetUser>")
        Me.mInternetPassword.Text = Between(lRDATemplate, "<InternetPassword>", "</InternetPassword>")
        Me.mDatabaseName.Text = Between(lRDATemplate, "<DatabaseName>", "</DatabaseName>")

        ' The local table name is filled only in download-open mode, matching
        ' mDownloadOpen_CheckedChanged, so in temporary mode RDATableName falls back to parsing
        ' the query.
        If Not Me.mLocalTableName.Enabled Then
            Me.mLocalTableName.Text = ""
        Else
            Me.mLocalTableName.Text = Between(lRDATemplate, "<LocalTableName>", "</LocalTableName>")
        End If
        Exit Sub
L0:
        ' On failure, for example with no item selected (index -1), visible fields show the error
        ' text and both password fields are blanked.
        Me.mDatabaseUser.Text = "Template error"
        Me.mDatabasePassword.Text = ""
        Me.mDatabaseServerName.Text = "Template error"
        Me.mURL.Text = "Template error"
        Me.mInternetUser.Text = "Template error"
        Me.mInternetPassword.Text = ""
        Me.mDatabaseName.Text = "Template error"

    End Sub

    Private Sub mDownloadTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mDownloadTemp.Click
        ' Choosing the temporary download clears the local table name so the name is taken from
        ' the query itself.
        If mDownloadTemp.Checked Then Me.mLocalTableName.Text = ""
    End Sub
End Class
