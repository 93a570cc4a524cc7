''' <summary>The query box colours SQL keywords as the text changes.</summary>
Public Class CorTests

    <Fact>
    Public Sub QueryBox_ColoursKeywords_AndLeavesTheRestInTheBoxColour()
        Rodar(Sub()
                  Dim lMain = Principal()
                  ' gRDA is a module-wide flag and every test runs in one process on one UI
                  ' thread, so it is cleared here before the query window opens.
                  gRDA = False
                  lMain.Menu_Query()
                  Dim lView = Janela(Of fview)()
                  Try
                      Dim lBox = lView.mBoxQuery
                      lBox.Text = "SELECT nome FROM produto"
                      ' In "SELECT nome FROM produto", SELECT spans 0–5, nome spans 7–10 and FROM
                      ' spans 12–15, so each selection reads the colour of exactly one word.
                      lBox.Select(0, 6)
                      Assert.Equal(Color.Blue.ToArgb(), lBox.SelectionColor.ToArgb())
                      lBox.Select(7, 4)
                      ' The colour of a word that is not a keyword is checked against the box's
                      ' own ForeColor rather than a fixed colour.
                      Assert.Equal(lBox.ForeColor.ToArgb(), lBox.SelectionColor.ToArgb())
                      lBox.Select(12, 4)
                      Assert.Equal(Color.Blue.ToArgb(), lBox.SelectionColor.ToArgb())
                      lView.bClear.PerformClick()
                      Assert.Equal("", lBox.Text)
                  Finally
                      lView.Close()
                  End Try
              End Sub)
    End Sub

End Class
