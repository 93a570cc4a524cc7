<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fSerial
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fSerial))
        Me.bTrial = New System.Windows.Forms.Button
        Me.bRegister = New System.Windows.Forms.Button
        Me.bQuit = New System.Windows.Forms.Button
        Me.mSerial_A = New System.Windows.Forms.TextBox
        Me.mSerial_B = New System.Windows.Forms.TextBox
        Me.mSerial_C = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lMessageSerial = New System.Windows.Forms.Label
        Me.RegisterPict = New System.Windows.Forms.PictureBox
        Me.lTrialTime = New System.Windows.Forms.Label
        CType(Me.RegisterPict, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bTrial
        '
        Me.bTrial.Location = New System.Drawing.Point(116, 149)
        Me.bTrial.Name = "bTrial"
        Me.bTrial.Size = New System.Drawing.Size(106, 26)
        Me.bTrial.TabIndex = 4
        Me.bTrial.Text = "Trial"
        Me.bTrial.UseVisualStyleBackColor = True
        '
        'bRegister
        '
        Me.bRegister.Location = New System.Drawing.Point(12, 149)
        Me.bRegister.Name = "bRegister"
        Me.bRegister.Size = New System.Drawing.Size(98, 26)
        Me.bRegister.TabIndex = 3
        Me.bRegister.Text = "Register"
        Me.bRegister.UseVisualStyleBackColor = True
        '
        'bQuit
        '
        Me.bQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bQuit.Location = New System.Drawing.Point(228, 149)
        Me.bQuit.Name = "bQuit"
        Me.bQuit.Size = New System.Drawing.Size(98, 26)
        Me.bQuit.TabIndex = 5
        Me.bQuit.Text = "Quit"
        Me.bQuit.UseVisualStyleBackColor = True
        '
        'mSerial_A
        '
        Me.mSerial_A.Location = New System.Drawing.Point(12, 113)
        Me.mSerial_A.MaxLength = 5
        Me.mSerial_A.Name = "mSerial_A"
        Me.mSerial_A.Size = New System.Drawing.Size(86, 20)
        Me.mSerial_A.TabIndex = 0
        Me.mSerial_A.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'mSerial_B
        '
        Me.mSerial_B.Location = New System.Drawing.Point(126, 113)
        Me.mSerial_B.MaxLength = 5
        Me.mSerial_B.Name = "mSerial_B"
        Me.mSerial_B.Size = New System.Drawing.Size(86, 20)
        Me.mSerial_B.TabIndex = 1
        Me.mSerial_B.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'mSerial_C
        '
        Me.mSerial_C.Location = New System.Drawing.Point(240, 113)
        Me.mSerial_C.MaxLength = 7
        Me.mSerial_C.Name = "mSerial_C"
        Me.mSerial_C.Size = New System.Drawing.Size(86, 20)
        Me.mSerial_C.TabIndex = 2
        Me.mSerial_C.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(104, 108)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(16, 24)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "-"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(218, 108)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 24)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "-"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lMessageSerial
        '
        Me.lMessageSerial.Location = New System.Drawing.Point(108, 10)
        Me.lMessageSerial.Name = "lMessageSerial"
        Me.lMessageSerial.Size = New System.Drawing.Size(218, 51)
        Me.lMessageSerial.TabIndex = 8
        '
        'RegisterPict
        '
        Me.RegisterPict.Image = CType(resources.GetObject("RegisterPict.Image"), System.Drawing.Image)
        Me.RegisterPict.Location = New System.Drawing.Point(32, 12)
        Me.RegisterPict.Name = "RegisterPict"
        Me.RegisterPict.Size = New System.Drawing.Size(37, 37)
        Me.RegisterPict.TabIndex = 9
        Me.RegisterPict.TabStop = False
        '
        'lTrialTime
        '
        Me.lTrialTime.Location = New System.Drawing.Point(12, 73)
        Me.lTrialTime.Name = "lTrialTime"
        Me.lTrialTime.Size = New System.Drawing.Size(314, 35)
        Me.lTrialTime.TabIndex = 10
        '
        'fSerial
        '
        Me.AcceptButton = Me.bRegister
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.bQuit
        Me.ClientSize = New System.Drawing.Size(340, 187)
        Me.ControlBox = False
        Me.Controls.Add(Me.lTrialTime)
        Me.Controls.Add(Me.RegisterPict)
        Me.Controls.Add(Me.lMessageSerial)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.mSerial_C)
        Me.Controls.Add(Me.mSerial_B)
        Me.Controls.Add(Me.mSerial_A)
        Me.Controls.Add(Me.bQuit)
        Me.Controls.Add(Me.bRegister)
        Me.Controls.Add(Me.bTrial)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fSerial"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        CType(Me.RegisterPict, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bTrial As System.Windows.Forms.Button
    Friend WithEvents bRegister As System.Windows.Forms.Button
    Friend WithEvents bQuit As System.Windows.Forms.Button
    Friend WithEvents mSerial_A As System.Windows.Forms.TextBox
    Friend WithEvents mSerial_B As System.Windows.Forms.TextBox
    Friend WithEvents mSerial_C As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lMessageSerial As System.Windows.Forms.Label
    Friend WithEvents RegisterPict As System.Windows.Forms.PictureBox
    Friend WithEvents lTrialTime As System.Windows.Forms.Label
End Class
