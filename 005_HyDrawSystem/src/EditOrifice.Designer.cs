using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;

namespace HyDrawSystem;

[DesignerGenerated]
public class EditOrifice : Form
{
    public EditOrifice()
    {
        InitializeComponent();
    }

    private bool IsOrifice;

    private bool IsPlug;

    private string orifacesize;

    private string id;

    private string type;

    private Orifices ObjectToEdit;

    /// <summary>
    /// Required designer variable.
    /// </summary>
    private IContainer components;

    internal TableLayoutPanel TableLayoutPanel1;

    internal Button OK_Button;

    internal Button Cancel_Button;

    internal DataGridView DataGridViewOrifice;

    internal DataGridViewTextBoxColumn OrificeId;

    internal DataGridViewComboBoxColumn OrificeType;

    internal DataGridViewTextBoxColumn OrificeSize;

    public static void Edit(ref Orifices InputValue)
    {
        if (InputValue is null)
            return;

        var editor = new EditOrifice();
        editor.ObjectToEdit = InputValue;
        if (editor.ShowDialog() == DialogResult.OK)
            InputValue = editor.ObjectToEdit;
    }

    private void OK_Button_Click(object sender, EventArgs e)
    {
        for (int i = 0, loopTo = ObjectToEdit.Count - 1; i <= loopTo; i++)
        {
            ObjectToEdit.Item(i).OrificeType = Conversions.ToString(DataGridViewOrifice.Rows[i].Cells[1].Value);
            ObjectToEdit.Item(i).OrificeValue = Conversions.ToString(DataGridViewOrifice.Rows[i].Cells[2].Value);
        }

        DialogResult = DialogResult.OK;
        Close();
    }

    private void Cancel_Button_Click(object sender, EventArgs e)
    {
        DialogResult = DialogResult.Cancel;
        Close();
    }

    private void DEditOrifice_Load(object sender, EventArgs e)
    {
        var DGV = DataGridViewOrifice;
        DGV.ColumnHeadersHeight = 25;
        DGV.AllowUserToAddRows = false;
        DGV.AllowUserToDeleteRows = false;
        DGV.AllowUserToResizeRows = false;
        DGV.AllowUserToOrderColumns = false;
        DGV.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
        DGV.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
        DGV.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
        DGV.Columns[2].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
        DGV.Columns[1].DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft;
        DGV.Columns[0].Width = 75;

        DataGridViewOrifice.ClearSelection();

        OrificeType.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing;

        foreach (Orifice orif in ObjectToEdit)
        {
            int newRow = DataGridViewOrifice.Rows.Add();
            DataGridViewOrifice.Rows[newRow].Cells[0].Value = orif.OrificeID;
            if (orif.OrificeType.ToUpperInvariant() == OrificeType.Items[0].ToString().ToUpperInvariant())
            {
                DataGridViewOrifice.Rows[newRow].Cells[1].Value = OrificeType.Items[0];
                DataGridViewOrifice.Rows[newRow].Cells[2].Value = orif.OrificeValue;
            }
            else if (orif.OrificeType.ToUpperInvariant() == OrificeType.Items[1].ToString().ToUpperInvariant())
            {
                DataGridViewOrifice.Rows[newRow].Cells[1].Value = OrificeType.Items[1];
                DataGridViewOrifice.Rows[newRow].Cells[2].ReadOnly = true;
            }
            else if (orif.OrificeType.ToUpperInvariant() == OrificeType.Items[2].ToString().ToUpperInvariant())
            {
                DataGridViewOrifice.Rows[newRow].Cells[1].Value = OrificeType.Items[2];
                DataGridViewOrifice.Rows[newRow].Cells[2].ReadOnly = true;
            }
        }
    }

    private void DataGridViewOrifice_CellValueChanged(object sender, DataGridViewCellEventArgs e)
    {
        if (e.ColumnIndex == 1 && Conversions.ToBoolean(Operators.ConditionalCompareObjectNotEqual(DataGridViewOrifice.Rows[e.RowIndex].Cells[1].Value, OrificeType.Items[0], false)))
        {
            DataGridViewOrifice.Rows[e.RowIndex].Cells[2].Value = "";
            DataGridViewOrifice.Rows[e.RowIndex].Cells[2].ReadOnly = true;
        }
    }

    private void DataGridViewOrifice_MouseClick(object sender, MouseEventArgs e)
    {
        DataGridViewOrifice.BeginEdit(true);
    }

    [DebuggerNonUserCode()]
    protected override void Dispose(bool disposing)
    {
        if (disposing && components is not null)
        {
            components.Dispose();
        }

        base.Dispose(disposing);
    }

    [DebuggerStepThrough()]
    private void InitializeComponent()
    {
        var OrificeTypeItem = new DataGridViewCellStyle();
        TableLayoutPanel1 = new TableLayoutPanel();
        OK_Button = new Button();
        OK_Button.Click += new EventHandler(OK_Button_Click);
        Cancel_Button = new Button();
        Cancel_Button.Click += new EventHandler(Cancel_Button_Click);
        DataGridViewOrifice = new DataGridView();
        DataGridViewOrifice.CellValueChanged += new DataGridViewCellEventHandler(DataGridViewOrifice_CellValueChanged);
        DataGridViewOrifice.MouseClick += new MouseEventHandler(DataGridViewOrifice_MouseClick);
        OrificeId = new DataGridViewTextBoxColumn();
        OrificeType = new DataGridViewComboBoxColumn();
        OrificeSize = new DataGridViewTextBoxColumn();
        TableLayoutPanel1.SuspendLayout();
        ((ISupportInitialize)DataGridViewOrifice).BeginInit();
        SuspendLayout();
        // 
        // TableLayoutPanel1
        // 
        TableLayoutPanel1.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
        TableLayoutPanel1.ColumnCount = 2;
        TableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50.0f));
        TableLayoutPanel1.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 50.0f));
        TableLayoutPanel1.Controls.Add(OK_Button, 0, 0);
        TableLayoutPanel1.Controls.Add(Cancel_Button, 1, 0);
        TableLayoutPanel1.Location = new Point(299, 419);
        TableLayoutPanel1.Margin = new Padding(6, 6, 6, 6);
        TableLayoutPanel1.Name = "TableLayoutPanel1";
        TableLayoutPanel1.AccessibleName = "TableLayoutPanel1";
        TableLayoutPanel1.RowCount = 1;
        TableLayoutPanel1.RowStyles.Add(new RowStyle(SizeType.Percent, 50.0f));
        TableLayoutPanel1.Size = new Size(268, 54);
        TableLayoutPanel1.TabIndex = 0;
        // 
        // OK_Button
        // 
        OK_Button.Anchor = AnchorStyles.None;
        OK_Button.Location = new Point(6, 6);
        OK_Button.Margin = new Padding(6, 6, 6, 6);
        OK_Button.Name = "OK_Button";
        OK_Button.AccessibleName = "OK_Button";
        OK_Button.Size = new Size(122, 42);
        OK_Button.TabIndex = 0;
        OK_Button.Text = "OK";
        // 
        // Cancel_Button
        // 
        Cancel_Button.Anchor = AnchorStyles.None;
        Cancel_Button.DialogResult = DialogResult.Cancel;
        Cancel_Button.Location = new Point(140, 6);
        Cancel_Button.Margin = new Padding(6, 6, 6, 6);
        Cancel_Button.Name = "Cancel_Button";
        Cancel_Button.AccessibleName = "Cancel_Button";
        Cancel_Button.Size = new Size(122, 42);
        Cancel_Button.TabIndex = 1;
        Cancel_Button.Text = "Cancel";
        // 
        // DataGridViewOrifice
        // 
        DataGridViewOrifice.AllowUserToAddRows = false;
        DataGridViewOrifice.AllowUserToDeleteRows = false;
        DataGridViewOrifice.AllowUserToResizeRows = false;
        DataGridViewOrifice.BackgroundColor = SystemColors.ControlLightLight;
        DataGridViewOrifice.BorderStyle = BorderStyle.Fixed3D;
        DataGridViewOrifice.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
        DataGridViewOrifice.Columns.AddRange(new DataGridViewColumn[] { OrificeId, OrificeType, OrificeSize });
        DataGridViewOrifice.Location = new Point(6, 17);
        DataGridViewOrifice.Margin = new Padding(6, 6, 6, 6);
        DataGridViewOrifice.MultiSelect = false;
        DataGridViewOrifice.Name = "DataGridViewOrifice";
        DataGridViewOrifice.AccessibleName = "DataGridViewOrifice";
        DataGridViewOrifice.RowHeadersVisible = false;
        DataGridViewOrifice.ScrollBars = ScrollBars.Vertical;
        DataGridViewOrifice.Size = new Size(561, 391);
        DataGridViewOrifice.TabIndex = 4;
        // 
        // OrificeId
        // 
        OrificeTypeItem.BackColor = SystemColors.Control;
        OrificeId.DefaultCellStyle = OrificeTypeItem;
        OrificeId.Frozen = true;
        OrificeId.HeaderText = " ID";
        OrificeId.Name = "OrificeId";
        OrificeId.ReadOnly = true;
        OrificeId.SortMode = DataGridViewColumnSortMode.Programmatic;
        // 
        // OrificeType
        // 
        OrificeType.HeaderText = "Type";
        OrificeType.Items.AddRange(new object[] { "Orifice", "Plugged", "Open" });
        OrificeType.Name = "OrificeType";
        OrificeType.SortMode = DataGridViewColumnSortMode.Programmatic;
        // 
        // OrificeSize
        // 
        OrificeSize.HeaderText = "Orifice Size";
        OrificeSize.Name = "OrificeSize";
        OrificeSize.SortMode = DataGridViewColumnSortMode.Programmatic;
        OrificeSize.Width = 103;
        // 
        // EditOrifice
        // 
        AcceptButton = OK_Button;
        AutoScaleDimensions = new SizeF(11.0f, 24.0f);
        AutoScaleMode = AutoScaleMode.Font;
        CancelButton = Cancel_Button;
        ClientSize = new Size(578, 487);
        Controls.Add(DataGridViewOrifice);
        Controls.Add(TableLayoutPanel1);
        FormBorderStyle = FormBorderStyle.FixedToolWindow;
        Margin = new Padding(6, 6, 6, 6);
        MaximizeBox = false;
        MinimizeBox = false;
        Name = "EditOrifice";
        AccessibleName = "EditOrifice";
        ShowInTaskbar = false;
        StartPosition = FormStartPosition.CenterParent;
        Text = " Edit Orifice";
        TableLayoutPanel1.ResumeLayout(false);
        ((ISupportInitialize)DataGridViewOrifice).EndInit();
        Load += new EventHandler(DEditOrifice_Load);
        ResumeLayout(false);
    }
}
