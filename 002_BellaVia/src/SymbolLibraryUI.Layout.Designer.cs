namespace BellaVia;

[global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
public partial class SymbolLibraryUI : global::System.Windows.Forms.UserControl
{

    [global::System.Diagnostics.DebuggerStepThrough()]
    private void InitializeComponent()
    {
        this.components = new global::System.ComponentModel.Container();
        var resources = new global::System.ComponentModel.ComponentResourceManager(typeof(SymbolLibraryUI));
        this.SplitContainerSearchOptions = new global::System.Windows.Forms.SplitContainer();
        this.Panel3 = new global::System.Windows.Forms.Panel();
        this.Label3 = new global::System.Windows.Forms.Label();
        this.ExColButtonDisplayProp = new global::System.Windows.Forms.Button();
        this.ImageList1 = new global::System.Windows.Forms.ImageList(this.components);
        this.Panel4 = new global::System.Windows.Forms.Panel();
        this.ProgressBarSearch = new global::System.Windows.Forms.ProgressBar();
        this.butCloseCalender = new global::System.Windows.Forms.Button();
        this.MonthCalendar1 = new global::System.Windows.Forms.MonthCalendar();
        this.btnSelectDate = new global::System.Windows.Forms.Button();
        this.btnClear = new global::System.Windows.Forms.Button();
        this.btnSearch = new global::System.Windows.Forms.Button();
        this.txtDate = new global::System.Windows.Forms.TextBox();
        this.txtModelDescription = new global::System.Windows.Forms.TextBox();
        this.TxtModelCode = new global::System.Windows.Forms.TextBox();
        this.Label7 = new global::System.Windows.Forms.Label();
        this.cmbComponentType = new global::System.Windows.Forms.ComboBox();
        this.Label6 = new global::System.Windows.Forms.Label();
        this.Label5 = new global::System.Windows.Forms.Label();
        this.Label4 = new global::System.Windows.Forms.Label();
        this.SplitContainerLinkedModels = new global::System.Windows.Forms.SplitContainer();
        this.lblResultStatus = new global::System.Windows.Forms.Label();
        this.dgvLinkedModels = new global::System.Windows.Forms.DataGridView();
        this.PanelCompWHeader = new global::System.Windows.Forms.Panel();
        this.tbLinkedModels = new global::System.Windows.Forms.ToolStrip();
        this.tsbLinkModel = new global::System.Windows.Forms.ToolStripSplitButton();
        this.LinkAnExistingModeldropdwn = new global::System.Windows.Forms.ToolStripMenuItem();
        this.tsbCreateNewModelAndLink = new global::System.Windows.Forms.ToolStripMenuItem();
        this.ImportModelDataLinkToolStripMenuItem1 = new global::System.Windows.Forms.ToolStripMenuItem();
        this.tsbDeleteLink = new global::System.Windows.Forms.ToolStripButton();
        this.ToolStripButton1 = new global::System.Windows.Forms.ToolStripButton();
        this.LabelInsertTo = new global::System.Windows.Forms.Label();
        this.Panel2 = new global::System.Windows.Forms.Panel();
        this.EditModelProperties1 = new global::FenroVel.EditModelProperties();
        this.Panel7 = new global::System.Windows.Forms.Panel();
        this.Label2 = new global::System.Windows.Forms.Label();
        this.ToolStrip2 = new global::System.Windows.Forms.ToolStrip();
        this.tbsSaveData = new global::System.Windows.Forms.ToolStripSplitButton();
        this.tbsSaveDataDropDown = new global::System.Windows.Forms.ToolStripMenuItem();
        this.tbsSaveAsNewModel = new global::System.Windows.Forms.ToolStripMenuItem();
        this.Panel8 = new global::System.Windows.Forms.Panel();
        this.SplitContnrMain = new global::System.Windows.Forms.SplitContainer();
        this.SplitContnrLibSearch = new global::System.Windows.Forms.SplitContainer();
        this.TreeViewHyDwExplorer = new TreeViewCustom();
        this.PanelLibrary = new global::System.Windows.Forms.Panel();
        this.butManageLibrary = new global::System.Windows.Forms.Button();
        this.cmboLibrary = new global::System.Windows.Forms.ComboBox();
        this.tbFolders = new global::System.Windows.Forms.ToolStrip();
        this.tsbMoveUp = new global::System.Windows.Forms.ToolStripButton();
        this.tsbMoveDown = new global::System.Windows.Forms.ToolStripButton();
        this.tsbCreateNewFolder = new global::System.Windows.Forms.ToolStripButton();
        this.tsbRenameFolder = new global::System.Windows.Forms.ToolStripButton();
        this.tsbDeleteFolder = new global::System.Windows.Forms.ToolStripButton();
        this.Panel5 = new global::System.Windows.Forms.Panel();
        this.SplitContainerListView = new global::System.Windows.Forms.SplitContainer();
        this.PanelListView = new global::System.Windows.Forms.Panel();
        this.ListViewHyDwExplorer = new global::System.Windows.Forms.ListView();
        this.PanelManageSymbolNote = new global::System.Windows.Forms.Panel();
        this.Panel9 = new global::System.Windows.Forms.Panel();
        this.lblVersionSupportNote = new global::System.Windows.Forms.Label();
        this.Panel1 = new global::System.Windows.Forms.Panel();
        this.tbSymols = new global::System.Windows.Forms.ToolStrip();
        this.tsImportSymbol = new global::System.Windows.Forms.ToolStripButton();
        this.tsbAddNewSymbol = new global::System.Windows.Forms.ToolStripSplitButton();
        this.AddNewSymbolDrpDwn = new global::System.Windows.Forms.ToolStripMenuItem();
        this.tsbBuildNewSymbol = new global::System.Windows.Forms.ToolStripMenuItem();
        this.tsbImportSymbol = new global::System.Windows.Forms.ToolStripMenuItem();
        this.tsbConfigureDCValve = new global::System.Windows.Forms.ToolStripMenuItem();
        this.ToolStripSeparator2 = new global::System.Windows.Forms.ToolStripSeparator();
        this.tsbEditSymbolProp = new global::System.Windows.Forms.ToolStripButton();
        this.ToolStripSeparator3 = new global::System.Windows.Forms.ToolStripSeparator();
        this.tsbDeleteSymbol = new global::System.Windows.Forms.ToolStripButton();
        this.Label1 = new global::System.Windows.Forms.Label();
        this.Panel6 = new global::System.Windows.Forms.Panel();
        this.ImageList2 = new global::System.Windows.Forms.ImageList(this.components);
        this.ContextMenuFolder = new global::System.Windows.Forms.ContextMenuStrip(this.components);
        this.tsmAddNewFolder = new global::System.Windows.Forms.ToolStripMenuItem();
        this.tsmRenameFolder = new global::System.Windows.Forms.ToolStripMenuItem();
        this.tsmDeleteFolder = new global::System.Windows.Forms.ToolStripMenuItem();
        this.ToolStripSeparator6 = new global::System.Windows.Forms.ToolStripSeparator();
        this.tsmEditComponentType = new global::System.Windows.Forms.ToolStripMenuItem();
        this.ToolStripSeparator7 = new global::System.Windows.Forms.ToolStripSeparator();
        this.tsmMoveUp = new global::System.Windows.Forms.ToolStripMenuItem();
        this.tsmMoveDown = new global::System.Windows.Forms.ToolStripMenuItem();
        this.ContextMenuSymbols = new global::System.Windows.Forms.ContextMenuStrip(this.components);
        this.tsmAddNewSymbol = new global::System.Windows.Forms.ToolStripMenuItem();
        this.tsmBuildNewSymbol = new global::System.Windows.Forms.ToolStripMenuItem();
        this.tsmImportSymbol = new global::System.Windows.Forms.ToolStripMenuItem();
        this.tsmEditSymbol = new global::System.Windows.Forms.ToolStripMenuItem();
        this.tsmEditSymbolProperties = new global::System.Windows.Forms.ToolStripMenuItem();
        this.tsmDeleteSymbol = new global::System.Windows.Forms.ToolStripMenuItem();
        this.AddVisioSymbolToolStripMenuItem1 = new global::System.Windows.Forms.ToolStripMenuItem();
        this.ToolStripSeparator4 = new global::System.Windows.Forms.ToolStripSeparator();
        this.TsmCutSymbl = new global::System.Windows.Forms.ToolStripMenuItem();
        this.TsmCopySymbl = new global::System.Windows.Forms.ToolStripMenuItem();
        this.TsmPasteSymbl = new global::System.Windows.Forms.ToolStripMenuItem();
        this.ContextMenuLinkedModels = new global::System.Windows.Forms.ContextMenuStrip(this.components);
        this.tsmLinkExistingModel = new global::System.Windows.Forms.ToolStripMenuItem();
        this.tsmCreateNewModelLink = new global::System.Windows.Forms.ToolStripMenuItem();
        this.ImportModelDataLinkToolStripMenuItem = new global::System.Windows.Forms.ToolStripMenuItem();
        this.ToolStripSeparator5 = new global::System.Windows.Forms.ToolStripSeparator();
        this.tsmCopyAllLink = new global::System.Windows.Forms.ToolStripMenuItem();
        this.tsmPaste = new global::System.Windows.Forms.ToolStripMenuItem();
        this.tsmDeleteLink = new global::System.Windows.Forms.ToolStripMenuItem();
        this.ToolTip1 = new global::System.Windows.Forms.ToolTip(this.components);
        ((global::System.ComponentModel.ISupportInitialize)this.SplitContainerSearchOptions).BeginInit();
        this.SplitContainerSearchOptions.Panel1.SuspendLayout();
        this.SplitContainerSearchOptions.Panel2.SuspendLayout();
        this.SplitContainerSearchOptions.SuspendLayout();
        ((global::System.ComponentModel.ISupportInitialize)this.SplitContainerLinkedModels).BeginInit();
        this.SplitContainerLinkedModels.Panel1.SuspendLayout();
        this.SplitContainerLinkedModels.Panel2.SuspendLayout();
        this.SplitContainerLinkedModels.SuspendLayout();
        ((global::System.ComponentModel.ISupportInitialize)this.dgvLinkedModels).BeginInit();
        this.PanelCompWHeader.SuspendLayout();
        this.tbLinkedModels.SuspendLayout();
        this.Panel7.SuspendLayout();
        this.ToolStrip2.SuspendLayout();
        ((global::System.ComponentModel.ISupportInitialize)this.SplitContnrMain).BeginInit();
        this.SplitContnrMain.Panel1.SuspendLayout();
        this.SplitContnrMain.Panel2.SuspendLayout();
        this.SplitContnrMain.SuspendLayout();
        ((global::System.ComponentModel.ISupportInitialize)this.SplitContnrLibSearch).BeginInit();
        this.SplitContnrLibSearch.Panel1.SuspendLayout();
        this.SplitContnrLibSearch.Panel2.SuspendLayout();
        this.SplitContnrLibSearch.SuspendLayout();
        this.PanelLibrary.SuspendLayout();
        this.tbFolders.SuspendLayout();
        ((global::System.ComponentModel.ISupportInitialize)this.SplitContainerListView).BeginInit();
        this.SplitContainerListView.Panel1.SuspendLayout();
        this.SplitContainerListView.Panel2.SuspendLayout();
        this.SplitContainerListView.SuspendLayout();
        this.PanelListView.SuspendLayout();
        this.PanelManageSymbolNote.SuspendLayout();
        this.Panel1.SuspendLayout();
        this.tbSymols.SuspendLayout();
        this.ContextMenuFolder.SuspendLayout();
        this.ContextMenuSymbols.SuspendLayout();
        this.ContextMenuLinkedModels.SuspendLayout();
        this.SuspendLayout();
        // 
        // SplitContainerSearchOptions
        // 
        resources.ApplyResources(this.SplitContainerSearchOptions, "SplitContainerSearchOptions");
        this.SplitContainerSearchOptions.FixedPanel = global::System.Windows.Forms.FixedPanel.Panel1;
        this.SplitContainerSearchOptions.Name = "SplitContainerSearchOptions";
        // 
        // SplitContainerSearchOptions.Panel1
        // 
        resources.ApplyResources(this.SplitContainerSearchOptions.Panel1, "SplitContainerSearchOptions.Panel1");
        this.SplitContainerSearchOptions.Panel1.BackColor = global::System.Drawing.SystemColors.Control;
        this.SplitContainerSearchOptions.Panel1.Controls.Add(this.Panel3);
        this.SplitContainerSearchOptions.Panel1.Controls.Add(this.Label3);
        this.SplitContainerSearchOptions.Panel1.Controls.Add(this.ExColButtonDisplayProp);
        this.SplitContainerSearchOptions.Panel1.Controls.Add(this.Panel4);
        this.ToolTip1.SetToolTip(this.SplitContainerSearchOptions.Panel1, resources.GetString("SplitContainerSearchOptions.Panel1.ToolTip"));
        // 
        // SplitContainerSearchOptions.Panel2
        // 
        resources.ApplyResources(this.SplitContainerSearchOptions.Panel2, "SplitContainerSearchOptions.Panel2");
        this.SplitContainerSearchOptions.Panel2.BackColor = global::System.Drawing.SystemColors.ButtonFace;
        this.SplitContainerSearchOptions.Panel2.Controls.Add(this.ProgressBarSearch);
        this.SplitContainerSearchOptions.Panel2.Controls.Add(this.butCloseCalender);
        this.SplitContainerSearchOptions.Panel2.Controls.Add(this.MonthCalendar1);
        this.SplitContainerSearchOptions.Panel2.Controls.Add(this.btnSelectDate);
        this.SplitContainerSearchOptions.Panel2.Controls.Add(this.btnClear);
        this.SplitContainerSearchOptions.Panel2.Controls.Add(this.btnSearch);
        this.SplitContainerSearchOptions.Panel2.Controls.Add(this.txtDate);
        this.SplitContainerSearchOptions.Panel2.Controls.Add(this.txtModelDescription);
        this.SplitContainerSearchOptions.Panel2.Controls.Add(this.TxtModelCode);
        this.SplitContainerSearchOptions.Panel2.Controls.Add(this.Label7);
        this.SplitContainerSearchOptions.Panel2.Controls.Add(this.cmbComponentType);
        this.SplitContainerSearchOptions.Panel2.Controls.Add(this.Label6);
        this.SplitContainerSearchOptions.Panel2.Controls.Add(this.Label5);
        this.SplitContainerSearchOptions.Panel2.Controls.Add(this.Label4);
        this.ToolTip1.SetToolTip(this.SplitContainerSearchOptions.Panel2, resources.GetString("SplitContainerSearchOptions.Panel2.ToolTip"));
        this.ToolTip1.SetToolTip(this.SplitContainerSearchOptions, resources.GetString("SplitContainerSearchOptions.ToolTip"));
        // 
        // Panel3
        // 
        resources.ApplyResources(this.Panel3, "Panel3");
        this.Panel3.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
        this.Panel3.Name = "Panel3";
        this.ToolTip1.SetToolTip(this.Panel3, resources.GetString("Panel3.ToolTip"));
        // 
        // Label3
        // 
        resources.ApplyResources(this.Label3, "Label3");
        this.Label3.ForeColor = global::System.Drawing.Color.Blue;
        this.Label3.Name = "Label3";
        this.ToolTip1.SetToolTip(this.Label3, resources.GetString("Label3.ToolTip"));
        // 
        // ExColButtonDisplayProp
        // 
        resources.ApplyResources(this.ExColButtonDisplayProp, "ExColButtonDisplayProp");
        this.ExColButtonDisplayProp.FlatAppearance.BorderSize = 0;
        this.ExColButtonDisplayProp.FlatAppearance.MouseDownBackColor = global::System.Drawing.SystemColors.InactiveBorder;
        this.ExColButtonDisplayProp.FlatAppearance.MouseOverBackColor = global::System.Drawing.SystemColors.InactiveBorder;
        this.ExColButtonDisplayProp.ImageList = this.ImageList1;
        this.ExColButtonDisplayProp.Name = "ExColButtonDisplayProp";
        this.ToolTip1.SetToolTip(this.ExColButtonDisplayProp, resources.GetString("ExColButtonDisplayProp.ToolTip"));
        this.ExColButtonDisplayProp.UseVisualStyleBackColor = true;
        this.ExColButtonDisplayProp.Click += new global::System.EventHandler(this.ExColButtonDisplayProp_Click);
        // 
        // ImageList1
        // 
        this.ImageList1.ColorDepth = global::System.Windows.Forms.ColorDepth.Depth32Bit;
        this.ImageList1.ImageStream = (global::System.Windows.Forms.ImageListStreamer)resources.GetObject("ImageList1.ImageStream");
        this.ImageList1.TransparentColor = global::System.Drawing.Color.Transparent;
        this.ImageList1.Images.SetKeyName(0, "Colapse.ico");
        this.ImageList1.Images.SetKeyName(1, "Expand.ico");
        // 
        // Panel4
        // 
        resources.ApplyResources(this.Panel4, "Panel4");
        this.Panel4.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
        this.Panel4.Name = "Panel4";
        this.ToolTip1.SetToolTip(this.Panel4, resources.GetString("Panel4.ToolTip"));
        // 
        // ProgressBarSearch
        // 
        resources.ApplyResources(this.ProgressBarSearch, "ProgressBarSearch");
        this.ProgressBarSearch.Name = "ProgressBarSearch";
        this.ToolTip1.SetToolTip(this.ProgressBarSearch, resources.GetString("ProgressBarSearch.ToolTip"));
        // 
        // butCloseCalender
        // 
        resources.ApplyResources(this.butCloseCalender, "butCloseCalender");
        this.butCloseCalender.BackColor = global::System.Drawing.SystemColors.Window;
        this.butCloseCalender.FlatAppearance.BorderSize = 0;
        this.butCloseCalender.Name = "butCloseCalender";
        this.butCloseCalender.TabStop = false;
        this.ToolTip1.SetToolTip(this.butCloseCalender, resources.GetString("butCloseCalender.ToolTip"));
        this.butCloseCalender.UseVisualStyleBackColor = false;
        this.butCloseCalender.Click += new global::System.EventHandler(this.butCloseCalender_Click);
        // 
        // MonthCalendar1
        // 
        resources.ApplyResources(this.MonthCalendar1, "MonthCalendar1");
        this.MonthCalendar1.MaxSelectionCount = 31;
        this.MonthCalendar1.MinDate = new global::System.DateTime(2009, 1, 1, 0, 0, 0, 0);
        this.MonthCalendar1.Name = "MonthCalendar1";
        this.MonthCalendar1.ShowTodayCircle = false;
        this.ToolTip1.SetToolTip(this.MonthCalendar1, resources.GetString("MonthCalendar1.ToolTip"));
        this.MonthCalendar1.DateSelected += new global::System.Windows.Forms.DateRangeEventHandler(this.MonthCalendar1_DateSelected);
        // 
        // btnSelectDate
        // 
        resources.ApplyResources(this.btnSelectDate, "btnSelectDate");
        this.btnSelectDate.FlatAppearance.BorderSize = 0;
        this.btnSelectDate.Name = "btnSelectDate";
        this.btnSelectDate.TabStop = false;
        this.ToolTip1.SetToolTip(this.btnSelectDate, resources.GetString("btnSelectDate.ToolTip"));
        this.btnSelectDate.UseVisualStyleBackColor = false;
        this.btnSelectDate.Click += new global::System.EventHandler(this.btnSelectDate_Click);
        // 
        // btnClear
        // 
        resources.ApplyResources(this.btnClear, "btnClear");
        this.btnClear.Name = "btnClear";
        this.ToolTip1.SetToolTip(this.btnClear, resources.GetString("btnClear.ToolTip"));
        this.btnClear.Click += new global::System.EventHandler(this.btnClear_Click);
        // 
        // btnSearch
        // 
        resources.ApplyResources(this.btnSearch, "btnSearch");
        this.btnSearch.Name = "btnSearch";
        this.ToolTip1.SetToolTip(this.btnSearch, resources.GetString("btnSearch.ToolTip"));
        this.btnSearch.Click += new global::System.EventHandler(this.btnSearch_Click);
        // 
        // txtDate
        // 
        this.txtDate.AcceptsReturn = true;
        resources.ApplyResources(this.txtDate, "txtDate");
        this.txtDate.Name = "txtDate";
        this.txtDate.ReadOnly = true;
        this.ToolTip1.SetToolTip(this.txtDate, resources.GetString("txtDate.ToolTip"));
        this.txtDate.TextChanged += new global::System.EventHandler(this.txtDate_TextChanged);
        // 
        // txtModelDescription
        // 
        this.txtModelDescription.AcceptsReturn = true;
        resources.ApplyResources(this.txtModelDescription, "txtModelDescription");
        this.txtModelDescription.Name = "txtModelDescription";
        this.ToolTip1.SetToolTip(this.txtModelDescription, resources.GetString("txtModelDescription.ToolTip"));
        this.txtModelDescription.TextChanged += new global::System.EventHandler(this.TxtModelCode_TextChanged);
        // 
        // TxtModelCode
        // 
        this.TxtModelCode.AcceptsReturn = true;
        resources.ApplyResources(this.TxtModelCode, "TxtModelCode");
        this.TxtModelCode.Name = "TxtModelCode";
        this.ToolTip1.SetToolTip(this.TxtModelCode, resources.GetString("TxtModelCode.ToolTip"));
        this.TxtModelCode.TextChanged += new global::System.EventHandler(this.TxtModelCode_TextChanged);
        // 
        // Label7
        // 
        resources.ApplyResources(this.Label7, "Label7");
        this.Label7.Name = "Label7";
        this.ToolTip1.SetToolTip(this.Label7, resources.GetString("Label7.ToolTip"));
        // 
        // cmbComponentType
        // 
        resources.ApplyResources(this.cmbComponentType, "cmbComponentType");
        this.cmbComponentType.DropDownStyle = global::System.Windows.Forms.ComboBoxStyle.DropDownList;
        this.cmbComponentType.FormattingEnabled = true;
        this.cmbComponentType.Name = "cmbComponentType";
        this.ToolTip1.SetToolTip(this.cmbComponentType, resources.GetString("cmbComponentType.ToolTip"));
        this.cmbComponentType.SelectedIndexChanged += new global::System.EventHandler(this.cmbComponentType_SelectedIndexChanged);
        // 
        // Label6
        // 
        resources.ApplyResources(this.Label6, "Label6");
        this.Label6.Name = "Label6";
        this.ToolTip1.SetToolTip(this.Label6, resources.GetString("Label6.ToolTip"));
        // 
        // Label5
        // 
        resources.ApplyResources(this.Label5, "Label5");
        this.Label5.Name = "Label5";
        this.ToolTip1.SetToolTip(this.Label5, resources.GetString("Label5.ToolTip"));
        // 
        // Label4
        // 
        resources.ApplyResources(this.Label4, "Label4");
        this.Label4.Name = "Label4";
        this.ToolTip1.SetToolTip(this.Label4, resources.GetString("Label4.ToolTip"));
        // 
        // SplitContainerLinkedModels
        // 
        resources.ApplyResources(this.SplitContainerLinkedModels, "SplitContainerLinkedModels");
        this.SplitContainerLinkedModels.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
        this.SplitContainerLinkedModels.FixedPanel = global::System.Windows.Forms.FixedPanel.Panel1;
        this.SplitContainerLinkedModels.Name = "SplitContainerLinkedModels";
        // 
        // SplitContainerLinkedModels.Panel1
        // 
        resources.ApplyResources(this.SplitContainerLinkedModels.Panel1, "SplitContainerLinkedModels.Panel1");
        this.SplitContainerLinkedModels.Panel1.Controls.Add(this.lblResultStatus);
        this.SplitContainerLinkedModels.Panel1.Controls.Add(this.dgvLinkedModels);
        this.SplitContainerLinkedModels.Panel1.Controls.Add(this.PanelCompWHeader);
        this.ToolTip1.SetToolTip(this.SplitContainerLinkedModels.Panel1, resources.GetString("SplitContainerLinkedModels.Panel1.ToolTip"));
        // 
        // SplitContainerLinkedModels.Panel2
        // 
        resources.ApplyResources(this.SplitContainerLinkedModels.Panel2, "SplitContainerLinkedModels.Panel2");
        this.SplitContainerLinkedModels.Panel2.Controls.Add(this.EditModelProperties1);
        this.SplitContainerLinkedModels.Panel2.Controls.Add(this.Panel7);
        this.ToolTip1.SetToolTip(this.SplitContainerLinkedModels.Panel2, resources.GetString("SplitContainerLinkedModels.Panel2.ToolTip"));
        this.ToolTip1.SetToolTip(this.SplitContainerLinkedModels, resources.GetString("SplitContainerLinkedModels.ToolTip"));
        // 
        // lblResultStatus
        // 
        resources.ApplyResources(this.lblResultStatus, "lblResultStatus");
        this.lblResultStatus.BackColor = global::System.Drawing.SystemColors.Window;
        this.lblResultStatus.ForeColor = global::System.Drawing.SystemColors.Highlight;
        this.lblResultStatus.Name = "lblResultStatus";
        this.ToolTip1.SetToolTip(this.lblResultStatus, resources.GetString("lblResultStatus.ToolTip"));
        this.lblResultStatus.MouseUp += new global::System.Windows.Forms.MouseEventHandler(this.lblResultStatus_MouseUp);
        // 
        // dgvLinkedModels
        // 
        resources.ApplyResources(this.dgvLinkedModels, "dgvLinkedModels");
        this.dgvLinkedModels.AllowUserToAddRows = false;
        this.dgvLinkedModels.AllowUserToDeleteRows = false;
        this.dgvLinkedModels.AllowUserToOrderColumns = true;
        this.dgvLinkedModels.AllowUserToResizeRows = false;
        this.dgvLinkedModels.BackgroundColor = global::System.Drawing.SystemColors.Window;
        this.dgvLinkedModels.BorderStyle = global::System.Windows.Forms.BorderStyle.None;
        this.dgvLinkedModels.ColumnHeadersHeightSizeMode = global::System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
        this.dgvLinkedModels.ColumnHeadersVisible = false;
        this.dgvLinkedModels.EditMode = global::System.Windows.Forms.DataGridViewEditMode.EditProgrammatically;
        this.dgvLinkedModels.MultiSelect = false;
        this.dgvLinkedModels.Name = "dgvLinkedModels";
        this.dgvLinkedModels.RowHeadersVisible = false;
        this.dgvLinkedModels.SelectionMode = global::System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
        this.ToolTip1.SetToolTip(this.dgvLinkedModels, resources.GetString("dgvLinkedModels.ToolTip"));
        this.dgvLinkedModels.DataSourceChanged += new global::System.EventHandler(this.dgvLinkedModels_DataSourceChanged);
        this.dgvLinkedModels.RowLeave += new global::System.Windows.Forms.DataGridViewCellEventHandler(this.dgvLinkedModels_RowLeave);
        this.dgvLinkedModels.SelectionChanged += new global::System.EventHandler(this.dgvLinkedModels_SelectionChanged);
        this.dgvLinkedModels.MouseUp += new global::System.Windows.Forms.MouseEventHandler(this.dgvLinkedModels_MouseUp);
        // 
        // PanelCompWHeader
        // 
        resources.ApplyResources(this.PanelCompWHeader, "PanelCompWHeader");
        this.PanelCompWHeader.BackColor = global::System.Drawing.SystemColors.Control;
        this.PanelCompWHeader.Controls.Add(this.tbLinkedModels);
        this.PanelCompWHeader.Controls.Add(this.LabelInsertTo);
        this.PanelCompWHeader.Controls.Add(this.Panel2);
        this.PanelCompWHeader.Name = "PanelCompWHeader";
        this.ToolTip1.SetToolTip(this.PanelCompWHeader, resources.GetString("PanelCompWHeader.ToolTip"));
        // 
        // tbLinkedModels
        // 
        resources.ApplyResources(this.tbLinkedModels, "tbLinkedModels");
        this.tbLinkedModels.Items.AddRange(new global::System.Windows.Forms.ToolStripItem[] { this.tsbLinkModel, this.tsbDeleteLink, this.ToolStripButton1 });
        this.tbLinkedModels.LayoutStyle = global::System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow;
        this.tbLinkedModels.Name = "tbLinkedModels";
        this.tbLinkedModels.RenderMode = global::System.Windows.Forms.ToolStripRenderMode.System;
        this.ToolTip1.SetToolTip(this.tbLinkedModels, resources.GetString("tbLinkedModels.ToolTip"));
        // 
        // tsbLinkModel
        // 
        resources.ApplyResources(this.tsbLinkModel, "tsbLinkModel");
        this.tsbLinkModel.DropDownItems.AddRange(new global::System.Windows.Forms.ToolStripItem[] { this.LinkAnExistingModeldropdwn, this.tsbCreateNewModelAndLink, this.ImportModelDataLinkToolStripMenuItem1 });
        this.tsbLinkModel.Name = "tsbLinkModel";
        this.tsbLinkModel.ButtonClick += new global::System.EventHandler(this.tsbLinksModel_ButtonClick);
        // 
        // LinkAnExistingModeldropdwn
        // 
        resources.ApplyResources(this.LinkAnExistingModeldropdwn, "LinkAnExistingModeldropdwn");
        this.LinkAnExistingModeldropdwn.Name = "LinkAnExistingModeldropdwn";
        this.LinkAnExistingModeldropdwn.Click += new global::System.EventHandler(this.tsbLinksModel_ButtonClick);
        // 
        // tsbCreateNewModelAndLink
        // 
        resources.ApplyResources(this.tsbCreateNewModelAndLink, "tsbCreateNewModelAndLink");
        this.tsbCreateNewModelAndLink.Name = "tsbCreateNewModelAndLink";
        this.tsbCreateNewModelAndLink.Click += new global::System.EventHandler(this.tsbCreateNewModelAndLink_Click);
        // 
        // ImportModelDataLinkToolStripMenuItem1
        // 
        resources.ApplyResources(this.ImportModelDataLinkToolStripMenuItem1, "ImportModelDataLinkToolStripMenuItem1");
        this.ImportModelDataLinkToolStripMenuItem1.Name = "ImportModelDataLinkToolStripMenuItem1";
        this.ImportModelDataLinkToolStripMenuItem1.Click += new global::System.EventHandler(this.ImportModelDataLinkToolStripMenuItem_Click);
        // 
        // tsbDeleteLink
        // 
        resources.ApplyResources(this.tsbDeleteLink, "tsbDeleteLink");
        this.tsbDeleteLink.DisplayStyle = global::System.Windows.Forms.ToolStripItemDisplayStyle.Image;
        this.tsbDeleteLink.Name = "tsbDeleteLink";
        this.tsbDeleteLink.Click += new global::System.EventHandler(this.tsbDeleteLink_Click);
        // 
        // ToolStripButton1
        // 
        resources.ApplyResources(this.ToolStripButton1, "ToolStripButton1");
        this.ToolStripButton1.DisplayStyle = global::System.Windows.Forms.ToolStripItemDisplayStyle.Image;
        this.ToolStripButton1.Name = "ToolStripButton1";
        this.ToolStripButton1.Click += new global::System.EventHandler(this.ToolStripButton1_Click);
        // 
        // LabelInsertTo
        // 
        resources.ApplyResources(this.LabelInsertTo, "LabelInsertTo");
        this.LabelInsertTo.ForeColor = global::System.Drawing.Color.Blue;
        this.LabelInsertTo.Name = "LabelInsertTo";
        this.ToolTip1.SetToolTip(this.LabelInsertTo, resources.GetString("LabelInsertTo.ToolTip"));
        // 
        // Panel2
        // 
        resources.ApplyResources(this.Panel2, "Panel2");
        this.Panel2.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
        this.Panel2.Name = "Panel2";
        this.ToolTip1.SetToolTip(this.Panel2, resources.GetString("Panel2.ToolTip"));
        // 
        // EditModelProperties1
        // 
        resources.ApplyResources(this.EditModelProperties1, "EditModelProperties1");
        this.EditModelProperties1.AccessoriesGridVisible = true;
        this.EditModelProperties1.Name = "EditModelProperties1";
        this.ToolTip1.SetToolTip(this.EditModelProperties1, resources.GetString("EditModelProperties1.ToolTip"));
        this.EditModelProperties1.TypeGridVisible = false;
        // 
        // Panel7
        // 
        resources.ApplyResources(this.Panel7, "Panel7");
        this.Panel7.BackColor = global::System.Drawing.SystemColors.Control;
        this.Panel7.Controls.Add(this.Label2);
        this.Panel7.Controls.Add(this.ToolStrip2);
        this.Panel7.Controls.Add(this.Panel8);
        this.Panel7.Name = "Panel7";
        this.ToolTip1.SetToolTip(this.Panel7, resources.GetString("Panel7.ToolTip"));
        // 
        // Label2
        // 
        resources.ApplyResources(this.Label2, "Label2");
        this.Label2.ForeColor = global::System.Drawing.Color.Blue;
        this.Label2.Name = "Label2";
        this.ToolTip1.SetToolTip(this.Label2, resources.GetString("Label2.ToolTip"));
        // 
        // ToolStrip2
        // 
        resources.ApplyResources(this.ToolStrip2, "ToolStrip2");
        this.ToolStrip2.ImageScalingSize = new global::System.Drawing.Size(28, 28);
        this.ToolStrip2.Items.AddRange(new global::System.Windows.Forms.ToolStripItem[] { this.tbsSaveData });
        this.ToolStrip2.LayoutStyle = global::System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow;
        this.ToolStrip2.Name = "ToolStrip2";
        this.ToolStrip2.RenderMode = global::System.Windows.Forms.ToolStripRenderMode.System;
        this.ToolTip1.SetToolTip(this.ToolStrip2, resources.GetString("ToolStrip2.ToolTip"));
        // 
        // tbsSaveData
        // 
        resources.ApplyResources(this.tbsSaveData, "tbsSaveData");
        this.tbsSaveData.DropDownItems.AddRange(new global::System.Windows.Forms.ToolStripItem[] { this.tbsSaveDataDropDown, this.tbsSaveAsNewModel });
        this.tbsSaveData.Name = "tbsSaveData";
        this.tbsSaveData.ButtonClick += new global::System.EventHandler(this.tbsSaveData_ButtonClick);
        // 
        // tbsSaveDataDropDown
        // 
        resources.ApplyResources(this.tbsSaveDataDropDown, "tbsSaveDataDropDown");
        this.tbsSaveDataDropDown.Name = "tbsSaveDataDropDown";
        this.tbsSaveDataDropDown.Click += new global::System.EventHandler(this.tbsSaveDataDropDown_Click);
        // 
        // tbsSaveAsNewModel
        // 
        resources.ApplyResources(this.tbsSaveAsNewModel, "tbsSaveAsNewModel");
        this.tbsSaveAsNewModel.Name = "tbsSaveAsNewModel";
        this.tbsSaveAsNewModel.Click += new global::System.EventHandler(this.tbsSaveAsNewModel_Click);
        // 
        // Panel8
        // 
        resources.ApplyResources(this.Panel8, "Panel8");
        this.Panel8.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
        this.Panel8.Name = "Panel8";
        this.ToolTip1.SetToolTip(this.Panel8, resources.GetString("Panel8.ToolTip"));
        // 
        // SplitContnrMain
        // 
        resources.ApplyResources(this.SplitContnrMain, "SplitContnrMain");
        this.SplitContnrMain.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
        this.SplitContnrMain.FixedPanel = global::System.Windows.Forms.FixedPanel.Panel1;
        this.SplitContnrMain.Name = "SplitContnrMain";
        // 
        // SplitContnrMain.Panel1
        // 
        resources.ApplyResources(this.SplitContnrMain.Panel1, "SplitContnrMain.Panel1");
        this.SplitContnrMain.Panel1.Controls.Add(this.SplitContnrLibSearch);
        this.SplitContnrMain.Panel1.Controls.Add(this.PanelLibrary);
        this.ToolTip1.SetToolTip(this.SplitContnrMain.Panel1, resources.GetString("SplitContnrMain.Panel1.ToolTip"));
        // 
        // SplitContnrMain.Panel2
        // 
        resources.ApplyResources(this.SplitContnrMain.Panel2, "SplitContnrMain.Panel2");
        this.SplitContnrMain.Panel2.Controls.Add(this.SplitContainerListView);
        this.ToolTip1.SetToolTip(this.SplitContnrMain.Panel2, resources.GetString("SplitContnrMain.Panel2.ToolTip"));
        this.ToolTip1.SetToolTip(this.SplitContnrMain, resources.GetString("SplitContnrMain.ToolTip"));
        this.SplitContnrMain.Leave += new global::System.EventHandler(this.SplitContnrMain_Leave);
        // 
        // SplitContnrLibSearch
        // 
        resources.ApplyResources(this.SplitContnrLibSearch, "SplitContnrLibSearch");
        this.SplitContnrLibSearch.BackColor = global::System.Drawing.SystemColors.Window;
        this.SplitContnrLibSearch.FixedPanel = global::System.Windows.Forms.FixedPanel.Panel2;
        this.SplitContnrLibSearch.Name = "SplitContnrLibSearch";
        // 
        // SplitContnrLibSearch.Panel1
        // 
        resources.ApplyResources(this.SplitContnrLibSearch.Panel1, "SplitContnrLibSearch.Panel1");
        this.SplitContnrLibSearch.Panel1.Controls.Add(this.TreeViewHyDwExplorer);
        this.ToolTip1.SetToolTip(this.SplitContnrLibSearch.Panel1, resources.GetString("SplitContnrLibSearch.Panel1.ToolTip"));
        // 
        // SplitContnrLibSearch.Panel2
        // 
        resources.ApplyResources(this.SplitContnrLibSearch.Panel2, "SplitContnrLibSearch.Panel2");
        this.SplitContnrLibSearch.Panel2.Controls.Add(this.SplitContainerSearchOptions);
        this.ToolTip1.SetToolTip(this.SplitContnrLibSearch.Panel2, resources.GetString("SplitContnrLibSearch.Panel2.ToolTip"));
        this.ToolTip1.SetToolTip(this.SplitContnrLibSearch, resources.GetString("SplitContnrLibSearch.ToolTip"));
        // 
        // TreeViewHyDwExplorer
        // 
        resources.ApplyResources(this.TreeViewHyDwExplorer, "TreeViewHyDwExplorer");
        this.TreeViewHyDwExplorer.AllowDrop = true;
        this.TreeViewHyDwExplorer.BorderStyle = global::System.Windows.Forms.BorderStyle.None;
        this.TreeViewHyDwExplorer.DrawMode = global::System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll;
        this.TreeViewHyDwExplorer.FullRowSelect = true;
        this.TreeViewHyDwExplorer.HideSelection = false;
        this.TreeViewHyDwExplorer.ItemHeight = 19;
        this.TreeViewHyDwExplorer.Name = "TreeViewHyDwExplorer";
        this.TreeViewHyDwExplorer.ShowLines = false;
        this.TreeViewHyDwExplorer.ShowRootLines = false;
        this.ToolTip1.SetToolTip(this.TreeViewHyDwExplorer, resources.GetString("TreeViewHyDwExplorer.ToolTip"));
        this.TreeViewHyDwExplorer.DrawNode += new global::System.Windows.Forms.DrawTreeNodeEventHandler(this.TreeViewHyDwExplorer_DrawNode);
        this.TreeViewHyDwExplorer.ItemDrag += new global::System.Windows.Forms.ItemDragEventHandler(this.TreeViewHyDwExplorer_ItemDrag);
        this.TreeViewHyDwExplorer.BeforeSelect += new global::System.Windows.Forms.TreeViewCancelEventHandler(this.TreeViewHyDwExplorer_BeforeSelect);
        this.TreeViewHyDwExplorer.AfterSelect += new global::System.Windows.Forms.TreeViewEventHandler(this.TreeViewHyDwExplorer_AfterSelect);
        this.TreeViewHyDwExplorer.NodeMouseClick += new global::System.Windows.Forms.TreeNodeMouseClickEventHandler(this.TreeViewHyDwExplorer_NodeMouseClick);
        this.TreeViewHyDwExplorer.DragDrop += new global::System.Windows.Forms.DragEventHandler(this.TreeViewHyDwExplorer_DragDrop);
        this.TreeViewHyDwExplorer.DragEnter += new global::System.Windows.Forms.DragEventHandler(this.TreeViewHyDwExplorer_DragEnter);
        this.TreeViewHyDwExplorer.DragOver += new global::System.Windows.Forms.DragEventHandler(this.TreeViewHyDwExplorer_DragOver);
        this.TreeViewHyDwExplorer.DragLeave += new global::System.EventHandler(this.TreeViewHyDwExplorer_DragLeave);
        this.TreeViewHyDwExplorer.MouseDown += new global::System.Windows.Forms.MouseEventHandler(this.TreeViewHyDwExplorer_Mousedown);
        this.TreeViewHyDwExplorer.MouseUp += new global::System.Windows.Forms.MouseEventHandler(this.TreeViewHyDwExplorer_MouseUp);
        this.TreeViewHyDwExplorer.MouseMove += new global::System.Windows.Forms.MouseEventHandler(this.TreeViewHyDwExplorer_MouseMove);
        // 
        // PanelLibrary
        // 
        resources.ApplyResources(this.PanelLibrary, "PanelLibrary");
        this.PanelLibrary.Controls.Add(this.butManageLibrary);
        this.PanelLibrary.Controls.Add(this.cmboLibrary);
        this.PanelLibrary.Controls.Add(this.tbFolders);
        this.PanelLibrary.Controls.Add(this.Panel5);
        this.PanelLibrary.Name = "PanelLibrary";
        this.ToolTip1.SetToolTip(this.PanelLibrary, resources.GetString("PanelLibrary.ToolTip"));
        // 
        // butManageLibrary
        // 
        resources.ApplyResources(this.butManageLibrary, "butManageLibrary");
        this.butManageLibrary.Name = "butManageLibrary";
        this.butManageLibrary.TabStop = false;
        this.ToolTip1.SetToolTip(this.butManageLibrary, resources.GetString("butManageLibrary.ToolTip"));
        this.butManageLibrary.UseVisualStyleBackColor = false;
        this.butManageLibrary.Click += new global::System.EventHandler(this.butManageLibrary_Click);
        // 
        // cmboLibrary
        // 
        resources.ApplyResources(this.cmboLibrary, "cmboLibrary");
        this.cmboLibrary.BackColor = global::System.Drawing.SystemColors.Control;
        this.cmboLibrary.DropDownStyle = global::System.Windows.Forms.ComboBoxStyle.DropDownList;
        this.cmboLibrary.FormattingEnabled = true;
        this.cmboLibrary.Name = "cmboLibrary";
        this.cmboLibrary.TabStop = false;
        this.ToolTip1.SetToolTip(this.cmboLibrary, resources.GetString("cmboLibrary.ToolTip"));
        this.cmboLibrary.SelectedIndexChanged += new global::System.EventHandler(this.cmboLibrary_SelectedIndexChanged);
        // 
        // tbFolders
        // 
        resources.ApplyResources(this.tbFolders, "tbFolders");
        this.tbFolders.Items.AddRange(new global::System.Windows.Forms.ToolStripItem[] { this.tsbMoveUp, this.tsbMoveDown, this.tsbCreateNewFolder, this.tsbRenameFolder, this.tsbDeleteFolder });
        this.tbFolders.LayoutStyle = global::System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow;
        this.tbFolders.Name = "tbFolders";
        this.tbFolders.RenderMode = global::System.Windows.Forms.ToolStripRenderMode.System;
        this.ToolTip1.SetToolTip(this.tbFolders, resources.GetString("tbFolders.ToolTip"));
        // 
        // tsbMoveUp
        // 
        resources.ApplyResources(this.tsbMoveUp, "tsbMoveUp");
        this.tsbMoveUp.DisplayStyle = global::System.Windows.Forms.ToolStripItemDisplayStyle.Image;
        this.tsbMoveUp.Margin = new global::System.Windows.Forms.Padding(0, 1, -7, 2);
        this.tsbMoveUp.Name = "tsbMoveUp";
        this.tsbMoveUp.Click += new global::System.EventHandler(this.tsmMoveUp_Click);
        // 
        // tsbMoveDown
        // 
        resources.ApplyResources(this.tsbMoveDown, "tsbMoveDown");
        this.tsbMoveDown.DisplayStyle = global::System.Windows.Forms.ToolStripItemDisplayStyle.Image;
        this.tsbMoveDown.Margin = new global::System.Windows.Forms.Padding(0, 1, -2, 2);
        this.tsbMoveDown.Name = "tsbMoveDown";
        this.tsbMoveDown.Click += new global::System.EventHandler(this.tsmMoveDown_Click);
        // 
        // tsbCreateNewFolder
        // 
        resources.ApplyResources(this.tsbCreateNewFolder, "tsbCreateNewFolder");
        this.tsbCreateNewFolder.DisplayStyle = global::System.Windows.Forms.ToolStripItemDisplayStyle.Image;
        this.tsbCreateNewFolder.Margin = new global::System.Windows.Forms.Padding(0, 1, -3, 2);
        this.tsbCreateNewFolder.Name = "tsbCreateNewFolder";
        this.tsbCreateNewFolder.Click += new global::System.EventHandler(this.CreateNewFolder);
        // 
        // tsbRenameFolder
        // 
        resources.ApplyResources(this.tsbRenameFolder, "tsbRenameFolder");
        this.tsbRenameFolder.DisplayStyle = global::System.Windows.Forms.ToolStripItemDisplayStyle.Image;
        this.tsbRenameFolder.Margin = new global::System.Windows.Forms.Padding(0, 1, -2, 2);
        this.tsbRenameFolder.Name = "tsbRenameFolder";
        this.tsbRenameFolder.Click += new global::System.EventHandler(this.RenameFolder);
        // 
        // tsbDeleteFolder
        // 
        resources.ApplyResources(this.tsbDeleteFolder, "tsbDeleteFolder");
        this.tsbDeleteFolder.DisplayStyle = global::System.Windows.Forms.ToolStripItemDisplayStyle.Image;
        this.tsbDeleteFolder.Name = "tsbDeleteFolder";
        this.tsbDeleteFolder.Click += new global::System.EventHandler(this.tsbDeleteFolder_Click);
        // 
        // Panel5
        // 
        resources.ApplyResources(this.Panel5, "Panel5");
        this.Panel5.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
        this.Panel5.Name = "Panel5";
        this.ToolTip1.SetToolTip(this.Panel5, resources.GetString("Panel5.ToolTip"));
        // 
        // SplitContainerListView
        // 
        resources.ApplyResources(this.SplitContainerListView, "SplitContainerListView");
        this.SplitContainerListView.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
        this.SplitContainerListView.FixedPanel = global::System.Windows.Forms.FixedPanel.Panel2;
        this.SplitContainerListView.Name = "SplitContainerListView";
        // 
        // SplitContainerListView.Panel1
        // 
        resources.ApplyResources(this.SplitContainerListView.Panel1, "SplitContainerListView.Panel1");
        this.SplitContainerListView.Panel1.Controls.Add(this.PanelListView);
        this.ToolTip1.SetToolTip(this.SplitContainerListView.Panel1, resources.GetString("SplitContainerListView.Panel1.ToolTip"));
        // 
        // SplitContainerListView.Panel2
        // 
        resources.ApplyResources(this.SplitContainerListView.Panel2, "SplitContainerListView.Panel2");
        this.SplitContainerListView.Panel2.Controls.Add(this.SplitContainerLinkedModels);
        this.ToolTip1.SetToolTip(this.SplitContainerListView.Panel2, resources.GetString("SplitContainerListView.Panel2.ToolTip"));
        this.ToolTip1.SetToolTip(this.SplitContainerListView, resources.GetString("SplitContainerListView.ToolTip"));
        // 
        // PanelListView
        // 
        resources.ApplyResources(this.PanelListView, "PanelListView");
        this.PanelListView.Controls.Add(this.ListViewHyDwExplorer);
        this.PanelListView.Controls.Add(this.PanelManageSymbolNote);
        this.PanelListView.Controls.Add(this.Panel1);
        this.PanelListView.Name = "PanelListView";
        this.ToolTip1.SetToolTip(this.PanelListView, resources.GetString("PanelListView.ToolTip"));
        // 
        // ListViewHyDwExplorer
        // 
        resources.ApplyResources(this.ListViewHyDwExplorer, "ListViewHyDwExplorer");
        this.ListViewHyDwExplorer.Activation = global::System.Windows.Forms.ItemActivation.OneClick;
        this.ListViewHyDwExplorer.AllowDrop = true;
        this.ListViewHyDwExplorer.BackColor = global::System.Drawing.SystemColors.Window;
        this.ListViewHyDwExplorer.BorderStyle = global::System.Windows.Forms.BorderStyle.None;
        this.ListViewHyDwExplorer.ForeColor = global::System.Drawing.SystemColors.ControlText;
        this.ListViewHyDwExplorer.FullRowSelect = true;
        this.ListViewHyDwExplorer.LabelEdit = true;
        this.ListViewHyDwExplorer.MultiSelect = false;
        this.ListViewHyDwExplorer.Name = "ListViewHyDwExplorer";
        this.ListViewHyDwExplorer.ShowItemToolTips = true;
        this.ListViewHyDwExplorer.TileSize = new global::System.Drawing.Size(1, 1);
        this.ToolTip1.SetToolTip(this.ListViewHyDwExplorer, resources.GetString("ListViewHyDwExplorer.ToolTip"));
        this.ListViewHyDwExplorer.UseCompatibleStateImageBehavior = false;
        this.ListViewHyDwExplorer.ItemDrag += new global::System.Windows.Forms.ItemDragEventHandler(this.ListViewHyDwExplorer_ItemDrag);
        this.ListViewHyDwExplorer.SelectedIndexChanged += new global::System.EventHandler(this.ListViewHyDwExplorer_SelectedIndexChanged);
        this.ListViewHyDwExplorer.Click += new global::System.EventHandler(this.ListViewHyDwExplorer_Click);
        this.ListViewHyDwExplorer.DragDrop += new global::System.Windows.Forms.DragEventHandler(this.ListViewHyDwExplorer_DragDrop);
        this.ListViewHyDwExplorer.DragEnter += new global::System.Windows.Forms.DragEventHandler(this.ListViewHyDwExplorer_DragEnter);
        this.ListViewHyDwExplorer.DragOver += new global::System.Windows.Forms.DragEventHandler(this.ListViewHyDwExplorer_DragOver);
        this.ListViewHyDwExplorer.KeyDown += new global::System.Windows.Forms.KeyEventHandler(this.ListViewHyDwExplorer_KeyDown);
        this.ListViewHyDwExplorer.KeyUp += new global::System.Windows.Forms.KeyEventHandler(this.ListViewHyDwExplorer_KeyUp);
        this.ListViewHyDwExplorer.MouseUp += new global::System.Windows.Forms.MouseEventHandler(this.ListViewHyDwExplorer_MouseUp);
        // 
        // PanelManageSymbolNote
        // 
        resources.ApplyResources(this.PanelManageSymbolNote, "PanelManageSymbolNote");
        this.PanelManageSymbolNote.BackColor = global::System.Drawing.SystemColors.InactiveBorder;
        this.PanelManageSymbolNote.Controls.Add(this.Panel9);
        this.PanelManageSymbolNote.Controls.Add(this.lblVersionSupportNote);
        this.PanelManageSymbolNote.Name = "PanelManageSymbolNote";
        this.ToolTip1.SetToolTip(this.PanelManageSymbolNote, resources.GetString("PanelManageSymbolNote.ToolTip"));
        // 
        // Panel9
        // 
        resources.ApplyResources(this.Panel9, "Panel9");
        this.Panel9.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
        this.Panel9.Name = "Panel9";
        this.ToolTip1.SetToolTip(this.Panel9, resources.GetString("Panel9.ToolTip"));
        // 
        // lblVersionSupportNote
        // 
        resources.ApplyResources(this.lblVersionSupportNote, "lblVersionSupportNote");
        this.lblVersionSupportNote.AutoEllipsis = true;
        this.lblVersionSupportNote.ForeColor = global::System.Drawing.Color.DarkRed;
        this.lblVersionSupportNote.Name = "lblVersionSupportNote";
        this.ToolTip1.SetToolTip(this.lblVersionSupportNote, resources.GetString("lblVersionSupportNote.ToolTip"));
        // 
        // Panel1
        // 
        resources.ApplyResources(this.Panel1, "Panel1");
        this.Panel1.BackColor = global::System.Drawing.SystemColors.Control;
        this.Panel1.Controls.Add(this.tbSymols);
        this.Panel1.Controls.Add(this.Label1);
        this.Panel1.Controls.Add(this.Panel6);
        this.Panel1.Name = "Panel1";
        this.ToolTip1.SetToolTip(this.Panel1, resources.GetString("Panel1.ToolTip"));
        // 
        // tbSymols
        // 
        resources.ApplyResources(this.tbSymols, "tbSymols");
        this.tbSymols.Items.AddRange(new global::System.Windows.Forms.ToolStripItem[] { this.tsImportSymbol, this.tsbAddNewSymbol, this.ToolStripSeparator2, this.tsbEditSymbolProp, this.ToolStripSeparator3, this.tsbDeleteSymbol });
        this.tbSymols.LayoutStyle = global::System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow;
        this.tbSymols.Name = "tbSymols";
        this.tbSymols.RenderMode = global::System.Windows.Forms.ToolStripRenderMode.System;
        this.ToolTip1.SetToolTip(this.tbSymols, resources.GetString("tbSymols.ToolTip"));
        // 
        // tsImportSymbol
        // 
        resources.ApplyResources(this.tsImportSymbol, "tsImportSymbol");
        this.tsImportSymbol.Name = "tsImportSymbol";
        this.tsImportSymbol.Click += new global::System.EventHandler(this.tsmImportSymbol_Click);
        // 
        // tsbAddNewSymbol
        // 
        resources.ApplyResources(this.tsbAddNewSymbol, "tsbAddNewSymbol");
        this.tsbAddNewSymbol.DropDownItems.AddRange(new global::System.Windows.Forms.ToolStripItem[] { this.AddNewSymbolDrpDwn, this.tsbBuildNewSymbol, this.tsbImportSymbol, this.tsbConfigureDCValve });
        this.tsbAddNewSymbol.Name = "tsbAddNewSymbol";
        this.tsbAddNewSymbol.ButtonClick += new global::System.EventHandler(this.tsbAddNewSymbol_ButtonClick);
        // 
        // AddNewSymbolDrpDwn
        // 
        resources.ApplyResources(this.AddNewSymbolDrpDwn, "AddNewSymbolDrpDwn");
        this.AddNewSymbolDrpDwn.Name = "AddNewSymbolDrpDwn";
        this.AddNewSymbolDrpDwn.Click += new global::System.EventHandler(this.tsbAddNewSymbol_ButtonClick);
        // 
        // tsbBuildNewSymbol
        // 
        resources.ApplyResources(this.tsbBuildNewSymbol, "tsbBuildNewSymbol");
        this.tsbBuildNewSymbol.Name = "tsbBuildNewSymbol";
        this.tsbBuildNewSymbol.Click += new global::System.EventHandler(this.tsbBuildNewSymbol_Click);
        // 
        // tsbImportSymbol
        // 
        resources.ApplyResources(this.tsbImportSymbol, "tsbImportSymbol");
        this.tsbImportSymbol.Name = "tsbImportSymbol";
        this.tsbImportSymbol.Click += new global::System.EventHandler(this.tsmImportSymbol_Click);
        // 
        // tsbConfigureDCValve
        // 
        resources.ApplyResources(this.tsbConfigureDCValve, "tsbConfigureDCValve");
        this.tsbConfigureDCValve.Name = "tsbConfigureDCValve";
        // 
        // ToolStripSeparator2
        // 
        resources.ApplyResources(this.ToolStripSeparator2, "ToolStripSeparator2");
        this.ToolStripSeparator2.Name = "ToolStripSeparator2";
        // 
        // tsbEditSymbolProp
        // 
        resources.ApplyResources(this.tsbEditSymbolProp, "tsbEditSymbolProp");
        this.tsbEditSymbolProp.Name = "tsbEditSymbolProp";
        this.tsbEditSymbolProp.Click += new global::System.EventHandler(this.tsbEditSymbolProp_Click);
        // 
        // ToolStripSeparator3
        // 
        resources.ApplyResources(this.ToolStripSeparator3, "ToolStripSeparator3");
        this.ToolStripSeparator3.Name = "ToolStripSeparator3";
        // 
        // tsbDeleteSymbol
        // 
        resources.ApplyResources(this.tsbDeleteSymbol, "tsbDeleteSymbol");
        this.tsbDeleteSymbol.DisplayStyle = global::System.Windows.Forms.ToolStripItemDisplayStyle.Image;
        this.tsbDeleteSymbol.Name = "tsbDeleteSymbol";
        this.tsbDeleteSymbol.Click += new global::System.EventHandler(this.tsbDeleteSymbol_Click);
        // 
        // Label1
        // 
        resources.ApplyResources(this.Label1, "Label1");
        this.Label1.ForeColor = global::System.Drawing.Color.Blue;
        this.Label1.Name = "Label1";
        this.ToolTip1.SetToolTip(this.Label1, resources.GetString("Label1.ToolTip"));
        // 
        // Panel6
        // 
        resources.ApplyResources(this.Panel6, "Panel6");
        this.Panel6.BorderStyle = global::System.Windows.Forms.BorderStyle.FixedSingle;
        this.Panel6.Name = "Panel6";
        this.ToolTip1.SetToolTip(this.Panel6, resources.GetString("Panel6.ToolTip"));
        // 
        // ImageList2
        // 
        this.ImageList2.ColorDepth = global::System.Windows.Forms.ColorDepth.Depth8Bit;
        this.ImageList2.ImageStream = (global::System.Windows.Forms.ImageListStreamer)resources.GetObject("ImageList2.ImageStream");
        this.ImageList2.TransparentColor = global::System.Drawing.Color.Transparent;
        this.ImageList2.Images.SetKeyName(0, "Folder.gif");
        this.ImageList2.Images.SetKeyName(1, "openfolder.gif");
        this.ImageList2.Images.SetKeyName(2, "InsertToFolder.bmp");
        // 
        // ContextMenuFolder
        // 
        resources.ApplyResources(this.ContextMenuFolder, "ContextMenuFolder");
        this.ContextMenuFolder.ImageScalingSize = new global::System.Drawing.Size(28, 28);
        this.ContextMenuFolder.Items.AddRange(new global::System.Windows.Forms.ToolStripItem[] { this.tsmAddNewFolder, this.tsmRenameFolder, this.tsmDeleteFolder, this.ToolStripSeparator6, this.tsmEditComponentType, this.ToolStripSeparator7, this.tsmMoveUp, this.tsmMoveDown });
        this.ContextMenuFolder.Name = "ContextMenuFolder";
        this.ToolTip1.SetToolTip(this.ContextMenuFolder, resources.GetString("ContextMenuFolder.ToolTip"));
        // 
        // tsmAddNewFolder
        // 
        resources.ApplyResources(this.tsmAddNewFolder, "tsmAddNewFolder");
        this.tsmAddNewFolder.Name = "tsmAddNewFolder";
        this.tsmAddNewFolder.Click += new global::System.EventHandler(this.CreateNewFolder);
        // 
        // tsmRenameFolder
        // 
        resources.ApplyResources(this.tsmRenameFolder, "tsmRenameFolder");
        this.tsmRenameFolder.Name = "tsmRenameFolder";
        this.tsmRenameFolder.Click += new global::System.EventHandler(this.RenameFolder);
        // 
        // tsmDeleteFolder
        // 
        resources.ApplyResources(this.tsmDeleteFolder, "tsmDeleteFolder");
        this.tsmDeleteFolder.Name = "tsmDeleteFolder";
        this.tsmDeleteFolder.Click += new global::System.EventHandler(this.tsbDeleteFolder_Click);
        // 
        // ToolStripSeparator6
        // 
        resources.ApplyResources(this.ToolStripSeparator6, "ToolStripSeparator6");
        this.ToolStripSeparator6.Name = "ToolStripSeparator6";
        // 
        // tsmEditComponentType
        // 
        resources.ApplyResources(this.tsmEditComponentType, "tsmEditComponentType");
        this.tsmEditComponentType.Name = "tsmEditComponentType";
        this.tsmEditComponentType.Click += new global::System.EventHandler(this.tsmEditComponentType_Click);
        // 
        // ToolStripSeparator7
        // 
        resources.ApplyResources(this.ToolStripSeparator7, "ToolStripSeparator7");
        this.ToolStripSeparator7.Name = "ToolStripSeparator7";
        // 
        // tsmMoveUp
        // 
        resources.ApplyResources(this.tsmMoveUp, "tsmMoveUp");
        this.tsmMoveUp.Name = "tsmMoveUp";
        this.tsmMoveUp.Click += new global::System.EventHandler(this.tsmMoveUp_Click);
        // 
        // tsmMoveDown
        // 
        resources.ApplyResources(this.tsmMoveDown, "tsmMoveDown");
        this.tsmMoveDown.Name = "tsmMoveDown";
        this.tsmMoveDown.Click += new global::System.EventHandler(this.tsmMoveDown_Click);
        // 
        // ContextMenuSymbols
        // 
        resources.ApplyResources(this.ContextMenuSymbols, "ContextMenuSymbols");
        this.ContextMenuSymbols.ImageScalingSize = new global::System.Drawing.Size(28, 28);
        this.ContextMenuSymbols.Items.AddRange(new global::System.Windows.Forms.ToolStripItem[] { this.tsmAddNewSymbol, this.tsmBuildNewSymbol, this.tsmImportSymbol, this.tsmEditSymbol, this.tsmEditSymbolProperties, this.tsmDeleteSymbol, this.AddVisioSymbolToolStripMenuItem1, this.ToolStripSeparator4, this.TsmCutSymbl, this.TsmCopySymbl, this.TsmPasteSymbl });
        this.ContextMenuSymbols.Name = "ContextMenuSymbols";
        this.ToolTip1.SetToolTip(this.ContextMenuSymbols, resources.GetString("ContextMenuSymbols.ToolTip"));
        // 
        // tsmAddNewSymbol
        // 
        resources.ApplyResources(this.tsmAddNewSymbol, "tsmAddNewSymbol");
        this.tsmAddNewSymbol.Name = "tsmAddNewSymbol";
        this.tsmAddNewSymbol.Click += new global::System.EventHandler(this.tsbAddNewSymbol_ButtonClick);
        // 
        // tsmBuildNewSymbol
        // 
        resources.ApplyResources(this.tsmBuildNewSymbol, "tsmBuildNewSymbol");
        this.tsmBuildNewSymbol.Name = "tsmBuildNewSymbol";
        this.tsmBuildNewSymbol.Click += new global::System.EventHandler(this.tsbBuildNewSymbol_Click);
        // 
        // tsmImportSymbol
        // 
        resources.ApplyResources(this.tsmImportSymbol, "tsmImportSymbol");
        this.tsmImportSymbol.Name = "tsmImportSymbol";
        this.tsmImportSymbol.Click += new global::System.EventHandler(this.tsmImportSymbol_Click);
        // 
        // tsmEditSymbol
        // 
        resources.ApplyResources(this.tsmEditSymbol, "tsmEditSymbol");
        this.tsmEditSymbol.Name = "tsmEditSymbol";
        this.tsmEditSymbol.Click += new global::System.EventHandler(this.tsbEditSymbolProp_ButtonClick);
        // 
        // tsmEditSymbolProperties
        // 
        resources.ApplyResources(this.tsmEditSymbolProperties, "tsmEditSymbolProperties");
        this.tsmEditSymbolProperties.Name = "tsmEditSymbolProperties";
        this.tsmEditSymbolProperties.Click += new global::System.EventHandler(this.EditPropertiesToolStripMenuItem_Click);
        // 
        // tsmDeleteSymbol
        // 
        resources.ApplyResources(this.tsmDeleteSymbol, "tsmDeleteSymbol");
        this.tsmDeleteSymbol.Name = "tsmDeleteSymbol";
        this.tsmDeleteSymbol.Click += new global::System.EventHandler(this.tsbDeleteSymbol_Click);
        // 
        // AddVisioSymbolToolStripMenuItem1
        // 
        resources.ApplyResources(this.AddVisioSymbolToolStripMenuItem1, "AddVisioSymbolToolStripMenuItem1");
        this.AddVisioSymbolToolStripMenuItem1.Name = "AddVisioSymbolToolStripMenuItem1";
        // 
        // ToolStripSeparator4
        // 
        resources.ApplyResources(this.ToolStripSeparator4, "ToolStripSeparator4");
        this.ToolStripSeparator4.Name = "ToolStripSeparator4";
        // 
        // TsmCutSymbl
        // 
        resources.ApplyResources(this.TsmCutSymbl, "TsmCutSymbl");
        this.TsmCutSymbl.Name = "TsmCutSymbl";
        this.TsmCutSymbl.Click += new global::System.EventHandler(this.tsmCutCopySymbl_Click);
        // 
        // TsmCopySymbl
        // 
        resources.ApplyResources(this.TsmCopySymbl, "TsmCopySymbl");
        this.TsmCopySymbl.Name = "TsmCopySymbl";
        this.TsmCopySymbl.Click += new global::System.EventHandler(this.tsmCutCopySymbl_Click);
        // 
        // TsmPasteSymbl
        // 
        resources.ApplyResources(this.TsmPasteSymbl, "TsmPasteSymbl");
        this.TsmPasteSymbl.DisplayStyle = global::System.Windows.Forms.ToolStripItemDisplayStyle.Text;
        this.TsmPasteSymbl.Name = "TsmPasteSymbl";
        this.TsmPasteSymbl.Click += new global::System.EventHandler(this.tsmPasteSymbl_Click);
        // 
        // ContextMenuLinkedModels
        // 
        resources.ApplyResources(this.ContextMenuLinkedModels, "ContextMenuLinkedModels");
        this.ContextMenuLinkedModels.ImageScalingSize = new global::System.Drawing.Size(28, 28);
        this.ContextMenuLinkedModels.Items.AddRange(new global::System.Windows.Forms.ToolStripItem[] { this.tsmLinkExistingModel, this.tsmCreateNewModelLink, this.ImportModelDataLinkToolStripMenuItem, this.ToolStripSeparator5, this.tsmCopyAllLink, this.tsmPaste, this.tsmDeleteLink });
        this.ContextMenuLinkedModels.Name = "ContextMenuLinkedModels";
        this.ToolTip1.SetToolTip(this.ContextMenuLinkedModels, resources.GetString("ContextMenuLinkedModels.ToolTip"));
        // 
        // tsmLinkExistingModel
        // 
        resources.ApplyResources(this.tsmLinkExistingModel, "tsmLinkExistingModel");
        this.tsmLinkExistingModel.Name = "tsmLinkExistingModel";
        this.tsmLinkExistingModel.Click += new global::System.EventHandler(this.tsbLinksModel_ButtonClick);
        // 
        // tsmCreateNewModelLink
        // 
        resources.ApplyResources(this.tsmCreateNewModelLink, "tsmCreateNewModelLink");
        this.tsmCreateNewModelLink.Name = "tsmCreateNewModelLink";
        this.tsmCreateNewModelLink.Click += new global::System.EventHandler(this.tsbCreateNewModelAndLink_Click);
        // 
        // ImportModelDataLinkToolStripMenuItem
        // 
        resources.ApplyResources(this.ImportModelDataLinkToolStripMenuItem, "ImportModelDataLinkToolStripMenuItem");
        this.ImportModelDataLinkToolStripMenuItem.Name = "ImportModelDataLinkToolStripMenuItem";
        this.ImportModelDataLinkToolStripMenuItem.Click += new global::System.EventHandler(this.ImportModelDataLinkToolStripMenuItem_Click);
        // 
        // ToolStripSeparator5
        // 
        resources.ApplyResources(this.ToolStripSeparator5, "ToolStripSeparator5");
        this.ToolStripSeparator5.Name = "ToolStripSeparator5";
        // 
        // tsmCopyAllLink
        // 
        resources.ApplyResources(this.tsmCopyAllLink, "tsmCopyAllLink");
        this.tsmCopyAllLink.Name = "tsmCopyAllLink";
        this.tsmCopyAllLink.Click += new global::System.EventHandler(this.tsmCopyAllLink_Click);
        // 
        // tsmPaste
        // 
        resources.ApplyResources(this.tsmPaste, "tsmPaste");
        this.tsmPaste.Name = "tsmPaste";
        this.tsmPaste.Click += new global::System.EventHandler(this.tsmPastAllLink_Click);
        // 
        // tsmDeleteLink
        // 
        resources.ApplyResources(this.tsmDeleteLink, "tsmDeleteLink");
        this.tsmDeleteLink.Name = "tsmDeleteLink";
        this.tsmDeleteLink.Click += new global::System.EventHandler(this.tsbDeleteLink_Click);
        // 
        // SymbolLibraryUI
        // 
        resources.ApplyResources(this, "$this");
        this.AutoScaleMode = global::System.Windows.Forms.AutoScaleMode.Dpi;
        this.Controls.Add(this.SplitContnrMain);
        this.Name = "SymbolLibraryUI";
        this.ToolTip1.SetToolTip(this, resources.GetString("$this.ToolTip"));
        this.Load += new global::System.EventHandler(this.SymbolLibraryUI_Load);
        this.Disposed += new global::System.EventHandler(this.SymbolLibraryUI_Disposed);
        this.SplitContainerSearchOptions.Panel1.ResumeLayout(false);
        this.SplitContainerSearchOptions.Panel1.PerformLayout();
        this.SplitContainerSearchOptions.Panel2.ResumeLayout(false);
        this.SplitContainerSearchOptions.Panel2.PerformLayout();
        ((global::System.ComponentModel.ISupportInitialize)this.SplitContainerSearchOptions).EndInit();
        this.SplitContainerSearchOptions.ResumeLayout(false);
        this.SplitContainerLinkedModels.Panel1.ResumeLayout(false);
        this.SplitContainerLinkedModels.Panel2.ResumeLayout(false);
        ((global::System.ComponentModel.ISupportInitialize)this.SplitContainerLinkedModels).EndInit();
        this.SplitContainerLinkedModels.ResumeLayout(false);
        ((global::System.ComponentModel.ISupportInitialize)this.dgvLinkedModels).EndInit();
        this.PanelCompWHeader.ResumeLayout(false);
        this.PanelCompWHeader.PerformLayout();
        this.tbLinkedModels.ResumeLayout(false);
        this.tbLinkedModels.PerformLayout();
        this.Panel7.ResumeLayout(false);
        this.Panel7.PerformLayout();
        this.ToolStrip2.ResumeLayout(false);
        this.ToolStrip2.PerformLayout();
        this.SplitContnrMain.Panel1.ResumeLayout(false);
        this.SplitContnrMain.Panel2.ResumeLayout(false);
        ((global::System.ComponentModel.ISupportInitialize)this.SplitContnrMain).EndInit();
        this.SplitContnrMain.ResumeLayout(false);
        this.SplitContnrLibSearch.Panel1.ResumeLayout(false);
        this.SplitContnrLibSearch.Panel2.ResumeLayout(false);
        ((global::System.ComponentModel.ISupportInitialize)this.SplitContnrLibSearch).EndInit();
        this.SplitContnrLibSearch.ResumeLayout(false);
        this.PanelLibrary.ResumeLayout(false);
        this.PanelLibrary.PerformLayout();
        this.tbFolders.ResumeLayout(false);
        this.tbFolders.PerformLayout();
        this.SplitContainerListView.Panel1.ResumeLayout(false);
        this.SplitContainerListView.Panel2.ResumeLayout(false);
        ((global::System.ComponentModel.ISupportInitialize)this.SplitContainerListView).EndInit();
        this.SplitContainerListView.ResumeLayout(false);
        this.PanelListView.ResumeLayout(false);
        this.PanelManageSymbolNote.ResumeLayout(false);
        this.Panel1.ResumeLayout(false);
        this.Panel1.PerformLayout();
        this.tbSymols.ResumeLayout(false);
        this.tbSymols.PerformLayout();
        this.ContextMenuFolder.ResumeLayout(false);
        this.ContextMenuSymbols.ResumeLayout(false);
        this.ContextMenuLinkedModels.ResumeLayout(false);
        this.ResumeLayout(false);
    }
}
