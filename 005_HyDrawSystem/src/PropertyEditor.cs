/*
 * Shows an object's properties in a property grid inside a fixed dialog, where the OK and Close
 * buttons set the dialog result and close it. Edit creates the dialog and shows it modelessly. It
 * then places the dialog's window under the host window with the Win32 SetParent call and hands
 * the object to the grid. Nothing happens until PublicModule.ParentWindow is set.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using VestLocalization;

namespace HyDrawSystem;

[DesignerGenerated]
public class PropertyEditor : Form {
    private object ObjectToEdit;

    private IContainer components;

    internal TableLayoutPanel TableLayoutPanel1;

    internal Button Cancel_Button;

    internal PropertyGrid PropertyGrid;

    internal Button OK_Button;

    private ResManager resManager;

    [DebuggerNonUserCode]
    protected override void Dispose(bool disposing)
    {
        if (disposing && components != null) {
            components.Dispose();
        }

        base.Dispose(disposing);
    }

    private void OK_Button_Click(object sender, EventArgs e) {
        base.DialogResult = DialogResult.OK;
        Close();
    }

    private void Cancel_Button_Click(object sender, EventArgs e) {
        base.DialogResult = DialogResult.Cancel;
        Close();
    }

    /// <summary>
    /// SelectedObject is assigned after Show, so it replaces whatever the Load handler put in the
    /// grid. Edit returns at once and does not wait for OK or Close.
    /// </summary>
    public static void Edit(ref object InputValue) {
        if (PublicModule.ParentWindow != null) {
            PropertyEditor propertyEditor = new PropertyEditor();
            propertyEditor.Show();
            int editorHandle = propertyEditor.Handle.ToInt32();
            PublicModule.SetParent(editorHandle, Conversions.ToInteger(((dynamic)PublicModule.ParentWindow).WindowHandle32));
            propertyEditor.PropertyGrid.SelectedObject = InputValue;
        }
    }

    public static void Edit(ref object InputValue, string Title) {
        Edit(ref InputValue);
    }

    private void PropertyEditor_Load(object sender, EventArgs e) {
        PropertyGrid.SelectedObject = ObjectToEdit;
    }

    public PropertyEditor()
    {
        resManager = new ResManager();
        InitializeComponent();
        // InitializeComponent must run first so the controls exist for the resource update. The
        // caption goes through a local because a property cannot be passed by ref.
        string strTemp = Text;
        resManager.UpdateFromResourceFile(base.Controls, ref strTemp);
        Text = strTemp;
    }

    [DebuggerStepThrough]
    private void InitializeComponent()
    {
        TableLayoutPanel1 = new TableLayoutPanel();
        Cancel_Button = new Button();
        Cancel_Button.Click += Cancel_Button_Click;
        PropertyGrid = new PropertyGrid();
        OK_Button = new Button();
        OK_Button.Click += OK_Button_Click;
        TableLayoutPanel1.SuspendLayout();
        SuspendLayout();
        TableLayoutPanel1.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
        TableLayoutPanel1.ColumnCount = 2;
        TableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50f));
        TableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50f));
        TableLayoutPanel1.Controls.Add(Cancel_Button, 1, 0);
        TableLayoutPanel1.Controls.Add(OK_Button, 0, 0);
        TableLayoutPanel1.Location = new Point(160, 356);
        TableLayoutPanel1.Name = "TableLayoutPanel1";
        TableLayoutPanel1.RowCount = 1;
        TableLayoutPanel1.RowStyles.Add(new RowStyle(SizeType.Percent, 50f));
        TableLayoutPanel1.Size = new Size(146, 29);
        TableLayoutPanel1.TabIndex = 0;
        Cancel_Button.Anchor = AnchorStyles.None;
        Cancel_Button.DialogResult = DialogResult.Cancel;
        Cancel_Button.Location = new Point(76, 3);
        Cancel_Button.Name = "Cancel_Button";
        Cancel_Button.Size = new Size(67, 23);
        Cancel_Button.TabIndex = 1;
        Cancel_Button.Text = "Close";
        PropertyGrid.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
        PropertyGrid.Location = new Point(11, 5);
        PropertyGrid.Name = "PropertyGrid";
        PropertyGrid.PropertySort = PropertySort.NoSort;
        PropertyGrid.Size = new Size(295, 343);
        PropertyGrid.TabIndex = 1;
        PropertyGrid.ToolbarVisible = false;
        OK_Button.Location = new Point(3, 3);
        OK_Button.Name = "OK_Button";
        OK_Button.Size = new Size(67, 23);
        OK_Button.TabIndex = 2;
        OK_Button.Text = "Ok";
        OK_Button.UseVisualStyleBackColor = true;
        TableLayoutPanel1.AccessibleName = "TableLayoutPanel1";
        Cancel_Button.AccessibleName = "Cancel_Button";
        PropertyGrid.AccessibleName = "PropertyGrid";
        OK_Button.AccessibleName = "OK_Button";
        AutoScaleDimensions = new SizeF(6f, 13f);
        AutoScaleMode = AutoScaleMode.Font;
        CancelButton = Cancel_Button;
        ClientSize = new Size(318, 397);
        Controls.Add(PropertyGrid);
        Controls.Add(TableLayoutPanel1);
        FormBorderStyle = FormBorderStyle.FixedDialog;
        MaximizeBox = false;
        MinimizeBox = false;
        Name = "PropertyEditor";
        AccessibleName = "PropertyEditor";
        ShowInTaskbar = false;
        StartPosition = FormStartPosition.Manual;
        Text = "HyDraw Property Editor";
        TableLayoutPanel1.ResumeLayout(false);
        Load += PropertyEditor_Load;
        ResumeLayout(false);
    }
}
