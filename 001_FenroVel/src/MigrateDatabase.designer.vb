Namespace FenroVel
Partial Class MigrateDatabase
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MigrateDatabase))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BtnPanelBrowseNext = New System.Windows.Forms.Button()
        Me.BtnPanelBrowseCancel = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkBackupFiles = New System.Windows.Forms.CheckBox()
        Me.cmdBrowse = New System.Windows.Forms.Button()
        Me.txtbackupPath = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.LblSentinfo = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbCompGroup = New System.Windows.Forms.ComboBox()
        Me.DGVCompType = New System.Windows.Forms.DataGridView()
        Me.ComponentType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ComponentGroup = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BtnAssign = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.BtnHyCompBack = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.BtnPanalCompTypeNext = New System.Windows.Forms.Button()
        Me.BtnPanelCompTypeCancel = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.BtnUnitCatBack = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.DGVUnitCategory = New System.Windows.Forms.DataGridView()
        Me.UnitCategory = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.EquivalentCategory = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.BtnPanelUCategoryNext = New System.Windows.Forms.Button()
        Me.BtnPanelUCategoryCancel = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.BtnUnitsBack = New System.Windows.Forms.Button()
        Me.DGVUnit = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdUpgrade = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.BtnHyABack = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.BtnHyAccessoryNext = New System.Windows.Forms.Button()
        Me.BtnHyAccessoryCancel = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.DGVHyAccessory = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmbHyAccessory = New System.Windows.Forms.ComboBox()
        Me.BtnAssignHA = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.BtnPneCompBack = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.BtnPneuCompNext = New System.Windows.Forms.Button()
        Me.BtnPneuCompCancel = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.DGVPneuComponent = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmbPneuComp = New System.Windows.Forms.ComboBox()
        Me.BtnAssignPComp = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.BtnPneABack = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.BtnPneuAccessoryNext = New System.Windows.Forms.Button()
        Me.BtnPneuAccessoryCancel = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.DGVPneuAccessory = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmbPneuAccessory = New System.Windows.Forms.ComboBox()
        Me.BtnAssignPA = New System.Windows.Forms.Button()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.BtnEcompBack = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.BtnElectricalCompNext = New System.Windows.Forms.Button()
        Me.BtnElectricalCompCancel = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.DGVElectricalComp = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmbElectricalComp = New System.Windows.Forms.ComboBox()
        Me.BtnECAssign = New System.Windows.Forms.Button()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.BtnEAccBack = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.BtnElectricalANext = New System.Windows.Forms.Button()
        Me.BtnElectricalACancel = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.DGVElectricalAccessory = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmbElectricalAccessory = New System.Windows.Forms.ComboBox()
        Me.BtnEAAssign = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        CType(Me.DGVCompType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.DGVUnitCategory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.DGVUnit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.DGVHyAccessory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        CType(Me.DGVPneuComponent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        CType(Me.DGVPneuAccessory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        CType(Me.DGVElectricalComp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        CType(Me.DGVElectricalAccessory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BtnPanelBrowseNext)
        Me.Panel1.Controls.Add(Me.BtnPanelBrowseCancel)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.chkBackupFiles)
        Me.Panel1.Controls.Add(Me.cmdBrowse)
        Me.Panel1.Controls.Add(Me.txtbackupPath)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.LblSentinfo)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(2, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(494, 364)
        Me.Panel1.TabIndex = 2
        '
        'BtnPanelBrowseNext
        '
        Me.BtnPanelBrowseNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnPanelBrowseNext.Location = New System.Drawing.Point(330, 331)
        Me.BtnPanelBrowseNext.Name = "BtnPanelBrowseNext"
        Me.BtnPanelBrowseNext.Size = New System.Drawing.Size(75, 25)
        Me.BtnPanelBrowseNext.TabIndex = 20
        Me.BtnPanelBrowseNext.Text = "Next"
        Me.BtnPanelBrowseNext.UseVisualStyleBackColor = True
        '
        'BtnPanelBrowseCancel
        '
        Me.BtnPanelBrowseCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnPanelBrowseCancel.Location = New System.Drawing.Point(411, 331)
        Me.BtnPanelBrowseCancel.Name = "BtnPanelBrowseCancel"
        Me.BtnPanelBrowseCancel.Size = New System.Drawing.Size(75, 25)
        Me.BtnPanelBrowseCancel.TabIndex = 21
        Me.BtnPanelBrowseCancel.Text = "Cancel"
        Me.BtnPanelBrowseCancel.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(46, 185)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Location for backup"
        '
        'chkBackupFiles
        '
        Me.chkBackupFiles.AutoSize = True
        Me.chkBackupFiles.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkBackupFiles.Checked = True
        Me.chkBackupFiles.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBackupFiles.Location = New System.Drawing.Point(28, 159)
        Me.chkBackupFiles.Name = "chkBackupFiles"
        Me.chkBackupFiles.Size = New System.Drawing.Size(183, 17)
        Me.chkBackupFiles.TabIndex = 16
        Me.chkBackupFiles.Text = "Create a backup before migrating"
        Me.chkBackupFiles.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkBackupFiles.UseVisualStyleBackColor = True
        '
        'cmdBrowse
        '
        Me.cmdBrowse.BackColor = System.Drawing.SystemColors.Control
        Me.cmdBrowse.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowse.Location = New System.Drawing.Point(397, 200)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse.Size = New System.Drawing.Size(75, 25)
        Me.cmdBrowse.TabIndex = 19
        Me.cmdBrowse.Text = "Browse..."
        Me.cmdBrowse.UseVisualStyleBackColor = True
        '
        'txtbackupPath
        '
        Me.txtbackupPath.AcceptsReturn = True
        Me.txtbackupPath.BackColor = System.Drawing.SystemColors.Window
        Me.txtbackupPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtbackupPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtbackupPath.Location = New System.Drawing.Point(49, 203)
        Me.txtbackupPath.MaxLength = 0
        Me.txtbackupPath.Name = "txtbackupPath"
        Me.txtbackupPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtbackupPath.Size = New System.Drawing.Size(342, 20)
        Me.txtbackupPath.TabIndex = 18
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(9, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(210, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Choose whether to create a backup"
        '
        'LblSentinfo
        '
        Me.LblSentinfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LblSentinfo.Location = New System.Drawing.Point(7, 16)
        Me.LblSentinfo.Name = "LblSentinfo"
        Me.LblSentinfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblSentinfo.Size = New System.Drawing.Size(471, 48)
        Me.LblSentinfo.TabIndex = 13
        Me.LblSentinfo.Text = "The data library you are using was created in a previous version of HyDraw. The d" &
            "ata library must be migrated to the new format." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(25, 107)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(388, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "If you want a copy of your data library in the current format, it must be backed u" &
            "p."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 308)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 13)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Component Group"
        '
        'cmbCompGroup
        '
        Me.cmbCompGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCompGroup.FormattingEnabled = True
        Me.cmbCompGroup.Location = New System.Drawing.Point(132, 305)
        Me.cmbCompGroup.Name = "cmbCompGroup"
        Me.cmbCompGroup.Size = New System.Drawing.Size(266, 21)
        Me.cmbCompGroup.TabIndex = 22
        '
        'DGVCompType
        '
        Me.DGVCompType.AllowUserToAddRows = False
        Me.DGVCompType.AllowUserToDeleteRows = False
        Me.DGVCompType.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVCompType.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DGVCompType.ColumnHeadersHeight = 25
        Me.DGVCompType.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGVCompType.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ComponentType, Me.ComponentGroup})
        Me.DGVCompType.Location = New System.Drawing.Point(14, 24)
        Me.DGVCompType.Name = "DGVCompType"
        Me.DGVCompType.RowHeadersVisible = False
        Me.DGVCompType.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVCompType.Size = New System.Drawing.Size(465, 273)
        Me.DGVCompType.TabIndex = 21
        '
        'ComponentType
        '
        Me.ComponentType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ComponentType.DividerWidth = 1
        Me.ComponentType.HeaderText = "Component Type"
        Me.ComponentType.Name = "ComponentType"
        Me.ComponentType.ReadOnly = True
        '
        'ComponentGroup
        '
        Me.ComponentGroup.HeaderText = "Component Group"
        Me.ComponentGroup.Name = "ComponentGroup"
        Me.ComponentGroup.ReadOnly = True
        Me.ComponentGroup.Width = 200
        '
        'BtnAssign
        '
        Me.BtnAssign.Location = New System.Drawing.Point(404, 303)
        Me.BtnAssign.Name = "BtnAssign"
        Me.BtnAssign.Size = New System.Drawing.Size(75, 25)
        Me.BtnAssign.TabIndex = 20
        Me.BtnAssign.Text = "Assign"
        Me.BtnAssign.UseVisualStyleBackColor = True
        '
        'FolderBrowserDialog
        '
        Me.FolderBrowserDialog.Description = "Select Backup Folder"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.BtnHyCompBack)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.BtnPanalCompTypeNext)
        Me.Panel2.Controls.Add(Me.BtnPanelCompTypeCancel)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.DGVCompType)
        Me.Panel2.Controls.Add(Me.cmbCompGroup)
        Me.Panel2.Controls.Add(Me.BtnAssign)
        Me.Panel2.Location = New System.Drawing.Point(2, 391)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(494, 364)
        Me.Panel2.TabIndex = 3
        '
        'BtnHyCompBack
        '
        Me.BtnHyCompBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnHyCompBack.Location = New System.Drawing.Point(14, 333)
        Me.BtnHyCompBack.Name = "BtnHyCompBack"
        Me.BtnHyCompBack.Size = New System.Drawing.Size(75, 25)
        Me.BtnHyCompBack.TabIndex = 27
        Me.BtnHyCompBack.Text = "Back"
        Me.BtnHyCompBack.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(316, 15)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "Assign Unmatched Component Types : Hydraulic"
        '
        'BtnPanalCompTypeNext
        '
        Me.BtnPanalCompTypeNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnPanalCompTypeNext.Location = New System.Drawing.Point(323, 332)
        Me.BtnPanalCompTypeNext.Name = "BtnPanalCompTypeNext"
        Me.BtnPanalCompTypeNext.Size = New System.Drawing.Size(75, 25)
        Me.BtnPanalCompTypeNext.TabIndex = 24
        Me.BtnPanalCompTypeNext.Text = "Next"
        Me.BtnPanalCompTypeNext.UseVisualStyleBackColor = True
        '
        'BtnPanelCompTypeCancel
        '
        Me.BtnPanelCompTypeCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnPanelCompTypeCancel.Location = New System.Drawing.Point(404, 332)
        Me.BtnPanelCompTypeCancel.Name = "BtnPanelCompTypeCancel"
        Me.BtnPanelCompTypeCancel.Size = New System.Drawing.Size(75, 25)
        Me.BtnPanelCompTypeCancel.TabIndex = 25
        Me.BtnPanelCompTypeCancel.Text = "Cancel"
        Me.BtnPanelCompTypeCancel.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.BtnUnitCatBack)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.DGVUnitCategory)
        Me.Panel3.Controls.Add(Me.BtnPanelUCategoryNext)
        Me.Panel3.Controls.Add(Me.BtnPanelUCategoryCancel)
        Me.Panel3.Location = New System.Drawing.Point(1503, 379)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(494, 364)
        Me.Panel3.TabIndex = 4
        '
        'BtnUnitCatBack
        '
        Me.BtnUnitCatBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnUnitCatBack.Location = New System.Drawing.Point(14, 331)
        Me.BtnUnitCatBack.Name = "BtnUnitCatBack"
        Me.BtnUnitCatBack.Size = New System.Drawing.Size(75, 25)
        Me.BtnUnitCatBack.TabIndex = 29
        Me.BtnUnitCatBack.Text = "Back"
        Me.BtnUnitCatBack.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(9, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(288, 15)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Select Unassigned Equivalent Unit Category"
        '
        'DGVUnitCategory
        '
        Me.DGVUnitCategory.AllowUserToAddRows = False
        Me.DGVUnitCategory.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Beige
        Me.DGVUnitCategory.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.DGVUnitCategory.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVUnitCategory.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.DGVUnitCategory.ColumnHeadersHeight = 25
        Me.DGVUnitCategory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGVUnitCategory.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.UnitCategory, Me.EquivalentCategory})
        Me.DGVUnitCategory.Location = New System.Drawing.Point(14, 27)
        Me.DGVUnitCategory.Name = "DGVUnitCategory"
        Me.DGVUnitCategory.RowHeadersVisible = False
        Me.DGVUnitCategory.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVUnitCategory.Size = New System.Drawing.Size(465, 298)
        Me.DGVUnitCategory.TabIndex = 22
        '
        'UnitCategory
        '
        Me.UnitCategory.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.UnitCategory.HeaderText = "Unit Category"
        Me.UnitCategory.Name = "UnitCategory"
        Me.UnitCategory.ReadOnly = True
        Me.UnitCategory.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'EquivalentCategory
        '
        Me.EquivalentCategory.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.EquivalentCategory.HeaderText = "Equivalent Unit Category"
        Me.EquivalentCategory.Name = "EquivalentCategory"
        Me.EquivalentCategory.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.EquivalentCategory.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'BtnPanelUCategoryNext
        '
        Me.BtnPanelUCategoryNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnPanelUCategoryNext.Location = New System.Drawing.Point(330, 331)
        Me.BtnPanelUCategoryNext.Name = "BtnPanelUCategoryNext"
        Me.BtnPanelUCategoryNext.Size = New System.Drawing.Size(75, 25)
        Me.BtnPanelUCategoryNext.TabIndex = 26
        Me.BtnPanelUCategoryNext.Text = "Next"
        Me.BtnPanelUCategoryNext.UseVisualStyleBackColor = True
        '
        'BtnPanelUCategoryCancel
        '
        Me.BtnPanelUCategoryCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnPanelUCategoryCancel.Location = New System.Drawing.Point(410, 331)
        Me.BtnPanelUCategoryCancel.Name = "BtnPanelUCategoryCancel"
        Me.BtnPanelUCategoryCancel.Size = New System.Drawing.Size(75, 25)
        Me.BtnPanelUCategoryCancel.TabIndex = 27
        Me.BtnPanelUCategoryCancel.Text = "Cancel"
        Me.BtnPanelUCategoryCancel.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.BtnUnitsBack)
        Me.Panel4.Controls.Add(Me.DGVUnit)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.cmdExit)
        Me.Panel4.Controls.Add(Me.cmdUpgrade)
        Me.Panel4.Location = New System.Drawing.Point(1546, 397)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(494, 364)
        Me.Panel4.TabIndex = 5
        '
        'BtnUnitsBack
        '
        Me.BtnUnitsBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnUnitsBack.Location = New System.Drawing.Point(14, 327)
        Me.BtnUnitsBack.Name = "BtnUnitsBack"
        Me.BtnUnitsBack.Size = New System.Drawing.Size(75, 25)
        Me.BtnUnitsBack.TabIndex = 33
        Me.BtnUnitsBack.Text = "Back"
        Me.BtnUnitsBack.UseVisualStyleBackColor = True
        '
        'DGVUnit
        '
        Me.DGVUnit.AllowUserToAddRows = False
        Me.DGVUnit.AllowUserToDeleteRows = False
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.Beige
        Me.DGVUnit.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
        Me.DGVUnit.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVUnit.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.DGVUnit.ColumnHeadersHeight = 25
        Me.DGVUnit.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGVUnit.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewComboBoxColumn1})
        Me.DGVUnit.Location = New System.Drawing.Point(14, 23)
        Me.DGVUnit.Name = "DGVUnit"
        Me.DGVUnit.RowHeadersVisible = False
        Me.DGVUnit.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVUnit.Size = New System.Drawing.Size(465, 298)
        Me.DGVUnit.TabIndex = 31
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn1.HeaderText = "Units"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewComboBoxColumn1
        '
        Me.DataGridViewComboBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewComboBoxColumn1.HeaderText = "Equivalent Units"
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        Me.DataGridViewComboBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(11, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(235, 15)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "Select Unassigned Equivalent Units"
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Location = New System.Drawing.Point(404, 327)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(75, 25)
        Me.cmdExit.TabIndex = 7
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdUpgrade
        '
        Me.cmdUpgrade.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUpgrade.Location = New System.Drawing.Point(324, 327)
        Me.cmdUpgrade.Name = "cmdUpgrade"
        Me.cmdUpgrade.Size = New System.Drawing.Size(75, 25)
        Me.cmdUpgrade.TabIndex = 6
        Me.cmdUpgrade.Text = "Migrate"
        Me.cmdUpgrade.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.BtnHyABack)
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.BtnHyAccessoryNext)
        Me.Panel5.Controls.Add(Me.BtnHyAccessoryCancel)
        Me.Panel5.Controls.Add(Me.Label9)
        Me.Panel5.Controls.Add(Me.DGVHyAccessory)
        Me.Panel5.Controls.Add(Me.cmbHyAccessory)
        Me.Panel5.Controls.Add(Me.BtnAssignHA)
        Me.Panel5.Location = New System.Drawing.Point(497, 2)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(494, 364)
        Me.Panel5.TabIndex = 6
        '
        'BtnHyABack
        '
        Me.BtnHyABack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnHyABack.Location = New System.Drawing.Point(14, 332)
        Me.BtnHyABack.Name = "BtnHyABack"
        Me.BtnHyABack.Size = New System.Drawing.Size(75, 25)
        Me.BtnHyABack.TabIndex = 28
        Me.BtnHyABack.Text = "Back"
        Me.BtnHyABack.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(10, 4)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(379, 15)
        Me.Label8.TabIndex = 26
        Me.Label8.Text = "Assign Unmatched Accessory Component Types: Hydraulic"
        '
        'BtnHyAccessoryNext
        '
        Me.BtnHyAccessoryNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnHyAccessoryNext.Location = New System.Drawing.Point(322, 331)
        Me.BtnHyAccessoryNext.Name = "BtnHyAccessoryNext"
        Me.BtnHyAccessoryNext.Size = New System.Drawing.Size(75, 25)
        Me.BtnHyAccessoryNext.TabIndex = 24
        Me.BtnHyAccessoryNext.Text = "Next"
        Me.BtnHyAccessoryNext.UseVisualStyleBackColor = True
        '
        'BtnHyAccessoryCancel
        '
        Me.BtnHyAccessoryCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnHyAccessoryCancel.Location = New System.Drawing.Point(404, 332)
        Me.BtnHyAccessoryCancel.Name = "BtnHyAccessoryCancel"
        Me.BtnHyAccessoryCancel.Size = New System.Drawing.Size(75, 25)
        Me.BtnHyAccessoryCancel.TabIndex = 25
        Me.BtnHyAccessoryCancel.Text = "Cancel"
        Me.BtnHyAccessoryCancel.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(11, 308)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(93, 13)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Component Group"
        '
        'DGVHyAccessory
        '
        Me.DGVHyAccessory.AllowUserToAddRows = False
        Me.DGVHyAccessory.AllowUserToDeleteRows = False
        Me.DGVHyAccessory.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVHyAccessory.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.DGVHyAccessory.ColumnHeadersHeight = 25
        Me.DGVHyAccessory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGVHyAccessory.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3})
        Me.DGVHyAccessory.Location = New System.Drawing.Point(14, 23)
        Me.DGVHyAccessory.Name = "DGVHyAccessory"
        Me.DGVHyAccessory.RowHeadersVisible = False
        Me.DGVHyAccessory.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVHyAccessory.Size = New System.Drawing.Size(465, 273)
        Me.DGVHyAccessory.TabIndex = 21
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DividerWidth = 1
        Me.DataGridViewTextBoxColumn2.HeaderText = "Component Type"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Component Group"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 200
        '
        'cmbHyAccessory
        '
        Me.cmbHyAccessory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbHyAccessory.FormattingEnabled = True
        Me.cmbHyAccessory.Location = New System.Drawing.Point(131, 305)
        Me.cmbHyAccessory.Name = "cmbHyAccessory"
        Me.cmbHyAccessory.Size = New System.Drawing.Size(266, 21)
        Me.cmbHyAccessory.TabIndex = 22
        '
        'BtnAssignHA
        '
        Me.BtnAssignHA.Location = New System.Drawing.Point(404, 303)
        Me.BtnAssignHA.Name = "BtnAssignHA"
        Me.BtnAssignHA.Size = New System.Drawing.Size(75, 25)
        Me.BtnAssignHA.TabIndex = 20
        Me.BtnAssignHA.Text = "Assign"
        Me.BtnAssignHA.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.BtnPneCompBack)
        Me.Panel6.Controls.Add(Me.Label10)
        Me.Panel6.Controls.Add(Me.BtnPneuCompNext)
        Me.Panel6.Controls.Add(Me.BtnPneuCompCancel)
        Me.Panel6.Controls.Add(Me.Label11)
        Me.Panel6.Controls.Add(Me.DGVPneuComponent)
        Me.Panel6.Controls.Add(Me.cmbPneuComp)
        Me.Panel6.Controls.Add(Me.BtnAssignPComp)
        Me.Panel6.Location = New System.Drawing.Point(498, 391)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(494, 364)
        Me.Panel6.TabIndex = 7
        '
        'BtnPneCompBack
        '
        Me.BtnPneCompBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnPneCompBack.Location = New System.Drawing.Point(14, 332)
        Me.BtnPneCompBack.Name = "BtnPneCompBack"
        Me.BtnPneCompBack.Size = New System.Drawing.Size(75, 25)
        Me.BtnPneCompBack.TabIndex = 28
        Me.BtnPneCompBack.Text = "Back"
        Me.BtnPneCompBack.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(10, 4)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(324, 15)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "Assign Unmatched Component Types : Pneumatic"
        '
        'BtnPneuCompNext
        '
        Me.BtnPneuCompNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnPneuCompNext.Location = New System.Drawing.Point(322, 332)
        Me.BtnPneuCompNext.Name = "BtnPneuCompNext"
        Me.BtnPneuCompNext.Size = New System.Drawing.Size(75, 25)
        Me.BtnPneuCompNext.TabIndex = 24
        Me.BtnPneuCompNext.Text = "Next"
        Me.BtnPneuCompNext.UseVisualStyleBackColor = True
        '
        'BtnPneuCompCancel
        '
        Me.BtnPneuCompCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnPneuCompCancel.Location = New System.Drawing.Point(404, 332)
        Me.BtnPneuCompCancel.Name = "BtnPneuCompCancel"
        Me.BtnPneuCompCancel.Size = New System.Drawing.Size(75, 25)
        Me.BtnPneuCompCancel.TabIndex = 25
        Me.BtnPneuCompCancel.Text = "Cancel"
        Me.BtnPneuCompCancel.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(11, 308)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(93, 13)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Component Group"
        '
        'DGVPneuComponent
        '
        Me.DGVPneuComponent.AllowUserToAddRows = False
        Me.DGVPneuComponent.AllowUserToDeleteRows = False
        Me.DGVPneuComponent.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVPneuComponent.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.DGVPneuComponent.ColumnHeadersHeight = 25
        Me.DGVPneuComponent.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGVPneuComponent.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5})
        Me.DGVPneuComponent.Location = New System.Drawing.Point(14, 23)
        Me.DGVPneuComponent.Name = "DGVPneuComponent"
        Me.DGVPneuComponent.RowHeadersVisible = False
        Me.DGVPneuComponent.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVPneuComponent.Size = New System.Drawing.Size(465, 273)
        Me.DGVPneuComponent.TabIndex = 21
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn4.DividerWidth = 1
        Me.DataGridViewTextBoxColumn4.HeaderText = "Component Type"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Component Group"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 200
        '
        'cmbPneuComp
        '
        Me.cmbPneuComp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPneuComp.FormattingEnabled = True
        Me.cmbPneuComp.Location = New System.Drawing.Point(126, 305)
        Me.cmbPneuComp.Name = "cmbPneuComp"
        Me.cmbPneuComp.Size = New System.Drawing.Size(271, 21)
        Me.cmbPneuComp.TabIndex = 22
        '
        'BtnAssignPComp
        '
        Me.BtnAssignPComp.Location = New System.Drawing.Point(404, 303)
        Me.BtnAssignPComp.Name = "BtnAssignPComp"
        Me.BtnAssignPComp.Size = New System.Drawing.Size(75, 25)
        Me.BtnAssignPComp.TabIndex = 20
        Me.BtnAssignPComp.Text = "Assign"
        Me.BtnAssignPComp.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.BtnPneABack)
        Me.Panel7.Controls.Add(Me.Label12)
        Me.Panel7.Controls.Add(Me.BtnPneuAccessoryNext)
        Me.Panel7.Controls.Add(Me.BtnPneuAccessoryCancel)
        Me.Panel7.Controls.Add(Me.Label13)
        Me.Panel7.Controls.Add(Me.DGVPneuAccessory)
        Me.Panel7.Controls.Add(Me.cmbPneuAccessory)
        Me.Panel7.Controls.Add(Me.BtnAssignPA)
        Me.Panel7.Location = New System.Drawing.Point(993, 2)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(494, 364)
        Me.Panel7.TabIndex = 8
        '
        'BtnPneABack
        '
        Me.BtnPneABack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnPneABack.Location = New System.Drawing.Point(13, 332)
        Me.BtnPneABack.Name = "BtnPneABack"
        Me.BtnPneABack.Size = New System.Drawing.Size(75, 25)
        Me.BtnPneABack.TabIndex = 28
        Me.BtnPneABack.Text = "Back"
        Me.BtnPneABack.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(10, 4)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(387, 15)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "Assign Unmatched Accessory Component Types: Pneumatic"
        '
        'BtnPneuAccessoryNext
        '
        Me.BtnPneuAccessoryNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnPneuAccessoryNext.Location = New System.Drawing.Point(323, 332)
        Me.BtnPneuAccessoryNext.Name = "BtnPneuAccessoryNext"
        Me.BtnPneuAccessoryNext.Size = New System.Drawing.Size(75, 25)
        Me.BtnPneuAccessoryNext.TabIndex = 24
        Me.BtnPneuAccessoryNext.Text = "Next"
        Me.BtnPneuAccessoryNext.UseVisualStyleBackColor = True
        '
        'BtnPneuAccessoryCancel
        '
        Me.BtnPneuAccessoryCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnPneuAccessoryCancel.Location = New System.Drawing.Point(404, 332)
        Me.BtnPneuAccessoryCancel.Name = "BtnPneuAccessoryCancel"
        Me.BtnPneuAccessoryCancel.Size = New System.Drawing.Size(75, 25)
        Me.BtnPneuAccessoryCancel.TabIndex = 25
        Me.BtnPneuAccessoryCancel.Text = "Cancel"
        Me.BtnPneuAccessoryCancel.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(11, 308)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(93, 13)
        Me.Label13.TabIndex = 23
        Me.Label13.Text = "Component Group"
        '
        'DGVPneuAccessory
        '
        Me.DGVPneuAccessory.AllowUserToAddRows = False
        Me.DGVPneuAccessory.AllowUserToDeleteRows = False
        Me.DGVPneuAccessory.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVPneuAccessory.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.DGVPneuAccessory.ColumnHeadersHeight = 25
        Me.DGVPneuAccessory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGVPneuAccessory.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7})
        Me.DGVPneuAccessory.Location = New System.Drawing.Point(14, 23)
        Me.DGVPneuAccessory.Name = "DGVPneuAccessory"
        Me.DGVPneuAccessory.RowHeadersVisible = False
        Me.DGVPneuAccessory.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVPneuAccessory.Size = New System.Drawing.Size(465, 273)
        Me.DGVPneuAccessory.TabIndex = 21
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn6.DividerWidth = 1
        Me.DataGridViewTextBoxColumn6.HeaderText = "Component Type"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Component Group"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Width = 200
        '
        'cmbPneuAccessory
        '
        Me.cmbPneuAccessory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPneuAccessory.FormattingEnabled = True
        Me.cmbPneuAccessory.Location = New System.Drawing.Point(132, 305)
        Me.cmbPneuAccessory.Name = "cmbPneuAccessory"
        Me.cmbPneuAccessory.Size = New System.Drawing.Size(266, 21)
        Me.cmbPneuAccessory.TabIndex = 22
        '
        'BtnAssignPA
        '
        Me.BtnAssignPA.Location = New System.Drawing.Point(404, 303)
        Me.BtnAssignPA.Name = "BtnAssignPA"
        Me.BtnAssignPA.Size = New System.Drawing.Size(75, 25)
        Me.BtnAssignPA.TabIndex = 20
        Me.BtnAssignPA.Text = "Assign"
        Me.BtnAssignPA.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.BtnEcompBack)
        Me.Panel8.Controls.Add(Me.Label14)
        Me.Panel8.Controls.Add(Me.BtnElectricalCompNext)
        Me.Panel8.Controls.Add(Me.BtnElectricalCompCancel)
        Me.Panel8.Controls.Add(Me.Label15)
        Me.Panel8.Controls.Add(Me.DGVElectricalComp)
        Me.Panel8.Controls.Add(Me.cmbElectricalComp)
        Me.Panel8.Controls.Add(Me.BtnECAssign)
        Me.Panel8.Location = New System.Drawing.Point(994, 391)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(494, 364)
        Me.Panel8.TabIndex = 9
        '
        'BtnEcompBack
        '
        Me.BtnEcompBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnEcompBack.Location = New System.Drawing.Point(12, 332)
        Me.BtnEcompBack.Name = "BtnEcompBack"
        Me.BtnEcompBack.Size = New System.Drawing.Size(75, 25)
        Me.BtnEcompBack.TabIndex = 28
        Me.BtnEcompBack.Text = "Back"
        Me.BtnEcompBack.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(10, 4)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(316, 15)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "Assign Unmatched Component Types : Electrical"
        '
        'BtnElectricalCompNext
        '
        Me.BtnElectricalCompNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnElectricalCompNext.Location = New System.Drawing.Point(323, 332)
        Me.BtnElectricalCompNext.Name = "BtnElectricalCompNext"
        Me.BtnElectricalCompNext.Size = New System.Drawing.Size(75, 25)
        Me.BtnElectricalCompNext.TabIndex = 24
        Me.BtnElectricalCompNext.Text = "Next"
        Me.BtnElectricalCompNext.UseVisualStyleBackColor = True
        '
        'BtnElectricalCompCancel
        '
        Me.BtnElectricalCompCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnElectricalCompCancel.Location = New System.Drawing.Point(403, 332)
        Me.BtnElectricalCompCancel.Name = "BtnElectricalCompCancel"
        Me.BtnElectricalCompCancel.Size = New System.Drawing.Size(75, 25)
        Me.BtnElectricalCompCancel.TabIndex = 25
        Me.BtnElectricalCompCancel.Text = "Cancel"
        Me.BtnElectricalCompCancel.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(11, 308)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(93, 13)
        Me.Label15.TabIndex = 23
        Me.Label15.Text = "Component Group"
        '
        'DGVElectricalComp
        '
        Me.DGVElectricalComp.AllowUserToAddRows = False
        Me.DGVElectricalComp.AllowUserToDeleteRows = False
        Me.DGVElectricalComp.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVElectricalComp.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.DGVElectricalComp.ColumnHeadersHeight = 25
        Me.DGVElectricalComp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGVElectricalComp.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9})
        Me.DGVElectricalComp.Location = New System.Drawing.Point(14, 23)
        Me.DGVElectricalComp.Name = "DGVElectricalComp"
        Me.DGVElectricalComp.RowHeadersVisible = False
        Me.DGVElectricalComp.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVElectricalComp.Size = New System.Drawing.Size(465, 273)
        Me.DGVElectricalComp.TabIndex = 21
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn8.DividerWidth = 1
        Me.DataGridViewTextBoxColumn8.HeaderText = "Component Type"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "Component Group"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.Width = 200
        '
        'cmbElectricalComp
        '
        Me.cmbElectricalComp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbElectricalComp.FormattingEnabled = True
        Me.cmbElectricalComp.Location = New System.Drawing.Point(132, 306)
        Me.cmbElectricalComp.Name = "cmbElectricalComp"
        Me.cmbElectricalComp.Size = New System.Drawing.Size(266, 21)
        Me.cmbElectricalComp.TabIndex = 22
        '
        'BtnECAssign
        '
        Me.BtnECAssign.Location = New System.Drawing.Point(404, 303)
        Me.BtnECAssign.Name = "BtnECAssign"
        Me.BtnECAssign.Size = New System.Drawing.Size(75, 25)
        Me.BtnECAssign.TabIndex = 20
        Me.BtnECAssign.Text = "Assign"
        Me.BtnECAssign.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.BtnEAccBack)
        Me.Panel9.Controls.Add(Me.Label16)
        Me.Panel9.Controls.Add(Me.BtnElectricalANext)
        Me.Panel9.Controls.Add(Me.BtnElectricalACancel)
        Me.Panel9.Controls.Add(Me.Label17)
        Me.Panel9.Controls.Add(Me.DGVElectricalAccessory)
        Me.Panel9.Controls.Add(Me.cmbElectricalAccessory)
        Me.Panel9.Controls.Add(Me.BtnEAAssign)
        Me.Panel9.Location = New System.Drawing.Point(1490, 2)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(494, 364)
        Me.Panel9.TabIndex = 10
        '
        'BtnEAccBack
        '
        Me.BtnEAccBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnEAccBack.Location = New System.Drawing.Point(13, 332)
        Me.BtnEAccBack.Name = "BtnEAccBack"
        Me.BtnEAccBack.Size = New System.Drawing.Size(75, 25)
        Me.BtnEAccBack.TabIndex = 28
        Me.BtnEAccBack.Text = "Back"
        Me.BtnEAccBack.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(10, 4)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(379, 15)
        Me.Label16.TabIndex = 26
        Me.Label16.Text = "Assign Unmatched Accessory Component Types: Electrical"
        '
        'BtnElectricalANext
        '
        Me.BtnElectricalANext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnElectricalANext.Location = New System.Drawing.Point(323, 332)
        Me.BtnElectricalANext.Name = "BtnElectricalANext"
        Me.BtnElectricalANext.Size = New System.Drawing.Size(75, 25)
        Me.BtnElectricalANext.TabIndex = 24
        Me.BtnElectricalANext.Text = "Next"
        Me.BtnElectricalANext.UseVisualStyleBackColor = True
        '
        'BtnElectricalACancel
        '
        Me.BtnElectricalACancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnElectricalACancel.Location = New System.Drawing.Point(404, 332)
        Me.BtnElectricalACancel.Name = "BtnElectricalACancel"
        Me.BtnElectricalACancel.Size = New System.Drawing.Size(75, 25)
        Me.BtnElectricalACancel.TabIndex = 25
        Me.BtnElectricalACancel.Text = "Cancel"
        Me.BtnElectricalACancel.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(11, 308)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(93, 13)
        Me.Label17.TabIndex = 23
        Me.Label17.Text = "Component Group"
        '
        'DGVElectricalAccessory
        '
        Me.DGVElectricalAccessory.AllowUserToAddRows = False
        Me.DGVElectricalAccessory.AllowUserToDeleteRows = False
        Me.DGVElectricalAccessory.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVElectricalAccessory.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.DGVElectricalAccessory.ColumnHeadersHeight = 25
        Me.DGVElectricalAccessory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGVElectricalAccessory.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn10, Me.DataGridViewTextBoxColumn11})
        Me.DGVElectricalAccessory.Location = New System.Drawing.Point(14, 23)
        Me.DGVElectricalAccessory.Name = "DGVElectricalAccessory"
        Me.DGVElectricalAccessory.RowHeadersVisible = False
        Me.DGVElectricalAccessory.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVElectricalAccessory.Size = New System.Drawing.Size(465, 273)
        Me.DGVElectricalAccessory.TabIndex = 21
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn10.DividerWidth = 1
        Me.DataGridViewTextBoxColumn10.HeaderText = "Component Type"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.HeaderText = "Component Group"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        Me.DataGridViewTextBoxColumn11.Width = 200
        '
        'cmbElectricalAccessory
        '
        Me.cmbElectricalAccessory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbElectricalAccessory.FormattingEnabled = True
        Me.cmbElectricalAccessory.Location = New System.Drawing.Point(132, 305)
        Me.cmbElectricalAccessory.Name = "cmbElectricalAccessory"
        Me.cmbElectricalAccessory.Size = New System.Drawing.Size(266, 21)
        Me.cmbElectricalAccessory.TabIndex = 22
        '
        'BtnEAAssign
        '
        Me.BtnEAAssign.Location = New System.Drawing.Point(404, 303)
        Me.BtnEAAssign.Name = "BtnEAAssign"
        Me.BtnEAAssign.Size = New System.Drawing.Size(75, 25)
        Me.BtnEAAssign.TabIndex = 20
        Me.BtnEAAssign.Text = "Assign"
        Me.BtnEAAssign.UseVisualStyleBackColor = True
        '
        'MigrateDatabase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(1596, 760)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MigrateDatabase"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Migrate Data Library"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DGVCompType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.DGVUnitCategory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.DGVUnit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.DGVHyAccessory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.DGVPneuComponent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.DGVPneuAccessory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        CType(Me.DGVElectricalComp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        CType(Me.DGVElectricalAccessory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
