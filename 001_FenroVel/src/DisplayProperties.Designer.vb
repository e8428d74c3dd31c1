Namespace FenroVel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DisplayProperties
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DisplayProperties))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.DGVProperties = New System.Windows.Forms.DataGridView()
        Me.PorpertyName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LinkedProperty1Prefix = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LinkedProperty1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LinkedProperty1DisplayUnit = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.LinkedProperty1Suffix = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LinkedProperty2Prefix = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LinkedProperty2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LinkedProperty2DisplayUnit = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.LinkedProperty2Suffix = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LinkedProperty3Prefix = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LinkedProperty3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LinkedProperty3DisplayUnit = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.LinkedProperty3Suffix = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tbsAddNew = New System.Windows.Forms.ToolStripButton()
        Me.tbsDelete = New System.Windows.Forms.ToolStripButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.DisplayPropertyControl = New FenroVel.DisplayPropertyCtl()
        Me.ButAssignToCompType = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.tbsSave = New System.Windows.Forms.ToolStripButton()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.PanelClose = New System.Windows.Forms.Panel()
        Me.butOK = New System.Windows.Forms.Button()
        Me.butClose = New System.Windows.Forms.Button()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DisplayPropertyCtl1 = New FenroVel.DisplayPropertyCtl()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.DGVProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.PanelClose.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Expand1.bmp")
        Me.ImageList1.Images.SetKeyName(1, "Collapse1.bmp")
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
        Me.SplitContainer2.Panel1.Controls.Add(Me.DGVProperties)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.DisplayPropertyControl)
        Me.SplitContainer2.Panel2.Controls.Add(Me.ButAssignToCompType)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel6)
        Me.SplitContainer2.Size = New System.Drawing.Size(955, 553)
        Me.SplitContainer2.SplitterDistance = 624
        Me.SplitContainer2.TabIndex = 1
        '
        'DGVProperties
        '
        Me.DGVProperties.AllowUserToAddRows = False
        Me.DGVProperties.AllowUserToDeleteRows = False
        Me.DGVProperties.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.DGVProperties.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVProperties.BackgroundColor = System.Drawing.Color.Beige
        Me.DGVProperties.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DGVProperties.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVProperties.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGVProperties.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVProperties.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PorpertyName, Me.LinkedProperty1Prefix, Me.LinkedProperty1, Me.LinkedProperty1DisplayUnit, Me.LinkedProperty1Suffix, Me.LinkedProperty2Prefix, Me.LinkedProperty2, Me.LinkedProperty2DisplayUnit, Me.LinkedProperty2Suffix, Me.LinkedProperty3Prefix, Me.LinkedProperty3, Me.LinkedProperty3DisplayUnit, Me.LinkedProperty3Suffix})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVProperties.DefaultCellStyle = DataGridViewCellStyle3
        Me.DGVProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGVProperties.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DGVProperties.Location = New System.Drawing.Point(0, 27)
        Me.DGVProperties.MultiSelect = False
        Me.DGVProperties.Name = "DGVProperties"
        Me.DGVProperties.ReadOnly = True
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVProperties.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DGVProperties.RowHeadersVisible = False
        Me.DGVProperties.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DGVProperties.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGVProperties.ShowCellErrors = False
        Me.DGVProperties.ShowEditingIcon = False
        Me.DGVProperties.ShowRowErrors = False
        Me.DGVProperties.Size = New System.Drawing.Size(622, 524)
        Me.DGVProperties.TabIndex = 7
        '
        'PorpertyName
        '
        Me.PorpertyName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.PorpertyName.HeaderText = "Name"
        Me.PorpertyName.MinimumWidth = 100
        Me.PorpertyName.Name = "PorpertyName"
        Me.PorpertyName.ReadOnly = True
        '
        'LinkedProperty1Prefix
        '
        Me.LinkedProperty1Prefix.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.LinkedProperty1Prefix.HeaderText = "Prefix"
        Me.LinkedProperty1Prefix.MinimumWidth = 15
        Me.LinkedProperty1Prefix.Name = "LinkedProperty1Prefix"
        Me.LinkedProperty1Prefix.ReadOnly = True
        '
        'LinkedProperty1
        '
        Me.LinkedProperty1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.LinkedProperty1.HeaderText = "Linked Property 1  "
        Me.LinkedProperty1.MinimumWidth = 15
        Me.LinkedProperty1.Name = "LinkedProperty1"
        Me.LinkedProperty1.ReadOnly = True
        '
        'LinkedProperty1DisplayUnit
        '
        Me.LinkedProperty1DisplayUnit.HeaderText = "Display Unit"
        Me.LinkedProperty1DisplayUnit.MinimumWidth = 15
        Me.LinkedProperty1DisplayUnit.Name = "LinkedProperty1DisplayUnit"
        Me.LinkedProperty1DisplayUnit.ReadOnly = True
        Me.LinkedProperty1DisplayUnit.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.LinkedProperty1DisplayUnit.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.LinkedProperty1DisplayUnit.Width = 70
        '
        'LinkedProperty1Suffix
        '
        Me.LinkedProperty1Suffix.HeaderText = "Suffix"
        Me.LinkedProperty1Suffix.MinimumWidth = 15
        Me.LinkedProperty1Suffix.Name = "LinkedProperty1Suffix"
        Me.LinkedProperty1Suffix.ReadOnly = True
        Me.LinkedProperty1Suffix.Width = 50
        '
        'LinkedProperty2Prefix
        '
        Me.LinkedProperty2Prefix.HeaderText = "Prefix"
        Me.LinkedProperty2Prefix.MinimumWidth = 15
        Me.LinkedProperty2Prefix.Name = "LinkedProperty2Prefix"
        Me.LinkedProperty2Prefix.ReadOnly = True
        Me.LinkedProperty2Prefix.Width = 50
        '
        'LinkedProperty2
        '
        Me.LinkedProperty2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.LinkedProperty2.HeaderText = "Linked Property 2"
        Me.LinkedProperty2.MinimumWidth = 15
        Me.LinkedProperty2.Name = "LinkedProperty2"
        Me.LinkedProperty2.ReadOnly = True
        '
        'LinkedProperty2DisplayUnit
        '
        Me.LinkedProperty2DisplayUnit.HeaderText = "Display Unit"
        Me.LinkedProperty2DisplayUnit.MinimumWidth = 15
        Me.LinkedProperty2DisplayUnit.Name = "LinkedProperty2DisplayUnit"
        Me.LinkedProperty2DisplayUnit.ReadOnly = True
        Me.LinkedProperty2DisplayUnit.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.LinkedProperty2DisplayUnit.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.LinkedProperty2DisplayUnit.Width = 70
        '
        'LinkedProperty2Suffix
        '
        Me.LinkedProperty2Suffix.HeaderText = "Suffix"
        Me.LinkedProperty2Suffix.MinimumWidth = 15
        Me.LinkedProperty2Suffix.Name = "LinkedProperty2Suffix"
        Me.LinkedProperty2Suffix.ReadOnly = True
        Me.LinkedProperty2Suffix.Width = 50
        '
        'LinkedProperty3Prefix
        '
        Me.LinkedProperty3Prefix.HeaderText = "Prefix"
        Me.LinkedProperty3Prefix.MinimumWidth = 15
        Me.LinkedProperty3Prefix.Name = "LinkedProperty3Prefix"
        Me.LinkedProperty3Prefix.ReadOnly = True
        Me.LinkedProperty3Prefix.Width = 50
        '
        'LinkedProperty3
        '
        Me.LinkedProperty3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.LinkedProperty3.HeaderText = "Linked Property 3"
        Me.LinkedProperty3.MinimumWidth = 15
        Me.LinkedProperty3.Name = "LinkedProperty3"
        Me.LinkedProperty3.ReadOnly = True
        '
        'LinkedProperty3DisplayUnit
        '
        Me.LinkedProperty3DisplayUnit.HeaderText = "Display Unit"
        Me.LinkedProperty3DisplayUnit.MinimumWidth = 15
        Me.LinkedProperty3DisplayUnit.Name = "LinkedProperty3DisplayUnit"
        Me.LinkedProperty3DisplayUnit.ReadOnly = True
        Me.LinkedProperty3DisplayUnit.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.LinkedProperty3DisplayUnit.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.LinkedProperty3DisplayUnit.Width = 70
        '
        'LinkedProperty3Suffix
        '
        Me.LinkedProperty3Suffix.HeaderText = "Suffix"
        Me.LinkedProperty3Suffix.MinimumWidth = 15
        Me.LinkedProperty3Suffix.Name = "LinkedProperty3Suffix"
        Me.LinkedProperty3Suffix.ReadOnly = True
        Me.LinkedProperty3Suffix.Width = 50
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.ToolStrip1)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(622, 27)
        Me.Panel1.TabIndex = 6
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Blue
        Me.Label6.Location = New System.Drawing.Point(2, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(127, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Available Display Formats"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Right
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbsAddNew, Me.tbsDelete})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip1.Location = New System.Drawing.Point(538, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(84, 26)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tbsAddNew
        '
        Me.tbsAddNew.Image = Global.My.Resources.Resources.AddNew_New
        Me.tbsAddNew.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbsAddNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbsAddNew.Name = "tbsAddNew"
        Me.tbsAddNew.Size = New System.Drawing.Size(49, 23)
        Me.tbsAddNew.Text = "New"
        '
        'tbsDelete
        '
        Me.tbsDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbsDelete.Enabled = False
        Me.tbsDelete.Image = CType(resources.GetObject("tbsDelete.Image"), System.Drawing.Image)
        Me.tbsDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbsDelete.Name = "tbsDelete"
        Me.tbsDelete.Size = New System.Drawing.Size(23, 23)
        Me.tbsDelete.Text = "Delete display format"
        Me.tbsDelete.ToolTipText = "Delete selected display format"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 26)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(622, 1)
        Me.Panel2.TabIndex = 2
        '
        'DisplayPropertyControl
        '
        Me.DisplayPropertyControl.DataIntObject = Nothing
        Me.DisplayPropertyControl.Dock = System.Windows.Forms.DockStyle.Top
        Me.DisplayPropertyControl.ItemType = HyDrawSystem.Utilities.EnumItemType.IT_COMPONENT
        Me.DisplayPropertyControl.Location = New System.Drawing.Point(0, 27)
        Me.DisplayPropertyControl.Name = "DisplayPropertyControl"
        Me.DisplayPropertyControl.Size = New System.Drawing.Size(325, 413)
        Me.DisplayPropertyControl.TabIndex = 111
        Me.DisplayPropertyControl.unitType = HyDrawSystem.Utilities.EnumUnitType.UT_Metric
        '
        'ButAssignToCompType
        '
        Me.ButAssignToCompType.Location = New System.Drawing.Point(152, 446)
        Me.ButAssignToCompType.Name = "ButAssignToCompType"
        Me.ButAssignToCompType.Size = New System.Drawing.Size(170, 25)
        Me.ButAssignToCompType.TabIndex = 110
        Me.ButAssignToCompType.Text = "Assign to Component Type"
        Me.ButAssignToCompType.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.SystemColors.Control
        Me.Panel6.Controls.Add(Me.Label7)
        Me.Panel6.Controls.Add(Me.ToolStrip2)
        Me.Panel6.Controls.Add(Me.Panel7)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(325, 27)
        Me.Panel6.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Blue
        Me.Label7.Location = New System.Drawing.Point(2, 6)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(121, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Selected Display Format"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Right
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbsSave})
        Me.ToolStrip2.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.ToolStrip2.Location = New System.Drawing.Point(262, 0)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip2.Size = New System.Drawing.Size(63, 26)
        Me.ToolStrip2.TabIndex = 0
        Me.ToolStrip2.Text = "ToolStrip1"
        '
        'tbsSave
        '
        Me.tbsSave.Image = Global.My.Resources.Resources.SaveAs_New
        Me.tbsSave.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tbsSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbsSave.Name = "tbsSave"
        Me.tbsSave.Size = New System.Drawing.Size(51, 23)
        Me.tbsSave.Text = "Save"
        Me.tbsSave.ToolTipText = "Save display property"
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel7.Location = New System.Drawing.Point(0, 26)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(325, 1)
        Me.Panel7.TabIndex = 2
        '
        'PanelClose
        '
        Me.PanelClose.Controls.Add(Me.butOK)
        Me.PanelClose.Controls.Add(Me.butClose)
        Me.PanelClose.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelClose.Location = New System.Drawing.Point(0, 553)
        Me.PanelClose.Name = "PanelClose"
        Me.PanelClose.Size = New System.Drawing.Size(955, 46)
        Me.PanelClose.TabIndex = 98
        '
        'butOK
        '
        Me.butOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butOK.Location = New System.Drawing.Point(488, 14)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(67, 25)
        Me.butOK.TabIndex = 95
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = True
        '
        'butClose
        '
        Me.butClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butClose.Location = New System.Drawing.Point(561, 14)
        Me.butClose.Name = "butClose"
        Me.butClose.Size = New System.Drawing.Size(67, 25)
        Me.butClose.TabIndex = 95
        Me.butClose.Text = "Cancel"
        Me.butClose.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn1.HeaderText = "Name"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.HeaderText = "Prefix"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 15
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn3.HeaderText = "Linked Property 1"
        Me.DataGridViewTextBoxColumn3.MinimumWidth = 15
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Suffix"
        Me.DataGridViewTextBoxColumn4.MinimumWidth = 15
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 50
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Prefix"
        Me.DataGridViewTextBoxColumn5.MinimumWidth = 15
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 50
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn6.HeaderText = "Linked Property 2"
        Me.DataGridViewTextBoxColumn6.MinimumWidth = 15
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "Suffix"
        Me.DataGridViewTextBoxColumn7.MinimumWidth = 15
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Width = 50
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Prefix"
        Me.DataGridViewTextBoxColumn8.MinimumWidth = 15
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Width = 50
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn9.HeaderText = "Linked Property 3"
        Me.DataGridViewTextBoxColumn9.MinimumWidth = 15
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "Suffix"
        Me.DataGridViewTextBoxColumn10.MinimumWidth = 15
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.Width = 50
        '
        'DisplayPropertyCtl1
        '
        Me.DisplayPropertyCtl1.DataIntObject = Nothing
        Me.DisplayPropertyCtl1.ItemType = HyDrawSystem.Utilities.EnumItemType.IT_COMPONENT
        Me.DisplayPropertyCtl1.Location = New System.Drawing.Point(3, 30)
        Me.DisplayPropertyCtl1.Name = "DisplayPropertyCtl1"
        Me.DisplayPropertyCtl1.Size = New System.Drawing.Size(319, 346)
        Me.DisplayPropertyCtl1.TabIndex = 111
        Me.DisplayPropertyCtl1.unitType = HyDrawSystem.Utilities.EnumUnitType.UT_Metric
        '
        'DisplayProperties
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(955, 599)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.PanelClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DisplayProperties"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Define Display Formats"
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.DGVProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.PanelClose.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tbsAddNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbsDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents tbsSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents PanelClose As System.Windows.Forms.Panel
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents butClose As System.Windows.Forms.Button
    Friend WithEvents ButAssignToCompType As System.Windows.Forms.Button
    Friend WithEvents DGVProperties As System.Windows.Forms.DataGridView
    Friend WithEvents DisplayPropertyControl As DisplayPropertyCtl
    Friend WithEvents DisplayPropertyCtl1 As DisplayPropertyCtl
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PorpertyName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LinkedProperty1Prefix As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LinkedProperty1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LinkedProperty1DisplayUnit As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents LinkedProperty1Suffix As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LinkedProperty2Prefix As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LinkedProperty2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LinkedProperty2DisplayUnit As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents LinkedProperty2Suffix As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LinkedProperty3Prefix As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LinkedProperty3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LinkedProperty3DisplayUnit As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents LinkedProperty3Suffix As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
