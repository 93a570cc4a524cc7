<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fSenha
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fSenha))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.bOK = New System.Windows.Forms.Button
        Me.bCancela = New System.Windows.Forms.Button
        Me.mPassword = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.PasswordICON = New System.Windows.Forms.PictureBox
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PasswordICON, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.bOK, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.bCancela, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(80, 79)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 62.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(132, 62)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'bOK
        '
        Me.bOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.bOK.Image = CType(resources.GetObject("bOK.Image"), System.Drawing.Image)
        Me.bOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bOK.Location = New System.Drawing.Point(5, 3)
        Me.bOK.Name = "bOK"
        Me.bOK.Size = New System.Drawing.Size(55, 55)
        Me.bOK.TabIndex = 1
        Me.bOK.Text = "OK"
        Me.bOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'bCancela
        '
        Me.bCancela.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.bCancela.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bCancela.Image = CType(resources.GetObject("bCancela.Image"), System.Drawing.Image)
        Me.bCancela.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bCancela.Location = New System.Drawing.Point(71, 3)
        Me.bCancela.Name = "bCancela"
        Me.bCancela.Size = New System.Drawing.Size(55, 55)
        Me.bCancela.TabIndex = 2
        Me.bCancela.Text = "Cancel"
        Me.bCancela.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'mPassword
        '
        Me.mPassword.Location = New System.Drawing.Point(12, 40)
        Me.mPassword.MaxLength = 25
        Me.mPassword.Name = "mPassword"
        Me.mPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.mPassword.Size = New System.Drawing.Size(189, 20)
        Me.mPassword.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(77, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Password"
        '
        'PasswordICON
        '
        Me.PasswordICON.ErrorImage = Nothing
        Me.PasswordICON.Image = CType(resources.GetObject("PasswordICON.Image"), System.Drawing.Image)
        Me.PasswordICON.Location = New System.Drawing.Point(12, 2)
        Me.PasswordICON.Name = "PasswordICON"
        Me.PasswordICON.Size = New System.Drawing.Size(37, 37)
        Me.PasswordICON.TabIndex = 3
        Me.PasswordICON.TabStop = False
        '
        'fSenha
        '
        Me.AcceptButton = Me.bOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.bCancela
        Me.ClientSize = New System.Drawing.Size(213, 142)
        Me.Controls.Add(Me.PasswordICON)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.mPassword)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fSenha"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Password"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PasswordICON, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents bOK As System.Windows.Forms.Button
    Friend WithEvents bCancela As System.Windows.Forms.Button
    Friend WithEvents mPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PasswordICON As System.Windows.Forms.PictureBox
End Class
