<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fMain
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
    Friend WithEvents mStatus As System.Windows.Forms.StatusStrip

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fMain))
        Me.mStatus = New System.Windows.Forms.StatusStrip
        Me.mStatus_StatusConexao = New System.Windows.Forms.ToolStripStatusLabel
        Me.mTabelas = New System.Windows.Forms.ListView
        Me.Images = New System.Windows.Forms.ImageList(Me.components)
        Me.mFile = New System.Windows.Forms.OpenFileDialog
        Me.MenuPrincipal = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mMenu_NewDB = New System.Windows.Forms.ToolStripMenuItem
        Me.mMenu_OpenDB = New System.Windows.Forms.ToolStripMenuItem
        Me.mMenu_Sair = New System.Windows.Forms.ToolStripMenuItem
        Me.DatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mMenu_NewTable = New System.Windows.Forms.ToolStripMenuItem
        Me.mMenu_EditTable = New System.Windows.Forms.ToolStripMenuItem
        Me.mMenu_Refresh = New System.Windows.Forms.ToolStripMenuItem
        Me.mMenu_OpenTable = New System.Windows.Forms.ToolStripMenuItem
        Me.mMenu_QueryAnalyzer = New System.Windows.Forms.ToolStripMenuItem
        Me.mMenu_Drop = New System.Windows.Forms.ToolStripMenuItem
        Me.RemoteDataAccessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mMenu_About = New System.Windows.Forms.ToolStripMenuItem
        Me.mMenuTabelas = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mMenuTabela_OpenTable = New System.Windows.Forms.ToolStripMenuItem
        Me.mMenuTabela_Refresh = New System.Windows.Forms.ToolStripMenuItem
        Me.mMenuTabela_NewTable = New System.Windows.Forms.ToolStripMenuItem
        Me.mMenuTabela_Design = New System.Windows.Forms.ToolStripMenuItem
        Me.mMenuTabela_DropTable = New System.Windows.Forms.ToolStripMenuItem
        Me.bQuit = New System.Windows.Forms.Button
        Me.bSobre = New System.Windows.Forms.Button
        Me.bDrop = New System.Windows.Forms.Button
        Me.bQuery = New System.Windows.Forms.Button
        Me.bView = New System.Windows.Forms.Button
        Me.bRefresh = New System.Windows.Forms.Button
        Me.bTables = New System.Windows.Forms.Button
        Me.bOpen = New System.Windows.Forms.Button
        Me.bNew = New System.Windows.Forms.Button
        Me.mMenu = New System.Windows.Forms.FlowLayoutPanel
        Me.bRDA = New System.Windows.Forms.Button
        Me.mStatus.SuspendLayout()
        Me.MenuPrincipal.SuspendLayout()
        Me.mMenuTabelas.SuspendLayout()
        Me.mMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'mStatus
        '
        Me.mStatus.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mStatus_StatusConexao})
        Me.mStatus.Location = New System.Drawing.Point(0, 360)
        Me.mStatus.Name = "mStatus"
        Me.mStatus.Size = New System.Drawing.Size(626, 22)
        Me.mStatus.TabIndex = 1
        Me.mStatus.Text = "StatusStrip1"
        '
        'mStatus_StatusConexao
        '
        Me.mStatus_StatusConexao.ForeColor = System.Drawing.Color.Red
        Me.mStatus_StatusConexao.Name = "mStatus_StatusConexao"
        Me.mStatus_StatusConexao.Size = New System.Drawing.Size(71, 17)
        Me.mStatus_StatusConexao.Text = "Disconnected"
        '
        'mTabelas
        '
        Me.mTabelas.AllowDrop = True
        Me.mTabelas.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mTabelas.HideSelection = False
        Me.mTabelas.LargeImageList = Me.Images
        Me.mTabelas.Location = New System.Drawing.Point(0, 85)
        Me.mTabelas.MultiSelect = False
        Me.mTabelas.Name = "mTabelas"
        Me.mTabelas.Size = New System.Drawing.Size(626, 275)
        Me.mTabelas.TabIndex = 10
        Me.mTabelas.UseCompatibleStateImageBehavior = False
        '
        'Images
        '
        Me.Images.ImageStream = CType(resources.GetObject("Images.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Images.TransparentColor = System.Drawing.Color.Transparent
        Me.Images.Images.SetKeyName(0, "table.png")
        '
        'mFile
        '
        Me.mFile.Filter = "SDF Files (*.sdf)|*.sdf"
        Me.mFile.Title = "Abrir Arquivo SDF"
        Me.mFile.ValidateNames = False
        '
        'MenuPrincipal
        '
        Me.MenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.DatabaseToolStripMenuItem, Me.AboutToolStripMenuItem})
        Me.MenuPrincipal.Location = New System.Drawing.Point(0, 61)
        Me.MenuPrincipal.Name = "MenuPrincipal"
        Me.MenuPrincipal.Size = New System.Drawing.Size(626, 24)
        Me.MenuPrincipal.TabIndex = 11
        Me.MenuPrincipal.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mMenu_NewDB, Me.mMenu_OpenDB, Me.mMenu_Sair})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'mMenu_NewDB
        '
        Me.mMenu_NewDB.Name = "mMenu_NewDB"
        Me.mMenu_NewDB.Size = New System.Drawing.Size(160, 22)
        Me.mMenu_NewDB.Text = "New Database"
        '
        'mMenu_OpenDB
        '
        Me.mMenu_OpenDB.Name = "mMenu_OpenDB"
        Me.mMenu_OpenDB.Size = New System.Drawing.Size(160, 22)
        Me.mMenu_OpenDB.Text = "Open Database"
        '
        'mMenu_Sair
        '
        Me.mMenu_Sair.Name = "mMenu_Sair"
        Me.mMenu_Sair.Size = New System.Drawing.Size(160, 22)
        Me.mMenu_Sair.Text = "Exit"
        '
        'DatabaseToolStripMenuItem
        '
        Me.DatabaseToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mMenu_NewTable, Me.mMenu_EditTable, Me.mMenu_Refresh, Me.mMenu_OpenTable, Me.mMenu_QueryAnalyzer, Me.mMenu_Drop, Me.RemoteDataAccessToolStripMenuItem})
        Me.DatabaseToolStripMenuItem.Name = "DatabaseToolStripMenuItem"
        Me.DatabaseToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.DatabaseToolStripMenuItem.Text = "Database"
        '
        'mMenu_NewTable
        '
        Me.mMenu_NewTable.Enabled = False
        Me.mMenu_NewTable.Name = "mMenu_NewTable"
        Me.mMenu_NewTable.Size = New System.Drawing.Size(184, 22)
        Me.mMenu_NewTable.Text = "New Table"
        '
        'mMenu_EditTable
        '
        Me.mMenu_EditTable.Enabled = False
        Me.mMenu_EditTable.Name = "mMenu_EditTable"
        Me.mMenu_EditTable.Size = New System.Drawing.Size(184, 22)
        Me.mMenu_EditTable.Text = "Edit Table"
        '
        'mMenu_Refresh
        '
        Me.mMenu_Refresh.Enabled = False
        Me.mMenu_Refresh.Name = "mMenu_Refresh"
        Me.mMenu_Refresh.Size = New System.Drawing.Size(184, 22)
        Me.mMenu_Refresh.Text = "Refresh"
        '
        'mMenu_OpenTable
        '
        Me.mMenu_OpenTable.Enabled = False
        Me.mMenu_OpenTable.Name = "mMenu_OpenTable"
        Me.mMenu_OpenTable.Size = New System.Drawing.Size(184, 22)
        Me.mMenu_OpenTable.Text = "View Table"
        '
        'mMenu_QueryAnalyzer
        '
        Me.mMenu_QueryAnalyzer.Enabled = False
        Me.mMenu_QueryAnalyzer.Name = "mMenu_QueryAnalyzer"
        Me.mMenu_QueryAnalyzer.Size = New System.Drawing.Size(184, 22)
        Me.mMenu_QueryAnalyzer.Text = "Query Analizer"
        '
        'mMenu_Drop
        '
        Me.mMenu_Drop.Enabled = False
        Me.mMenu_Drop.Name = "mMenu_Drop"
        Me.mMenu_Drop.Size = New System.Drawing.Size(184, 22)
        Me.mMenu_Drop.Text = "Drop Table"
        '
        'RemoteDataAccessToolStripMenuItem
        '
        Me.RemoteDataAccessToolStripMenuItem.Name = "RemoteDataAccessToolStripMenuItem"
        Me.RemoteDataAccessToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.RemoteDataAccessToolStripMenuItem.Text = "Remote Data Access"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mMenu_About})
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.AboutToolStripMenuItem.Text = "About..."
        '
        'mMenu_About
        '
        Me.mMenu_About.Name = "mMenu_About"
        Me.mMenu_About.Size = New System.Drawing.Size(138, 22)
        Me.mMenu_About.Text = "About DSM"
        '
        'mMenuTabelas
        '
        Me.mMenuTabelas.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mMenuTabela_OpenTable, Me.mMenuTabela_Refresh, Me.mMenuTabela_NewTable, Me.mMenuTabela_Design, Me.mMenuTabela_DropTable})
        Me.mMenuTabelas.Name = "ContextMenu1"
        Me.mMenuTabelas.Size = New System.Drawing.Size(147, 114)
        '
        'mMenuTabela_OpenTable
        '
        Me.mMenuTabela_OpenTable.Enabled = False
        Me.mMenuTabela_OpenTable.Name = "mMenuTabela_OpenTable"
        Me.mMenuTabela_OpenTable.Size = New System.Drawing.Size(146, 22)
        Me.mMenuTabela_OpenTable.Text = "Open Table"
        '
        'mMenuTabela_Refresh
        '
        Me.mMenuTabela_Refresh.Name = "mMenuTabela_Refresh"
        Me.mMenuTabela_Refresh.Size = New System.Drawing.Size(146, 22)
        Me.mMenuTabela_Refresh.Text = "Refresh"
        '
        'mMenuTabela_NewTable
        '
        Me.mMenuTabela_NewTable.Name = "mMenuTabela_NewTable"
        Me.mMenuTabela_NewTable.Size = New System.Drawing.Size(146, 22)
        Me.mMenuTabela_NewTable.Text = "New Table"
        '
        'mMenuTabela_Design
        '
        Me.mMenuTabela_Design.Enabled = False
        Me.mMenuTabela_Design.Name = "mMenuTabela_Design"
        Me.mMenuTabela_Design.Size = New System.Drawing.Size(146, 22)
        Me.mMenuTabela_Design.Text = "Design Table"
        '
        'mMenuTabela_DropTable
        '
        Me.mMenuTabela_DropTable.Enabled = False
        Me.mMenuTabela_DropTable.Name = "mMenuTabela_DropTable"
        Me.mMenuTabela_DropTable.Size = New System.Drawing.Size(146, 22)
        Me.mMenuTabela_DropTable.Text = "Drop Table"
        '
        'bQuit
        '
        Me.bQuit.Image = CType(resources.GetObject("bQuit.Image"), System.Drawing.Image)
        Me.bQuit.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bQuit.Location = New System.Drawing.Point(552, 3)
        Me.bQuit.Name = "bQuit"
        Me.bQuit.Size = New System.Drawing.Size(55, 55)
        Me.bQuit.TabIndex = 9
        Me.bQuit.Text = "Exit"
        Me.bQuit.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bQuit.UseVisualStyleBackColor = True
        '
        'bSobre
        '
        Me.bSobre.Image = CType(resources.GetObject("bSobre.Image"), System.Drawing.Image)
        Me.bSobre.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bSobre.Location = New System.Drawing.Point(491, 3)
        Me.bSobre.Name = "bSobre"
        Me.bSobre.Size = New System.Drawing.Size(55, 55)
        Me.bSobre.TabIndex = 8
        Me.bSobre.Text = "About"
        Me.bSobre.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bSobre.UseVisualStyleBackColor = True
        '
        'bDrop
        '
        Me.bDrop.Enabled = False
        Me.bDrop.Image = CType(resources.GetObject("bDrop.Image"), System.Drawing.Image)
        Me.bDrop.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bDrop.Location = New System.Drawing.Point(430, 3)
        Me.bDrop.Name = "bDrop"
        Me.bDrop.Size = New System.Drawing.Size(55, 55)
        Me.bDrop.TabIndex = 7
        Me.bDrop.Text = "Drop"
        Me.bDrop.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bDrop.UseVisualStyleBackColor = True
        '
        'bQuery
        '
        Me.bQuery.Enabled = False
        Me.bQuery.Image = CType(resources.GetObject("bQuery.Image"), System.Drawing.Image)
        Me.bQuery.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bQuery.Location = New System.Drawing.Point(369, 3)
        Me.bQuery.Name = "bQuery"
        Me.bQuery.Size = New System.Drawing.Size(55, 55)
        Me.bQuery.TabIndex = 6
        Me.bQuery.Text = "Query"
        Me.bQuery.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bQuery.UseVisualStyleBackColor = True
        '
        'bView
        '
        Me.bView.Enabled = False
        Me.bView.Image = CType(resources.GetObject("bView.Image"), System.Drawing.Image)
        Me.bView.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bView.Location = New System.Drawing.Point(308, 3)
        Me.bView.Name = "bView"
        Me.bView.Size = New System.Drawing.Size(55, 55)
        Me.bView.TabIndex = 5
        Me.bView.Text = "View"
        Me.bView.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bView.UseVisualStyleBackColor = True
        '
        'bRefresh
        '
        Me.bRefresh.Enabled = False
        Me.bRefresh.Image = CType(resources.GetObject("bRefresh.Image"), System.Drawing.Image)
        Me.bRefresh.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bRefresh.Location = New System.Drawing.Point(247, 3)
        Me.bRefresh.Name = "bRefresh"
        Me.bRefresh.Size = New System.Drawing.Size(55, 55)
        Me.bRefresh.TabIndex = 4
        Me.bRefresh.Text = "Refresh"
        Me.bRefresh.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bRefresh.UseVisualStyleBackColor = True
        '
        'bTables
        '
        Me.bTables.Enabled = False
        Me.bTables.Image = CType(resources.GetObject("bTables.Image"), System.Drawing.Image)
        Me.bTables.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bTables.Location = New System.Drawing.Point(186, 3)
        Me.bTables.Name = "bTables"
        Me.bTables.Size = New System.Drawing.Size(55, 55)
        Me.bTables.TabIndex = 2
        Me.bTables.Text = "Edit"
        Me.bTables.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bTables.UseVisualStyleBackColor = True
        '
        'bOpen
        '
        Me.bOpen.Image = CType(resources.GetObject("bOpen.Image"), System.Drawing.Image)
        Me.bOpen.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bOpen.Location = New System.Drawing.Point(64, 3)
        Me.bOpen.Name = "bOpen"
        Me.bOpen.Size = New System.Drawing.Size(55, 55)
        Me.bOpen.TabIndex = 1
        Me.bOpen.Text = "Open"
        Me.bOpen.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bOpen.UseVisualStyleBackColor = True
        '
        'bNew
        '
        Me.bNew.Image = CType(resources.GetObject("bNew.Image"), System.Drawing.Image)
        Me.bNew.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bNew.Location = New System.Drawing.Point(3, 3)
        Me.bNew.Name = "bNew"
        Me.bNew.Size = New System.Drawing.Size(55, 55)
        Me.bNew.TabIndex = 0
        Me.bNew.Text = "New"
        Me.bNew.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bNew.UseVisualStyleBackColor = True
        '
        'mMenu
        '
        Me.mMenu.AutoSize = True
        Me.mMenu.Controls.Add(Me.bNew)
        Me.mMenu.Controls.Add(Me.bOpen)
        Me.mMenu.Controls.Add(Me.bRDA)
        Me.mMenu.Controls.Add(Me.bTables)
        Me.mMenu.Controls.Add(Me.bRefresh)
        Me.mMenu.Controls.Add(Me.bView)
        Me.mMenu.Controls.Add(Me.bQuery)
        Me.mMenu.Controls.Add(Me.bDrop)
        Me.mMenu.Controls.Add(Me.bSobre)
        Me.mMenu.Controls.Add(Me.bQuit)
        Me.mMenu.Dock = System.Windows.Forms.DockStyle.Top
        Me.mMenu.Location = New System.Drawing.Point(0, 0)
        Me.mMenu.Name = "mMenu"
        Me.mMenu.Size = New System.Drawing.Size(626, 61)
        Me.mMenu.TabIndex = 0
        '
        'bRDA
        '
        Me.bRDA.Image = CType(resources.GetObject("bRDA.Image"), System.Drawing.Image)
        Me.bRDA.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bRDA.Location = New System.Drawing.Point(125, 3)
        Me.bRDA.Name = "bRDA"
        Me.bRDA.Size = New System.Drawing.Size(55, 55)
        Me.bRDA.TabIndex = 10
        Me.bRDA.Text = "RDA"
        Me.bRDA.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bRDA.UseVisualStyleBackColor = True
        '
        'fMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(626, 382)
        Me.Controls.Add(Me.mTabelas)
        Me.Controls.Add(Me.mStatus)
        Me.Controls.Add(Me.MenuPrincipal)
        Me.Controls.Add(Me.mMenu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuPrincipal
        Me.MinimumSize = New System.Drawing.Size(196, 392)
        Me.Name = "fMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.mStatus.ResumeLayout(False)
        Me.mStatus.PerformLayout()
        Me.MenuPrincipal.ResumeLayout(False)
        Me.MenuPrincipal.PerformLayout()
        Me.mMenuTabelas.ResumeLayout(False)
        Me.mMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mTabelas As System.Windows.Forms.ListView
    Friend WithEvents mFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Images As System.Windows.Forms.ImageList
    Friend WithEvents mStatus_StatusConexao As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MenuPrincipal As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mMenu_NewDB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mMenu_OpenDB As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mMenu_Sair As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DatabaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mMenu_NewTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mMenu_EditTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mMenu_Refresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mMenu_OpenTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mMenu_QueryAnalyzer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mMenu_Drop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mMenu_About As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mMenuTabelas As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mMenuTabela_OpenTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mMenuTabela_Refresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mMenuTabela_NewTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mMenuTabela_Design As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mMenuTabela_DropTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bQuit As System.Windows.Forms.Button
    Friend WithEvents bSobre As System.Windows.Forms.Button
    Friend WithEvents bDrop As System.Windows.Forms.Button
    Friend WithEvents bQuery As System.Windows.Forms.Button
    Friend WithEvents bView As System.Windows.Forms.Button
    Friend WithEvents bRefresh As System.Windows.Forms.Button
    Friend WithEvents bTables As System.Windows.Forms.Button
    Friend WithEvents bOpen As System.Windows.Forms.Button
    Friend WithEvents bNew As System.Windows.Forms.Button
    Friend WithEvents mMenu As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents bRDA As System.Windows.Forms.Button
    Friend WithEvents RemoteDataAccessToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
