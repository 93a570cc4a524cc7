''' <summary>
''' About dialog, opened by Show_About in the main window. It shows the application's name with
''' its version, the company with the year and the company's site.
''' </summary>
Public Class fAbout
    Private Sub fAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "About " & gNomeAplicativo
        lNomeAplicativo.Text = gNomeAplicativoCompleto
        lEmpresa.Text = "© " & gAnoFabricacao & " " & gNomeEmpresa
        lURL.Text = gURLEmpresa
    End Sub

    Private Sub bOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOK.Click
        Me.Close()
    End Sub

    Private Sub fAbout_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F10 Or e.KeyCode = Keys.Escape Then
            bOK_Click(sender, e)
        End If
    End Sub
End Class
