Namespace FenroVel
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddNewSubSystem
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
        Me.butOK = New System.Windows.Forms.Button()
        Me.butCancel = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.PropGridModelProperties = New HyDrawSystem.Editproperties()
        Me.PanelTypeGridSpace = New System.Windows.Forms.Panel()
        Me.PropGridType = New HyDrawSystem.Editproperties()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblsymbol = New System.Windows.Forms.Label()
        Me.PanelManageSymbolNote = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.PanelManageSymbolNote.SuspendLayout()
        Me.SuspendLayout()
        '
        'butOK
        '
        Me.butOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.butOK.BackColor = System.Drawing.SystemColors.Control
        Me.butOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.butOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.butOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.butOK.Location = New System.Drawing.Point(130, 384)
        Me.butOK.Name = "butOK"
        Me.butOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.butOK.Size = New System.Drawing.Size(75, 25)
        Me.butOK.TabIndex = 3
        Me.butOK.Text = "OK"
        Me.butOK.UseVisualStyleBackColor = False
        '
        'butCancel
        '
        Me.butCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.butCancel.BackColor = System.Drawing.SystemColors.Control
        Me.butCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.butCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.butCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.butCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.butCancel.Location = New System.Drawing.Point(209, 384)
        Me.butCancel.Name = "butCancel"
        Me.butCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.butCancel.Size = New System.Drawing.Size(75, 25)
        Me.butCancel.TabIndex = 2
        Me.butCancel.Text = "Cancel"
        Me.butCancel.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.SystemColors.Control
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 238)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(414, 10)
        Me.Panel7.TabIndex = 21
        '
        'PropGridModelProperties
        '
        Me.PropGridModelProperties.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PropGridModelProperties.BackColor = System.Drawing.SystemColors.Control
        Me.PropGridModelProperties.Caption = "Model Properties"
        Me.PropGridModelProperties.CaptionFontBold = True
        Me.PropGridModelProperties.DeleteButtonEnabled = True
        Me.PropGridModelProperties.DeleteButtonVisible = False
        Me.PropGridModelProperties.Dock = System.Windows.Forms.DockStyle.Top
        Me.PropGridModelProperties.ExpandCollapseButtonVisible = True
        Me.PropGridModelProperties.FetchButtonVisible = False
        Me.PropGridModelProperties.IncludeinPartListVisible = False
        Me.PropGridModelProperties.InitialColumnWidth = 150
        Me.PropGridModelProperties.Location = New System.Drawing.Point(0, 82)
        Me.PropGridModelProperties.Name = "PropGridModelProperties"
        Me.PropGridModelProperties.NewButtonVisible = False
        Me.PropGridModelProperties.NoteButtonVisible = False
        Me.PropGridModelProperties.PropertyVisible = False
        Me.PropGridModelProperties.SaveButtonVisible = False
        Me.PropGridModelProperties.SelectedObject = Nothing
        Me.PropGridModelProperties.SelectedObjects = New Object(-1) {}
        Me.PropGridModelProperties.Size = New System.Drawing.Size(414, 156)
        Me.PropGridModelProperties.TabIndex = 18
        '
        'PanelTypeGridSpace
        '
        Me.PanelTypeGridSpace.BackColor = System.Drawing.SystemColors.Control
        Me.PanelTypeGridSpace.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTypeGridSpace.Location = New System.Drawing.Point(0, 72)
        Me.PanelTypeGridSpace.Name = "PanelTypeGridSpace"
        Me.PanelTypeGridSpace.Size = New System.Drawing.Size(414, 10)
        Me.PanelTypeGridSpace.TabIndex = 19
        '
        'PropGridType
        '
        Me.PropGridType.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PropGridType.BackColor = System.Drawing.SystemColors.Control
        Me.PropGridType.Caption = "Type"
        Me.PropGridType.CaptionFontBold = True
        Me.PropGridType.DeleteButtonEnabled = True
        Me.PropGridType.DeleteButtonVisible = False
        Me.PropGridType.Dock = System.Windows.Forms.DockStyle.Top
        Me.PropGridType.ExpandCollapseButtonVisible = True
        Me.PropGridType.FetchButtonVisible = False
        Me.PropGridType.IncludeinPartListVisible = False
        Me.PropGridType.InitialColumnWidth = 150
        Me.PropGridType.Location = New System.Drawing.Point(0, 0)
        Me.PropGridType.Name = "PropGridType"
        Me.PropGridType.NewButtonVisible = False
        Me.PropGridType.NoteButtonVisible = False
        Me.PropGridType.PropertyVisible = False
        Me.PropGridType.SaveButtonVisible = False
        Me.PropGridType.SelectedObject = Nothing
        Me.PropGridType.SelectedObjects = New Object(-1) {}
        Me.PropGridType.Size = New System.Drawing.Size(414, 72)
        Me.PropGridType.TabIndex = 20
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.lblsymbol)
        Me.Panel1.Controls.Add(Me.PanelManageSymbolNote)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 248)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Panel1.Size = New System.Drawing.Size(414, 108)
        Me.Panel1.TabIndex = 22
        '
        'lblsymbol
        '
        Me.lblsymbol.BackColor = System.Drawing.SystemColors.Control
        Me.lblsymbol.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblsymbol.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblsymbol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblsymbol.Location = New System.Drawing.Point(6, 1)
        Me.lblsymbol.Name = "lblsymbol"
        Me.lblsymbol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblsymbol.Size = New System.Drawing.Size(402, 50)
        Me.lblsymbol.TabIndex = 8
        Me.lblsymbol.Text = "1 : Enter sub-system properties" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2 : Open Visio and select sub-system entities" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3 : Click OK to add a new sub-system."
        '
        'PanelManageSymbolNote
        '
        Me.PanelManageSymbolNote.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.PanelManageSymbolNote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelManageSymbolNote.Controls.Add(Me.Label10)
        Me.PanelManageSymbolNote.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelManageSymbolNote.Location = New System.Drawing.Point(6, 54)
        Me.PanelManageSymbolNote.Name = "PanelManageSymbolNote"
        Me.PanelManageSymbolNote.Size = New System.Drawing.Size(402, 54)
        Me.PanelManageSymbolNote.TabIndex = 21
        '
        'Label10
        '
        Me.Label10.AutoEllipsis = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.DarkRed
        Me.Label10.Location = New System.Drawing.Point(0, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Padding = New System.Windows.Forms.Padding(4)
        Me.Label10.Size = New System.Drawing.Size(400, 52)
        Me.Label10.TabIndex = 117
        Me.Label10.Text = "Note:  If you are using the DWG based version of HyDraw then go to the Drawing Ap" &
    "plication and use the Library Explorer to add new sub-system."
        '
        'AddNewSubSystem
        '
        Me.AcceptButton = Me.butOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.butCancel
        Me.ClientSize = New System.Drawing.Size(414, 413)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.PropGridModelProperties)
        Me.Controls.Add(Me.PanelTypeGridSpace)
        Me.Controls.Add(Me.PropGridType)
        Me.Controls.Add(Me.butOK)
        Me.Controls.Add(Me.butCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AddNewSubSystem"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add New Sub-system"
        Me.Panel1.ResumeLayout(False)
        Me.PanelManageSymbolNote.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents butOK As System.Windows.Forms.Button
    Public WithEvents butCancel As System.Windows.Forms.Button
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents PropGridModelProperties As HyDrawSystem.Editproperties
    Friend WithEvents PanelTypeGridSpace As System.Windows.Forms.Panel
    Friend WithEvents PropGridType As HyDrawSystem.Editproperties
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Public WithEvents lblsymbol As System.Windows.Forms.Label
    Friend WithEvents PanelManageSymbolNote As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
End Class
End Namespace
