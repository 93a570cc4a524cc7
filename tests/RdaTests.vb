''' <summary>
''' Remote Data Access in fview opened in remote mode: templates kept in the
''' registry, pull from and submit to the PostgreSQL server of .ci/postgres.sh (rda/rda, rdatest).
''' </summary>
Public Class RdaTests

    ''' <summary>
    ''' Templates are stored as values under this LocalMachine key, one value per template name, and
    ''' the assertions read them back directly.
    ''' </summary>
    Private Const mChaveRDA As String = "Software\Welnoren Sistemas\Desktop SDF Manager\RDA"

    ''' <summary>A query window in remote mode, as the RDA button opens it, pointed at the test server.</summary>
    Private Function Remota() As fview
        ' Each RDA click opens a new fview in remote mode, and Janela picks the last one opened.
        Principal().bRDA.PerformClick()
        Dim lView = Janela(Of fview)()
        lView.mDatabaseServerName.Text = "127.0.0.1"
        lView.mDatabaseName.Text = "rdatest"
        lView.mDatabaseUser.Text = "rda"
        lView.mDatabasePassword.Text = "rda"
        Return lView
    End Function

    Private Function Campos(ByVal pView As fview) As String()
        ' The order is server, database, user, password, matching the arrays the tests compare
        ' against.
        Return {pView.mDatabaseServerName.Text, pView.mDatabaseName.Text, pView.mDatabaseUser.Text, pView.mDatabasePassword.Text}
    End Function

    Private Sub Enviar(ByVal pView As fview, ByVal pTexto As String)
        ' The query text is replaced and Run clicked; the status bar and grid reflect this
        ' statement once the click returns.
        pView.mBoxQuery.Text = pTexto
        pView.bRun.PerformClick()
    End Sub

    <Fact>
    Public Sub Templates_SaveReloadReplaceClearDelete()
        Rodar(Sub()
                  ' A random name keeps this template apart from values left in the registry by
                  ' other runs.
                  Dim lNome = "modelo " & Guid.NewGuid().ToString("N").Substring(0, 8)
                  ' Answers are used in order: OK for the invalid-name box, No for the replace
                  ' question, Yes for the delete question.
                  Using d As New Dialogos("OK", "No", "Yes")
                      Dim lView = Remota()
                      ' A blank name is refused with "Invalid template name", so nothing is
                      ' stored.
                      lView.mRDAGravados.Text = " "
                      lView.bRDA_Grava.PerformClick()
                      lView.mRDAGravados.Text = lNome
                      lView.bRDA_Grava.PerformClick()
                      ' The test only requires that the stored value not contain the database name
                      ' as typed.
                      Dim lGravado = CStr(Registry.LocalMachine.OpenSubKey(mChaveRDA).GetValue(lNome))
                      Assert.DoesNotContain("rdatest", lGravado)

                      ' Another window lists it and loads it when chosen.
                      Principal().bRDA.PerformClick()
                      Dim lOutra = Janela(Of fview)()
                      ' Selecting the template in the list fills this window's four fields from
                      ' it.
                      lOutra.mRDAGravados.SelectedIndex = lOutra.mRDAGravados.FindStringExact(lNome)
                      Assert.Equal({"127.0.0.1", "rdatest", "rda", "rda"}, Campos(lOutra))

                      lOutra.mDatabaseName.Text = "outra"
                      lOutra.bRDA_Grava.PerformClick()
                      ' Answering No to the replace question leaves the stored value unchanged,
                      ' even though the database name now differs.
                      Assert.Equal(lGravado, Registry.LocalMachine.OpenSubKey(mChaveRDA).GetValue(lNome))
                      lOutra.bRDA_Delete.PerformClick()
                      Assert.Equal({"Invalid template name", "Replace the template " & lNome & " ?", "Delete the template " & lNome & " ?"}, d.Mensagens)
                      Assert.Null(Registry.LocalMachine.OpenSubKey(mChaveRDA).GetValue(lNome))
                      ' After deletion the name is gone from both the registry and the list.
                      Assert.Equal(-1, lOutra.mRDAGravados.FindStringExact(lNome))
                      ' bRDA_Novo clears the first window's fields, not the template.
                      lView.bRDA_Novo.PerformClick()
                      Assert.Equal({"", "", "", ""}, Campos(lView))
                  End Using
              End Sub)
    End Sub

    <Fact>
    Public Sub Pull_IntoTheTemporaryDatabase_ThenIntoTheOpenOne()
        Rodar(Sub()
                  ' The pull writes tempsdf.sdf into the current directory, so a fresh folder is
                  ' made current and the old one restored in Finally.
                  Dim lPasta = NovaPasta(), lAntes = Environment.CurrentDirectory
                  Environment.CurrentDirectory = lPasta
                  Try
                      ' A local database is opened first so later pulls can be copied into it.
                      NovoBanco()
                      Dim lView = Remota()
                      Enviar(lView, "select id, nome, saldo from clientes order by id")
                      ' The status shows the elapsed time and then the row count; 3 matches the
                      ' three rows pulled.
                      Assert.Matches("^Query executed in .* - 3 Selected record\(s\)$", lView.mViewStatusBar.Text)
                      Assert.Equal({"Ana", "Bruno", "Célia"}, Coluna(lView.gGrade.DataSource, "nome"))
                      Assert.True(File.Exists(Path.Combine(lPasta, "tempsdf.sdf")))

                      ' With mDownloadOpen checked, the pulled rows also go into the open
                      ' database, under the name in mLocalTableName.
                      lView.mDownloadOpen.Checked = True
                      lView.mLocalTableName.Text = "clientes_local"
                      ' On the second pass clientes_local already exists; the pull must replace
                      ' it, so two rows remain rather than four or an error.
                      For lVez = 1 To 2 ' the second pull replaces the table
                          Enviar(lView, "select id, nome, saldo from clientes where id < 3 order by id")
                          Assert.Equal({"Ana", "Bruno"}, Coluna(lView.gGrade.DataSource, "nome"))
                      Next
                      Dim lLocal = Ler("select id, nome, saldo from clientes_local order by id")
                      Assert.Equal({"Ana", "Bruno"}, Coluna(lLocal, "nome"))
                      ' saldo keeps its decimal value through the copy.
                      Assert.Equal(1234.56D, lLocal.Rows(0)("saldo"))

                      ' With no name typed, each statement names its own table, whatever its line
                      ' breaks and column aliases.
                      lView.mLocalTableName.Text = ""
                      ' Two statements split by ";" with line breaks inside. Each is stored under
                      ' the table named after its FROM, clientes and pedidos, and the alias n
                      ' becomes the column name.
                      Enviar(lView, "select id, nome as n" & vbLf & "from clientes where id < 3;" & vbLf & "select num" & vbLf & "from pedidos")
                      Assert.Equal({"Ana", "Bruno"}, Coluna(Ler("select n from clientes order by id"), "n"))
                      Assert.Equal(2, Ler("select num from pedidos").Rows.Count)
                  Finally
                      Environment.CurrentDirectory = lAntes
                  End Try
              End Sub)
    End Sub

    <Fact>
    Public Sub Submit_RunsOnTheServer_AndTheNextPullShowsIt()
        Rodar(Sub()
                  Dim lPasta = NovaPasta(), lAntes = Environment.CurrentDirectory
                  ' A random table name keeps runs apart on the shared server.
                  Dim lTabela = "rda_" & Guid.NewGuid().ToString("N").Substring(0, 8)
                  Environment.CurrentDirectory = lPasta
                  Try
                      Dim lView = Remota()
                      ' The create and the insert go to the server in one submit.
                      Enviar(lView, "create table " & lTabela & " (id int primary key, nome varchar(20)); insert into " & lTabela & " values (1, 'antes')")
                      Assert.StartsWith("Query executed in", lView.mViewStatusBar.Text)
                      Enviar(lView, "update " & lTabela & " set nome = 'depois' where id = 1")
                      Enviar(lView, "select id, nome from " & lTabela)
                      ' The select pulls back the row changed by the update, showing the submit
                      ' reached the server.
                      Assert.Equal({"depois"}, Coluna(lView.gGrade.DataSource, "nome"))

                      Enviar(lView, "update " & lTabela & " set nada = 1")
                      ' A column the table does not have makes the status bar read "Query Error".
                      Assert.Equal("Query Error", lView.mViewStatusBar.Text)
                      ' The table created above is dropped so the server is left as it was.
                      Enviar(lView, "drop table " & lTabela)
                  Finally
                      Environment.CurrentDirectory = lAntes
                  End Try
              End Sub)
    End Sub

End Class
