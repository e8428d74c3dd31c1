Namespace FenroVel
Partial Class ManageModelData
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ManageModelData))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TxtPartNumber = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtModelFamily = New System.Windows.Forms.TextBox()
        Me.TxtModelCode = New System.Windows.Forms.TextBox()
        Me.LblModelCode = New System.Windows.Forms.Label()
        Me.LblManufacturer = New System.Windows.Forms.Label()
        Me.CmbManufacturer = New System.Windows.Forms.ComboBox()
        Me.LblComponentType = New System.Windows.Forms.Label()
        Me.cmbCompTypeSearch = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmbApplication = New System.Windows.Forms.ComboBox()
        Me.PanelLibrary = New System.Windows.Forms.Panel()
        Me.LabelLibraryName = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.DGVModelProperties = New System.Windows.Forms.DataGridView()
        Me.ModelCodeID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ModelCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ModelFamily = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Description = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Manufacturer = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblResultStatus = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbExport = New System.Windows.Forms.ToolStripButton()
        Me.ImportModelData = New System.Windows.Forms.ToolStripButton()
        Me.tbsAddNewModel = New System.Windows.Forms.ToolStripButton()
        Me.tsbDeleteModel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ModelPageView = New System.Windows.Forms.Panel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CBRecords = New System.Windows.Forms.ComboBox()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LblTotal = New System.Windows.Forms.Label()
        Me.LblCurrentNum = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LinkPrev = New System.Windows.Forms.LinkLabel()
        Me.LinkNxt = New System.Windows.Forms.LinkLabel()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.EditModelPropertiesctl = New FenroVel.EditModelProperties()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.tbsSaveData = New System.Windows.Forms.ToolStripSplitButton()
        Me.tbsSaveDataDropDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbsSaveAsNewModel = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.PanelLinkedSymbols = New System.Windows.Forms.Panel()
        Me.lblNoLinkedSymbols = New System.Windows.Forms.Label()
        Me.PictureSymbol = New System.Windows.Forms.PictureBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.ToolStripLinkedSymbol = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonPrvSymbol = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonNextSymbol = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.oLinkData = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDeleteLinkedSymbol = New System.Windows.Forms.ToolStripButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.ContextMenuList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmNewModel = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDeleteModel = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinkDocsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinkCADFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinkAccessoriesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveDocsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveCADFilesStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.PanelLibrary.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.DGVModelProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ModelPageView.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel10.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.PanelLinkedSymbols.SuspendLayout()
        CType(Me.PictureSymbol, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        Me.ToolStripLinkedSymbol.SuspendLayout()
        Me.ContextMenuList.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.Window
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelLibrary)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(1007, 649)
        Me.SplitContainer1.SplitterDistance = 197
        Me.SplitContainer1.TabIndex = 0
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label9)
        Me.Panel6.Controls.Add(Me.TxtPartNumber)
        Me.Panel6.Controls.Add(Me.Label7)
        Me.Panel6.Controls.Add(Me.TxtModelFamily)
        Me.Panel6.Controls.Add(Me.TxtModelCode)
        Me.Panel6.Controls.Add(Me.LblModelCode)
        Me.Panel6.Controls.Add(Me.LblManufacturer)
        Me.Panel6.Controls.Add(Me.CmbManufacturer)
        Me.Panel6.Controls.Add(Me.LblComponentType)
        Me.Panel6.Controls.Add(Me.cmbCompTypeSearch)
        Me.Panel6.Controls.Add(Me.Label3)
        Me.Panel6.Controls.Add(Me.cmbApplication)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 27)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(195, 262)
        Me.Panel6.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(2, 216)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(66, 13)
        Me.Label9.TabIndex = 128
        Me.Label9.Text = "Part Number"
        '
        'TxtPartNumber
        '
        Me.TxtPartNumber.Location = New System.Drawing.Point(5, 232)
        Me.TxtPartNumber.Name = "TxtPartNumber"
        Me.TxtPartNumber.Size = New System.Drawing.Size(185, 20)
        Me.TxtPartNumber.TabIndex = 128
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 175)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(68, 13)
        Me.Label7.TabIndex = 128
        Me.Label7.Text = "Model Family"
        '
        'TxtModelFamily
        '
        Me.TxtModelFamily.Location = New System.Drawing.Point(6, 191)
        Me.TxtModelFamily.Name = "TxtModelFamily"
        Me.TxtModelFamily.Size = New System.Drawing.Size(184, 20)
        Me.TxtModelFamily.TabIndex = 128
        '
        'TxtModelCode
        '
        Me.TxtModelCode.AcceptsReturn = True
        Me.TxtModelCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtModelCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtModelCode.Location = New System.Drawing.Point(5, 151)
        Me.TxtModelCode.Name = "TxtModelCode"
        Me.TxtModelCode.Size = New System.Drawing.Size(185, 20)
        Me.TxtModelCode.TabIndex = 3
        '
        'LblModelCode
        '
        Me.LblModelCode.AutoSize = True
        Me.LblModelCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblModelCode.Location = New System.Drawing.Point(3, 135)
        Me.LblModelCode.Name = "LblModelCode"
        Me.LblModelCode.Size = New System.Drawing.Size(64, 13)
        Me.LblModelCode.TabIndex = 117
        Me.LblModelCode.Text = "Model Code"
        '
        'LblManufacturer
        '
        Me.LblManufacturer.AutoSize = True
        Me.LblManufacturer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblManufacturer.Location = New System.Drawing.Point(3, 94)
        Me.LblManufacturer.Name = "LblManufacturer"
        Me.LblManufacturer.Size = New System.Drawing.Size(70, 13)
        Me.LblManufacturer.TabIndex = 16
        Me.LblManufacturer.Text = "Manufacturer"
        '
        'CmbManufacturer
        '
        Me.CmbManufacturer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmbManufacturer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbManufacturer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbManufacturer.FormattingEnabled = True
        Me.CmbManufacturer.Location = New System.Drawing.Point(6, 110)
        Me.CmbManufacturer.Name = "CmbManufacturer"
        Me.CmbManufacturer.Size = New System.Drawing.Size(184, 21)
        Me.CmbManufacturer.TabIndex = 2
        '
        'LblComponentType
        '
        Me.LblComponentType.AutoSize = True
        Me.LblComponentType.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblComponentType.Location = New System.Drawing.Point(3, 50)
        Me.LblComponentType.Name = "LblComponentType"
        Me.LblComponentType.Size = New System.Drawing.Size(84, 13)
        Me.LblComponentType.TabIndex = 14
        Me.LblComponentType.Text = "Component type"
        '
        'cmbCompTypeSearch
        '
        Me.cmbCompTypeSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCompTypeSearch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCompTypeSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbCompTypeSearch.FormattingEnabled = True
        Me.cmbCompTypeSearch.ItemHeight = 13
        Me.cmbCompTypeSearch.Location = New System.Drawing.Point(6, 68)
        Me.cmbCompTypeSearch.Name = "cmbCompTypeSearch"
        Me.cmbCompTypeSearch.Size = New System.Drawing.Size(184, 21)
        Me.cmbCompTypeSearch.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Application"
        '
        'cmbApplication
        '
        Me.cmbApplication.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbApplication.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbApplication.FormattingEnabled = True
        Me.cmbApplication.Location = New System.Drawing.Point(6, 24)
        Me.cmbApplication.Name = "cmbApplication"
        Me.cmbApplication.Size = New System.Drawing.Size(184, 21)
        Me.cmbApplication.TabIndex = 0
        '
        'PanelLibrary
        '
        Me.PanelLibrary.BackColor = System.Drawing.SystemColors.Control
        Me.PanelLibrary.Controls.Add(Me.LabelLibraryName)
        Me.PanelLibrary.Controls.Add(Me.Panel5)
        Me.PanelLibrary.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelLibrary.Location = New System.Drawing.Point(0, 0)
        Me.PanelLibrary.Name = "PanelLibrary"
        Me.PanelLibrary.Size = New System.Drawing.Size(195, 27)
        Me.PanelLibrary.TabIndex = 4
        '
        'LabelLibraryName
        '
        Me.LabelLibraryName.AutoSize = True
        Me.LabelLibraryName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLibraryName.ForeColor = System.Drawing.Color.Blue
        Me.LabelLibraryName.Location = New System.Drawing.Point(2, 6)
        Me.LabelLibraryName.Name = "LabelLibraryName"
        Me.LabelLibraryName.Size = New System.Drawing.Size(55, 13)
        Me.LabelLibraryName.TabIndex = 0
        Me.LabelLibraryName.Text = "Search by"
        Me.LabelLibraryName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 26)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(195, 1)
        Me.Panel5.TabIndex = 2
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.DGVModelProperties)
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblResultStatus)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.ModelPageView)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer2.Size = New System.Drawing.Size(806, 649)
        Me.SplitContainer2.SplitterDistance = 499
        Me.SplitContainer2.TabIndex = 0
        '
        'DGVModelProperties
        '
        Me.DGVModelProperties.AllowUserToAddRows = False
        Me.DGVModelProperties.AllowUserToDeleteRows = False
        Me.DGVModelProperties.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Beige
        Me.DGVModelProperties.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.DGVModelProperties.BackgroundColor = System.Drawing.SystemColors.Window
        Me.DGVModelProperties.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVModelProperties.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVModelProperties.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.DGVModelProperties.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVModelProperties.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ModelCodeID, Me.ModelCode, Me.ModelFamily, Me.Description, Me.Manufacturer})
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVModelProperties.DefaultCellStyle = DataGridViewCellStyle7
        Me.DGVModelProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVModelProperties.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGVModelProperties.Location = New System.Drawing.Point(0, 27)
        Me.DGVModelProperties.Margin = New System.Windows.Forms.Padding(0)
        Me.DGVModelProperties.Name = "DGVModelProperties"
        Me.DGVModelProperties.ReadOnly = True
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVModelProperties.RowHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.DGVModelProperties.RowHeadersVisible = False
        Me.DGVModelProperties.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGVModelProperties.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVModelProperties.ShowCellErrors = False
        Me.DGVModelProperties.ShowEditingIcon = False
        Me.DGVModelProperties.ShowRowErrors = False
        Me.DGVModelProperties.Size = New System.Drawing.Size(497, 597)
        Me.DGVModelProperties.TabIndex = 122
        '
        'ModelCodeID
        '
        Me.ModelCodeID.HeaderText = "Model Code ID"
        Me.ModelCodeID.Name = "ModelCodeID"
        Me.ModelCodeID.ReadOnly = True
        Me.ModelCodeID.Width = 85
        '
        'ModelCode
        '
        Me.ModelCode.HeaderText = "Model Code"
        Me.ModelCode.MinimumWidth = 100
        Me.ModelCode.Name = "ModelCode"
        Me.ModelCode.ReadOnly = True
        '
        'ModelFamily
        '
        Me.ModelFamily.HeaderText = "Model Family"
        Me.ModelFamily.Name = "ModelFamily"
        Me.ModelFamily.ReadOnly = True
        Me.ModelFamily.Width = 86
        '
        'Description
        '
        Me.Description.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Description.HeaderText = "Description"
        Me.Description.MinimumWidth = 100
        Me.Description.Name = "Description"
        Me.Description.ReadOnly = True
        '
        'Manufacturer
        '
        Me.Manufacturer.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Manufacturer.HeaderText = "Manufacturer"
        Me.Manufacturer.Name = "Manufacturer"
        Me.Manufacturer.ReadOnly = True
        '
        'lblResultStatus
        '
        Me.lblResultStatus.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblResultStatus.BackColor = System.Drawing.SystemColors.Window
        Me.lblResultStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResultStatus.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblResultStatus.Location = New System.Drawing.Point(118, 280)
        Me.lblResultStatus.Name = "lblResultStatus"
        Me.lblResultStatus.Size = New System.Drawing.Size(263, 110)
        Me.lblResultStatus.TabIndex = 123
        Me.lblResultStatus.Text = "There is no model to display."
        Me.lblResultStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblResultStatus.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.ToolStrip1)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(497, 27)
        Me.Panel1.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(2, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Available Models"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Right
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbExport, Me.ImportModelData, Me.tbsAddNewModel, Me.tsbDeleteModel, Me.ToolStripSeparator1})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(315, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(182, 26)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbExport
        '
        Me.tsbExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbExport.Image = CType(resources.GetObject("tsbExport.Image"), System.Drawing.Image)
        Me.tsbExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExport.Name = "tsbExport"
        Me.tsbExport.Size = New System.Drawing.Size(45, 23)
        Me.tsbExport.Tag = "Export to Excel"
        Me.tsbExport.Text = "Export"
        Me.tsbExport.ToolTipText = "Export model data to excel"
        '
        'ImportModelData
        '
        Me.ImportModelData.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ImportModelData.Image = CType(resources.GetObject("ImportModelData.Image"), System.Drawing.Image)
        Me.ImportModelData.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImportModelData.Name = "ImportModelData"
        Me.ImportModelData.Size = New System.Drawing.Size(47, 23)
        Me.ImportModelData.Text = "Import"
        Me.ImportModelData.ToolTipText = "Import model data from excel"
        '
        'tbsAddNewModel
        '
        Me.tbsAddNewModel.Image = My.Resources.Resources.AddNew_New
        Me.tbsAddNewModel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbsAddNewModel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbsAddNewModel.Name = "tbsAddNewModel"
        Me.tbsAddNewModel.Size = New System.Drawing.Size(49, 23)
        Me.tbsAddNewModel.Text = "New"
        Me.tbsAddNewModel.ToolTipText = "Add new model"
        '
        'tsbDeleteModel
        '
        Me.tsbDeleteModel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDeleteModel.Enabled = False
        Me.tsbDeleteModel.Image = CType(resources.GetObject("tsbDeleteModel.Image"), System.Drawing.Image)
        Me.tsbDeleteModel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDeleteModel.Name = "tsbDeleteModel"
        Me.tsbDeleteModel.Size = New System.Drawing.Size(23, 23)
        Me.tsbDeleteModel.Text = "Delete Model"
        Me.tsbDeleteModel.ToolTipText = "Delete selected model"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 26)
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 26)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(497, 1)
        Me.Panel2.TabIndex = 2
        '
        'ModelPageView
        '
        Me.ModelPageView.BackColor = System.Drawing.SystemColors.Control
        Me.ModelPageView.Controls.Add(Me.ProgressBar1)
        Me.ModelPageView.Controls.Add(Me.Panel11)
        Me.ModelPageView.Controls.Add(Me.Panel10)
        Me.ModelPageView.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ModelPageView.Location = New System.Drawing.Point(0, 624)
        Me.ModelPageView.Name = "ModelPageView"
        Me.ModelPageView.Size = New System.Drawing.Size(497, 23)
        Me.ModelPageView.TabIndex = 127
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(144, 3)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(100, 18)
        Me.ProgressBar1.TabIndex = 128
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.Label6)
        Me.Panel11.Controls.Add(Me.CBRecords)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel11.Location = New System.Drawing.Point(338, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(159, 23)
        Me.Panel11.TabIndex = 127
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(9, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 13)
        Me.Label6.TabIndex = 129
        Me.Label6.Text = "Show"
        '
        'CBRecords
        '
        Me.CBRecords.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.CBRecords.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CBRecords.FormattingEnabled = True
        Me.CBRecords.Items.AddRange(New Object() {"500", "1000", "2000 ", "5000", "All"})
        Me.CBRecords.Location = New System.Drawing.Point(72, 2)
        Me.CBRecords.Name = "CBRecords"
        Me.CBRecords.Size = New System.Drawing.Size(77, 21)
        Me.CBRecords.TabIndex = 124
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Label8)
        Me.Panel10.Controls.Add(Me.LblTotal)
        Me.Panel10.Controls.Add(Me.LblCurrentNum)
        Me.Panel10.Controls.Add(Me.Label5)
        Me.Panel10.Controls.Add(Me.LinkPrev)
        Me.Panel10.Controls.Add(Me.LinkNxt)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel10.Location = New System.Drawing.Point(0, 0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(138, 23)
        Me.Panel10.TabIndex = 126
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(77, 7)
        Me.Label8.Margin = New System.Windows.Forms.Padding(0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(18, 13)
        Me.Label8.TabIndex = 128
        Me.Label8.Text = "Of"
        '
        'LblTotal
        '
        Me.LblTotal.AutoSize = True
        Me.LblTotal.ForeColor = System.Drawing.Color.Blue
        Me.LblTotal.Location = New System.Drawing.Point(91, 7)
        Me.LblTotal.Margin = New System.Windows.Forms.Padding(0)
        Me.LblTotal.Name = "LblTotal"
        Me.LblTotal.Size = New System.Drawing.Size(25, 13)
        Me.LblTotal.TabIndex = 133
        Me.LblTotal.Text = "100"
        Me.LblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblCurrentNum
        '
        Me.LblCurrentNum.AutoSize = True
        Me.LblCurrentNum.ForeColor = System.Drawing.Color.Blue
        Me.LblCurrentNum.Location = New System.Drawing.Point(56, 7)
        Me.LblCurrentNum.Margin = New System.Windows.Forms.Padding(0)
        Me.LblCurrentNum.Name = "LblCurrentNum"
        Me.LblCurrentNum.Size = New System.Drawing.Size(25, 13)
        Me.LblCurrentNum.TabIndex = 132
        Me.LblCurrentNum.Text = "100"
        Me.LblCurrentNum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(29, 6)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 13)
        Me.Label5.TabIndex = 131
        Me.Label5.Text = "Page"
        '
        'LinkPrev
        '
        Me.LinkPrev.AutoSize = True
        Me.LinkPrev.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkPrev.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkPrev.Location = New System.Drawing.Point(10, 6)
        Me.LinkPrev.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkPrev.Name = "LinkPrev"
        Me.LinkPrev.Size = New System.Drawing.Size(19, 13)
        Me.LinkPrev.TabIndex = 130
        Me.LinkPrev.TabStop = True
        Me.LinkPrev.Text = "<<"
        '
        'LinkNxt
        '
        Me.LinkNxt.AutoSize = True
        Me.LinkNxt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkNxt.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkNxt.Location = New System.Drawing.Point(114, 6)
        Me.LinkNxt.Margin = New System.Windows.Forms.Padding(0)
        Me.LinkNxt.Name = "LinkNxt"
        Me.LinkNxt.Size = New System.Drawing.Size(19, 13)
        Me.LinkNxt.TabIndex = 129
        Me.LinkNxt.TabStop = True
        Me.LinkNxt.Text = ">>"
        '
        'SplitContainer3
        '
        Me.SplitContainer3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.EditModelPropertiesctl)
        Me.SplitContainer3.Panel1.Controls.Add(Me.Panel3)
        Me.SplitContainer3.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.PanelLinkedSymbols)
        Me.SplitContainer3.Size = New System.Drawing.Size(303, 649)
        Me.SplitContainer3.SplitterDistance = 445
        Me.SplitContainer3.TabIndex = 9
        '
        'EditModelPropertiesctl
        '
        Me.EditModelPropertiesctl.AccessoriesGridVisible = True
        Me.EditModelPropertiesctl.AutoScroll = True
        Me.EditModelPropertiesctl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EditModelPropertiesctl.Location = New System.Drawing.Point(0, 27)
        Me.EditModelPropertiesctl.Name = "EditModelPropertiesctl"
        Me.EditModelPropertiesctl.Size = New System.Drawing.Size(301, 413)
        Me.EditModelPropertiesctl.TabIndex = 6
        Me.EditModelPropertiesctl.TypeGridVisible = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.ToolStrip2)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(301, 27)
        Me.Panel3.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(2, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Selected Model properties"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Right
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbsSaveData})
        Me.ToolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip2.Location = New System.Drawing.Point(226, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip2.Size = New System.Drawing.Size(75, 26)
        Me.ToolStrip2.TabIndex = 0
        Me.ToolStrip2.Text = "ToolStrip1"
        '
        'tbsSaveData
        '
        Me.tbsSaveData.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbsSaveDataDropDown, Me.tbsSaveAsNewModel})
        Me.tbsSaveData.Image = My.Resources.Resources.SaveAs_New
        Me.tbsSaveData.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbsSaveData.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbsSaveData.Name = "tbsSaveData"
        Me.tbsSaveData.Size = New System.Drawing.Size(63, 23)
        Me.tbsSaveData.Text = "Save"
        Me.tbsSaveData.ToolTipText = "Save model"
        '
        'tbsSaveDataDropDown
        '
        Me.tbsSaveDataDropDown.Name = "tbsSaveDataDropDown"
        Me.tbsSaveDataDropDown.Size = New System.Drawing.Size(152, 22)
        Me.tbsSaveDataDropDown.Text = "Save"
        '
        'tbsSaveAsNewModel
        '
        Me.tbsSaveAsNewModel.Name = "tbsSaveAsNewModel"
        Me.tbsSaveAsNewModel.Size = New System.Drawing.Size(152, 22)
        Me.tbsSaveAsNewModel.Text = "Save As"
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 26)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(301, 1)
        Me.Panel4.TabIndex = 2
        '
        'PanelLinkedSymbols
        '
        Me.PanelLinkedSymbols.Controls.Add(Me.lblNoLinkedSymbols)
        Me.PanelLinkedSymbols.Controls.Add(Me.PictureSymbol)
        Me.PanelLinkedSymbols.Controls.Add(Me.Panel8)
        Me.PanelLinkedSymbols.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLinkedSymbols.Location = New System.Drawing.Point(0, 0)
        Me.PanelLinkedSymbols.Name = "PanelLinkedSymbols"
        Me.PanelLinkedSymbols.Size = New System.Drawing.Size(301, 198)
        Me.PanelLinkedSymbols.TabIndex = 7
        '
        'lblNoLinkedSymbols
        '
        Me.lblNoLinkedSymbols.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblNoLinkedSymbols.BackColor = System.Drawing.SystemColors.Window
        Me.lblNoLinkedSymbols.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoLinkedSymbols.ForeColor = System.Drawing.SystemColors.Highlight
        Me.lblNoLinkedSymbols.Location = New System.Drawing.Point(14, 56)
        Me.lblNoLinkedSymbols.Name = "lblNoLinkedSymbols"
        Me.lblNoLinkedSymbols.Size = New System.Drawing.Size(263, 110)
        Me.lblNoLinkedSymbols.TabIndex = 123
        Me.lblNoLinkedSymbols.Text = "There is no symbol linked to the model."
        Me.lblNoLinkedSymbols.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNoLinkedSymbols.Visible = False
        '
        'PictureSymbol
        '
        Me.PictureSymbol.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureSymbol.Location = New System.Drawing.Point(0, 27)
        Me.PictureSymbol.Name = "PictureSymbol"
        Me.PictureSymbol.Size = New System.Drawing.Size(301, 171)
        Me.PictureSymbol.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureSymbol.TabIndex = 9
        Me.PictureSymbol.TabStop = False
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.SystemColors.Control
        Me.Panel8.Controls.Add(Me.ToolStripLinkedSymbol)
        Me.Panel8.Controls.Add(Me.Label4)
        Me.Panel8.Controls.Add(Me.Panel9)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(301, 27)
        Me.Panel8.TabIndex = 8
        '
        'ToolStripLinkedSymbol
        '
        Me.ToolStripLinkedSymbol.Dock = System.Windows.Forms.DockStyle.Right
        Me.ToolStripLinkedSymbol.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonPrvSymbol, Me.ToolStripButtonNextSymbol, Me.ToolStripSeparator2, Me.oLinkData, Me.ToolStripButtonDeleteLinkedSymbol})
        Me.ToolStripLinkedSymbol.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStripLinkedSymbol.Location = New System.Drawing.Point(160, 0)
        Me.ToolStripLinkedSymbol.Name = "ToolStripLinkedSymbol"
        Me.ToolStripLinkedSymbol.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStripLinkedSymbol.Size = New System.Drawing.Size(141, 26)
        Me.ToolStripLinkedSymbol.TabIndex = 3
        Me.ToolStripLinkedSymbol.Text = "ToolStrip3"
        '
        'ToolStripButtonPrvSymbol
        '
        Me.ToolStripButtonPrvSymbol.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPrvSymbol.Image = My.Resources.Resources.PreSymbol
        Me.ToolStripButtonPrvSymbol.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPrvSymbol.Name = "ToolStripButtonPrvSymbol"
        Me.ToolStripButtonPrvSymbol.Size = New System.Drawing.Size(23, 23)
        Me.ToolStripButtonPrvSymbol.Text = "Previous Symbol"
        Me.ToolStripButtonPrvSymbol.ToolTipText = "Show previous symbol"
        '
        'ToolStripButtonNextSymbol
        '
        Me.ToolStripButtonNextSymbol.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonNextSymbol.Image = My.Resources.Resources.NextSymbol
        Me.ToolStripButtonNextSymbol.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonNextSymbol.Name = "ToolStripButtonNextSymbol"
        Me.ToolStripButtonNextSymbol.Size = New System.Drawing.Size(23, 23)
        Me.ToolStripButtonNextSymbol.Text = "Next Symbol"
        Me.ToolStripButtonNextSymbol.ToolTipText = "Show next symbol"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 26)
        '
        'oLinkData
        '
        Me.oLinkData.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.oLinkData.Image = My.Resources.Resources.Link
        Me.oLinkData.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.oLinkData.Name = "oLinkData"
        Me.oLinkData.Size = New System.Drawing.Size(23, 23)
        Me.oLinkData.Text = "ToolStripButton1"
        Me.oLinkData.ToolTipText = "Link symbol"
        '
        'ToolStripButtonDeleteLinkedSymbol
        '
        Me.ToolStripButtonDeleteLinkedSymbol.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDeleteLinkedSymbol.Enabled = False
        Me.ToolStripButtonDeleteLinkedSymbol.Image = CType(resources.GetObject("ToolStripButtonDeleteLinkedSymbol.Image"), System.Drawing.Image)
        Me.ToolStripButtonDeleteLinkedSymbol.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDeleteLinkedSymbol.Name = "ToolStripButtonDeleteLinkedSymbol"
        Me.ToolStripButtonDeleteLinkedSymbol.Size = New System.Drawing.Size(23, 23)
        Me.ToolStripButtonDeleteLinkedSymbol.Text = "Delete Linked Symbol"
        Me.ToolStripButtonDeleteLinkedSymbol.ToolTipText = "Delete selected symbol link"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(2, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(163, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Symbols linked to selected model"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel9
        '
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel9.Location = New System.Drawing.Point(0, 26)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(301, 1)
        Me.Panel9.TabIndex = 2
        '
        'ContextMenuList
        '
        Me.ContextMenuList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmNewModel, Me.tsmDeleteModel, Me.LinkDocsToolStripMenuItem, Me.LinkCADFilesToolStripMenuItem, Me.LinkAccessoriesToolStripMenuItem, Me.RemoveDocsToolStripMenuItem, Me.RemoveCADFilesStripMenuItem})
        Me.ContextMenuList.Name = "ContextMenuList"
        Me.ContextMenuList.Size = New System.Drawing.Size(182, 158)
        '
        'tsmNewModel
        '
        Me.tsmNewModel.Name = "tsmNewModel"
        Me.tsmNewModel.Size = New System.Drawing.Size(181, 22)
        Me.tsmNewModel.Text = "New Model"
        '
        'tsmDeleteModel
        '
        Me.tsmDeleteModel.Name = "tsmDeleteModel"
        Me.tsmDeleteModel.Size = New System.Drawing.Size(181, 22)
        Me.tsmDeleteModel.Text = "Delete Model(s)"
        '
        'LinkDocsToolStripMenuItem
        '
        Me.LinkDocsToolStripMenuItem.Name = "LinkDocsToolStripMenuItem"
        Me.LinkDocsToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.LinkDocsToolStripMenuItem.Text = "Link Documents"
        '
        'LinkCADFilesToolStripMenuItem
        '
        Me.LinkCADFilesToolStripMenuItem.Name = "LinkCADFilesToolStripMenuItem"
        Me.LinkCADFilesToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.LinkCADFilesToolStripMenuItem.Text = "Link CAD Files"
        '
        'LinkAccessoriesToolStripMenuItem
        '
        Me.LinkAccessoriesToolStripMenuItem.Name = "LinkAccessoriesToolStripMenuItem"
        Me.LinkAccessoriesToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.LinkAccessoriesToolStripMenuItem.Text = "Link Accessories"
        '
        'RemoveDocsToolStripMenuItem
        '
        Me.RemoveDocsToolStripMenuItem.Name = "RemoveDocsToolStripMenuItem"
        Me.RemoveDocsToolStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.RemoveDocsToolStripMenuItem.Text = "Remove Documents"
        '
        'RemoveCADFilesStripMenuItem
        '
        Me.RemoveCADFilesStripMenuItem.Name = "RemoveCADFilesStripMenuItem"
        Me.RemoveCADFilesStripMenuItem.Size = New System.Drawing.Size(181, 22)
        Me.RemoveCADFilesStripMenuItem.Text = "Remove CAD Files"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Model Code ID"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 103
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Model Code"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Model Family"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 93
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn4.HeaderText = "Description"
        Me.DataGridViewTextBoxColumn4.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn5.HeaderText = "Manufacturer"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'ManageModelData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1007, 649)
        Me.Controls.Add(Me.SplitContainer1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ManageModelData"
        Me.ShowInTaskbar = False
        Me.Text = "Manage Model Data"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.PanelLibrary.ResumeLayout(False)
        Me.PanelLibrary.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.DGVModelProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ModelPageView.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.PanelLinkedSymbols.ResumeLayout(False)
        CType(Me.PictureSymbol, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.ToolStripLinkedSymbol.ResumeLayout(False)
        Me.ToolStripLinkedSymbol.PerformLayout()
        Me.ContextMenuList.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
