Namespace FenroVel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fAddDocuments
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fAddDocuments))
        Me.TxtPath = New System.Windows.Forms.TextBox()
        Me.ButBrowse = New System.Windows.Forms.Button()
        Me.ButOK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblDocCategory = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.trvSubFolder = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.cmbCategory = New System.Windows.Forms.ComboBox()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.butEditCategory = New System.Windows.Forms.Button()
        Me.cbIncludeSubFolders = New System.Windows.Forms.CheckBox()
        Me.butSelectAll = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.butWebEditCategory = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.AddWebDoc = New System.Windows.Forms.Button()
        Me.url = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbWebCategory = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.DocumentOnLAN = New System.Windows.Forms.RadioButton()
        Me.WebDocument = New System.Windows.Forms.RadioButton()
        Me.GroupBox1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TxtPath
        '
        Me.TxtPath.AccessibleName = "TxtPath"
        Me.TxtPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtPath.Enabled = False
        Me.TxtPath.Location = New System.Drawing.Point(7, 31)
        Me.TxtPath.Name = "TxtPath"
        Me.TxtPath.Size = New System.Drawing.Size(425, 20)
        Me.TxtPath.TabIndex = 0
        Me.TxtPath.TabStop = False
        '
        'ButBrowse
        '
        Me.ButBrowse.AccessibleName = "ButBrowse"
        Me.ButBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButBrowse.Location = New System.Drawing.Point(438, 31)
        Me.ButBrowse.Name = "ButBrowse"
        Me.ButBrowse.Size = New System.Drawing.Size(78, 25)
        Me.ButBrowse.TabIndex = 1
        Me.ButBrowse.Text = "Browse..."
        Me.ButBrowse.UseVisualStyleBackColor = True
        '
        'ButOK
        '
        Me.ButOK.AccessibleName = "ButOK"
        Me.ButOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ButOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButOK.Enabled = False
        Me.ButOK.Location = New System.Drawing.Point(188, 489)
        Me.ButOK.Name = "ButOK"
        Me.ButOK.Size = New System.Drawing.Size(75, 25)
        Me.ButOK.TabIndex = 1
        Me.ButOK.Text = "OK"
        Me.ButOK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AccessibleName = "Label1"
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Root folder"
        '
        'Label2
        '
        Me.Label2.AccessibleName = "Label2"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Select folder"
        '
        'Label3
        '
        Me.Label3.AccessibleName = "Label3"
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(256, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(92, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Select documents"
        '
        'lblDocCategory
        '
        Me.lblDocCategory.AccessibleName = "lblDocCategory"
        Me.lblDocCategory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDocCategory.AutoSize = True
        Me.lblDocCategory.Enabled = False
        Me.lblDocCategory.Location = New System.Drawing.Point(256, 398)
        Me.lblDocCategory.Name = "lblDocCategory"
        Me.lblDocCategory.Size = New System.Drawing.Size(100, 13)
        Me.lblDocCategory.TabIndex = 0
        Me.lblDocCategory.Text = "Document category"
        '
        'trvSubFolder
        '
        Me.trvSubFolder.AccessibleName = "trvSubFolder"
        Me.trvSubFolder.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.trvSubFolder.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll
        Me.trvSubFolder.FullRowSelect = True
        Me.trvSubFolder.HideSelection = False
        Me.trvSubFolder.Indent = 16
        Me.trvSubFolder.ItemHeight = 19
        Me.trvSubFolder.Location = New System.Drawing.Point(6, 81)
        Me.trvSubFolder.Name = "trvSubFolder"
        Me.trvSubFolder.ShowLines = False
        Me.trvSubFolder.ShowRootLines = False
        Me.trvSubFolder.Size = New System.Drawing.Size(244, 340)
        Me.trvSubFolder.TabIndex = 2
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Folder.gif")
        Me.ImageList1.Images.SetKeyName(1, "openfolder.gif")
        '
        'cmbCategory
        '
        Me.cmbCategory.AccessibleName = "cmbCategory"
        Me.cmbCategory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCategory.Enabled = False
        Me.cmbCategory.FormattingEnabled = True
        Me.cmbCategory.Location = New System.Drawing.Point(258, 414)
        Me.cmbCategory.Name = "cmbCategory"
        Me.cmbCategory.Size = New System.Drawing.Size(223, 21)
        Me.cmbCategory.Sorted = True
        Me.cmbCategory.TabIndex = 6
        '
        'butCancel
        '
        Me.butCancel.AccessibleName = "butCancel"
        Me.butCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Location = New System.Drawing.Point(265, 489)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.Size = New System.Drawing.Size(75, 25)
        Me.butCancel.TabIndex = 0
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.AccessibleName = "GroupBox1"
        Me.GroupBox1.Controls.Add(Me.ListView1)
        Me.GroupBox1.Controls.Add(Me.butEditCategory)
        Me.GroupBox1.Controls.Add(Me.cbIncludeSubFolders)
        Me.GroupBox1.Controls.Add(Me.butSelectAll)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.trvSubFolder)
        Me.GroupBox1.Controls.Add(Me.TxtPath)
        Me.GroupBox1.Controls.Add(Me.ButBrowse)
        Me.GroupBox1.Controls.Add(Me.lblDocCategory)
        Me.GroupBox1.Controls.Add(Me.cmbCategory)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(522, 442)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'ListView1
        '
        Me.ListView1.AccessibleName = "ListView1"
        Me.ListView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.CheckBoxes = True
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(259, 82)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(263, 274)
        Me.ListView1.TabIndex = 8
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'butEditCategory
        '
        Me.butEditCategory.AccessibleName = "butEditCategory"
        Me.butEditCategory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butEditCategory.BackColor = System.Drawing.SystemColors.Control
        Me.butEditCategory.Cursor = System.Windows.Forms.Cursors.Default
        Me.butEditCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butEditCategory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.butEditCategory.Location = New System.Drawing.Point(487, 412)
        Me.butEditCategory.Name = "butEditCategory"
        Me.butEditCategory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.butEditCategory.Size = New System.Drawing.Size(29, 23)
        Me.butEditCategory.TabIndex = 7
        Me.butEditCategory.Text = "..."
        Me.ToolTip1.SetToolTip(Me.butEditCategory, "Edit document category")
        Me.butEditCategory.UseVisualStyleBackColor = True
        '
        'cbIncludeSubFolders
        '
        Me.cbIncludeSubFolders.AccessibleName = "cbIncludeSubFolders"
        Me.cbIncludeSubFolders.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbIncludeSubFolders.AutoEllipsis = True
        Me.cbIncludeSubFolders.Location = New System.Drawing.Point(259, 367)
        Me.cbIncludeSubFolders.Name = "cbIncludeSubFolders"
        Me.cbIncludeSubFolders.Size = New System.Drawing.Size(160, 17)
        Me.cbIncludeSubFolders.TabIndex = 4
        Me.cbIncludeSubFolders.Text = "List files in subfolders"
        Me.cbIncludeSubFolders.UseVisualStyleBackColor = True
        '
        'butSelectAll
        '
        Me.butSelectAll.AccessibleName = "butSelectAll"
        Me.butSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.butSelectAll.BackColor = System.Drawing.SystemColors.Control
        Me.butSelectAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.butSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butSelectAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.butSelectAll.Location = New System.Drawing.Point(426, 362)
        Me.butSelectAll.Name = "butSelectAll"
        Me.butSelectAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.butSelectAll.Size = New System.Drawing.Size(90, 25)
        Me.butSelectAll.TabIndex = 5
        Me.butSelectAll.Tag = "1"
        Me.butSelectAll.Text = "Select All"
        Me.butSelectAll.UseVisualStyleBackColor = True
        '
        'butWebEditCategory
        '
        Me.butWebEditCategory.BackColor = System.Drawing.SystemColors.Control
        Me.butWebEditCategory.Cursor = System.Windows.Forms.Cursors.Default
        Me.butWebEditCategory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butWebEditCategory.ForeColor = System.Drawing.SystemColors.ControlText
        Me.butWebEditCategory.Location = New System.Drawing.Point(238, 79)
        Me.butWebEditCategory.Name = "butWebEditCategory"
        Me.butWebEditCategory.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.butWebEditCategory.Size = New System.Drawing.Size(29, 23)
        Me.butWebEditCategory.TabIndex = 10
        Me.butWebEditCategory.Text = "..."
        Me.ToolTip1.SetToolTip(Me.butWebEditCategory, "Edit document category")
        Me.butWebEditCategory.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.AccessibleName = "SplitContainer1"
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(4, 34)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox2)
        Me.SplitContainer1.Panel2Collapsed = True
        Me.SplitContainer1.Size = New System.Drawing.Size(522, 442)
        Me.SplitContainer1.SplitterDistance = 410
        Me.SplitContainer1.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.AddWebDoc)
        Me.GroupBox2.Controls.Add(Me.url)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.butWebEditCategory)
        Me.GroupBox2.Controls.Add(Me.cmbWebCategory)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(150, 46)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        '
        'AddWebDoc
        '
        Me.AddWebDoc.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.AddWebDoc.Enabled = False
        Me.AddWebDoc.Location = New System.Drawing.Point(394, 79)
        Me.AddWebDoc.Name = "AddWebDoc"
        Me.AddWebDoc.Size = New System.Drawing.Size(100, 25)
        Me.AddWebDoc.TabIndex = 11
        Me.AddWebDoc.Text = "Add Document"
        Me.AddWebDoc.UseVisualStyleBackColor = True
        '
        'url
        '
        Me.url.Location = New System.Drawing.Point(9, 33)
        Me.url.Name = "url"
        Me.url.Size = New System.Drawing.Size(485, 20)
        Me.url.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Address"
        '
        'cmbWebCategory
        '
        Me.cmbWebCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbWebCategory.FormattingEnabled = True
        Me.cmbWebCategory.Location = New System.Drawing.Point(9, 80)
        Me.cmbWebCategory.Name = "cmbWebCategory"
        Me.cmbWebCategory.Size = New System.Drawing.Size(223, 21)
        Me.cmbWebCategory.Sorted = True
        Me.cmbWebCategory.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Document category"
        '
        'DocumentOnLAN
        '
        Me.DocumentOnLAN.AccessibleName = "DocumentOnLAN"
        Me.DocumentOnLAN.AutoSize = True
        Me.DocumentOnLAN.Location = New System.Drawing.Point(14, 9)
        Me.DocumentOnLAN.Name = "DocumentOnLAN"
        Me.DocumentOnLAN.Size = New System.Drawing.Size(113, 17)
        Me.DocumentOnLAN.TabIndex = 4
        Me.DocumentOnLAN.Text = "Document on LAN"
        Me.DocumentOnLAN.UseVisualStyleBackColor = True
        '
        'WebDocument
        '
        Me.WebDocument.AccessibleName = "WebDocument"
        Me.WebDocument.AutoSize = True
        Me.WebDocument.Location = New System.Drawing.Point(276, 9)
        Me.WebDocument.Name = "WebDocument"
        Me.WebDocument.Size = New System.Drawing.Size(112, 17)
        Me.WebDocument.TabIndex = 4
        Me.WebDocument.Text = "Document on web"
        Me.WebDocument.UseVisualStyleBackColor = True
        '
        'fAddDocuments
        '
        Me.AcceptButton = Me.ButOK
        Me.AccessibleName = "fAddDocuments"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(528, 526)
        Me.Controls.Add(Me.WebDocument)
        Me.Controls.Add(Me.DocumentOnLAN)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.butCancel)
        Me.Controls.Add(Me.ButOK)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(544, 565)
        Me.Name = "fAddDocuments"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add New Document"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtPath As System.Windows.Forms.TextBox
    Friend WithEvents ButBrowse As System.Windows.Forms.Button
    Friend WithEvents ButOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblDocCategory As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents trvSubFolder As System.Windows.Forms.TreeView
    Friend WithEvents cmbCategory As System.Windows.Forms.ComboBox
    Friend WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents butSelectAll As System.Windows.Forms.Button
    Friend WithEvents cbIncludeSubFolders As System.Windows.Forms.CheckBox
    Public WithEvents butEditCategory As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents url As System.Windows.Forms.TextBox
    Public WithEvents butWebEditCategory As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbWebCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents DocumentOnLAN As System.Windows.Forms.RadioButton
    Friend WithEvents WebDocument As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents AddWebDoc As System.Windows.Forms.Button
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
End Class
End Namespace
