Namespace FenroVel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FDefineUnit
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.LsUnitCategories = New System.Windows.Forms.ListBox()
        Me.TxtCategoryName = New System.Windows.Forms.TextBox()
        Me.ButSave = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.butOK = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CmbImperial = New System.Windows.Forms.ComboBox()
        Me.CmbMetric = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DGVUnits = New System.Windows.Forms.DataGridView()
        Me.Unit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Pricision = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BtnSaveAsNew = New System.Windows.Forms.Button()
        Me.BtnDeleteCat = New System.Windows.Forms.Button()
        CType(Me.DGVUnits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LsUnitCategories
        '
        Me.LsUnitCategories.FormattingEnabled = True
        Me.LsUnitCategories.HorizontalScrollbar = True
        Me.LsUnitCategories.Location = New System.Drawing.Point(8, 23)
        Me.LsUnitCategories.Name = "LsUnitCategories"
        Me.LsUnitCategories.Size = New System.Drawing.Size(161, 303)
        Me.LsUnitCategories.TabIndex = 2
        '
        'TxtCategoryName
        '
        Me.TxtCategoryName.Location = New System.Drawing.Point(185, 27)
        Me.TxtCategoryName.Name = "TxtCategoryName"
        Me.TxtCategoryName.Size = New System.Drawing.Size(260, 20)
        Me.TxtCategoryName.TabIndex = 0
        '
        'ButSave
        '
        Me.ButSave.Location = New System.Drawing.Point(370, 330)
        Me.ButSave.Name = "ButSave"
        Me.ButSave.Size = New System.Drawing.Size(75, 25)
        Me.ButSave.TabIndex = 6
        Me.ButSave.Text = "Save"
        Me.ButSave.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Unit Category"
        '
        'butCancel
        '
        Me.butCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Location = New System.Drawing.Point(230, 362)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(75, 25)
        Me.butCancel.TabIndex = 0
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'butOK
        '
        Me.butOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.butOK.Location = New System.Drawing.Point(153, 362)
        Me.butOK.Name = "butOK"
        Me.butOK.Size = New System.Drawing.Size(75, 25)
        Me.butOK.TabIndex = 1
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(187, 58)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Imperial unit"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(335, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Metric unit"
        '
        'CmbImperial
        '
        Me.CmbImperial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbImperial.FormattingEnabled = True
        Me.CmbImperial.Location = New System.Drawing.Point(188, 76)
        Me.CmbImperial.Name = "CmbImperial"
        Me.CmbImperial.Size = New System.Drawing.Size(108, 21)
        Me.CmbImperial.TabIndex = 16
        '
        'CmbMetric
        '
        Me.CmbMetric.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbMetric.FormattingEnabled = True
        Me.CmbMetric.Location = New System.Drawing.Point(337, 76)
        Me.CmbMetric.Name = "CmbMetric"
        Me.CmbMetric.Size = New System.Drawing.Size(108, 21)
        Me.CmbMetric.TabIndex = 17
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(187, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Category Name"
        '
        'DGVUnits
        '
        Me.DGVUnits.AllowUserToAddRows = False
        Me.DGVUnits.AllowUserToDeleteRows = False
        Me.DGVUnits.AllowUserToResizeColumns = False
        Me.DGVUnits.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Beige
        Me.DGVUnits.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVUnits.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGVUnits.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGVUnits.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGVUnits.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Unit, Me.Pricision})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGVUnits.DefaultCellStyle = DataGridViewCellStyle3
        Me.DGVUnits.Location = New System.Drawing.Point(190, 105)
        Me.DGVUnits.Name = "DGVUnits"
        Me.DGVUnits.RowHeadersVisible = False
        Me.DGVUnits.Size = New System.Drawing.Size(255, 219)
        Me.DGVUnits.TabIndex = 24
        '
        'Unit
        '
        Me.Unit.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.Unit.DefaultCellStyle = DataGridViewCellStyle4
        Me.Unit.HeaderText = "Unit Name"
        Me.Unit.Name = "Unit"
        '
        'Pricision
        '
        Me.Pricision.HeaderText = "Precision"
        Me.Pricision.Name = "Pricision"
        Me.Pricision.Width = 90
        '
        'BtnSaveAsNew
        '
        Me.BtnSaveAsNew.Location = New System.Drawing.Point(283, 330)
        Me.BtnSaveAsNew.Name = "BtnSaveAsNew"
        Me.BtnSaveAsNew.Size = New System.Drawing.Size(82, 25)
        Me.BtnSaveAsNew.TabIndex = 6
        Me.BtnSaveAsNew.Text = "Save As New"
        Me.BtnSaveAsNew.UseVisualStyleBackColor = True
        '
        'BtnDeleteCat
        '
        Me.BtnDeleteCat.Location = New System.Drawing.Point(8, 330)
        Me.BtnDeleteCat.Name = "BtnDeleteCat"
        Me.BtnDeleteCat.Size = New System.Drawing.Size(82, 25)
        Me.BtnDeleteCat.TabIndex = 6
        Me.BtnDeleteCat.Text = "Delete"
        Me.BtnDeleteCat.UseVisualStyleBackColor = True
        '
        'FDefineUnit
        '
        Me.AcceptButton = Me.butOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(458, 394)
        Me.Controls.Add(Me.DGVUnits)
        Me.Controls.Add(Me.CmbMetric)
        Me.Controls.Add(Me.CmbImperial)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.LsUnitCategories)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.BtnDeleteCat)
        Me.Controls.Add(Me.BtnSaveAsNew)
        Me.Controls.Add(Me.ButSave)
        Me.Controls.Add(Me.TxtCategoryName)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FDefineUnit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Define Units"
        CType(Me.DGVUnits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LsUnitCategories As System.Windows.Forms.ListBox
    Friend WithEvents ButSave As System.Windows.Forms.Button
    Friend WithEvents TxtCategoryName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents butOK As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CmbImperial As System.Windows.Forms.ComboBox
    Friend WithEvents CmbMetric As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DGVUnits As System.Windows.Forms.DataGridView
    Friend WithEvents BtnSaveAsNew As System.Windows.Forms.Button
    Friend WithEvents BtnDeleteCat As System.Windows.Forms.Button
    Friend WithEvents Unit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Pricision As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
