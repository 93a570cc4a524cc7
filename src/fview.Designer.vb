<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fview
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fview))
        Me.mMenu_query = New System.Windows.Forms.FlowLayoutPanel()
        Me.bClear = New System.Windows.Forms.Button()
        Me.bRead = New System.Windows.Forms.Button()
        Me.Write = New System.Windows.Forms.Button()
        Me.bBack = New System.Windows.Forms.Button()
        Me.bFoward = New System.Windows.Forms.Button()
        Me.bRun = New System.Windows.Forms.Button()
        Me.bExit = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.mViewStatusBar = New System.Windows.Forms.ToolStripStatusLabel()
        Me.mSaveSQLFile = New System.Windows.Forms.SaveFileDialog()
        Me.mOpenSQLFile = New System.Windows.Forms.OpenFileDialog()
        Me.Tabs_Geral = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.mDatabaseUser = New System.Windows.Forms.TextBox()
        Me.mDatabasePassword = New System.Windows.Forms.TextBox()
        Me.mDatabaseServerName = New System.Windows.Forms.TextBox()
        Me.mURL = New System.Windows.Forms.TextBox()
        Me.mInternetUser = New System.Windows.Forms.TextBox()
        Me.mInternetPassword = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.mDatabaseName = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.mDownloadTemp = New System.Windows.Forms.RadioButton()
        Me.mDownloadOpen = New System.Windows.Forms.RadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.mLocalTableName = New System.Windows.Forms.TextBox()
        Me.mRDAGravados = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.bRDA_NextStep = New System.Windows.Forms.Button()
        Me.bRDA_Novo = New System.Windows.Forms.Button()
        Me.bRDA_Grava = New System.Windows.Forms.Button()
        Me.bRDA_Delete = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.mBoxQuery = New System.Windows.Forms.RichTextBox()
        Me.Tabs_ResultQuery = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.gGrade = New System.Windows.Forms.DataGridView()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.mMensagens = New System.Windows.Forms.TextBox()
        Me.mMenu_query.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.Tabs_Geral.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Tabs_ResultQuery.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.gGrade, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'mMenu_query
        '
        Me.mMenu_query.AutoSize = True
        Me.mMenu_query.Controls.Add(Me.bClear)
        Me.mMenu_query.Controls.Add(Me.bRead)
        Me.mMenu_query.Controls.Add(Me.Write)
        Me.mMenu_query.Controls.Add(Me.bBack)
        Me.mMenu_query.Controls.Add(Me.bFoward)
        Me.mMenu_query.Controls.Add(Me.bRun)
        Me.mMenu_query.Controls.Add(Me.bExit)
        Me.mMenu_query.Dock = System.Windows.Forms.DockStyle.Top
        Me.mMenu_query.Location = New System.Drawing.Point(0, 0)
        Me.mMenu_query.Name = "mMenu_query"
        Me.mMenu_query.Size = New System.Drawing.Size(428, 61)
        Me.mMenu_query.TabIndex = 11
        '
        'bClear
        '
        Me.bClear.Image = CType(resources.GetObject("bClear.Image"), System.Drawing.Image)
        Me.bClear.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bClear.Location = New System.Drawing.Point(3, 3)
        Me.bClear.Name = "bClear"
        Me.bClear.Size = New System.Drawing.Size(55, 55)
        Me.bClear.TabIndex = 3
        Me.bClear.Text = "Clear"
        Me.bClear.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bClear.UseVisualStyleBackColor = True
        '
        'bRead
        '
        Me.bRead.Image = CType(resources.GetObject("bRead.Image"), System.Drawing.Image)
        Me.bRead.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bRead.Location = New System.Drawing.Point(64, 3)
        Me.bRead.Name = "bRead"
        Me.bRead.Size = New System.Drawing.Size(55, 55)
        Me.bRead.TabIndex = 4
        Me.bRead.Text = "Open"
        Me.bRead.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bRead.UseVisualStyleBackColor = True
        '
        'Write
        '
        Me.Write.Image = CType(resources.GetObject("Write.Image"), System.Drawing.Image)
        Me.Write.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Write.Location = New System.Drawing.Point(125, 3)
        Me.Write.Name = "Write"
        Me.Write.Size = New System.Drawing.Size(55, 55)
        Me.Write.TabIndex = 5
        Me.Write.Text = "Save"
        Me.Write.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Write.UseVisualStyleBackColor = True
        '
        'bBack
        '
        Me.bBack.Enabled = False
        Me.bBack.Image = CType(resources.GetObject("bBack.Image"), System.Drawing.Image)
        Me.bBack.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bBack.Location = New System.Drawing.Point(186, 3)
        Me.bBack.Name = "bBack"
        Me.bBack.Size = New System.Drawing.Size(55, 55)
        Me.bBack.TabIndex = 6
        Me.bBack.Text = "Back"
        Me.bBack.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bBack.UseVisualStyleBackColor = True
        '
        'bFoward
        '
        Me.bFoward.Enabled = False
        Me.bFoward.Image = CType(resources.GetObject("bFoward.Image"), System.Drawing.Image)
        Me.bFoward.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bFoward.Location = New System.Drawing.Point(247, 3)
        Me.bFoward.Name = "bFoward"
        Me.bFoward.Size = New System.Drawing.Size(55, 55)
        Me.bFoward.TabIndex = 7
        Me.bFoward.Text = "Foward"
        Me.bFoward.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bFoward.UseVisualStyleBackColor = True
        '
        'bRun
        '
        Me.bRun.Image = CType(resources.GetObject("bRun.Image"), System.Drawing.Image)
        Me.bRun.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bRun.Location = New System.Drawing.Point(308, 3)
        Me.bRun.Name = "bRun"
        Me.bRun.Size = New System.Drawing.Size(55, 55)
        Me.bRun.TabIndex = 8
        Me.bRun.Text = "Run"
        Me.bRun.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bRun.UseVisualStyleBackColor = True
        '
        'bExit
        '
        Me.bExit.Image = CType(resources.GetObject("bExit.Image"), System.Drawing.Image)
        Me.bExit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bExit.Location = New System.Drawing.Point(369, 3)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(55, 55)
        Me.bExit.TabIndex = 9
        Me.bExit.Text = "Exit"
        Me.bExit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bExit.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mViewStatusBar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 424)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(428, 22)
        Me.StatusStrip1.TabIndex = 12
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'mViewStatusBar
        '
        Me.mViewStatusBar.Name = "mViewStatusBar"
        Me.mViewStatusBar.Size = New System.Drawing.Size(84, 17)
        Me.mViewStatusBar.Text = "mViewStatusBar"
        '
        'mSaveSQLFile
        '
        Me.mSaveSQLFile.AddExtension = False
        Me.mSaveSQLFile.DefaultExt = "SQL Files (*.sql)|*.sql"
        Me.mSaveSQLFile.Filter = "SQL Files (*.sql)|*.sql"
        Me.mSaveSQLFile.OverwritePrompt = False
        Me.mSaveSQLFile.Title = "Salvar Arquivo SQL"
        '
        'mOpenSQLFile
        '
        Me.mOpenSQLFile.DefaultExt = "sql"
        Me.mOpenSQLFile.Filter = "SQL Files (*.sql)|*.sql"
        Me.mOpenSQLFile.Title = "Abrir Arquivo SQL"
        '
        'Tabs_Geral
        '
        Me.Tabs_Geral.Controls.Add(Me.TabPage4)
        Me.Tabs_Geral.Controls.Add(Me.TabPage3)
        Me.Tabs_Geral.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tabs_Geral.Location = New System.Drawing.Point(0, 61)
        Me.Tabs_Geral.Name = "Tabs_Geral"
        Me.Tabs_Geral.SelectedIndex = 0
        Me.Tabs_Geral.Size = New System.Drawing.Size(428, 363)
        Me.Tabs_Geral.TabIndex = 13
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(420, 337)
        Me.TabPage4.TabIndex = 1
        Me.TabPage4.Text = "RDA"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 135.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.mDatabaseUser, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.mDatabasePassword, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.mDatabaseServerName, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.mURL, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.mInternetUser, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.mInternetPassword, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.mDatabaseName, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.mDownloadTemp, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.mDownloadOpen, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.mLocalTableName, 1, 10)
        Me.TableLayoutPanel1.Controls.Add(Me.mRDAGravados, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 11)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 12
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(414, 331)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Database User "
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Database Password"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 81)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(118, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Database Server Name"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 106)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 13)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "URL"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 131)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Internet User"
        '
        'mDatabaseUser
        '
        Me.mDatabaseUser.Location = New System.Drawing.Point(138, 28)
        Me.mDatabaseUser.MaxLength = 25
        Me.mDatabaseUser.Name = "mDatabaseUser"
        Me.mDatabaseUser.Size = New System.Drawing.Size(100, 20)
        Me.mDatabaseUser.TabIndex = 20
        '
        'mDatabasePassword
        '
        Me.mDatabasePassword.Location = New System.Drawing.Point(138, 53)
        Me.mDatabasePassword.MaxLength = 25
        Me.mDatabasePassword.Name = "mDatabasePassword"
        Me.mDatabasePassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.mDatabasePassword.Size = New System.Drawing.Size(100, 20)
        Me.mDatabasePassword.TabIndex = 21
        '
        'mDatabaseServerName
        '
        Me.mDatabaseServerName.Location = New System.Drawing.Point(138, 78)
        Me.mDatabaseServerName.MaxLength = 25
        Me.mDatabaseServerName.Name = "mDatabaseServerName"
        Me.mDatabaseServerName.Size = New System.Drawing.Size(100, 20)
        Me.mDatabaseServerName.TabIndex = 22
        '
        'mURL
        '
        Me.mURL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mURL.Location = New System.Drawing.Point(138, 103)
        Me.mURL.MaxLength = 255
        Me.mURL.Name = "mURL"
        Me.mURL.Size = New System.Drawing.Size(273, 20)
        Me.mURL.TabIndex = 23
        '
        'mInternetUser
        '
        Me.mInternetUser.Location = New System.Drawing.Point(138, 128)
        Me.mInternetUser.MaxLength = 25
        Me.mInternetUser.Name = "mInternetUser"
        Me.mInternetUser.Size = New System.Drawing.Size(100, 20)
        Me.mInternetUser.TabIndex = 24
        '
        'mInternetPassword
        '
        Me.mInternetPassword.Location = New System.Drawing.Point(138, 153)
        Me.mInternetPassword.MaxLength = 25
        Me.mInternetPassword.Name = "mInternetPassword"
        Me.mInternetPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.mInternetPassword.Size = New System.Drawing.Size(100, 20)
        Me.mInternetPassword.TabIndex = 25
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 156)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Internet Password"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 181)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Database Name"
        '
        'mDatabaseName
        '
        Me.mDatabaseName.Location = New System.Drawing.Point(138, 178)
        Me.mDatabaseName.MaxLength = 25
        Me.mDatabaseName.Name = "mDatabaseName"
        Me.mDatabaseName.Size = New System.Drawing.Size(100, 20)
        Me.mDatabaseName.TabIndex = 26
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 218)
        Me.Label8.Name = "Label8"
        Me.TableLayoutPanel1.SetRowSpan(Me.Label8, 2)
        Me.Label8.Size = New System.Drawing.Size(90, 13)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "Destination Table"
        '
        'mDownloadTemp
        '
        Me.mDownloadTemp.AutoSize = True
        Me.mDownloadTemp.Checked = True
        Me.mDownloadTemp.Location = New System.Drawing.Point(138, 228)
        Me.mDownloadTemp.Name = "mDownloadTemp"
        Me.mDownloadTemp.Size = New System.Drawing.Size(197, 17)
        Me.mDownloadTemp.TabIndex = 28
        Me.mDownloadTemp.TabStop = True
        Me.mDownloadTemp.Text = "Download query in a temporary table"
        Me.mDownloadTemp.UseVisualStyleBackColor = True
        '
        'mDownloadOpen
        '
        Me.mDownloadOpen.AutoSize = True
        Me.mDownloadOpen.Enabled = False
        Me.mDownloadOpen.Location = New System.Drawing.Point(138, 203)
        Me.mDownloadOpen.Name = "mDownloadOpen"
        Me.mDownloadOpen.Size = New System.Drawing.Size(207, 17)
        Me.mDownloadOpen.TabIndex = 27
        Me.mDownloadOpen.Text = "Download query on my open database"
        Me.mDownloadOpen.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 256)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(94, 13)
        Me.Label9.TabIndex = 30
        Me.Label9.Text = "Local Table Name"
        '
        'mLocalTableName
        '
        Me.mLocalTableName.Enabled = False
        Me.mLocalTableName.Location = New System.Drawing.Point(138, 253)
        Me.mLocalTableName.MaxLength = 25
        Me.mLocalTableName.Name = "mLocalTableName"
        Me.mLocalTableName.Size = New System.Drawing.Size(100, 20)
        Me.mLocalTableName.TabIndex = 29
        '
        'mRDAGravados
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.mRDAGravados, 2)
        Me.mRDAGravados.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mRDAGravados.FormattingEnabled = True
        Me.mRDAGravados.Location = New System.Drawing.Point(3, 3)
        Me.mRDAGravados.MaxDropDownItems = 10
        Me.mRDAGravados.MaxLength = 30
        Me.mRDAGravados.Name = "mRDAGravados"
        Me.mRDAGravados.Size = New System.Drawing.Size(408, 21)
        Me.mRDAGravados.Sorted = True
        Me.mRDAGravados.TabIndex = 19
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 49.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 49.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 49.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.bRDA_NextStep, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.bRDA_Novo, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.bRDA_Grava, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.bRDA_Delete, 2, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(213, 279)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 49.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(198, 49)
        Me.TableLayoutPanel2.TabIndex = 32
        '
        'bRDA_NextStep
        '
        Me.bRDA_NextStep.Image = CType(resources.GetObject("bRDA_NextStep.Image"), System.Drawing.Image)
        Me.bRDA_NextStep.Location = New System.Drawing.Point(150, 3)
        Me.bRDA_NextStep.Name = "bRDA_NextStep"
        Me.bRDA_NextStep.Size = New System.Drawing.Size(43, 43)
        Me.bRDA_NextStep.TabIndex = 33
        Me.bRDA_NextStep.UseVisualStyleBackColor = True
        '
        'bRDA_Novo
        '
        Me.bRDA_Novo.Image = CType(resources.GetObject("bRDA_Novo.Image"), System.Drawing.Image)
        Me.bRDA_Novo.Location = New System.Drawing.Point(3, 3)
        Me.bRDA_Novo.Name = "bRDA_Novo"
        Me.bRDA_Novo.Size = New System.Drawing.Size(43, 43)
        Me.bRDA_Novo.TabIndex = 30
        Me.bRDA_Novo.UseVisualStyleBackColor = True
        '
        'bRDA_Grava
        '
        Me.bRDA_Grava.Image = CType(resources.GetObject("bRDA_Grava.Image"), System.Drawing.Image)
        Me.bRDA_Grava.Location = New System.Drawing.Point(52, 3)
        Me.bRDA_Grava.Name = "bRDA_Grava"
        Me.bRDA_Grava.Size = New System.Drawing.Size(43, 43)
        Me.bRDA_Grava.TabIndex = 31
        Me.bRDA_Grava.UseVisualStyleBackColor = True
        '
        'bRDA_Delete
        '
        Me.bRDA_Delete.Image = CType(resources.GetObject("bRDA_Delete.Image"), System.Drawing.Image)
        Me.bRDA_Delete.Location = New System.Drawing.Point(101, 3)
        Me.bRDA_Delete.Name = "bRDA_Delete"
        Me.bRDA_Delete.Size = New System.Drawing.Size(43, 43)
        Me.bRDA_Delete.TabIndex = 32
        Me.bRDA_Delete.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.SplitContainer1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(420, 337)
        Me.TabPage3.TabIndex = 0
        Me.TabPage3.Text = "Query"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.mBoxQuery)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Tabs_ResultQuery)
        Me.SplitContainer1.Size = New System.Drawing.Size(414, 331)
        Me.SplitContainer1.SplitterDistance = 93
        Me.SplitContainer1.TabIndex = 3
        Me.SplitContainer1.TabStop = False
        '
        'mBoxQuery
        '
        Me.mBoxQuery.AutoWordSelection = True
        Me.mBoxQuery.DetectUrls = False
        Me.mBoxQuery.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mBoxQuery.Location = New System.Drawing.Point(0, 0)
        Me.mBoxQuery.Name = "mBoxQuery"
        Me.mBoxQuery.Size = New System.Drawing.Size(414, 93)
        Me.mBoxQuery.TabIndex = 0
        Me.mBoxQuery.Text = ""
        '
        'Tabs_ResultQuery
        '
        Me.Tabs_ResultQuery.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.Tabs_ResultQuery.Controls.Add(Me.TabPage1)
        Me.Tabs_ResultQuery.Controls.Add(Me.TabPage2)
        Me.Tabs_ResultQuery.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tabs_ResultQuery.Location = New System.Drawing.Point(0, 0)
        Me.Tabs_ResultQuery.Name = "Tabs_ResultQuery"
        Me.Tabs_ResultQuery.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Tabs_ResultQuery.SelectedIndex = 0
        Me.Tabs_ResultQuery.Size = New System.Drawing.Size(414, 234)
        Me.Tabs_ResultQuery.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.gGrade)
        Me.TabPage1.Location = New System.Drawing.Point(4, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(406, 208)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Result"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'gGrade
        '
        Me.gGrade.AllowUserToAddRows = False
        Me.gGrade.AllowUserToDeleteRows = False
        Me.gGrade.AllowUserToOrderColumns = True
        Me.gGrade.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gGrade.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gGrade.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.gGrade.Location = New System.Drawing.Point(3, 3)
        Me.gGrade.Name = "gGrade"
        Me.gGrade.RowTemplate.DefaultCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.gGrade.RowTemplate.Height = 18
        Me.gGrade.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.gGrade.ShowCellToolTips = False
        Me.gGrade.Size = New System.Drawing.Size(400, 202)
        Me.gGrade.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.mMensagens)
        Me.TabPage2.Location = New System.Drawing.Point(4, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(406, 208)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Messages"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'mMensagens
        '
        Me.mMensagens.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mMensagens.Location = New System.Drawing.Point(3, 3)
        Me.mMensagens.Multiline = True
        Me.mMensagens.Name = "mMensagens"
        Me.mMensagens.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.mMensagens.Size = New System.Drawing.Size(400, 202)
        Me.mMensagens.TabIndex = 10
        '
        'fview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(428, 446)
        Me.Controls.Add(Me.Tabs_Geral)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.mMenu_query)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(436, 465)
        Me.Name = "fview"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.mMenu_query.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.Tabs_Geral.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.Tabs_ResultQuery.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.gGrade, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mMenu_query As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents mViewStatusBar As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents bClear As System.Windows.Forms.Button
    Friend WithEvents bRead As System.Windows.Forms.Button
    Friend WithEvents Write As System.Windows.Forms.Button
    Friend WithEvents bBack As System.Windows.Forms.Button
    Friend WithEvents bFoward As System.Windows.Forms.Button
    Friend WithEvents bRun As System.Windows.Forms.Button
    Friend WithEvents bExit As System.Windows.Forms.Button
    Friend WithEvents mSaveSQLFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents mOpenSQLFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Tabs_Geral As System.Windows.Forms.TabControl
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents mBoxQuery As System.Windows.Forms.RichTextBox
    Friend WithEvents Tabs_ResultQuery As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents gGrade As System.Windows.Forms.DataGridView
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents mMensagens As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents mDatabaseUser As System.Windows.Forms.TextBox
    Friend WithEvents mDatabasePassword As System.Windows.Forms.TextBox
    Friend WithEvents mDatabaseServerName As System.Windows.Forms.TextBox
    Friend WithEvents mURL As System.Windows.Forms.TextBox
    Friend WithEvents mInternetPassword As System.Windows.Forms.TextBox
    Friend WithEvents mDatabaseName As System.Windows.Forms.TextBox
    Friend WithEvents mInternetUser As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents mDownloadTemp As System.Windows.Forms.RadioButton
    Friend WithEvents mDownloadOpen As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents mLocalTableName As System.Windows.Forms.TextBox
    Friend WithEvents bRDA_NextStep As System.Windows.Forms.Button
    Friend WithEvents mRDAGravados As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents bRDA_Novo As System.Windows.Forms.Button
    Friend WithEvents bRDA_Grava As System.Windows.Forms.Button
    Friend WithEvents bRDA_Delete As System.Windows.Forms.Button
End Class
