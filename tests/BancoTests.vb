''' <summary>Create and open a database, list, drop and view its tables.</summary>
Public Class BancoTests

    <Fact>
    Public Sub Create_OpensItInMainWindow_AndWithPasswordReplacesTheFile_AfterAFailedTry()
        Rodar(Sub()
                  Dim lMain = Principal()
                  Dim lArquivo = NovoBanco()
                  Assert.True(File.Exists(lArquivo))
                  Assert.Equal("Connected at " & lArquivo, lMain.mStatus_StatusConexao.Text)
                  Assert.Empty(Tabelas())
                  Assert.True(lMain.bQuery.Enabled)
                  ' The table made here is what later shows that the second creation replaced the
                  ' file instead of opening the old one, since both the list and
                  ' information_schema.tables are empty afterwards.
                  Executar("create table velha (a int)")

                  ' Again at the same path, now with a password, encryption and a language, after a
                  ' first try at a path that cannot be created.
                  Dim lCifra As New List(Of Boolean), lAberto As Boolean
                  ' lCifra records whether Encrypt can be used at three points: before any
                  ' password, after a password is typed with Encrypt checked and then cleared
                  ' again (Enabled Or Checked, so the box must be both disabled and unchecked),
                  ' and with a password in place. The expected trace is False, False, True.
                  Using d As New Dialogos
                      d.Quando(Of fNovoBanco)(Sub(f)
                                                  lCifra.Add(f.mEncrypt.Enabled)
                                                  f.mPassword.Text = "x"
                                                  f.mEncrypt.Checked = True
                                                  f.mPassword.Text = ""
                                                  lCifra.Add(f.mEncrypt.Enabled Or f.mEncrypt.Checked)
                                                  f.mPassword.Text = "segredo"
                                                  lCifra.Add(f.mEncrypt.Enabled)
                                                  f.mEncrypt.Checked = True
                                                  f.mLanguage.SelectedIndex = f.mLanguage.FindStringExact("Portuguese - Brazil")
                                                  f.mPath.Text = Path.Combine(NovaPasta(), "nao", "existe.sdf")
                                                  f.bCreateOK.PerformClick()
                                                  ' This is read after the click at a path under a
                                                  ' missing folder. The dialog must still be visible
                                                  ' so the second path can be tried in the same form.
                                                  lAberto = f.Visible
                                                  f.mPath.Text = lArquivo
                                                  f.bCreateOK.PerformClick()
                                                  f.Close()
                                              End Sub)
                      lMain.bNew.PerformClick()
                      ' Across the whole dialog exchange exactly one message box is expected, and
                      ' it begins with the Erro 007 text.
                      Assert.Single(d.Mensagens)
                      Assert.StartsWith("Erro 007 - Language not supported or installed.", d.Mensagens(0))
                  End Using
                  Assert.Equal({False, False, True}, lCifra)
                  Assert.True(lAberto)
                  Assert.Equal("Connected at " & lArquivo, lMain.mStatus_StatusConexao.Text)
                  Assert.Empty(Tabelas())
                  ' The emptiness is checked through SQL as well, not only through the main
                  ' window's list.
                  Assert.Empty(Ler("select * from information_schema.tables").Rows)
                  ' Opening without a password must fail with native error 25028, the
                  ' wrong-password number, which shows that the new file kept its password.
                  Dim lErro = Assert.Throws(Of SqlCeException)(Sub() Call New SqlCeConnection("Data Source=" & lArquivo).Open())
                  Assert.Equal(25028, lErro.NativeError)
              End Sub)
    End Sub

    <Fact>
    Public Sub Open_AsksPasswordUntilRight_AndTextFileSaysInvalidFormat()
        Rodar(Sub()
                  Dim lMain = Principal()
                  Dim lArquivo = NovoBanco("segredo")
                  Executar("create table dados (a int)")
                  Dim lOutro = NovoBanco() ' another file is open meanwhile
                  ' Picked with the Open button: a wrong password asks again, Cancel gives up and
                  ' the other file stays open; picking the same file again asks again.
                  Dim lSenhas As New Queue(Of String)({"errada", "", "segredo"})
                  ' There are two rounds through the Open button at the same file. In the first,
                  ' the wrong password is asked again and the empty entry cancels, so lOutro stays
                  ' connected. In the second, the right password connects to lArquivo.
                  For lVez = 1 To 2
                      Using d As New Dialogos
                          d.Arquivo(lArquivo)
                          d.Quando(Of fSenha)(Sub(f)
                                                  f.mPassword.Text = lSenhas.Dequeue()
                                                  If f.mPassword.Text = "" Then f.bCancela.PerformClick() Else f.bOK.PerformClick()
                                              End Sub)
                          lMain.bOpen.PerformClick()
                      End Using
                      Assert.Equal("Connected at " & If(lVez = 1, lOutro, lArquivo), lMain.mStatus_StatusConexao.Text)
                  Next
                  ' An empty queue means the password dialog came up exactly three times, once per
                  ' answer.
                  Assert.Empty(lSenhas)
                  Assert.Equal({"dados"}, Tabelas())

                  Dim lTexto = Path.Combine(NovaPasta(), "texto.sdf")
                  File.WriteAllText(lTexto, "This is not a database, just some text.")
                  Using d As New Dialogos
                      ' OpenSDF reports the text file by returning False rather than by throwing.
                      Assert.False(lMain.OpenSDF(lTexto, ""))
                      ' The file that was open is still the one the list works on.
                      lMain.bRefresh.PerformClick()
                      ' Exactly one message is expected in this block: the invalid-format error.
                      Assert.Equal({"Erro 004 - Invalid file format"}, d.Mensagens)
                  End Using
                  Assert.Equal({"dados"}, Tabelas())
              End Sub)
    End Sub

    <Fact>
    Public Sub Refresh_ListsNewTables_AndSelectionDrivesTheTableMenu()
        Rodar(Sub()
                  Dim lMain = Principal()
                  NovoBanco()
                  Executar("create table zeta (a int)", "create table alfa (a int)")
                  ' Tables created by SQL do not appear until Refresh is pressed.
                  Assert.Empty(Tabelas())
                  lMain.bRefresh.PerformClick()
                  ' Refresh lists the tables by name, so alfa comes first although zeta was
                  ' created first.
                  Assert.Equal({"alfa", "zeta"}, Tabelas())

                  Selecionar("zeta")
                  Assert.True(lMain.mMenuTabela_DropTable.Enabled)
                  Assert.True(lMain.mMenu_OpenTable.Enabled)
                  ' Selecting a row also sets gEditTableName to that table's name.
                  Assert.Equal("zeta", gEditTableName)
                  ' With nothing selected, only the actions that need a table are disabled; New
                  ' Table and Refresh stay enabled.
                  lMain.mTabelas.SelectedItems.Clear()
                  Assert.False(lMain.mMenuTabela_DropTable.Enabled)
                  Assert.False(lMain.mMenu_OpenTable.Enabled)
                  Assert.True(lMain.mMenuTabela_NewTable.Enabled)
                  Assert.True(lMain.mMenuTabela_Refresh.Enabled)
              End Sub)
    End Sub

    <Fact>
    Public Sub Drop_AsksFirst_CancelKeepsTheTable_YesDropsIt()
        Rodar(Sub()
                  Dim lMain = Principal()
                  Dim lArquivo = NovoBanco()
                  ' Inside brackets a closing bracket is doubled, so the second table is named
                  ' sai]já. Dropping it checks that the program quotes the name the same way.
                  Executar("create table fica (a int)", "create table [sai]]já] (a int)")
                  lMain.bRefresh.PerformClick()
                  Selecionar("sai]já")
                  Using d As New Dialogos("Cancel")
                      lMain.bDrop.PerformClick()
                      ' Cancel at the confirmation keeps the table, and the prompt must match this
                      ' text exactly, name included.
                      Assert.Equal({"Do you realy want remove the table sai]já ?"}, d.Mensagens)
                  End Using
                  Assert.Equal({"fica", "sai]já"}, Tabelas())

                  Selecionar("sai]já")
                  Using d As New Dialogos("Yes")
                      lMain.bDrop.PerformClick()
                      ' Answering Yes gives only the confirmation and no error message.
                      Assert.Single(d.Mensagens)
                  End Using
                  Assert.Equal({"fica"}, Tabelas())
                  ' The drop is confirmed in information_schema.tables as well as in the list.
                  Assert.Equal({"fica"}, Coluna(Ler("select table_name from information_schema.tables"), "table_name"))

                  ' With the file gone, both the drop and the list that follows say so.
                  File.Delete(lArquivo)
                  Selecionar("fica")
                  Using d As New Dialogos("Yes")
                      lMain.bDrop.PerformClick()
                      ' The order matters: first the confirmation, then the drop failure, then the
                      ' access error from the list refresh that follows.
                      Assert.Equal({"Do you realy want remove the table fica ?", "Erro 005 - It is not possible to drop the file!", "Erro 001 - File can not be accessed"}, d.Mensagens)
                  End Using
                  ' After the failed refresh the list is left empty.
                  Assert.Empty(Tabelas())
              End Sub)
    End Sub

    <Fact>
    Public Sub View_SelectedTable_ShowsItsRowsInTheGrid()
        Rodar(Sub()
                  Dim lMain = Principal()
                  NovoBanco()
                  Executar("create table itens (id int, nome nvarchar(20))",
                           "insert into itens (id, nome) values (1, 'lápis')",
                           "insert into itens (id, nome) values (2, 'caneta')")
                  lMain.bRefresh.PerformClick()
                  ' View with no table selected opens no query window.
                  lMain.bView.PerformClick()
                  Assert.Empty(Application.OpenForms.OfType(Of fview)())

                  Selecionar("itens")
                  lMain.bView.PerformClick()
                  Dim lView = Janela(Of fview)()
                  ' The window arrives filled with a query on the bracketed table name, and that
                  ' query has already run.
                  Assert.Equal("Select * from [itens]", lView.mBoxQuery.Text)
                  ' Grid rows come back in insertion order.
                  Assert.Equal({"lápis", "caneta"}, Coluna(lView.gGrade.DataSource, "nome"))
                  Assert.StartsWith("Query executed in", lView.mViewStatusBar.Text)
              End Sub)
    End Sub

End Class
