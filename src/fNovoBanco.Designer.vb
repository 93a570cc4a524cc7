<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fNovoBanco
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fNovoBanco))
        Me.bCreateOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.mEncrypt = New System.Windows.Forms.CheckBox
        Me.mPath = New System.Windows.Forms.TextBox
        Me.mPassword = New System.Windows.Forms.TextBox
        Me.mLanguage = New System.Windows.Forms.ComboBox
        Me.bChoicePath = New System.Windows.Forms.Button
        Me.bCreateCancel = New System.Windows.Forms.Button
        Me.mFileCreate = New System.Windows.Forms.SaveFileDialog
        Me.SuspendLayout()
        '
        'bCreateOK
        '
        Me.bCreateOK.Image = CType(resources.GetObject("bCreateOK.Image"), System.Drawing.Image)
        Me.bCreateOK.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bCreateOK.Location = New System.Drawing.Point(368, 48)
        Me.bCreateOK.Name = "bCreateOK"
        Me.bCreateOK.Size = New System.Drawing.Size(55, 55)
        Me.bCreateOK.TabIndex = 5
        Me.bCreateOK.Text = "Create"
        Me.bCreateOK.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bCreateOK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Path"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Password"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Language"
        '
        'mEncrypt
        '
        Me.mEncrypt.AutoSize = True
        Me.mEncrypt.Enabled = False
        Me.mEncrypt.Location = New System.Drawing.Point(71, 86)
        Me.mEncrypt.Name = "mEncrypt"
        Me.mEncrypt.Size = New System.Drawing.Size(62, 17)
        Me.mEncrypt.TabIndex = 4
        Me.mEncrypt.Text = "Encrypt"
        Me.mEncrypt.UseVisualStyleBackColor = True
        '
        'mPath
        '
        Me.mPath.Location = New System.Drawing.Point(71, 7)
        Me.mPath.Name = "mPath"
        Me.mPath.Size = New System.Drawing.Size(383, 20)
        Me.mPath.TabIndex = 0
        '
        'mPassword
        '
        Me.mPassword.Location = New System.Drawing.Point(71, 33)
        Me.mPassword.MaxLength = 25
        Me.mPassword.Name = "mPassword"
        Me.mPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.mPassword.Size = New System.Drawing.Size(100, 20)
        Me.mPassword.TabIndex = 2
        '
        'mLanguage
        '
        Me.mLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.mLanguage.FormattingEnabled = True
        Me.mLanguage.Location = New System.Drawing.Point(71, 59)
        Me.mLanguage.MaxDropDownItems = 20
        Me.mLanguage.Name = "mLanguage"
        Me.mLanguage.Size = New System.Drawing.Size(232, 21)
        Me.mLanguage.TabIndex = 3
        '
        'bChoicePath
        '
        Me.bChoicePath.Location = New System.Drawing.Point(460, 6)
        Me.bChoicePath.Name = "bChoicePath"
        Me.bChoicePath.Size = New System.Drawing.Size(24, 20)
        Me.bChoicePath.TabIndex = 1
        Me.bChoicePath.Text = "..."
        Me.bChoicePath.UseVisualStyleBackColor = True
        '
        'bCreateCancel
        '
        Me.bCreateCancel.Image = CType(resources.GetObject("bCreateCancel.Image"), System.Drawing.Image)
        Me.bCreateCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bCreateCancel.Location = New System.Drawing.Point(429, 48)
        Me.bCreateCancel.Name = "bCreateCancel"
        Me.bCreateCancel.Size = New System.Drawing.Size(55, 55)
        Me.bCreateCancel.TabIndex = 6
        Me.bCreateCancel.Text = "Cancel"
        Me.bCreateCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bCreateCancel.UseVisualStyleBackColor = True
        '
        'mFileCreate
        '
        Me.mFileCreate.Filter = "SDF Files (.sdf)|*.SDF"
        '
        'fNovoBanco
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(488, 106)
        Me.Controls.Add(Me.bCreateCancel)
        Me.Controls.Add(Me.bChoicePath)
        Me.Controls.Add(Me.mLanguage)
        Me.Controls.Add(Me.mPassword)
        Me.Controls.Add(Me.mPath)
        Me.Controls.Add(Me.mEncrypt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.bCreateOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fNovoBanco"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bCreateOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents mEncrypt As System.Windows.Forms.CheckBox
    Friend WithEvents mPath As System.Windows.Forms.TextBox
    Friend WithEvents mPassword As System.Windows.Forms.TextBox
    Friend WithEvents mLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents bChoicePath As System.Windows.Forms.Button
    Friend WithEvents bCreateCancel As System.Windows.Forms.Button
    Friend WithEvents mFileCreate As System.Windows.Forms.SaveFileDialog
End Class
