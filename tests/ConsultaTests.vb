''' <summary>The query window (fview) on the open database.</summary>
Public Class ConsultaTests

    ''' <summary>Opens the query window as the Query button does and runs pTexto with Run.</summary>
    Private Function Consulta(ByVal pTexto As String) As fview
        ' The window is opened through the main window's Query button, the same way a user opens
        ' it, so it works on whatever database is connected.
        Principal().bQuery.PerformClick()
        Dim lView = Janela(Of fview)()
        lView.mBoxQuery.Text = pTexto
        lView.bRun.PerformClick()
        Return lView
    End Function

    ''' <summary>What each statement reported in Messages, without the time in front.</summary>
    Private Function Mensagens(ByVal pView As fview) As String()
        ' Blank lines are dropped and each line is cut after its first " - ", so "t - 1 Affected
        ' Rows(s)" gives "1 Affected Rows(s)". A line without " - " gets IndexOf -1 and loses its
        ' first two characters.
        Return pView.mMensagens.Lines.Where(Function(l) l.Length > 0).Select(Function(l) l.Substring(l.IndexOf(" - ") + 3)).ToArray()
    End Function

    <Fact>
    Public Sub Run_SeveralStatements_SelectFillsGrid_OthersReportAffectedRows()
        Rodar(Sub()
                  NovoBanco()
                  ' Splitting at semicolons gives seven pieces but only five messages. The "--
                  ' ignored" piece and the empty piece after the last semicolon report nothing.
                  ' The insert that follows the comment piece still runs, as the values 11 and 12
                  ' show.
                  Dim lView = Consulta("create table q (a int, b nvarchar(10)); insert into q (a, b) values (1, 'um'); " &
                                       "-- ignored; insert into q (a, b) values (2, 'dois');update q set a = a + 10 ; select a, b from q order by a; ")
                  ' CREATE TABLE reports -1 affected rows, and the update counts both rows.
                  Assert.Equal({"-1 Affected Rows(s)", "1 Affected Rows(s)", "1 Affected Rows(s)", "2 Affected Rows(s)", "2 Selected Record(s)"}, Mensagens(lView))
                  Assert.Equal({"11", "12"}, Coluna(lView.gGrade.DataSource, "a"))
                  Assert.Equal({"um", "dois"}, Coluna(lView.gGrade.DataSource, "b"))
                  Assert.StartsWith("Query executed in", lView.mViewStatusBar.Text)
                  ' Success colors the status bar blue; a failure turns it red, as the next test
                  ' checks.
                  Assert.Equal(Color.Blue, lView.mViewStatusBar.ForeColor)
              End Sub)
    End Sub

    <Fact>
    Public Sub Run_StatementsOnSeparateLines_AreSplitAsOnOneLine()
        Rodar(Sub()
                  NovoBanco()
                  Executar("create table q (a int)")
                  ' The line feeds after each semicolon must not become statements of their own,
                  ' so only two messages come back.
                  Dim lView = Consulta("insert into q (a) values (5);" & vbLf & "select a from q;" & vbLf)
                  Assert.Equal({"1 Affected Rows(s)", "1 Selected Record(s)"}, Mensagens(lView))
                  Assert.Equal({"5"}, Coluna(lView.gGrade.DataSource, "a"))
                  Assert.StartsWith("Query executed in", lView.mViewStatusBar.Text)
              End Sub)
    End Sub

    <Fact>
    Public Sub Run_BadStatement_ShowsQueryError()
        Rodar(Sub()
                  NovoBanco()
                  Dim lView = Consulta("select * from nao_existe")
                  Assert.Equal("Query Error", lView.mViewStatusBar.Text)
                  Assert.Equal(Color.Red, lView.mViewStatusBar.ForeColor)
                  ' Messages gives the cause under the error line.
                  Assert.Equal(" Query Error", Mensagens(lView)(0))
                  ' The full Messages text names the missing table, which shows the engine's error
                  ' is passed on.
                  Assert.Contains("nao_existe", lView.mMensagens.Text)
                  ' A failed query leaves the grid with no data source.
                  Assert.Null(lView.gGrade.DataSource)
              End Sub)
    End Sub

    <Fact>
    Public Sub History_BackAndForward_ThenClear()
        Rodar(Sub()
                  NovoBanco()
                  Executar("create table h (a int)", "insert into h (a) values (7)")
                  Dim lView = Consulta("select a from h")
                  ' A single query has nothing to go back to.
                  Assert.False(lView.bBack.Enabled)
                  For Each lTexto In {"select a + 1 as a from h", "select a + 2 as a from h"}
                      lView.mBoxQuery.Text = lTexto
                      lView.bRun.PerformClick()
                  Next
                  Assert.True(lView.bBack.Enabled)
                  ' At the newest entry Forward is disabled.
                  Assert.False(lView.bFoward.Enabled)

                  lView.bBack.PerformClick()
                  Assert.Equal("select a + 1 as a from h", lView.mBoxQuery.Text)
                  lView.bBack.PerformClick()
                  Assert.Equal("select a from h", lView.mBoxQuery.Text)
                  Assert.False(lView.bBack.Enabled)
                  lView.bFoward.PerformClick()
                  lView.bFoward.PerformClick()
                  Assert.Equal("select a + 2 as a from h", lView.mBoxQuery.Text)
                  Assert.False(lView.bFoward.Enabled)
                  ' Running the last query again adds nothing to the history.
                  lView.bRun.PerformClick()
                  ' Going back from the rerun lands on the middle query, which shows that no
                  ' duplicate of the last query was stored.
                  lView.bBack.PerformClick()
                  Assert.Equal("select a + 1 as a from h", lView.mBoxQuery.Text)

                  ' Clear empties the query box, Messages and the grid together.
                  lView.bClear.PerformClick()
                  Assert.Equal("", lView.mBoxQuery.Text)
                  Assert.Equal("", lView.mMensagens.Text)
                  Assert.Null(lView.gGrade.DataSource)
              End Sub)
    End Sub

End Class
