using System;
using System.Diagnostics;
using System.Diagnostics.CodeAnalysis;
using System.Drawing;
using System.Windows.Forms;

namespace GarleFen
{
	public partial class UpdateLibrary : System.Windows.Forms.Form
	{

		[DebuggerStepThrough()]
		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(UpdateLibrary));
			this.Label6 = new System.Windows.Forms.Label();
			this.ComLibrary = new System.Windows.Forms.ComboBox();
			this.PanelBtm = new System.Windows.Forms.Panel();
			this.StatusStrip = new System.Windows.Forms.StatusStrip();
			this.TStripStsLbl = new System.Windows.Forms.ToolStripStatusLabel();
			this.statuslbl = new System.Windows.Forms.ToolStripStatusLabel();
			this.ProgressBar1 = new System.Windows.Forms.ToolStripProgressBar();
			this.BtnWholeLib = new System.Windows.Forms.Button();
			this.SplitContainer1 = new System.Windows.Forms.SplitContainer();
			this.PanelUpdates = new System.Windows.Forms.Panel();
			this.TabControl1 = new System.Windows.Forms.TabControl();
			this.TabAdd = new System.Windows.Forms.TabPage();
			this.PanelNoNewSymbol = new System.Windows.Forms.Panel();
			this.LblNoNewSymbols = new System.Windows.Forms.Label();
			this.TVAdd = new System.Windows.Forms.TreeView();
			this.ImageList1 = new System.Windows.Forms.ImageList(this.components);
			this.TabMod = new System.Windows.Forms.TabPage();
			this.PanelNoModifySymbol = new System.Windows.Forms.Panel();
			this.LblNoModifySymbols = new System.Windows.Forms.Label();
			this.TVModify = new System.Windows.Forms.TreeView();
			this.Panel1 = new System.Windows.Forms.Panel();
			this.Panel3 = new System.Windows.Forms.Panel();
			this.Panel5 = new System.Windows.Forms.Panel();
			this.GroupBox1 = new System.Windows.Forms.GroupBox();
			this.RadVisio = new System.Windows.Forms.RadioButton();
			this.RadDwg = new System.Windows.Forms.RadioButton();
			this.butCheckUpdates = new System.Windows.Forms.Button();
			this.Panel4 = new System.Windows.Forms.Panel();
			this.lblLasteUpdated = new System.Windows.Forms.Label();
			this.ChkExclude = new System.Windows.Forms.CheckBox();
			this.LblListViewExcludeSymbol = new System.Windows.Forms.Label();
			this.LstViewImages = new System.Windows.Forms.ListView();
			this.ColumnHeader1 = new System.Windows.Forms.ColumnHeader();
			this.Panel2 = new System.Windows.Forms.Panel();
			this.Panel6 = new System.Windows.Forms.Panel();
			this.Label1 = new System.Windows.Forms.Label();
			this.ToolStrip1 = new System.Windows.Forms.ToolStrip();
			this.butSelectAll = new System.Windows.Forms.ToolStripButton();
			this.ToolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
			this.BtnUpSelectedSymbols = new System.Windows.Forms.ToolStripButton();
			this.ToolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
			this.CompareButton = new System.Windows.Forms.ToolStripButton();
			this.ContextMenuSelect = new System.Windows.Forms.ContextMenuStrip(this.components);
			this.SelectAllToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.UpdateSymbolsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
			this.CompareSelectedSymbol = new System.Windows.Forms.ToolStripMenuItem();
			this.DetailsOfSelectedSymbol = new System.Windows.Forms.ToolStripMenuItem();
			this.PanelBtm.SuspendLayout();
			this.StatusStrip.SuspendLayout();
			((System.ComponentModel.ISupportInitialize)this.SplitContainer1).BeginInit();
			this.SplitContainer1.Panel1.SuspendLayout();
			this.SplitContainer1.Panel2.SuspendLayout();
			this.SplitContainer1.SuspendLayout();
			this.PanelUpdates.SuspendLayout();
			this.TabControl1.SuspendLayout();
			this.TabAdd.SuspendLayout();
			this.PanelNoNewSymbol.SuspendLayout();
			this.TabMod.SuspendLayout();
			this.PanelNoModifySymbol.SuspendLayout();
			this.Panel1.SuspendLayout();
			this.Panel3.SuspendLayout();
			this.Panel5.SuspendLayout();
			this.Panel2.SuspendLayout();
			this.ToolStrip1.SuspendLayout();
			this.ContextMenuSelect.SuspendLayout();
			this.SuspendLayout();
			// 
			// Label6
			// 
			this.Label6.AccessibleName = "Label6";
			this.Label6.AutoSize = true;
			this.Label6.Location = new System.Drawing.Point(7, 8);
			this.Label6.Name = "Label6";
			this.Label6.Size = new System.Drawing.Size(43, 15);
			this.Label6.TabIndex = 0;
			this.Label6.Text = "Library";
			// 
			// ComLibrary
			// 
			this.ComLibrary.AccessibleName = "";
			this.ComLibrary.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.ComLibrary.FormattingEnabled = true;
			this.ComLibrary.Location = new System.Drawing.Point(10, 26);
			this.ComLibrary.Name = "ComLibrary";
			this.ComLibrary.Size = new System.Drawing.Size(149, 23);
			this.ComLibrary.TabIndex = 1;
			this.ComLibrary.SelectedIndexChanged += new System.EventHandler(this.ComLibrary_SelectedIndexChanged);
			// 
			// PanelBtm
			// 
			this.PanelBtm.AccessibleName = "PanelBtm";
			this.PanelBtm.Controls.Add(this.StatusStrip);
			this.PanelBtm.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.PanelBtm.Location = new System.Drawing.Point(0, 521);
			this.PanelBtm.Name = "PanelBtm";
			this.PanelBtm.Size = new System.Drawing.Size(1003, 28);
			this.PanelBtm.TabIndex = 3;
			// 
			// StatusStrip
			// 
			this.StatusStrip.AccessibleName = "StatusStrip";
			this.StatusStrip.AutoSize = false;
			this.StatusStrip.Dock = System.Windows.Forms.DockStyle.Fill;
			this.StatusStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] { this.TStripStsLbl, this.statuslbl, this.ProgressBar1 });
			this.StatusStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow;
			this.StatusStrip.Location = new System.Drawing.Point(0, 0);
			this.StatusStrip.Name = "StatusStrip";
			this.StatusStrip.Size = new System.Drawing.Size(1003, 28);
			this.StatusStrip.TabIndex = 0;
			this.StatusStrip.Text = "StatusStrip1";
			// 
			// TStripStsLbl
			// 
			this.TStripStsLbl.AccessibleName = "TStripStsLbl";
			this.TStripStsLbl.BorderStyle = System.Windows.Forms.Border3DStyle.Etched;
			this.TStripStsLbl.Name = "TStripStsLbl";
			this.TStripStsLbl.Size = new System.Drawing.Size(0, 23);
			// 
			// statuslbl
			// 
			this.statuslbl.AccessibleName = "statuslbl";
			this.statuslbl.Margin = new System.Windows.Forms.Padding(6, 3, 0, 2);
			this.statuslbl.Name = "statuslbl";
			this.statuslbl.Padding = new System.Windows.Forms.Padding(2, 0, 0, 0);
			this.statuslbl.Size = new System.Drawing.Size(41, 23);
			this.statuslbl.Text = "Ready";
			this.statuslbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
			// 
			// ProgressBar1
			// 
			this.ProgressBar1.AccessibleName = "ProgressBar1";
			this.ProgressBar1.Margin = new System.Windows.Forms.Padding(5, 3, 1, 3);
			this.ProgressBar1.Maximum = 1000;
			this.ProgressBar1.Name = "ProgressBar1";
			this.ProgressBar1.Padding = new System.Windows.Forms.Padding(0, 0, 18, 0);
			this.ProgressBar1.Size = new System.Drawing.Size(268, 22);
			this.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Marquee;
			this.ProgressBar1.Visible = false;
			// 
			// BtnWholeLib
			// 
			this.BtnWholeLib.AccessibleName = "BtnWholeLib";
			this.BtnWholeLib.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right);
			this.BtnWholeLib.Enabled = false;
			this.BtnWholeLib.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
			this.BtnWholeLib.Location = new System.Drawing.Point(254, 3);
			this.BtnWholeLib.Margin = new System.Windows.Forms.Padding(0);
			this.BtnWholeLib.Name = "BtnWholeLib";
			this.BtnWholeLib.Size = new System.Drawing.Size(120, 25);
			this.BtnWholeLib.TabIndex = 1;
			this.BtnWholeLib.Text = "Replaced All Symbols\r\n";
			this.BtnWholeLib.UseVisualStyleBackColor = true;
			this.BtnWholeLib.Click += new System.EventHandler(this.BtnWholeLib_Click);
			// 
			// SplitContainer1
			// 
			this.SplitContainer1.AccessibleName = "SplitContainer1";
			this.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
			this.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1;
			this.SplitContainer1.Location = new System.Drawing.Point(0, 0);
			this.SplitContainer1.Name = "SplitContainer1";
			// 
			// SplitContainer1.Panel1
			// 
			this.SplitContainer1.Panel1.AutoScroll = true;
			this.SplitContainer1.Panel1.Controls.Add(this.PanelUpdates);
			this.SplitContainer1.Panel1.Controls.Add(this.Panel3);
			this.SplitContainer1.Panel1MinSize = 300;
			// 
			// SplitContainer1.Panel2
			// 
			this.SplitContainer1.Panel2.AutoScroll = true;
			this.SplitContainer1.Panel2.Controls.Add(this.LblListViewExcludeSymbol);
			this.SplitContainer1.Panel2.Controls.Add(this.LstViewImages);
			this.SplitContainer1.Panel2.Controls.Add(this.Panel2);
			this.SplitContainer1.Size = new System.Drawing.Size(1003, 521);
			this.SplitContainer1.SplitterDistance = 395;
			this.SplitContainer1.SplitterWidth = 7;
			this.SplitContainer1.TabIndex = 5;
			// 
			// PanelUpdates
			// 
			this.PanelUpdates.AccessibleName = "PanelUpdates";
			this.PanelUpdates.Controls.Add(this.TabControl1);
			this.PanelUpdates.Controls.Add(this.Panel1);
			this.PanelUpdates.Dock = System.Windows.Forms.DockStyle.Fill;
			this.PanelUpdates.Enabled = false;
			this.PanelUpdates.Location = new System.Drawing.Point(0, 91);
			this.PanelUpdates.Name = "PanelUpdates";
			this.PanelUpdates.Padding = new System.Windows.Forms.Padding(10, 5, 8, 0);
			this.PanelUpdates.Size = new System.Drawing.Size(393, 428);
			this.PanelUpdates.TabIndex = 7;
			// 
			// TabControl1
			// 
			this.TabControl1.AccessibleName = "TabControl1";
			this.TabControl1.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right);
			this.TabControl1.Controls.Add(this.TabAdd);
			this.TabControl1.Controls.Add(this.TabMod);
			this.TabControl1.Location = new System.Drawing.Point(10, 5);
			this.TabControl1.Name = "TabControl1";
			this.TabControl1.Padding = new Point(25, 4);
			this.TabControl1.SelectedIndex = 0;
			this.TabControl1.Size = new System.Drawing.Size(375, 384);
			this.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight;
			this.TabControl1.TabIndex = 6;
			this.TabControl1.Click += new System.EventHandler(this.TabControl1_Click);
			// 
			// TabAdd
			// 
			this.TabAdd.AccessibleName = "TabAdd";
			this.TabAdd.Controls.Add(this.PanelNoNewSymbol);
			this.TabAdd.Controls.Add(this.TVAdd);
			this.TabAdd.Location = new System.Drawing.Point(4, 26);
			this.TabAdd.Margin = new System.Windows.Forms.Padding(0);
			this.TabAdd.Name = "TabAdd";
			this.TabAdd.Size = new System.Drawing.Size(367, 354);
			this.TabAdd.TabIndex = 1;
			this.TabAdd.Text = "New Symbols";
			this.TabAdd.UseVisualStyleBackColor = true;
			// 
			// PanelNoNewSymbol
			// 
			this.PanelNoNewSymbol.AccessibleName = "PanelNoNewSymbol";
			this.PanelNoNewSymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.PanelNoNewSymbol.Controls.Add(this.LblNoNewSymbols);
			this.PanelNoNewSymbol.Dock = System.Windows.Forms.DockStyle.Fill;
			this.PanelNoNewSymbol.Location = new System.Drawing.Point(0, 0);
			this.PanelNoNewSymbol.Name = "PanelNoNewSymbol";
			this.PanelNoNewSymbol.Size = new System.Drawing.Size(367, 354);
			this.PanelNoNewSymbol.TabIndex = 2;
			this.PanelNoNewSymbol.Visible = false;
			// 
			// LblNoNewSymbols
			// 
			this.LblNoNewSymbols.AccessibleName = "LblNoNewSymbols";
			this.LblNoNewSymbols.Dock = System.Windows.Forms.DockStyle.Fill;
			this.LblNoNewSymbols.Font = new System.Drawing.Font("Microsoft Sans Serif", 10f);
			this.LblNoNewSymbols.ForeColor = System.Drawing.Color.Blue;
			this.LblNoNewSymbols.Location = new System.Drawing.Point(0, 0);
			this.LblNoNewSymbols.Name = "LblNoNewSymbols";
			this.LblNoNewSymbols.Size = new System.Drawing.Size(365, 352);
			this.LblNoNewSymbols.TabIndex = 1;
			this.LblNoNewSymbols.Text = "No new symbols available";
			this.LblNoNewSymbols.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			this.LblNoNewSymbols.Visible = false;
			// 
			// TVAdd
			// 
			this.TVAdd.AccessibleName = "TVAdd";
			this.TVAdd.Dock = System.Windows.Forms.DockStyle.Fill;
			this.TVAdd.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll;
			this.TVAdd.FullRowSelect = true;
			this.TVAdd.HideSelection = false;
			this.TVAdd.ImageIndex = 0;
			this.TVAdd.ImageList = this.ImageList1;
			this.TVAdd.Indent = 16;
			this.TVAdd.ItemHeight = 19;
			this.TVAdd.Location = new System.Drawing.Point(0, 0);
			this.TVAdd.Name = "TVAdd";
			this.TVAdd.SelectedImageIndex = 0;
			this.TVAdd.Size = new System.Drawing.Size(367, 354);
			this.TVAdd.TabIndex = 0;
			this.TVAdd.DrawNode += new System.Windows.Forms.DrawTreeNodeEventHandler(this.TVAdd_DrawNode);
			this.TVAdd.BeforeSelect += new System.Windows.Forms.TreeViewCancelEventHandler(this.TVModify_BeforeSelect);
			this.TVAdd.AfterSelect += new System.Windows.Forms.TreeViewEventHandler(this.TVAdd_AfterSelect);
			this.TVAdd.NodeMouseClick += new System.Windows.Forms.TreeNodeMouseClickEventHandler(this.TVAdd_NodeMouseClick);
			// 
			// ImageList1
			// 
			this.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit;
			this.ImageList1.ImageStream = (System.Windows.Forms.ImageListStreamer)resources.GetObject("ImageList1.ImageStream");
			this.ImageList1.TransparentColor = System.Drawing.Color.Transparent;
			this.ImageList1.Images.SetKeyName(0, "Image.png");
			// 
			// TabMod
			// 
			this.TabMod.AccessibleName = "TabMod";
			this.TabMod.Controls.Add(this.PanelNoModifySymbol);
			this.TabMod.Controls.Add(this.TVModify);
			this.TabMod.Location = new System.Drawing.Point(4, 26);
			this.TabMod.Margin = new System.Windows.Forms.Padding(0);
			this.TabMod.Name = "TabMod";
			this.TabMod.Size = new System.Drawing.Size(367, 354);
			this.TabMod.TabIndex = 0;
			this.TabMod.Text = "Modified Symbols";
			this.TabMod.UseVisualStyleBackColor = true;
			// 
			// PanelNoModifySymbol
			// 
			this.PanelNoModifySymbol.AccessibleName = "PanelNoModifySymbol";
			this.PanelNoModifySymbol.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.PanelNoModifySymbol.Controls.Add(this.LblNoModifySymbols);
			this.PanelNoModifySymbol.Dock = System.Windows.Forms.DockStyle.Fill;
			this.PanelNoModifySymbol.Location = new System.Drawing.Point(0, 0);
			this.PanelNoModifySymbol.Name = "PanelNoModifySymbol";
			this.PanelNoModifySymbol.Size = new System.Drawing.Size(367, 354);
			this.PanelNoModifySymbol.TabIndex = 2;
			// 
			// LblNoModifySymbols
			// 
			this.LblNoModifySymbols.AccessibleName = "LblNoModifySymbols";
			this.LblNoModifySymbols.Dock = System.Windows.Forms.DockStyle.Fill;
			this.LblNoModifySymbols.Font = new System.Drawing.Font("Microsoft Sans Serif", 10f);
			this.LblNoModifySymbols.ForeColor = System.Drawing.Color.Blue;
			this.LblNoModifySymbols.Location = new System.Drawing.Point(0, 0);
			this.LblNoModifySymbols.Name = "LblNoModifySymbols";
			this.LblNoModifySymbols.Size = new System.Drawing.Size(365, 352);
			this.LblNoModifySymbols.TabIndex = 1;
			this.LblNoModifySymbols.Text = "No modified symbols available";
			this.LblNoModifySymbols.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			this.LblNoModifySymbols.Visible = false;
			// 
			// TVModify
			// 
			this.TVModify.AccessibleName = "TVModify";
			this.TVModify.Dock = System.Windows.Forms.DockStyle.Fill;
			this.TVModify.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll;
			this.TVModify.FullRowSelect = true;
			this.TVModify.HideSelection = false;
			this.TVModify.ImageIndex = 0;
			this.TVModify.ImageList = this.ImageList1;
			this.TVModify.Indent = 16;
			this.TVModify.ItemHeight = 19;
			this.TVModify.Location = new System.Drawing.Point(0, 0);
			this.TVModify.Margin = new System.Windows.Forms.Padding(0);
			this.TVModify.Name = "TVModify";
			this.TVModify.SelectedImageIndex = 0;
			this.TVModify.Size = new System.Drawing.Size(367, 354);
			this.TVModify.TabIndex = 0;
			this.TVModify.DrawNode += new System.Windows.Forms.DrawTreeNodeEventHandler(this.TVModify_DrawNode);
			this.TVModify.BeforeSelect += new System.Windows.Forms.TreeViewCancelEventHandler(this.TVModify_BeforeSelect);
			this.TVModify.AfterSelect += new System.Windows.Forms.TreeViewEventHandler(this.TVModify_AfterSelect);
			this.TVModify.NodeMouseClick += new System.Windows.Forms.TreeNodeMouseClickEventHandler(this.TVModify_NodeMouseClick);
			// 
			// Panel1
			// 
			this.Panel1.AccessibleName = "Panel1";
			this.Panel1.Controls.Add(this.BtnWholeLib);
			this.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.Panel1.Location = new System.Drawing.Point(10, 391);
			this.Panel1.Name = "Panel1";
			this.Panel1.Size = new System.Drawing.Size(375, 37);
			this.Panel1.TabIndex = 1;
			// 
			// Panel3
			// 
			this.Panel3.AccessibleName = "Panel3";
			this.Panel3.Controls.Add(this.Panel5);
			this.Panel3.Controls.Add(this.butCheckUpdates);
			this.Panel3.Controls.Add(this.Panel4);
			this.Panel3.Controls.Add(this.lblLasteUpdated);
			this.Panel3.Controls.Add(this.ComLibrary);
			this.Panel3.Controls.Add(this.Label6);
			this.Panel3.Controls.Add(this.ChkExclude);
			this.Panel3.Dock = System.Windows.Forms.DockStyle.Top;
			this.Panel3.Location = new System.Drawing.Point(0, 0);
			this.Panel3.Name = "Panel3";
			this.Panel3.Size = new System.Drawing.Size(393, 91);
			this.Panel3.TabIndex = 1;
			// 
			// Panel5
			// 
			this.Panel5.AccessibleName = "Panel5";
			this.Panel5.Controls.Add(this.GroupBox1);
			this.Panel5.Controls.Add(this.RadVisio);
			this.Panel5.Controls.Add(this.RadDwg);
			this.Panel5.Dock = System.Windows.Forms.DockStyle.Top;
			this.Panel5.Location = new System.Drawing.Point(0, 0);
			this.Panel5.Name = "Panel5";
			this.Panel5.Size = new System.Drawing.Size(393, 12);
			this.Panel5.TabIndex = 21;
			this.Panel5.Visible = false;
			// 
			// GroupBox1
			// 
			this.GroupBox1.AccessibleName = "GroupBox1";
			this.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.GroupBox1.Location = new System.Drawing.Point(0, 11);
			this.GroupBox1.Name = "GroupBox1";
			this.GroupBox1.Size = new System.Drawing.Size(393, 1);
			this.GroupBox1.TabIndex = 21;
			this.GroupBox1.TabStop = false;
			// 
			// RadVisio
			// 
			this.RadVisio.AccessibleName = "RadVisio";
			this.RadVisio.AutoSize = true;
			this.RadVisio.Location = new System.Drawing.Point(49, 5);
			this.RadVisio.Name = "RadVisio";
			this.RadVisio.Size = new System.Drawing.Size(50, 19);
			this.RadVisio.TabIndex = 20;
			this.RadVisio.Text = "Visio";
			this.RadVisio.UseVisualStyleBackColor = true;
			this.RadVisio.CheckedChanged += new System.EventHandler(this.RadVisio_CheckedChanged);
			// 
			// RadDwg
			// 
			this.RadDwg.AccessibleName = "RadDwg";
			this.RadDwg.AutoSize = true;
			this.RadDwg.Location = new System.Drawing.Point(191, 5);
			this.RadDwg.Name = "RadDwg";
			this.RadDwg.Size = new System.Drawing.Size(49, 19);
			this.RadDwg.TabIndex = 20;
			this.RadDwg.Text = "Dwg";
			this.RadDwg.UseVisualStyleBackColor = true;
			this.RadDwg.CheckedChanged += new System.EventHandler(this.RadDwg_CheckedChanged);
			// 
			// butCheckUpdates
			// 
			this.butCheckUpdates.AccessibleName = "butCheckUpdates";
			this.butCheckUpdates.AutoEllipsis = true;
			this.butCheckUpdates.BackColor = System.Drawing.Color.White;
			this.butCheckUpdates.ForeColor = System.Drawing.SystemColors.ControlText;
			this.butCheckUpdates.Location = new System.Drawing.Point(265, 56);
			this.butCheckUpdates.Name = "butCheckUpdates";
			this.butCheckUpdates.Size = new System.Drawing.Size(120, 25);
			this.butCheckUpdates.TabIndex = 17;
			this.butCheckUpdates.Text = "Check for Updates";
			this.butCheckUpdates.UseVisualStyleBackColor = true;
			this.butCheckUpdates.Click += new System.EventHandler(this.butCheckUpdates_Click);
			// 
			// Panel4
			// 
			this.Panel4.AccessibleName = "Panel4";
			this.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.Panel4.Location = new System.Drawing.Point(0, 90);
			this.Panel4.Name = "Panel4";
			this.Panel4.Size = new System.Drawing.Size(393, 1);
			this.Panel4.TabIndex = 16;
			// 
			// lblLasteUpdated
			// 
			this.lblLasteUpdated.AccessibleName = "lblLasteUpdated";
			this.lblLasteUpdated.AutoSize = true;
			this.lblLasteUpdated.ForeColor = System.Drawing.Color.Blue;
			this.lblLasteUpdated.Location = new System.Drawing.Point(7, 68);
			this.lblLasteUpdated.Name = "lblLasteUpdated";
			this.lblLasteUpdated.Size = new System.Drawing.Size(78, 15);
			this.lblLasteUpdated.TabIndex = 2;
			this.lblLasteUpdated.Text = "Last updated:";
			this.lblLasteUpdated.Visible = false;
			// 
			// ChkExclude
			// 
			this.ChkExclude.AccessibleName = "ChkExclude";
			this.ChkExclude.AutoEllipsis = true;
			this.ChkExclude.Enabled = false;
			this.ChkExclude.Location = new System.Drawing.Point(236, 33);
			this.ChkExclude.Name = "ChkExclude";
			this.ChkExclude.Size = new System.Drawing.Size(155, 17);
			this.ChkExclude.TabIndex = 22;
			this.ChkExclude.Text = "Exclude Symbols I Modified";
			this.ChkExclude.UseVisualStyleBackColor = true;
			this.ChkExclude.CheckedChanged += new System.EventHandler(this.ChkExclude_CheckedChanged);
			// 
			// LblListViewExcludeSymbol
			// 
			this.LblListViewExcludeSymbol.AccessibleName = "LblListViewExcludeSymbol";
			this.LblListViewExcludeSymbol.Anchor = System.Windows.Forms.AnchorStyles.None;
			this.LblListViewExcludeSymbol.AutoSize = true;
			this.LblListViewExcludeSymbol.BackColor = System.Drawing.Color.White;
			this.LblListViewExcludeSymbol.Font = new System.Drawing.Font("Microsoft Sans Serif", 10f);
			this.LblListViewExcludeSymbol.ForeColor = System.Drawing.Color.Blue;
			this.LblListViewExcludeSymbol.Location = new System.Drawing.Point(47, 237);
			this.LblListViewExcludeSymbol.Name = "LblListViewExcludeSymbol";
			this.LblListViewExcludeSymbol.Size = new System.Drawing.Size(459, 34);
			this.LblListViewExcludeSymbol.TabIndex = 3;
			this.LblListViewExcludeSymbol.Text = "All symbols are modified by user.\r\nUncheck the \' Exclude Symbol I Modified \' option" +
    " to view all the symbols.";
			this.LblListViewExcludeSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
			this.LblListViewExcludeSymbol.Visible = false;
			// 
			// LstViewImages
			// 
			this.LstViewImages.AccessibleName = "LstViewImages";
			this.LstViewImages.Alignment = System.Windows.Forms.ListViewAlignment.SnapToGrid;
			this.LstViewImages.Anchor = (AnchorStyles)(AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right);
			this.LstViewImages.BorderStyle = System.Windows.Forms.BorderStyle.None;
			this.LstViewImages.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] { this.ColumnHeader1 });
			this.LstViewImages.Location = new System.Drawing.Point(0, 30);
			this.LstViewImages.MinimumSize = new System.Drawing.Size(551, 489);
			this.LstViewImages.Name = "LstViewImages";
			this.LstViewImages.OwnerDraw = true;
			this.LstViewImages.ShowGroups = false;
			this.LstViewImages.ShowItemToolTips = true;
			this.LstViewImages.Size = new System.Drawing.Size(579, 489);
			this.LstViewImages.TabIndex = 2;
			this.LstViewImages.UseCompatibleStateImageBehavior = false;
			this.LstViewImages.ItemChecked += new System.Windows.Forms.ItemCheckedEventHandler(this.LstViewImages_ItemChecked);
			this.LstViewImages.ItemSelectionChanged += new System.Windows.Forms.ListViewItemSelectionChangedEventHandler(this.LstViewImages_ItemSelectionChanged);
			this.LstViewImages.MouseUp += new MouseEventHandler(LstViewImages_MouseUp);
			// 
			// Panel2
			// 
			this.Panel2.AccessibleName = "Panel2";
			this.Panel2.Controls.Add(this.Panel6);
			this.Panel2.Controls.Add(this.Label1);
			this.Panel2.Controls.Add(this.ToolStrip1);
			this.Panel2.Dock = System.Windows.Forms.DockStyle.Top;
			this.Panel2.Location = new System.Drawing.Point(0, 0);
			this.Panel2.Name = "Panel2";
			this.Panel2.Size = new System.Drawing.Size(599, 30);
			this.Panel2.TabIndex = 1;
			// 
			// Panel6
			// 
			this.Panel6.AccessibleName = "Panel6";
			this.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom;
			this.Panel6.Location = new System.Drawing.Point(0, 29);
			this.Panel6.Name = "Panel6";
			this.Panel6.Size = new System.Drawing.Size(599, 1);
			this.Panel6.TabIndex = 16;
			// 
			// Label1
			// 
			this.Label1.AccessibleName = "Label1";
			this.Label1.AutoSize = true;
			this.Label1.ForeColor = System.Drawing.Color.Blue;
			this.Label1.Location = new System.Drawing.Point(7, 8);
			this.Label1.Name = "Label1";
			this.Label1.Size = new System.Drawing.Size(103, 15);
			this.Label1.TabIndex = 1;
			this.Label1.Text = "Available Symbols";
			// 
			// ToolStrip1
			// 
			this.ToolStrip1.AccessibleName = "ToolStrip1";
			this.ToolStrip1.Anchor = (System.Windows.Forms.AnchorStyles)(System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right);
			this.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None;
			this.ToolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] { this.butSelectAll, this.ToolStripSeparator1, this.BtnUpSelectedSymbols, this.ToolStripSeparator2, this.CompareButton });
			this.ToolStrip1.Location = new System.Drawing.Point(329, 5);
			this.ToolStrip1.Name = "ToolStrip1";
			this.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System;
			this.ToolStrip1.Size = new System.Drawing.Size(271, 25);
			this.ToolStrip1.TabIndex = 0;
			this.ToolStrip1.Text = "ToolStrip1";
			// 
			// butSelectAll
			// 
			this.butSelectAll.AccessibleName = "butSelectAll";
			this.butSelectAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.butSelectAll.Enabled = false;
			this.butSelectAll.Image = (Image)resources.GetObject("butSelectAll.Image");
			this.butSelectAll.ImageTransparentColor = System.Drawing.Color.Magenta;
			this.butSelectAll.Name = "butSelectAll";
			this.butSelectAll.Size = new System.Drawing.Size(59, 22);
			this.butSelectAll.Text = "Select All";
			this.butSelectAll.ToolTipText = "Select All Symbols";
			this.butSelectAll.Click += new System.EventHandler(SelectAllToolStripMenuItem_Click);
			// 
			// ToolStripSeparator1
			// 
			this.ToolStripSeparator1.AccessibleName = "ToolStripSeparator1";
			this.ToolStripSeparator1.Name = "ToolStripSeparator1";
			this.ToolStripSeparator1.Size = new System.Drawing.Size(6, 25);
			// 
			// BtnUpSelectedSymbols
			// 
			this.BtnUpSelectedSymbols.AccessibleName = "BtnUpSelectedSymbols";
			this.BtnUpSelectedSymbols.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.BtnUpSelectedSymbols.Enabled = false;
			this.BtnUpSelectedSymbols.Image = (Image)resources.GetObject("BtnUpSelectedSymbols.Image");
			this.BtnUpSelectedSymbols.ImageTransparentColor = System.Drawing.Color.Magenta;
			this.BtnUpSelectedSymbols.Name = "BtnUpSelectedSymbols";
			this.BtnUpSelectedSymbols.Size = new System.Drawing.Size(128, 22);
			this.BtnUpSelectedSymbols.Text = "Add Selected Symbols";
			this.BtnUpSelectedSymbols.ToolTipText = "Add All Selected Symbols";
			this.BtnUpSelectedSymbols.Click += new System.EventHandler(this.BtnUpSelectedSymbols_Click);
			// 
			// ToolStripSeparator2
			// 
			this.ToolStripSeparator2.AccessibleName = "ToolStripSeparator2";
			this.ToolStripSeparator2.Name = "ToolStripSeparator2";
			this.ToolStripSeparator2.Size = new System.Drawing.Size(6, 25);
			// 
			// CompareButton
			// 
			this.CompareButton.AccessibleName = "CompareButton";
			this.CompareButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
			this.CompareButton.Enabled = false;
			this.CompareButton.Image = (Image)resources.GetObject("CompareButton.Image");
			this.CompareButton.ImageTransparentColor = System.Drawing.Color.Magenta;
			this.CompareButton.Name = "CompareButton";
			this.CompareButton.Size = new System.Drawing.Size(60, 22);
			this.CompareButton.Text = "Compare";
			this.CompareButton.ToolTipText = "Compare Selected Symbols with Symbols In The Library";
			this.CompareButton.Click += new System.EventHandler(this.CompareButton_Click);
			// 
			// ContextMenuSelect
			// 
			this.ContextMenuSelect.AccessibleName = "ContextMenuSelect";
			this.ContextMenuSelect.Items.AddRange(new System.Windows.Forms.ToolStripItem[] { this.SelectAllToolStripMenuItem, this.UpdateSymbolsToolStripMenuItem, this.CompareSelectedSymbol, this.DetailsOfSelectedSymbol });
			this.ContextMenuSelect.Name = "ContextMenuSelect";
			this.ContextMenuSelect.Size = new System.Drawing.Size(208, 92);
			// 
			// SelectAllToolStripMenuItem
			// 
			this.SelectAllToolStripMenuItem.AccessibleName = "SelectAllToolStripMenuItem";
			this.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem";
			this.SelectAllToolStripMenuItem.Size = new System.Drawing.Size(207, 22);
			this.SelectAllToolStripMenuItem.Text = "Select All";
			this.SelectAllToolStripMenuItem.Click += new System.EventHandler(SelectAllToolStripMenuItem_Click);
			// 
			// UpdateSymbolsToolStripMenuItem
			// 
			this.UpdateSymbolsToolStripMenuItem.AccessibleName = "UpdateSymbolsToolStripMenuItem";
			this.UpdateSymbolsToolStripMenuItem.Enabled = false;
			this.UpdateSymbolsToolStripMenuItem.Name = "UpdateSymbolsToolStripMenuItem";
			this.UpdateSymbolsToolStripMenuItem.Size = new System.Drawing.Size(207, 22);
			this.UpdateSymbolsToolStripMenuItem.Text = "Update Selected Symbols";
			this.UpdateSymbolsToolStripMenuItem.Click += new System.EventHandler(this.UpdateSymbolsToolStripMenuItem_Click);
			// 
			// CompareSelectedSymbol
			// 
			this.CompareSelectedSymbol.AccessibleName = "CompareSelectedSymbol";
			this.CompareSelectedSymbol.Enabled = false;
			this.CompareSelectedSymbol.Name = "CompareSelectedSymbol";
			this.CompareSelectedSymbol.Size = new System.Drawing.Size(207, 22);
			this.CompareSelectedSymbol.Text = "Compare";
			this.CompareSelectedSymbol.Click += new System.EventHandler(this.CompareSelectedSymbol_Click);
			// 
			// DetailsOfSelectedSymbol
			// 
			this.DetailsOfSelectedSymbol.AccessibleName = "DetailsOfSelectedSymbol";
			this.DetailsOfSelectedSymbol.Name = "DetailsOfSelectedSymbol";
			this.DetailsOfSelectedSymbol.Size = new System.Drawing.Size(207, 22);
			this.DetailsOfSelectedSymbol.Text = "Details";
			this.DetailsOfSelectedSymbol.Click += new System.EventHandler(this.DetailsOfSelectedSymbol_Click);
			// 
			// UpdateLibrary
			// 
			this.AccessibleName = "UpdateLibrary";
			this.AutoScaleDimensions = new System.Drawing.SizeF(96f, 96f);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
			this.ClientSize = new System.Drawing.Size(1003, 549);
			this.Controls.Add(this.SplitContainer1);
			this.Controls.Add(this.PanelBtm);
			this.Icon = (Icon)resources.GetObject("$this.Icon");
			this.MinimumSize = new System.Drawing.Size(909, 588);
			this.Name = "UpdateLibrary";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
			this.Text = "HyDraw Update Symbol Library";
			this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.UpdateLibrary_FormClosing);
			this.Load += new System.EventHandler(this.UpdateLibrary_Load);
			this.PanelBtm.ResumeLayout(false);
			this.StatusStrip.ResumeLayout(false);
			this.StatusStrip.PerformLayout();
			this.SplitContainer1.Panel1.ResumeLayout(false);
			this.SplitContainer1.Panel2.ResumeLayout(false);
			this.SplitContainer1.Panel2.PerformLayout();
			((System.ComponentModel.ISupportInitialize)this.SplitContainer1).EndInit();
			this.SplitContainer1.ResumeLayout(false);
			this.PanelUpdates.ResumeLayout(false);
			this.TabControl1.ResumeLayout(false);
			this.TabAdd.ResumeLayout(false);
			this.PanelNoNewSymbol.ResumeLayout(false);
			this.TabMod.ResumeLayout(false);
			this.PanelNoModifySymbol.ResumeLayout(false);
			this.Panel1.ResumeLayout(false);
			this.Panel3.ResumeLayout(false);
			this.Panel3.PerformLayout();
			this.Panel5.ResumeLayout(false);
			this.Panel5.PerformLayout();
			this.Panel2.ResumeLayout(false);
			this.Panel2.PerformLayout();
			this.ToolStrip1.ResumeLayout(false);
			this.ToolStrip1.PerformLayout();
			this.ContextMenuSelect.ResumeLayout(false);
			this.ResumeLayout(false);
		}
	}
}
