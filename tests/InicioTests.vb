''' <summary>The start behind the trial check, registration, trial extension, About and Exit.</summary>
Public Class InicioTests

    <Fact>
    Public Sub Start_ShowsTrialDialog_ThenMainWindowAfterTrial()
        Rodar(Sub()
                  ' Principal goes through fSerial only the first time the main window is shown,
                  ' so mSerialTitulo and mSerialDias hold what that first start read, even if
                  ' another test caused it.
                  Dim lMain = Principal()
                  Assert.Equal("Register Desktop SDF Manager", mSerialTitulo)
                  ' The pattern takes any count and both "day" and "days", since the number left
                  ' in the trial changes from run to run.
                  Assert.Matches("You have more \d+ days? to use the trial version", mSerialDias)
                  Assert.True(lMain.Visible)
                  Assert.Equal("Desktop SDF Manager", lMain.Text)
                  Assert.NotNull(lMain.bNew.Image)
              End Sub)
    End Sub

    <Fact>
    Public Sub Register_InvalidKey_SaysInvalidSerial()
        Rodar(Sub()
                  Principal()
                  Using d As New Dialogos
                      ' The action runs when fSerial appears. Register with this key raises one
                      ' message box, which Dialogos answers with OK, and Trial then closes the
                      ' dialog so ShowDialog can return.
                      d.Quando(Of fSerial)(Sub(f)
                                               f.mSerial_A.Text = "abcde"
                                               f.mSerial_B.Text = "12345"
                                               f.mSerial_C.Text = "abcdefg"
                                               f.bRegister.PerformClick()
                                               f.bTrial.PerformClick()
                                           End Sub)
                      Dim lSerial As New fSerial
                      lSerial.ShowDialog()
                      ' Only one message is expected, so clicking Trial must show no box of its
                      ' own.
                      Assert.Equal({"Invalid serial number, please check and try again"}, d.Mensagens)
                  End Using
              End Sub)
    End Sub

    <Fact>
    Public Sub Plus5_ExtendsTrialOnce_ThenSaysSorry()
        Rodar(Sub()
                  Principal()
                  Using d As New Dialogos
                      d.Quando(Of fSerial)(Sub(f)
                                               f.mSerial_A.Text = "plus5"
                                               ' No Trial click follows, so ShowDialog returns only
                                               ' if the dialog closes itself after the extension is
                                               ' granted.
                                               f.bRegister.PerformClick()
                                           End Sub)
                      Call New fSerial().ShowDialog()
                      Assert.Equal({"You have more 5 days in your trial version !"}, d.Mensagens)
                  End Using
                  Using d As New Dialogos
                      Dim lDias As String = ""
                      d.Quando(Of fSerial)(Sub(f)
                                               ' The trial text is read before the second Register.
                                               ' It reflects the state left by the first extension,
                                               ' which carries over into a new fSerial.
                                               lDias = f.lTrialTime.Text
                                               f.mSerial_A.Text = "plus5"
                                               f.bRegister.PerformClick()
                                               f.bTrial.PerformClick()
                                           End Sub)
                      Call New fSerial().ShowDialog()
                      Assert.StartsWith("You have more 4 days", lDias)
                      ' The extension is granted only once; the second Register is refused, and
                      ' Trial closes the dialog.
                      Assert.Equal({"Sorry, you had extended time in your trial version !"}, d.Mensagens)
                  End Using
              End Sub)
    End Sub

    <Fact>
    Public Sub About_ShowsNameVersionAndCompany()
        Rodar(Sub()
                  Dim lMain = Principal()
                  Dim lNome As String = "", lEmpresa As String = ""
                  Using d As New Dialogos
                      d.Quando(Of fAbout)(Sub(f)
                                              lNome = f.lNomeAplicativo.Text
                                              lEmpresa = f.lEmpresa.Text
                                              f.bOK.PerformClick()
                                          End Sub)
                      ' bSobre opens fAbout. The action copies both labels before OK closes it,
                      ' because the form is gone once this click returns.
                      lMain.bSobre.PerformClick()
                  End Using
                  Assert.Equal(gNomeAplicativoCompleto, lNome)
                  ' The full name is the product name followed by a space and more text, so only
                  ' its start is fixed.
                  Assert.StartsWith("Desktop SDF Manager ", lNome)
                  Assert.Contains("Welnoren Sistemas", lEmpresa)
              End Sub)
    End Sub

    <Fact>
    Public Sub Exit_AsksQuit_AndNoKeepsRunning()
        Rodar(Sub()
                  Dim lMain = Principal()
                  Using d As New Dialogos("No")
                      lMain.bQuit.PerformClick()
                      ' The Quit box is answered with No by the timer; this pumps window messages
                      ' until the message has been recorded, or for at most 20 seconds.
                      Dialogos.Esperar(Function() d.Mensagens.Count > 0)
                      Assert.Equal({"Quit ?"}, d.Mensagens)
                  End Using
                  ' Answering No leaves the main window open.
                  Assert.True(lMain.Visible)
              End Sub)
    End Sub

End Class
