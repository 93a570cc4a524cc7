<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fAbout
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lNomeAplicativo = New System.Windows.Forms.Label
        Me.lEmpresa = New System.Windows.Forms.Label
        Me.lURL = New System.Windows.Forms.Label
        Me.bOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lNomeAplicativo
        '
        Me.lNomeAplicativo.AutoSize = True
        Me.lNomeAplicativo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lNomeAplicativo.Location = New System.Drawing.Point(12, 15)
        Me.lNomeAplicativo.Name = "lNomeAplicativo"
        Me.lNomeAplicativo.TabIndex = 0
        '
        'lEmpresa
        '
        Me.lEmpresa.AutoSize = True
        Me.lEmpresa.Location = New System.Drawing.Point(12, 45)
        Me.lEmpresa.Name = "lEmpresa"
        Me.lEmpresa.TabIndex = 1
        '
        'lURL
        '
        Me.lURL.AutoSize = True
        Me.lURL.Location = New System.Drawing.Point(12, 70)
        Me.lURL.Name = "lURL"
        Me.lURL.TabIndex = 2
        '
        'bOK
        '
        Me.bOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.bOK.Location = New System.Drawing.Point(222, 100)
        Me.bOK.Name = "bOK"
        Me.bOK.Size = New System.Drawing.Size(75, 23)
        Me.bOK.TabIndex = 3
        Me.bOK.Text = "OK"
        '
        'fAbout
        '
        Me.AcceptButton = Me.bOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.bOK
        Me.ClientSize = New System.Drawing.Size(309, 135)
        Me.Controls.Add(Me.bOK)
        Me.Controls.Add(Me.lURL)
        Me.Controls.Add(Me.lEmpresa)
        Me.Controls.Add(Me.lNomeAplicativo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fAbout"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lNomeAplicativo As System.Windows.Forms.Label
    Friend WithEvents lEmpresa As System.Windows.Forms.Label
    Friend WithEvents lURL As System.Windows.Forms.Label
    Friend WithEvents bOK As System.Windows.Forms.Button
End Class
