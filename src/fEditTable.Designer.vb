<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fEditTable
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fEditTable))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.bGravaTabela = New System.Windows.Forms.Button()
        Me.bCreateTableCancel = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.mTableName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.bRemoveField = New System.Windows.Forms.Button()
        Me.bAddField = New System.Windows.Forms.Button()
        Me.bNewField = New System.Windows.Forms.Button()
        Me.mFields = New System.Windows.Forms.ListBox()
        Me.mTableProperties = New System.Windows.Forms.TableLayoutPanel()
        Me.lFieldName = New System.Windows.Forms.Label()
        Me.lType = New System.Windows.Forms.Label()
        Me.lLength = New System.Windows.Forms.Label()
        Me.lNullsAllowed = New System.Windows.Forms.Label()
        Me.lUnique = New System.Windows.Forms.Label()
        Me.lPrimaryKey = New System.Windows.Forms.Label()
        Me.lDefaultValue = New System.Windows.Forms.Label()
        Me.lPrecision = New System.Windows.Forms.Label()
        Me.lScale = New System.Windows.Forms.Label()
        Me.lIdentity = New System.Windows.Forms.Label()
        Me.lIdentitySeed = New System.Windows.Forms.Label()
        Me.lIdentityInc = New System.Windows.Forms.Label()
        Me.lIsRowGuid = New System.Windows.Forms.Label()
        Me.mFieldName = New System.Windows.Forms.TextBox()
        Me.mLength = New System.Windows.Forms.TextBox()
        Me.mDefaultValue = New System.Windows.Forms.TextBox()
        Me.mPrecision = New System.Windows.Forms.TextBox()
        Me.mScale = New System.Windows.Forms.TextBox()
        Me.mIdentitySeed = New System.Windows.Forms.TextBox()
        Me.mIdentityInc = New System.Windows.Forms.TextBox()
        Me.mType = New System.Windows.Forms.ComboBox()
        Me.mIsRowGuid = New System.Windows.Forms.ComboBox()
        Me.mIdentity = New System.Windows.Forms.ComboBox()
        Me.mNullAllowed = New System.Windows.Forms.CheckBox()
        Me.mUnique = New System.Windows.Forms.CheckBox()
        Me.mPrimaryKey = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.mTableProperties.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.bGravaTabela, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.bCreateTableCancel, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(168, 442)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(121, 60)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'bGravaTabela
        '
        Me.bGravaTabela.Image = CType(resources.GetObject("bGravaTabela.Image"), System.Drawing.Image)
        Me.bGravaTabela.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bGravaTabela.Location = New System.Drawing.Point(3, 3)
        Me.bGravaTabela.Name = "bGravaTabela"
        Me.bGravaTabela.Size = New System.Drawing.Size(54, 54)
        Me.bGravaTabela.TabIndex = 18
        Me.bGravaTabela.Text = "Create"
        Me.bGravaTabela.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bGravaTabela.UseVisualStyleBackColor = True
        '
        'bCreateTableCancel
        '
        Me.bCreateTableCancel.Image = CType(resources.GetObject("bCreateTableCancel.Image"), System.Drawing.Image)
        Me.bCreateTableCancel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bCreateTableCancel.Location = New System.Drawing.Point(63, 3)
        Me.bCreateTableCancel.Name = "bCreateTableCancel"
        Me.bCreateTableCancel.Size = New System.Drawing.Size(55, 54)
        Me.bCreateTableCancel.TabIndex = 19
        Me.bCreateTableCancel.Text = "Cancel"
        Me.bCreateTableCancel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bCreateTableCancel.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.mTableName, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel1, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.mFields, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.mTableProperties, 0, 2)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 5
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 250.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 68.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 68.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(292, 505)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'mTableName
        '
        Me.mTableName.BackColor = System.Drawing.SystemColors.HighlightText
        Me.mTableName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mTableName.Location = New System.Drawing.Point(74, 3)
        Me.mTableName.MaxLength = 25
        Me.mTableName.Name = "mTableName"
        Me.mTableName.Size = New System.Drawing.Size(215, 20)
        Me.mTableName.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Table Name"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel2.SetColumnSpan(Me.TableLayoutPanel3, 2)
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.bRemoveField, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.bAddField, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.bNewField, 0, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 372)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(277, 61)
        Me.TableLayoutPanel3.TabIndex = 2
        '
        'bRemoveField
        '
        Me.bRemoveField.Image = CType(resources.GetObject("bRemoveField.Image"), System.Drawing.Image)
        Me.bRemoveField.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bRemoveField.Location = New System.Drawing.Point(185, 3)
        Me.bRemoveField.Name = "bRemoveField"
        Me.bRemoveField.Size = New System.Drawing.Size(89, 55)
        Me.bRemoveField.TabIndex = 17
        Me.bRemoveField.Text = "Remove Field"
        Me.bRemoveField.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bRemoveField.UseVisualStyleBackColor = True
        '
        'bAddField
        '
        Me.bAddField.Image = CType(resources.GetObject("bAddField.Image"), System.Drawing.Image)
        Me.bAddField.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bAddField.Location = New System.Drawing.Point(94, 3)
        Me.bAddField.Name = "bAddField"
        Me.bAddField.Size = New System.Drawing.Size(85, 55)
        Me.bAddField.TabIndex = 15
        Me.bAddField.Text = "Add Field"
        Me.bAddField.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bAddField.UseVisualStyleBackColor = True
        '
        'bNewField
        '
        Me.bNewField.Image = CType(resources.GetObject("bNewField.Image"), System.Drawing.Image)
        Me.bNewField.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.bNewField.Location = New System.Drawing.Point(3, 3)
        Me.bNewField.Name = "bNewField"
        Me.bNewField.Size = New System.Drawing.Size(85, 55)
        Me.bNewField.TabIndex = 16
        Me.bNewField.Text = "New Field"
        Me.bNewField.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.bNewField.UseVisualStyleBackColor = True
        '
        'mFields
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.mFields, 2)
        Me.mFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mFields.FormattingEnabled = True
        Me.mFields.Location = New System.Drawing.Point(3, 29)
        Me.mFields.Name = "mFields"
        Me.mFields.Size = New System.Drawing.Size(286, 82)
        Me.mFields.TabIndex = 1
        '
        'mTableProperties
        '
        Me.mTableProperties.ColumnCount = 2
        Me.TableLayoutPanel2.SetColumnSpan(Me.mTableProperties, 2)
        Me.mTableProperties.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.mTableProperties.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 209.0!))
        Me.mTableProperties.Controls.Add(Me.lFieldName, 0, 0)
        Me.mTableProperties.Controls.Add(Me.lType, 0, 1)
        Me.mTableProperties.Controls.Add(Me.lLength, 0, 2)
        Me.mTableProperties.Controls.Add(Me.lNullsAllowed, 0, 3)
        Me.mTableProperties.Controls.Add(Me.lUnique, 0, 4)
        Me.mTableProperties.Controls.Add(Me.lPrimaryKey, 0, 5)
        Me.mTableProperties.Controls.Add(Me.lDefaultValue, 0, 6)
        Me.mTableProperties.Controls.Add(Me.lPrecision, 0, 7)
        Me.mTableProperties.Controls.Add(Me.lScale, 0, 8)
        Me.mTableProperties.Controls.Add(Me.lIdentity, 0, 9)
        Me.mTableProperties.Controls.Add(Me.lIdentitySeed, 0, 10)
        Me.mTableProperties.Controls.Add(Me.lIdentityInc, 0, 11)
        Me.mTableProperties.Controls.Add(Me.lIsRowGuid, 0, 12)
        Me.mTableProperties.Controls.Add(Me.mFieldName, 1, 0)
        Me.mTableProperties.Controls.Add(Me.mLength, 1, 2)
        Me.mTableProperties.Controls.Add(Me.mDefaultValue, 1, 6)
        Me.mTableProperties.Controls.Add(Me.mPrecision, 1, 7)
        Me.mTableProperties.Controls.Add(Me.mScale, 1, 8)
        Me.mTableProperties.Controls.Add(Me.mIdentitySeed, 1, 10)
        Me.mTableProperties.Controls.Add(Me.mIdentityInc, 1, 11)
        Me.mTableProperties.Controls.Add(Me.mType, 1, 1)
        Me.mTableProperties.Controls.Add(Me.mIsRowGuid, 1, 12)
        Me.mTableProperties.Controls.Add(Me.mIdentity, 1, 9)
        Me.mTableProperties.Controls.Add(Me.mNullAllowed, 1, 3)
        Me.mTableProperties.Controls.Add(Me.mUnique, 1, 4)
        Me.mTableProperties.Controls.Add(Me.mPrimaryKey, 1, 5)
        Me.mTableProperties.Location = New System.Drawing.Point(3, 122)
        Me.mTableProperties.Name = "mTableProperties"
        Me.mTableProperties.RowCount = 13
        Me.mTableProperties.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.mTableProperties.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.mTableProperties.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.mTableProperties.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.mTableProperties.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.mTableProperties.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.mTableProperties.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.mTableProperties.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.mTableProperties.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.mTableProperties.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.mTableProperties.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.mTableProperties.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.mTableProperties.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.mTableProperties.Size = New System.Drawing.Size(286, 244)
        Me.mTableProperties.TabIndex = 4
        '
        'lFieldName
        '
        Me.lFieldName.AutoSize = True
        Me.lFieldName.Dock = System.Windows.Forms.DockStyle.Left
        Me.lFieldName.Location = New System.Drawing.Point(3, 0)
        Me.lFieldName.Name = "lFieldName"
        Me.lFieldName.Size = New System.Drawing.Size(60, 26)
        Me.lFieldName.TabIndex = 0
        Me.lFieldName.Text = "Field Name"
        Me.lFieldName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lType
        '
        Me.lType.AutoSize = True
        Me.lType.Dock = System.Windows.Forms.DockStyle.Left
        Me.lType.Location = New System.Drawing.Point(3, 26)
        Me.lType.Name = "lType"
        Me.lType.Size = New System.Drawing.Size(31, 27)
        Me.lType.TabIndex = 1
        Me.lType.Text = "Type"
        Me.lType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lLength
        '
        Me.lLength.AutoSize = True
        Me.lLength.Dock = System.Windows.Forms.DockStyle.Left
        Me.lLength.Location = New System.Drawing.Point(3, 53)
        Me.lLength.Name = "lLength"
        Me.lLength.Size = New System.Drawing.Size(40, 26)
        Me.lLength.TabIndex = 2
        Me.lLength.Text = "Length"
        Me.lLength.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lNullsAllowed
        '
        Me.lNullsAllowed.AutoSize = True
        Me.lNullsAllowed.Dock = System.Windows.Forms.DockStyle.Left
        Me.lNullsAllowed.Location = New System.Drawing.Point(3, 79)
        Me.lNullsAllowed.Name = "lNullsAllowed"
        Me.lNullsAllowed.Size = New System.Drawing.Size(70, 20)
        Me.lNullsAllowed.TabIndex = 3
        Me.lNullsAllowed.Text = "Nulls Allowed"
        Me.lNullsAllowed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lUnique
        '
        Me.lUnique.AutoSize = True
        Me.lUnique.Dock = System.Windows.Forms.DockStyle.Left
        Me.lUnique.Location = New System.Drawing.Point(3, 99)
        Me.lUnique.Name = "lUnique"
        Me.lUnique.Size = New System.Drawing.Size(41, 20)
        Me.lUnique.TabIndex = 4
        Me.lUnique.Text = "Unique"
        Me.lUnique.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lPrimaryKey
        '
        Me.lPrimaryKey.AutoSize = True
        Me.lPrimaryKey.Dock = System.Windows.Forms.DockStyle.Left
        Me.lPrimaryKey.Location = New System.Drawing.Point(3, 119)
        Me.lPrimaryKey.Name = "lPrimaryKey"
        Me.lPrimaryKey.Size = New System.Drawing.Size(61, 20)
        Me.lPrimaryKey.TabIndex = 5
        Me.lPrimaryKey.Text = "Primary key"
        Me.lPrimaryKey.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lDefaultValue
        '
        Me.lDefaultValue.AutoSize = True
        Me.lDefaultValue.Dock = System.Windows.Forms.DockStyle.Left
        Me.lDefaultValue.Location = New System.Drawing.Point(3, 139)
        Me.lDefaultValue.Name = "lDefaultValue"
        Me.lDefaultValue.Size = New System.Drawing.Size(71, 26)
        Me.lDefaultValue.TabIndex = 6
        Me.lDefaultValue.Text = "Default Value"
        Me.lDefaultValue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lPrecision
        '
        Me.lPrecision.AutoSize = True
        Me.lPrecision.Dock = System.Windows.Forms.DockStyle.Left
        Me.lPrecision.Location = New System.Drawing.Point(3, 165)
        Me.lPrecision.Name = "lPrecision"
        Me.lPrecision.Size = New System.Drawing.Size(50, 26)
        Me.lPrecision.TabIndex = 7
        Me.lPrecision.Text = "Precision"
        Me.lPrecision.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lScale
        '
        Me.lScale.AutoSize = True
        Me.lScale.Dock = System.Windows.Forms.DockStyle.Left
        Me.lScale.Location = New System.Drawing.Point(3, 191)
        Me.lScale.Name = "lScale"
        Me.lScale.Size = New System.Drawing.Size(34, 26)
        Me.lScale.TabIndex = 8
        Me.lScale.Text = "Scale"
        Me.lScale.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lIdentity
        '
        Me.lIdentity.AutoSize = True
        Me.lIdentity.Dock = System.Windows.Forms.DockStyle.Left
        Me.lIdentity.Location = New System.Drawing.Point(3, 217)
        Me.lIdentity.Name = "lIdentity"
        Me.lIdentity.Size = New System.Drawing.Size(41, 27)
        Me.lIdentity.TabIndex = 9
        Me.lIdentity.Text = "Identity"
        Me.lIdentity.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lIdentitySeed
        '
        Me.lIdentitySeed.AutoSize = True
        Me.lIdentitySeed.Dock = System.Windows.Forms.DockStyle.Left
        Me.lIdentitySeed.Location = New System.Drawing.Point(3, 244)
        Me.lIdentitySeed.Name = "lIdentitySeed"
        Me.lIdentitySeed.Size = New System.Drawing.Size(31, 26)
        Me.lIdentitySeed.TabIndex = 10
        Me.lIdentitySeed.Text = "Initial"
        Me.lIdentitySeed.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lIdentityInc
        '
        Me.lIdentityInc.AutoSize = True
        Me.lIdentityInc.Dock = System.Windows.Forms.DockStyle.Left
        Me.lIdentityInc.Location = New System.Drawing.Point(3, 270)
        Me.lIdentityInc.Name = "lIdentityInc"
        Me.lIdentityInc.Size = New System.Drawing.Size(54, 26)
        Me.lIdentityInc.TabIndex = 11
        Me.lIdentityInc.Text = "Increment"
        Me.lIdentityInc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lIsRowGuid
        '
        Me.lIsRowGuid.Location = New System.Drawing.Point(3, 296)
        Me.lIsRowGuid.Name = "lIsRowGuid"
        Me.lIsRowGuid.Size = New System.Drawing.Size(68, 24)
        Me.lIsRowGuid.TabIndex = 12
        Me.lIsRowGuid.Text = "Is RowGuide"
        Me.lIsRowGuid.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mFieldName
        '
        Me.mFieldName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.mFieldName.BackColor = System.Drawing.SystemColors.HighlightText
        Me.mFieldName.Location = New System.Drawing.Point(83, 3)
        Me.mFieldName.MaxLength = 25
        Me.mFieldName.Name = "mFieldName"
        Me.mFieldName.Size = New System.Drawing.Size(203, 20)
        Me.mFieldName.TabIndex = 2
        '
        'mLength
        '
        Me.mLength.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.mLength.BackColor = System.Drawing.SystemColors.HighlightText
        Me.mLength.Location = New System.Drawing.Point(83, 56)
        Me.mLength.MaxLength = 4
        Me.mLength.Name = "mLength"
        Me.mLength.Size = New System.Drawing.Size(203, 20)
        Me.mLength.TabIndex = 4
        '
        'mDefaultValue
        '
        Me.mDefaultValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.mDefaultValue.BackColor = System.Drawing.SystemColors.HighlightText
        Me.mDefaultValue.Location = New System.Drawing.Point(83, 142)
        Me.mDefaultValue.MaxLength = 255
        Me.mDefaultValue.Name = "mDefaultValue"
        Me.mDefaultValue.Size = New System.Drawing.Size(203, 20)
        Me.mDefaultValue.TabIndex = 8
        '
        'mPrecision
        '
        Me.mPrecision.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.mPrecision.BackColor = System.Drawing.SystemColors.HighlightText
        Me.mPrecision.Location = New System.Drawing.Point(83, 168)
        Me.mPrecision.MaxLength = 4
        Me.mPrecision.Name = "mPrecision"
        Me.mPrecision.Size = New System.Drawing.Size(203, 20)
        Me.mPrecision.TabIndex = 9
        '
        'mScale
        '
        Me.mScale.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.mScale.BackColor = System.Drawing.SystemColors.HighlightText
        Me.mScale.Location = New System.Drawing.Point(83, 194)
        Me.mScale.MaxLength = 4
        Me.mScale.Name = "mScale"
        Me.mScale.Size = New System.Drawing.Size(203, 20)
        Me.mScale.TabIndex = 10
        '
        'mIdentitySeed
        '
        Me.mIdentitySeed.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.mIdentitySeed.BackColor = System.Drawing.SystemColors.HighlightText
        Me.mIdentitySeed.Location = New System.Drawing.Point(83, 247)
        Me.mIdentitySeed.MaxLength = 4
        Me.mIdentitySeed.Name = "mIdentitySeed"
        Me.mIdentitySeed.Size = New System.Drawing.Size(203, 20)
        Me.mIdentitySeed.TabIndex = 18
        '
        'mIdentityInc
        '
        Me.mIdentityInc.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.mIdentityInc.BackColor = System.Drawing.SystemColors.HighlightText
        Me.mIdentityInc.Location = New System.Drawing.Point(83, 273)
        Me.mIdentityInc.MaxLength = 4
        Me.mIdentityInc.Name = "mIdentityInc"
        Me.mIdentityInc.Size = New System.Drawing.Size(203, 20)
        Me.mIdentityInc.TabIndex = 12
        '
        'mType
        '
        Me.mType.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.mType.BackColor = System.Drawing.SystemColors.HighlightText
        Me.mType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.mType.FormattingEnabled = True
        Me.mType.Location = New System.Drawing.Point(83, 29)
        Me.mType.Name = "mType"
        Me.mType.Size = New System.Drawing.Size(203, 21)
        Me.mType.TabIndex = 3
        '
        'mIsRowGuid
        '
        Me.mIsRowGuid.BackColor = System.Drawing.SystemColors.HighlightText
        Me.mIsRowGuid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.mIsRowGuid.FormattingEnabled = True
        Me.mIsRowGuid.Location = New System.Drawing.Point(83, 299)
        Me.mIsRowGuid.Name = "mIsRowGuid"
        Me.mIsRowGuid.Size = New System.Drawing.Size(203, 21)
        Me.mIsRowGuid.TabIndex = 14
        '
        'mIdentity
        '
        Me.mIdentity.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.mIdentity.BackColor = System.Drawing.SystemColors.HighlightText
        Me.mIdentity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.mIdentity.FormattingEnabled = True
        Me.mIdentity.Location = New System.Drawing.Point(83, 220)
        Me.mIdentity.Name = "mIdentity"
        Me.mIdentity.Size = New System.Drawing.Size(203, 21)
        Me.mIdentity.TabIndex = 11
        '
        'mNullAllowed
        '
        Me.mNullAllowed.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.mNullAllowed.AutoSize = True
        Me.mNullAllowed.Location = New System.Drawing.Point(83, 82)
        Me.mNullAllowed.Name = "mNullAllowed"
        Me.mNullAllowed.Size = New System.Drawing.Size(15, 14)
        Me.mNullAllowed.TabIndex = 5
        Me.mNullAllowed.UseVisualStyleBackColor = True
        '
        'mUnique
        '
        Me.mUnique.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.mUnique.AutoSize = True
        Me.mUnique.Location = New System.Drawing.Point(83, 102)
        Me.mUnique.Name = "mUnique"
        Me.mUnique.Size = New System.Drawing.Size(15, 14)
        Me.mUnique.TabIndex = 6
        Me.mUnique.UseVisualStyleBackColor = True
        '
        'mPrimaryKey
        '
        Me.mPrimaryKey.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.mPrimaryKey.AutoSize = True
        Me.mPrimaryKey.Location = New System.Drawing.Point(83, 122)
        Me.mPrimaryKey.Name = "mPrimaryKey"
        Me.mPrimaryKey.Size = New System.Drawing.Size(15, 14)
        Me.mPrimaryKey.TabIndex = 7
        Me.mPrimaryKey.UseVisualStyleBackColor = True
        '
        'fEditTable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 505)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 532)
        Me.Name = "fEditTable"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.mTableProperties.ResumeLayout(False)
        Me.mTableProperties.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents bGravaTabela As System.Windows.Forms.Button
    Friend WithEvents bCreateTableCancel As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents mTableName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents bAddField As System.Windows.Forms.Button
    Friend WithEvents bRemoveField As System.Windows.Forms.Button
    Friend WithEvents mTableProperties As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents mFields As System.Windows.Forms.ListBox
    Friend WithEvents lFieldName As System.Windows.Forms.Label
    Friend WithEvents lType As System.Windows.Forms.Label
    Friend WithEvents lLength As System.Windows.Forms.Label
    Friend WithEvents lNullsAllowed As System.Windows.Forms.Label
    Friend WithEvents lUnique As System.Windows.Forms.Label
    Friend WithEvents lPrimaryKey As System.Windows.Forms.Label
    Friend WithEvents lDefaultValue As System.Windows.Forms.Label
    Friend WithEvents lPrecision As System.Windows.Forms.Label
    Friend WithEvents lScale As System.Windows.Forms.Label
    Friend WithEvents lIdentity As System.Windows.Forms.Label
    Friend WithEvents lIdentitySeed As System.Windows.Forms.Label
    Friend WithEvents lIdentityInc As System.Windows.Forms.Label
    Friend WithEvents lIsRowGuid As System.Windows.Forms.Label
    Friend WithEvents mFieldName As System.Windows.Forms.TextBox
    Friend WithEvents mLength As System.Windows.Forms.TextBox
    Friend WithEvents mDefaultValue As System.Windows.Forms.TextBox
    Friend WithEvents mPrecision As System.Windows.Forms.TextBox
    Friend WithEvents mScale As System.Windows.Forms.TextBox
    Friend WithEvents mIdentitySeed As System.Windows.Forms.TextBox
    Friend WithEvents mIdentityInc As System.Windows.Forms.TextBox
    Friend WithEvents mType As System.Windows.Forms.ComboBox
    Friend WithEvents mIsRowGuid As System.Windows.Forms.ComboBox
    Friend WithEvents mIdentity As System.Windows.Forms.ComboBox
    Friend WithEvents mNullAllowed As System.Windows.Forms.CheckBox
    Friend WithEvents mUnique As System.Windows.Forms.CheckBox
    Friend WithEvents mPrimaryKey As System.Windows.Forms.CheckBox
    Friend WithEvents bNewField As System.Windows.Forms.Button

End Class
