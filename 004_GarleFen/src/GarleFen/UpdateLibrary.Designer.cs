namespace GarleFen
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class UpdateLibrary : global::System.Windows.Forms.Form
    {

        // Form overrides dispose to clean up the component list.
        [global::System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components is not null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        // Required by the Windows Form Designer
        private global::System.ComponentModel.IContainer components;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [global::System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            components = new global::System.ComponentModel.Container();
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(UpdateLibrary));
            Label6 = new global::System.Windows.Forms.Label();
            ComLibrary = new global::System.Windows.Forms.ComboBox();
            PanelBtm = new global::System.Windows.Forms.Panel();
            SplitContainer1 = new global::System.Windows.Forms.SplitContainer();
            ChkExclude = new global::System.Windows.Forms.CheckBox();
            BtnWholeLib = new global::System.Windows.Forms.Button();
            StatusStrip = new global::System.Windows.Forms.StatusStrip();
            TStripStsLbl = new global::System.Windows.Forms.ToolStripStatusLabel();
            ProgressBar1 = new global::System.Windows.Forms.ToolStripProgressBar();
            ContextMenuSelect = new global::System.Windows.Forms.ContextMenuStrip(components);
            SelectAllToolStripMenuItem = new global::System.Windows.Forms.ToolStripMenuItem();
            UpdateSymbolsToolStripMenuItem = new global::System.Windows.Forms.ToolStripMenuItem();
            CompareSelectedSymbol = new global::System.Windows.Forms.ToolStripMenuItem();
            DetailsOfSelectedSymbol = new global::System.Windows.Forms.ToolStripMenuItem();
            ColumnHeader1 = new global::System.Windows.Forms.ColumnHeader();
            Panel2 = new global::System.Windows.Forms.Panel();
            TabControl1 = new global::System.Windows.Forms.TabControl();
            TabMod = new global::System.Windows.Forms.TabPage();
            TVModify = new global::System.Windows.Forms.TreeView();
            Panel6 = new global::System.Windows.Forms.Panel();
            PanelNoModifySymbol = new global::System.Windows.Forms.Panel();
            LblNoModifySymbols = new global::System.Windows.Forms.Label();
            TabAdd = new global::System.Windows.Forms.TabPage();
            TVAdd = new global::System.Windows.Forms.TreeView();
            GroupBox1 = new global::System.Windows.Forms.GroupBox();
            RadDwg = new global::System.Windows.Forms.RadioButton();
            RadVisio = new global::System.Windows.Forms.RadioButton();
            Panel5 = new global::System.Windows.Forms.Panel();
            PanelNoNewSymbol = new global::System.Windows.Forms.Panel();
            LblNoNewSymbols = new global::System.Windows.Forms.Label();
            PanelUpdates = new global::System.Windows.Forms.Panel();
            Panel3 = new global::System.Windows.Forms.Panel();
            LblListViewExcludeSymbol = new global::System.Windows.Forms.Label();
            ToolStrip1 = new global::System.Windows.Forms.ToolStrip();
            BtnUpSelectedSymbols = new global::System.Windows.Forms.ToolStripButton();
            ToolStripSeparator1 = new global::System.Windows.Forms.ToolStripSeparator();
            CompareButton = new global::System.Windows.Forms.ToolStripButton();
            ToolStripSeparator2 = new global::System.Windows.Forms.ToolStripSeparator();
            butSelectAll = new global::System.Windows.Forms.ToolStripButton();
            LstViewImages = new global::System.Windows.Forms.ListView();
            ImageList1 = new global::System.Windows.Forms.ImageList(components);
            Label1 = new global::System.Windows.Forms.Label();
            Panel1 = new global::System.Windows.Forms.Panel();
            lblLasteUpdated = new global::System.Windows.Forms.Label();
            Panel4 = new global::System.Windows.Forms.Panel();
            butCheckUpdates = new global::System.Windows.Forms.Button();
            statuslbl = new global::System.Windows.Forms.ToolStripStatusLabel();
            PanelBtm.SuspendLayout();
            SplitContainer1.Panel1.SuspendLayout();
            SplitContainer1.Panel2.SuspendLayout();
            SplitContainer1.SuspendLayout();
            StatusStrip.SuspendLayout();
            ContextMenuSelect.SuspendLayout();
            Panel2.SuspendLayout();
            TabControl1.SuspendLayout();
            TabMod.SuspendLayout();
            Panel6.SuspendLayout();
            PanelNoModifySymbol.SuspendLayout();
            TabAdd.SuspendLayout();
            GroupBox1.SuspendLayout();
            Panel5.SuspendLayout();
            PanelNoNewSymbol.SuspendLayout();
            PanelUpdates.SuspendLayout();
            Panel3.SuspendLayout();
            ToolStrip1.SuspendLayout();
            Panel1.SuspendLayout();
            Panel4.SuspendLayout();
            this.SuspendLayout();

            // Label6
            Label6.AutoSize = true;
            Label6.BackColor = global::System.Drawing.Color.Wheat;
            Label6.Location = new global::System.Drawing.Point(30, 17);
            Label6.Name = "Label6";
            Label6.Size = new global::System.Drawing.Size(144, 17);
            Label6.TabIndex = 7;
            Label6.Text = "Hydraulic Symbol Library";

            // ComLibrary
            ComLibrary.Anchor = ((global::System.Windows.Forms.AnchorStyles)((global::System.Windows.Forms.AnchorStyles.Top | global::System.Windows.Forms.AnchorStyles.Left) | global::System.Windows.Forms.AnchorStyles.Right));
            ComLibrary.DropDownStyle = global::System.Windows.Forms.ComboBoxStyle.DropDownList;
            ComLibrary.FlatStyle = global::System.Windows.Forms.FlatStyle.System;
            ComLibrary.Location = new global::System.Drawing.Point(18, 33);
            ComLibrary.Name = "ComLibrary";
            ComLibrary.Size = new global::System.Drawing.Size(1183, 24);
            ComLibrary.TabIndex = 6;
            ComLibrary.SelectedIndexChanged += new global::System.EventHandler(ComLibrary_SelectedIndexChanged);

            // PanelBtm
            PanelBtm.Anchor = ((global::System.Windows.Forms.AnchorStyles)((((global::System.Windows.Forms.AnchorStyles.Bottom | global::System.Windows.Forms.AnchorStyles.Top) | global::System.Windows.Forms.AnchorStyles.Left) | global::System.Windows.Forms.AnchorStyles.Right)));
            PanelBtm.BackColor = global::System.Drawing.SystemColors.Control;
            PanelBtm.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
            PanelBtm.Controls.Add(SplitContainer1);
            PanelBtm.Controls.Add(BtnWholeLib);
            PanelBtm.Controls.Add(StatusStrip);
            PanelBtm.Location = new global::System.Drawing.Point(0, 73);
            PanelBtm.Name = "PanelBtm";
            PanelBtm.Size = new global::System.Drawing.Size(1260, 515);
            PanelBtm.TabIndex = 11;

            // SplitContainer1
            SplitContainer1.Anchor = ((global::System.Windows.Forms.AnchorStyles)((((global::System.Windows.Forms.AnchorStyles.Bottom | global::System.Windows.Forms.AnchorStyles.Top) | global::System.Windows.Forms.AnchorStyles.Left) | global::System.Windows.Forms.AnchorStyles.Right)));
            SplitContainer1.BackColor = global::System.Drawing.SystemColors.ControlDark;
            SplitContainer1.Location = new global::System.Drawing.Point(1, 0);
            SplitContainer1.Name = "SplitContainer1";

            // SplitContainer1.Panel1
            SplitContainer1.Panel1.Controls.Add(ChkExclude);
            SplitContainer1.Panel1.Controls.Add(Panel2);

            // SplitContainer1.Panel2
            SplitContainer1.Panel2.Controls.Add(Panel1);
            SplitContainer1.Size = new global::System.Drawing.Size(1255, 443);
            SplitContainer1.SplitterDistance = 691;
            SplitContainer1.SplitterWidth = 5;
            SplitContainer1.TabIndex = 10;

            // ChkExclude
            ChkExclude.Anchor = ((global::System.Windows.Forms.AnchorStyles)((global::System.Windows.Forms.AnchorStyles.Top | global::System.Windows.Forms.AnchorStyles.Left) | global::System.Windows.Forms.AnchorStyles.Right));
            ChkExclude.Checked = true;
            ChkExclude.CheckState = global::System.Windows.Forms.CheckState.Checked;
            ChkExclude.FlatStyle = global::System.Windows.Forms.FlatStyle.Flat;
            ChkExclude.Location = new global::System.Drawing.Point(4, 2);
            ChkExclude.Name = "ChkExclude";
            ChkExclude.Size = new global::System.Drawing.Size(683, 24);
            ChkExclude.TabIndex = 10;
            ChkExclude.Text = "Exclude Symbols I Modified";
            ChkExclude.TextAlign = global::System.Drawing.ContentAlignment.MiddleLeft;
            ChkExclude.UseVisualStyleBackColor = true;

            // BtnWholeLib
            BtnWholeLib.Anchor = ((global::System.Windows.Forms.AnchorStyles)((global::System.Windows.Forms.AnchorStyles.Bottom | global::System.Windows.Forms.AnchorStyles.Left) | global::System.Windows.Forms.AnchorStyles.Right));
            BtnWholeLib.DialogResult = global::System.Windows.Forms.DialogResult.OK;
            BtnWholeLib.FlatStyle = global::System.Windows.Forms.FlatStyle.System;
            BtnWholeLib.Location = new global::System.Drawing.Point(2, 454);
            BtnWholeLib.Name = "BtnWholeLib";
            BtnWholeLib.Size = new global::System.Drawing.Size(1251, 33);
            BtnWholeLib.TabIndex = 8;
            BtnWholeLib.Text = "Replace All Symbols";

            // StatusStrip
            StatusStrip.BackColor = global::System.Drawing.SystemColors.Control;
            StatusStrip.Items.AddRange(new global::System.Windows.Forms.ToolStripItem[] { TStripStsLbl, ProgressBar1 });
            StatusStrip.Location = new global::System.Drawing.Point(0, 491);
            StatusStrip.Name = "StatusStrip";
            StatusStrip.Size = new global::System.Drawing.Size(1254, 22);
            StatusStrip.TabIndex = 9;
            StatusStrip.Text = "StatusStrip1";

            // TStripStsLbl
            TStripStsLbl.BackColor = global::System.Drawing.SystemColors.Control;
            TStripStsLbl.Name = "TStripStsLbl";
            TStripStsLbl.Size = new global::System.Drawing.Size(1116, 17);
            TStripStsLbl.Spring = true;
            TStripStsLbl.Text = "Status";
            TStripStsLbl.TextAlign = global::System.Drawing.ContentAlignment.MiddleLeft;

            // ProgressBar1
            ProgressBar1.Visible = false;

            // ContextMenuSelect
            ContextMenuSelect.Items.AddRange(new global::System.Windows.Forms.ToolStripItem[] { SelectAllToolStripMenuItem, UpdateSymbolsToolStripMenuItem, CompareSelectedSymbol, DetailsOfSelectedSymbol });
            ContextMenuSelect.Name = "ContextMenuSelect";
            ContextMenuSelect.Size = new global::System.Drawing.Size(302, 98);

            // SelectAllToolStripMenuItem
            SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem";
            SelectAllToolStripMenuItem.Size = new global::System.Drawing.Size(301, 22);
            SelectAllToolStripMenuItem.Text = "Select All Symbols In This Folder";

            // UpdateSymbolsToolStripMenuItem
            UpdateSymbolsToolStripMenuItem.Name = "UpdateSymbolsToolStripMenuItem";
            UpdateSymbolsToolStripMenuItem.Size = new global::System.Drawing.Size(301, 22);
            UpdateSymbolsToolStripMenuItem.Text = "Update Symbols";

            // CompareSelectedSymbol
            CompareSelectedSymbol.Name = "CompareSelectedSymbol";
            CompareSelectedSymbol.Size = new global::System.Drawing.Size(301, 22);
            CompareSelectedSymbol.Text = "Compare Selected Symbols";

            // DetailsOfSelectedSymbol
            DetailsOfSelectedSymbol.Name = "DetailsOfSelectedSymbol";
            DetailsOfSelectedSymbol.Size = new global::System.Drawing.Size(301, 22);
            DetailsOfSelectedSymbol.Text = "Details of Selected Symbol";

            // ColumnHeader1
            ColumnHeader1.Text = "Symbol";
            ColumnHeader1.Width = 100;

            // Panel2
            Panel2.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
            Panel2.Controls.Add(TabControl1);
            Panel2.Location = new global::System.Drawing.Point(3, 1);
            Panel2.Name = "Panel2";
            Panel2.Size = new global::System.Drawing.Size(685, 436);
            Panel2.TabIndex = 8;

            // TabControl1
            TabControl1.Anchor = ((global::System.Windows.Forms.AnchorStyles)((((global::System.Windows.Forms.AnchorStyles.Bottom | global::System.Windows.Forms.AnchorStyles.Top) | global::System.Windows.Forms.AnchorStyles.Left) | global::System.Windows.Forms.AnchorStyles.Right)));
            TabControl1.BackColor = global::System.Drawing.Color.White;
            TabControl1.Controls.Add(TabMod);
            TabControl1.Controls.Add(TabAdd);
            TabControl1.ItemSize = new global::System.Drawing.Size(72, 19);
            TabControl1.Location = new global::System.Drawing.Point(4, 2);
            TabControl1.Name = "TabControl1";
            TabControl1.SelectedIndex = 0;
            TabControl1.Size = new global::System.Drawing.Size(678, 429);
            TabControl1.TabIndex = 8;
            TabControl1.Click += new global::System.EventHandler(TabControl1_Click);

            // TabMod
            TabMod.BackColor = global::System.Drawing.SystemColors.Control;
            TabMod.Controls.Add(TVModify);
            TabMod.Controls.Add(Panel6);
            TabMod.Controls.Add(PanelNoModifySymbol);
            TabMod.Location = new global::System.Drawing.Point(4, 23);
            TabMod.Name = "TabMod";
            TabMod.Size = new global::System.Drawing.Size(670, 402);
            TabMod.TabIndex = 1;
            TabMod.Text = "Updated Symbols";

            // TVModify
            TVModify.Anchor = ((global::System.Windows.Forms.AnchorStyles)((((global::System.Windows.Forms.AnchorStyles.Bottom | global::System.Windows.Forms.AnchorStyles.Top) | global::System.Windows.Forms.AnchorStyles.Left) | global::System.Windows.Forms.AnchorStyles.Right)));
            TVModify.ContextMenuStrip = ContextMenuSelect;
            TVModify.FullRowSelect = true;
            TVModify.HideSelection = false;
            TVModify.HotTracking = true;
            TVModify.ImageIndex = 0;
            TVModify.ImageList = ImageList1;
            TVModify.Location = new global::System.Drawing.Point(0, 24);
            TVModify.Name = "TVModify";
            TVModify.SelectedImageIndex = 0;
            TVModify.ShowLines = false;
            TVModify.ShowNodeToolTips = true;
            TVModify.Size = new global::System.Drawing.Size(670, 378);
            TVModify.TabIndex = 11;

            // Panel6
            Panel6.Anchor = ((global::System.Windows.Forms.AnchorStyles)((global::System.Windows.Forms.AnchorStyles.Top | global::System.Windows.Forms.AnchorStyles.Left) | global::System.Windows.Forms.AnchorStyles.Right));
            Panel6.BackColor = global::System.Drawing.Color.Wheat;
            Panel6.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
            Panel6.Location = new global::System.Drawing.Point(1, -1);
            Panel6.Name = "Panel6";
            Panel6.Size = new global::System.Drawing.Size(668, 26);
            Panel6.TabIndex = 12;
            Panel6.Visible = false;

            // PanelNoModifySymbol
            PanelNoModifySymbol.Anchor = ((global::System.Windows.Forms.AnchorStyles)((((global::System.Windows.Forms.AnchorStyles.Bottom | global::System.Windows.Forms.AnchorStyles.Top) | global::System.Windows.Forms.AnchorStyles.Left) | global::System.Windows.Forms.AnchorStyles.Right)));
            PanelNoModifySymbol.BackColor = global::System.Drawing.SystemColors.Control;
            PanelNoModifySymbol.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
            PanelNoModifySymbol.Controls.Add(LblNoModifySymbols);
            PanelNoModifySymbol.Location = new global::System.Drawing.Point(6, 6);
            PanelNoModifySymbol.Name = "PanelNoModifySymbol";
            PanelNoModifySymbol.Size = new global::System.Drawing.Size(658, 389);
            PanelNoModifySymbol.TabIndex = 15;
            PanelNoModifySymbol.Visible = false;

            // LblNoModifySymbols
            LblNoModifySymbols.Anchor = ((global::System.Windows.Forms.AnchorStyles)((global::System.Windows.Forms.AnchorStyles.Top | global::System.Windows.Forms.AnchorStyles.Left) | global::System.Windows.Forms.AnchorStyles.Right));
            LblNoModifySymbols.BackColor = global::System.Drawing.Color.PaleTurquoise;
            LblNoModifySymbols.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
            LblNoModifySymbols.FlatStyle = global::System.Windows.Forms.FlatStyle.Flat;
            LblNoModifySymbols.ForeColor = global::System.Drawing.Color.Black;
            LblNoModifySymbols.ImageAlign = global::System.Drawing.ContentAlignment.MiddleLeft;
            LblNoModifySymbols.Location = new global::System.Drawing.Point(-1, -1);
            LblNoModifySymbols.Name = "LblNoModifySymbols";
            LblNoModifySymbols.Padding = new global::System.Windows.Forms.Padding(10, 0, 0, 0);
            LblNoModifySymbols.RightToLeft = global::System.Windows.Forms.RightToLeft.No;
            LblNoModifySymbols.Size = new global::System.Drawing.Size(658, 30);
            LblNoModifySymbols.TabIndex = 0;
            LblNoModifySymbols.Text = "No Updated Symbols Available.";
            LblNoModifySymbols.TextAlign = global::System.Drawing.ContentAlignment.MiddleLeft;
            LblNoModifySymbols.Visible = false;

            // TabAdd
            TabAdd.BackColor = global::System.Drawing.Color.Transparent;
            TabAdd.Controls.Add(TVAdd);
            TabAdd.Controls.Add(GroupBox1);
            TabAdd.Controls.Add(Panel5);
            TabAdd.Location = new global::System.Drawing.Point(4, 23);
            TabAdd.Name = "TabAdd";
            TabAdd.Padding = new global::System.Windows.Forms.Padding(3);
            TabAdd.Size = new global::System.Drawing.Size(670, 402);
            TabAdd.TabIndex = 0;
            TabAdd.Text = "New Symbols";

            // TVAdd
            TVAdd.Anchor = ((global::System.Windows.Forms.AnchorStyles)((((global::System.Windows.Forms.AnchorStyles.Bottom | global::System.Windows.Forms.AnchorStyles.Top) | global::System.Windows.Forms.AnchorStyles.Left) | global::System.Windows.Forms.AnchorStyles.Right)));
            TVAdd.FullRowSelect = true;
            TVAdd.HideSelection = false;
            TVAdd.HotTracking = true;
            TVAdd.ImageIndex = 0;
            TVAdd.ImageList = ImageList1;
            TVAdd.Location = new global::System.Drawing.Point(0, 24);
            TVAdd.Name = "TVAdd";
            TVAdd.SelectedImageIndex = 0;
            TVAdd.ShowLines = false;
            TVAdd.ShowNodeToolTips = true;
            TVAdd.Size = new global::System.Drawing.Size(670, 378);
            TVAdd.TabIndex = 11;

            // GroupBox1
            GroupBox1.Anchor = global::System.Windows.Forms.AnchorStyles.Top;
            GroupBox1.Controls.Add(RadDwg);
            GroupBox1.Controls.Add(RadVisio);
            GroupBox1.Location = new global::System.Drawing.Point(188, 416);
            GroupBox1.Name = "GroupBox1";
            GroupBox1.Size = new global::System.Drawing.Size(325, 40);
            GroupBox1.TabIndex = 10;
            GroupBox1.TabStop = false;

            // RadDwg
            RadDwg.AutoSize = true;
            RadDwg.BackColor = global::System.Drawing.Color.FloralWhite;
            RadDwg.Checked = true;
            RadDwg.Location = new global::System.Drawing.Point(74, 13);
            RadDwg.Name = "RadDwg";
            RadDwg.Size = new global::System.Drawing.Size(119, 21);
            RadDwg.TabIndex = 1;
            RadDwg.TabStop = true;
            RadDwg.Text = "Hydraw Symbols";
            RadDwg.UseVisualStyleBackColor = false;

            // RadVisio
            RadVisio.AutoSize = true;
            RadVisio.BackColor = global::System.Drawing.Color.FloralWhite;
            RadVisio.Location = new global::System.Drawing.Point(199, 13);
            RadVisio.Name = "RadVisio";
            RadVisio.Size = new global::System.Drawing.Size(115, 21);
            RadVisio.TabIndex = 0;
            RadVisio.Text = "Visio Symbols";
            RadVisio.UseVisualStyleBackColor = false;

            // Panel5
            Panel5.BackColor = global::System.Drawing.Color.Wheat;
            Panel5.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
            Panel5.Controls.Add(PanelNoNewSymbol);
            Panel5.Location = new global::System.Drawing.Point(2, 2);
            Panel5.Name = "Panel5";
            Panel5.Size = new global::System.Drawing.Size(659, 396);
            Panel5.TabIndex = 12;
            Panel5.Visible = false;

            // PanelNoNewSymbol
            PanelNoNewSymbol.Anchor = ((global::System.Windows.Forms.AnchorStyles)((((global::System.Windows.Forms.AnchorStyles.Bottom | global::System.Windows.Forms.AnchorStyles.Top) | global::System.Windows.Forms.AnchorStyles.Left) | global::System.Windows.Forms.AnchorStyles.Right)));
            PanelNoNewSymbol.BackColor = global::System.Drawing.SystemColors.Control;
            PanelNoNewSymbol.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
            PanelNoNewSymbol.Controls.Add(LblNoNewSymbols);
            PanelNoNewSymbol.Location = new global::System.Drawing.Point(4, 4);
            PanelNoNewSymbol.Name = "PanelNoNewSymbol";
            PanelNoNewSymbol.Size = new global::System.Drawing.Size(650, 386);
            PanelNoNewSymbol.TabIndex = 7;
            PanelNoNewSymbol.Visible = false;

            // LblNoNewSymbols
            LblNoNewSymbols.Anchor = ((global::System.Windows.Forms.AnchorStyles)((global::System.Windows.Forms.AnchorStyles.Top | global::System.Windows.Forms.AnchorStyles.Left) | global::System.Windows.Forms.AnchorStyles.Right));
            LblNoNewSymbols.AutoSize = true;
            LblNoNewSymbols.BackColor = global::System.Drawing.Color.PaleTurquoise;
            LblNoNewSymbols.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
            LblNoNewSymbols.FlatStyle = global::System.Windows.Forms.FlatStyle.Flat;
            LblNoNewSymbols.ForeColor = global::System.Drawing.Color.Black;
            LblNoNewSymbols.ImageAlign = global::System.Drawing.ContentAlignment.MiddleLeft;
            LblNoNewSymbols.Location = new global::System.Drawing.Point(0, -1);
            LblNoNewSymbols.Name = "LblNoNewSymbols";
            LblNoNewSymbols.Padding = new global::System.Windows.Forms.Padding(10, 0, 0, 0);
            LblNoNewSymbols.RightToLeft = global::System.Windows.Forms.RightToLeft.No;
            LblNoNewSymbols.Size = new global::System.Drawing.Size(648, 30);
            LblNoNewSymbols.TabIndex = 12;
            LblNoNewSymbols.Text = "No New Symbols Available.";
            LblNoNewSymbols.TextAlign = global::System.Drawing.ContentAlignment.MiddleLeft;
            LblNoNewSymbols.Visible = false;

            // PanelUpdates
            PanelUpdates.Anchor = ((global::System.Windows.Forms.AnchorStyles)((global::System.Windows.Forms.AnchorStyles.Top | global::System.Windows.Forms.AnchorStyles.Left) | global::System.Windows.Forms.AnchorStyles.Right));
            PanelUpdates.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
            PanelUpdates.Controls.Add(Panel3);
            PanelUpdates.Location = new global::System.Drawing.Point(0, 65);
            PanelUpdates.Name = "PanelUpdates";
            PanelUpdates.Size = new global::System.Drawing.Size(1260, 381);
            PanelUpdates.TabIndex = 15;
            PanelUpdates.Visible = false;

            // Panel3
            Panel3.Anchor = ((global::System.Windows.Forms.AnchorStyles)((global::System.Windows.Forms.AnchorStyles.Top | global::System.Windows.Forms.AnchorStyles.Left) | global::System.Windows.Forms.AnchorStyles.Right));
            Panel3.BackColor = global::System.Drawing.SystemColors.Control;
            Panel3.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
            Panel3.Controls.Add(LblListViewExcludeSymbol);
            Panel3.Controls.Add(ToolStrip1);
            Panel3.Controls.Add(LstViewImages);
            Panel3.Location = new global::System.Drawing.Point(0, 25);
            Panel3.Name = "Panel3";
            Panel3.Size = new global::System.Drawing.Size(1259, 350);
            Panel3.TabIndex = 8;

            // LblListViewExcludeSymbol
            LblListViewExcludeSymbol.Anchor = ((global::System.Windows.Forms.AnchorStyles)((global::System.Windows.Forms.AnchorStyles.Top | global::System.Windows.Forms.AnchorStyles.Left) | global::System.Windows.Forms.AnchorStyles.Right));
            LblListViewExcludeSymbol.BackColor = global::System.Drawing.Color.PaleTurquoise;
            LblListViewExcludeSymbol.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
            LblListViewExcludeSymbol.ForeColor = global::System.Drawing.Color.Black;
            LblListViewExcludeSymbol.ImageAlign = global::System.Drawing.ContentAlignment.MiddleLeft;
            LblListViewExcludeSymbol.Location = new global::System.Drawing.Point(2, 224);
            LblListViewExcludeSymbol.Name = "LblListViewExcludeSymbol";
            LblListViewExcludeSymbol.Padding = new global::System.Windows.Forms.Padding(10, 0, 0, 0);
            LblListViewExcludeSymbol.RightToLeft = global::System.Windows.Forms.RightToLeft.No;
            LblListViewExcludeSymbol.Size = new global::System.Drawing.Size(1252, 70);
            LblListViewExcludeSymbol.TabIndex = 15;
            LblListViewExcludeSymbol.Text = "All the symbols at the selected location are modified by you.\r\nUncheck the \"Exclude Symbols I Modified\" option above to view all the symb" + "ols.";
            LblListViewExcludeSymbol.TextAlign = global::System.Drawing.ContentAlignment.MiddleCenter;
            LblListViewExcludeSymbol.Visible = false;

            // ToolStrip1
            ToolStrip1.BackColor = global::System.Drawing.SystemColors.Control;
            ToolStrip1.ImageScalingSize = new global::System.Drawing.Size(20, 20);
            ToolStrip1.Items.AddRange(new global::System.Windows.Forms.ToolStripItem[] { BtnUpSelectedSymbols, ToolStripSeparator1, CompareButton, ToolStripSeparator2, butSelectAll });
            ToolStrip1.Location = new global::System.Drawing.Point(0, 0);
            ToolStrip1.Name = "ToolStrip1";
            ToolStrip1.Size = new global::System.Drawing.Size(1256, 27);
            ToolStrip1.TabIndex = 9;
            ToolStrip1.Text = "ToolStrip1";

            // BtnUpSelectedSymbols
            BtnUpSelectedSymbols.Image = (global::System.Drawing.Image)resources.GetObject("BtnUpSelectedSymbols.Image");
            BtnUpSelectedSymbols.ImageTransparentColor = global::System.Drawing.Color.Transparent;
            BtnUpSelectedSymbols.Name = "BtnUpSelectedSymbols";
            BtnUpSelectedSymbols.Size = new global::System.Drawing.Size(69, 24);
            BtnUpSelectedSymbols.Text = "Replace";
            BtnUpSelectedSymbols.TextImageRelation = global::System.Windows.Forms.TextImageRelation.ImageAboveText;
            BtnUpSelectedSymbols.ToolTipText = "Replace All Selected Symbols";

            // ToolStripSeparator1
            ToolStripSeparator1.Name = "ToolStripSeparator1";
            ToolStripSeparator1.Size = new global::System.Drawing.Size(6, 27);

            // CompareButton
            CompareButton.ImageTransparentColor = global::System.Drawing.Color.Magenta;
            CompareButton.Name = "CompareButton";
            CompareButton.Size = new global::System.Drawing.Size(62, 24);
            CompareButton.Text = "Compare";
            CompareButton.TextImageRelation = global::System.Windows.Forms.TextImageRelation.ImageAboveText;
            CompareButton.ToolTipText = "Compare All Selected Symbols";

            // ToolStripSeparator2
            ToolStripSeparator2.Name = "ToolStripSeparator2";
            ToolStripSeparator2.Size = new global::System.Drawing.Size(6, 27);

            // butSelectAll
            butSelectAll.ImageTransparentColor = global::System.Drawing.Color.Magenta;
            butSelectAll.Name = "butSelectAll";
            butSelectAll.Size = new global::System.Drawing.Size(74, 24);
            butSelectAll.Text = "Select All";

            // LstViewImages
            LstViewImages.Alignment = global::System.Windows.Forms.ListViewAlignment.Left;
            LstViewImages.Anchor = global::System.Windows.Forms.AnchorStyles.None;
            LstViewImages.BackColor = global::System.Drawing.SystemColors.Control;
            LstViewImages.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
            LstViewImages.Columns.AddRange(new global::System.Windows.Forms.ColumnHeader[] { ColumnHeader1 });
            LstViewImages.ContextMenuStrip = ContextMenuSelect;
            LstViewImages.ForeColor = global::System.Drawing.SystemColors.Highlight;
            LstViewImages.FullRowSelect = true;
            LstViewImages.LargeImageList = ImageList1;
            LstViewImages.Location = new global::System.Drawing.Point(3, 29);
            LstViewImages.Name = "LstViewImages";
            LstViewImages.Size = new global::System.Drawing.Size(1250, 319);
            LstViewImages.SmallImageList = ImageList1;
            LstViewImages.TabIndex = 8;
            LstViewImages.UseCompatibleStateImageBehavior = false;
            LstViewImages.View = global::System.Windows.Forms.View.SmallIcon;
            LstViewImages.SelectedIndexChanged += new global::System.EventHandler(LstViewImages_SelectedIndexChanged);
            LstViewImages.MouseUp += new global::System.Windows.Forms.MouseEventHandler(LstViewImages_MouseUp);

            // ImageList1
            ImageList1.ImageStream = (global::System.Windows.Forms.ImageListStreamer)resources.GetObject("ImageList1.ImageStream");
            ImageList1.TransparentColor = global::System.Drawing.Color.Magenta;
            ImageList1.Images.SetKeyName(0, "symbol.bmp");
            ImageList1.Images.SetKeyName(1, "");
            ImageList1.Images.SetKeyName(2, "");
            ImageList1.Images.SetKeyName(3, "");
            ImageList1.Images.SetKeyName(4, "");

            // Label1
            Label1.AutoSize = true;
            Label1.BackColor = global::System.Drawing.Color.Wheat;
            Label1.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
            Label1.Location = new global::System.Drawing.Point(8, 4);
            Label1.Name = "Label1";
            Label1.Size = new global::System.Drawing.Size(122, 17);
            Label1.TabIndex = 10;
            Label1.Text = "Last Symbol Update:";

            // Panel1
            Panel1.Anchor = ((global::System.Windows.Forms.AnchorStyles)((global::System.Windows.Forms.AnchorStyles.Top | global::System.Windows.Forms.AnchorStyles.Left) | global::System.Windows.Forms.AnchorStyles.Right));
            Panel1.BackColor = global::System.Drawing.Color.PaleTurquoise;
            Panel1.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
            Panel1.Controls.Add(lblLasteUpdated);
            Panel1.Controls.Add(Label1);
            Panel1.Controls.Add(Panel4);
            Panel1.Location = new global::System.Drawing.Point(3, 1);
            Panel1.Name = "Panel1";
            Panel1.Size = new global::System.Drawing.Size(553, 436);
            Panel1.TabIndex = 11;

            // lblLasteUpdated
            lblLasteUpdated.AutoSize = true;
            lblLasteUpdated.BackColor = global::System.Drawing.Color.Wheat;
            lblLasteUpdated.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
            lblLasteUpdated.Location = new global::System.Drawing.Point(143, 4);
            lblLasteUpdated.Name = "lblLasteUpdated";
            lblLasteUpdated.Size = new global::System.Drawing.Size(99, 17);
            lblLasteUpdated.TabIndex = 12;
            lblLasteUpdated.Text = "lblLasteUpdated";
            lblLasteUpdated.Visible = false;

            // Panel4
            Panel4.Controls.Add(butCheckUpdates);
            Panel4.Location = new global::System.Drawing.Point(4, -1);
            Panel4.Name = "Panel4";
            Panel4.Size = new global::System.Drawing.Size(678, 33);
            Panel4.TabIndex = 9;

            // butCheckUpdates
            butCheckUpdates.BackColor = global::System.Drawing.SystemColors.Control;
            butCheckUpdates.Cursor = global::System.Windows.Forms.Cursors.Default;
            butCheckUpdates.FlatAppearance.BorderColor = global::System.Drawing.SystemColors.ActiveCaption;
            butCheckUpdates.FlatStyle = global::System.Windows.Forms.FlatStyle.Flat;
            butCheckUpdates.Font = new global::System.Drawing.Font("Tahoma", 9.0f, global::System.Drawing.FontStyle.Regular, global::System.Drawing.GraphicsUnit.Point, (byte)0);
            butCheckUpdates.ForeColor = global::System.Drawing.SystemColors.ControlText;
            butCheckUpdates.Image = (global::System.Drawing.Image)resources.GetObject("butCheckUpdates.Image");
            butCheckUpdates.ImageAlign = global::System.Drawing.ContentAlignment.MiddleLeft;
            butCheckUpdates.Location = new global::System.Drawing.Point(3, 0);
            butCheckUpdates.Name = "butCheckUpdates";
            butCheckUpdates.Padding = new global::System.Windows.Forms.Padding(2, 0, 0, 0);
            butCheckUpdates.RightToLeft = global::System.Windows.Forms.RightToLeft.No;
            butCheckUpdates.Size = new global::System.Drawing.Size(672, 30);
            butCheckUpdates.TabIndex = 7;
            butCheckUpdates.Text = "New Symbols and Modified Symbols";
            butCheckUpdates.TextAlign = global::System.Drawing.ContentAlignment.MiddleLeft;
            butCheckUpdates.UseMnemonic = false;
            butCheckUpdates.UseVisualStyleBackColor = false;
            butCheckUpdates.Click += new global::System.EventHandler(butCheckUpdates_Click);

            // statuslbl
            statuslbl.BackColor = global::System.Drawing.SystemColors.Control;
            statuslbl.Name = "statuslbl";
            statuslbl.Size = new global::System.Drawing.Size(42, 17);
            statuslbl.Text = "status";
            statuslbl.TextAlign = global::System.Drawing.ContentAlignment.MiddleLeft;

            // UpdateLibrary
            this.AutoScaleDimensions = new global::System.Drawing.SizeF(6.0f, 14.0f);
            this.AutoScaleMode = global::System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new global::System.Drawing.Size(1258, 592);
            this.Controls.Add(Label6);
            this.Controls.Add(ComLibrary);
            this.Controls.Add(PanelBtm);
            this.Font = new global::System.Drawing.Font("Arial Unicode MS", 11.25f, global::System.Drawing.FontStyle.Regular, global::System.Drawing.GraphicsUnit.Point, (byte)0);
            this.Icon = (global::System.Drawing.Icon)resources.GetObject("$this.Icon");
            this.MaximumSize = new global::System.Drawing.Size(1280, 800);
            this.MinimumSize = new global::System.Drawing.Size(1280, 640);
            this.Name = "UpdateLibrary";
            this.StartPosition = global::System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Update Symbol Library";
            PanelBtm.ResumeLayout(false);
            SplitContainer1.Panel1.ResumeLayout(false);
            SplitContainer1.Panel2.ResumeLayout(false);
            SplitContainer1.ResumeLayout(false);
            StatusStrip.ResumeLayout(false);
            StatusStrip.PerformLayout();
            ContextMenuSelect.ResumeLayout(false);
            Panel2.ResumeLayout(false);
            TabControl1.ResumeLayout(false);
            TabMod.ResumeLayout(false);
            Panel6.ResumeLayout(false);
            PanelNoModifySymbol.ResumeLayout(false);
            TabAdd.ResumeLayout(false);
            GroupBox1.ResumeLayout(false);
            GroupBox1.PerformLayout();
            Panel5.ResumeLayout(false);
            PanelNoNewSymbol.ResumeLayout(false);
            PanelNoNewSymbol.PerformLayout();
            PanelUpdates.ResumeLayout(false);
            Panel3.ResumeLayout(false);
            ToolStrip1.ResumeLayout(false);
            ToolStrip1.PerformLayout();
            Panel1.ResumeLayout(false);
            Panel1.PerformLayout();
            Panel4.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        internal global::System.Windows.Forms.Label Label6;
        internal global::System.Windows.Forms.ComboBox ComLibrary;
        internal global::System.Windows.Forms.Panel PanelBtm;
        internal global::System.Windows.Forms.SplitContainer SplitContainer1;
        internal global::System.Windows.Forms.Button BtnWholeLib;
        internal global::System.Windows.Forms.StatusStrip StatusStrip;
        internal global::System.Windows.Forms.ToolStripStatusLabel TStripStsLbl;
        internal global::System.Windows.Forms.ContextMenuStrip ContextMenuSelect;
        internal global::System.Windows.Forms.ToolStripMenuItem SelectAllToolStripMenuItem;
        internal global::System.Windows.Forms.ToolStripMenuItem UpdateSymbolsToolStripMenuItem;
        internal global::System.Windows.Forms.ColumnHeader ColumnHeader1;
        internal global::System.Windows.Forms.Panel Panel2;
        internal global::System.Windows.Forms.TabControl TabControl1;
        internal global::System.Windows.Forms.TabPage TabMod;
        internal global::System.Windows.Forms.TreeView TVModify;
        internal global::System.Windows.Forms.Panel Panel3;
        internal global::System.Windows.Forms.ToolStrip ToolStrip1;
        internal global::System.Windows.Forms.ToolStripButton BtnUpSelectedSymbols;
        internal global::System.Windows.Forms.ToolStripButton butSelectAll;
        internal global::System.Windows.Forms.ToolStripButton CompareButton;
        internal global::System.Windows.Forms.ToolStripStatusLabel statuslbl;
        internal global::System.Windows.Forms.ToolStripSeparator ToolStripSeparator1;
        internal global::System.Windows.Forms.ToolStripSeparator ToolStripSeparator2;
        internal global::System.Windows.Forms.Label Label1;
        internal global::System.Windows.Forms.Label lblLasteUpdated;
        internal global::System.Windows.Forms.Panel Panel1;
        internal global::System.Windows.Forms.Panel Panel4;
        internal global::System.Windows.Forms.Panel Panel6;
        internal global::System.Windows.Forms.ToolStripProgressBar ProgressBar1;
        internal global::System.Windows.Forms.Panel PanelUpdates;
        internal global::System.Windows.Forms.TabPage TabAdd;
        internal global::System.Windows.Forms.TreeView TVAdd;
        internal global::System.Windows.Forms.RadioButton RadDwg;
        internal global::System.Windows.Forms.RadioButton RadVisio;
        internal global::System.Windows.Forms.Panel Panel5;
        internal global::System.Windows.Forms.GroupBox GroupBox1;
        internal global::System.Windows.Forms.CheckBox ChkExclude;
        internal global::System.Windows.Forms.ToolStripMenuItem CompareSelectedSymbol;
        internal global::System.Windows.Forms.ToolStripMenuItem DetailsOfSelectedSymbol;
        internal global::System.Windows.Forms.ListView LstViewImages;
        internal global::System.Windows.Forms.Label LblNoModifySymbols;
        internal global::System.Windows.Forms.Button butCheckUpdates;
        internal global::System.Windows.Forms.Panel PanelNoModifySymbol;
        internal global::System.Windows.Forms.Label LblNoNewSymbols;
        internal global::System.Windows.Forms.Panel PanelNoNewSymbol;
        internal global::System.Windows.Forms.ImageList ImageList1;
        internal global::System.Windows.Forms.Label LblListViewExcludeSymbol;
    }
}
