/*
 * The rest of the symbol library panel: its constructor, the library and folder state that the
 * handlers share, the library selection (drop-down, database, folder tree), the symbol list of a
 * folder and the controls that InitializeComponent creates.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using VestLocalization;

namespace BellaVia
{
    public partial class SymbolLibraryUI : UserControl
    {
        private ResManager oResManager = new ResManager();
        private string DIALOUGEMESSAGE = "HyDraw Library Manager";

        private string mvarSelectedLibrary = string.Empty;
        private bool mvarEditSymbolsOnly;
        private bool mvarIsSubSystem;
        private string mvarCurrentLibraryName = string.Empty;
        private int mvarCurrentLibraryID;
        private string mvarParentLibraryName = string.Empty;
        private int mvarParentLibraryID;
        private int mvarTreeNodeID;
        private int mvarListingNodeID;
        private bool mvarUpdatingLinkedModelList;
        private bool oIsDeleted;
        private string strSelectedmodelCode = string.Empty;
        private int oSelectedRow;

        // Cut/copy/paste of symbols: cutSymbol 1 = cut pending, 0 = copy, 2 = cut pasted.
        private int cutSymbol = -1;
        private int crntNodeID;
        private Dictionary<int, Image> itemImgIndxNImg;
        private Collection dwgsList;
        private Dictionary<string, DataTable> copiedSymbolsGif;
        private FenroVel.ComponentData DataComponent;

        /// <summary>
        /// The current library's database, opened by SelectDatabase.
        /// </summary>
        private FenroVel.LibrariesData oDataLayer;

        /// <summary>
        /// The drawing names of the parent library, whose files a deleted symbol keeps; empty for a
        /// library without a parent.
        /// </summary>
        private Collection ParentLibraryDrawingNames;

        private TreeNode DragSelectedNode;
        private TreeNode _dragNode;
        private Point _dragStartPoint;
        private Point MousePointrLocn;
        private bool NodeSelectedProgramatcally;
        private bool SymblSearched;
        private bool SearchedSymbolsViews;
        private bool MultiplSymblSelectd;
        private bool ctrlKeyDown;

        public SymbolLibraryUI(bool IsSubSystem)
        {
            mvarIsSubSystem = IsSubSystem;
            InitializeComponent();
            // The folder images (DragSelectedNode.ImageIndex); they also set the nodes' text
            // bounds right of the image, where TreeViewHyDwExplorer_DrawNode draws.
            TreeViewHyDwExplorer.ImageList = ImageList2;

            // A resource set is applied in no fixed order under Mono: the splitters are placed
            // again once the sizes and orientations stand.
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(SymbolLibraryUI));
            foreach (SplitContainer oSplit in new SplitContainer[] { SplitContnrMain, SplitContnrLibSearch, SplitContainerSearchOptions, SplitContainerListView, SplitContainerLinkedModels })
            {
                oSplit.SplitterDistance = (int)resources.GetObject(oSplit.Name + ".SplitterDistance");
            }

            string strCaption = this.Text;
            oResManager.UpdateFromResourceFile(this.Controls, ref strCaption);
            foreach (ToolStrip oStrip in new ToolStrip[] { tbFolders, tbSymols, tbLinkedModels, ToolStrip2, ContextMenuFolder, ContextMenuSymbols, ContextMenuLinkedModels })
            {
                oResManager.UpdateContexControls(oStrip);
            }
        }

        /// <summary>
        /// The screen's DPI, which ExColButtonDisplayProp_Click scales by; Mono's Windows Forms has
        /// no Control.DeviceDpi.
        /// </summary>
        private new int DeviceDpi
        {
            get
            {
                using (Graphics g = CreateGraphics())
                    return (int)g.DpiX;
            }
        }

        /// <summary>
        /// Mono places a splitter's fixed panel only when the splitter lays out: they are laid out
        /// before SymbolLibraryUI_Load changes their widths, which would keep a passing distance.
        /// </summary>
        protected override void OnLoad(EventArgs e)
        {
            foreach (SplitContainer oSplit in new SplitContainer[] { SplitContnrMain, SplitContnrLibSearch, SplitContainerSearchOptions, SplitContainerListView, SplitContainerLinkedModels })
            {
                oSplit.PerformLayout();
            }

            base.OnLoad(e);
        }

        public bool IsSubSystem
        {
            get { return mvarIsSubSystem; }
            set { mvarIsSubSystem = value; }
        }

        /// <summary>
        /// Symbols only: the linked-model side of the list splitter is collapsed.
        /// </summary>
        public bool EditSymbolsOnly
        {
            get { return mvarEditSymbolsOnly; }
            set
            {
                mvarEditSymbolsOnly = value;
                SplitContainerListView.Panel2Collapsed = value;
            }
        }

        public string SelectedLibrary
        {
            get { return mvarSelectedLibrary; }
            set { mvarSelectedLibrary = value; }
        }

        /// <summary>
        /// Fills the library drop-down, whose selection then opens the library and its folder tree.
        /// </summary>
        public void ShowTreview()
        {
            PopulateLibraryDropDown();
        }

        /// <summary>
        /// Lists the libraries of this kind (symbol libraries or the sub-system library) and selects
        /// SelectedLibrary, else the default library, else the first.
        /// </summary>
        public void PopulateLibraryDropDown()
        {
            string strDefaultLibrary = string.Empty;
            string strSelectedLibrary = mvarSelectedLibrary;
            cmboLibrary.Items.Clear();
            for (int i = 0, loopTo = MExplorer.myLibrary.GetCount - 1; i <= loopTo; i++)
            {
                if (MExplorer.myLibrary.get_IsSubSystem(i) == mvarIsSubSystem)
                {
                    cmboLibrary.Items.Add(MExplorer.myLibrary.get_GetLibraryName(i));
                    if (MExplorer.myLibrary.get_IsDefaultData(i) && string.IsNullOrEmpty(strDefaultLibrary))
                        strDefaultLibrary = MExplorer.myLibrary.get_GetLibraryName(i);
                }
            }

            int index = cmboLibrary.FindStringExact(strSelectedLibrary);
            if (index < 0)
                index = cmboLibrary.FindStringExact(strDefaultLibrary);
            if (index < 0 && cmboLibrary.Items.Count > 0)
                index = 0;
            cmboLibrary.SelectedIndex = index;
        }

        /// <summary>
        /// Opens the selected library: its IDs, its parent's, its database and its folder tree.
        /// </summary>
        public void SelectDatabase()
        {
            mvarCurrentLibraryName = mvarSelectedLibrary;
            mvarCurrentLibraryID = Conversions.ToInteger(MExplorer.GetLibraryIDByLibraryName(mvarCurrentLibraryName));
            mvarParentLibraryID = MExplorer.myLibrary.get_BasLibraryIDByInternalName(mvarCurrentLibraryName);
            mvarParentLibraryName = mvarParentLibraryID > 0 ? MExplorer.myLibrary.get_GetNameByLibraryID(mvarParentLibraryID) : string.Empty;
            ParentLibraryDrawingNames = mvarParentLibraryID > 0 ? GetSymbolDrawingNames(mvarParentLibraryName) : new Collection();

            // Symbols are imported from the parent library.
            tsImportSymbol.Enabled = mvarParentLibraryID > 0;
            tsbImportSymbol.Enabled = mvarParentLibraryID > 0;
            tsmImportSymbol.Enabled = mvarParentLibraryID > 0;

            if (oDataLayer is not null)
                oDataLayer.Dispose();
            oDataLayer = new FenroVel.LibrariesData(MExplorer.GetDataBasePathByLibraryName(mvarCurrentLibraryName), string.Empty);

            dgvLinkedModels.DataSource = null;
            dgvLinkedModels.Tag = "";
            ListViewHyDwExplorer.Clear();
            Label1.Text = oResManager.GetString("AvailableSymbols");
            object[] ctrls = new object[] { tsbCreateNewFolder, ContextMenuFolder };
            MExplorer.PopulateDefaultTreeView(TreeViewHyDwExplorer, mvarCurrentLibraryName, ref ctrls);
        }

        /// <summary>
        /// Shows the symbols of one folder.
        /// </summary>
        public void ViewPageDetails(int NodeID)
        {
            mvarTreeNodeID = NodeID;
            DataTable dtSymbols = oDataLayer.GetPageData(NodeID);
            mvarListingNodeID = NodeID;
            try
            {
                ShowSymbols(dtSymbols);
            }
            finally
            {
                mvarListingNodeID = 0;
            }

            Label1.Text = oResManager.GetString("AvailableSymbols") + " ( " + Conversions.ToString(ListViewHyDwExplorer.Items.Count) + " )";
        }

        /// <summary>
        /// Lists the rows' symbols (DrawingName, Path), at most MaxSymbols of them when given.
        /// </summary>
        public void ShowSymbols(DataTable dtSymbols, int MaxSymbols = 0)
        {
            var oSymbolList = new CSymbolList();
            if (dtSymbols is not null)
            {
                int count = dtSymbols.Rows.Count;
                if (MaxSymbols > 0 && count > MaxSymbols)
                    count = MaxSymbols;
                for (int i = 0; i < count; i++)
                {
                    oSymbolList.set_DrawingName(i, dtSymbols.Rows[i]["DrawingName"].ToString());
                    oSymbolList.set_DrawingPath(i, dtSymbols.Rows[i]["Path"].ToString());
                }
            }

            ListViewHyDwExplorer.Items.Clear();
            MExplorer.PopulateLVWithModelCode(oSymbolList, ListViewHyDwExplorer, mvarCurrentLibraryName);
        }

        private Collection GetSymbolDrawingNames(string LibraryName)
        {
            var oLibraryData = new FenroVel.LibrariesData(MExplorer.GetDataBasePathByLibraryName(LibraryName), string.Empty);
            Collection names = oLibraryData.GetSymbolsNames();
            oLibraryData.Dispose();
            return names;
        }

        /// <summary>
        /// Shows the models linked to the (first) selected symbol.
        /// </summary>
        private void ListViewHyDwExplorer_Click(object sender, EventArgs e)
        {
            if (ListViewHyDwExplorer.SelectedItems.Count > 0)
            {
                PopulateLinkedModelsData(Conversions.ToString(ListViewHyDwExplorer.SelectedItems[0].Tag));
                tsmCopyAllLink.Enabled = true;
            }
        }

        private void TreeViewHyDwExplorer_BeforeSelect(object sender, TreeViewCancelEventArgs e)
        {
            // Unsaved model changes are offered for saving before another folder is shown.
            if (!SaveModelDataChanges())
                e.Cancel = true;
        }

        private void TreeViewHyDwExplorer_AfterSelect(object sender, TreeViewEventArgs e)
        {
            // Mono selects a clicked folder again on mouse up, which can come while the folder's
            // symbols are being listed (PopulateLVWithModelCode lets events through): the folder
            // is not listed twice into one list.
            if (e.Node is null || Conversions.ToInteger(e.Node.Tag) == mvarListingNodeID)
                return;
            ListViewHyDwExplorer.Clear();
            ViewPageDetails(Conversions.ToInteger(e.Node.Tag));
            tsbAddNewSymbol.Enabled = true;
            SearchedSymbolsViews = false;
            ListViewHyDwExplorer.Refresh();
        }

        private System.ComponentModel.IContainer components;
        internal SplitContainer SplitContainerSearchOptions;
        internal Panel Panel3;
        internal Label Label3;
        internal Button ExColButtonDisplayProp;
        internal ImageList ImageList1;
        internal Panel Panel4;
        internal ProgressBar ProgressBarSearch;
        internal Button butCloseCalender;
        internal MonthCalendar MonthCalendar1;
        internal Button btnSelectDate;
        internal Button btnClear;
        internal Button btnSearch;
        internal TextBox txtDate;
        internal TextBox txtModelDescription;
        internal TextBox TxtModelCode;
        internal Label Label7;
        internal ComboBox cmbComponentType;
        internal Label Label6;
        internal Label Label5;
        internal Label Label4;
        internal SplitContainer SplitContainerLinkedModels;
        internal Label lblResultStatus;
        internal DataGridView dgvLinkedModels;
        internal Panel PanelCompWHeader;
        internal ToolStrip tbLinkedModels;
        internal ToolStripSplitButton tsbLinkModel;
        internal ToolStripMenuItem LinkAnExistingModeldropdwn;
        internal ToolStripMenuItem tsbCreateNewModelAndLink;
        internal ToolStripMenuItem ImportModelDataLinkToolStripMenuItem1;
        internal ToolStripButton tsbDeleteLink;
        internal ToolStripButton ToolStripButton1;
        internal Label LabelInsertTo;
        internal Panel Panel2;
        internal FenroVel.EditModelProperties EditModelProperties1;
        internal Panel Panel7;
        internal Label Label2;
        internal ToolStrip ToolStrip2;
        internal ToolStripSplitButton tbsSaveData;
        internal ToolStripMenuItem tbsSaveDataDropDown;
        internal ToolStripMenuItem tbsSaveAsNewModel;
        internal Panel Panel8;
        internal SplitContainer SplitContnrMain;
        internal SplitContainer SplitContnrLibSearch;
        internal TreeViewCustom TreeViewHyDwExplorer;
        internal Panel PanelLibrary;
        internal Button butManageLibrary;
        internal ComboBox cmboLibrary;
        internal ToolStrip tbFolders;
        internal ToolStripButton tsbMoveUp;
        internal ToolStripButton tsbMoveDown;
        internal ToolStripButton tsbCreateNewFolder;
        internal ToolStripButton tsbRenameFolder;
        internal ToolStripButton tsbDeleteFolder;
        internal Panel Panel5;
        internal SplitContainer SplitContainerListView;
        internal Panel PanelListView;
        internal ListView ListViewHyDwExplorer;
        internal Panel PanelManageSymbolNote;
        internal Panel Panel9;
        internal Label lblVersionSupportNote;
        internal Panel Panel1;
        internal ToolStrip tbSymols;
        internal ToolStripButton tsImportSymbol;
        internal ToolStripSplitButton tsbAddNewSymbol;
        internal ToolStripMenuItem AddNewSymbolDrpDwn;
        internal ToolStripMenuItem tsbBuildNewSymbol;
        internal ToolStripMenuItem tsbImportSymbol;
        internal ToolStripMenuItem tsbConfigureDCValve;
        internal ToolStripSeparator ToolStripSeparator2;
        internal ToolStripButton tsbEditSymbolProp;
        internal ToolStripSeparator ToolStripSeparator3;
        internal ToolStripButton tsbDeleteSymbol;
        internal Label Label1;
        internal Panel Panel6;
        internal ImageList ImageList2;
        internal ContextMenuStrip ContextMenuFolder;
        internal ToolStripMenuItem tsmAddNewFolder;
        internal ToolStripMenuItem tsmRenameFolder;
        internal ToolStripMenuItem tsmDeleteFolder;
        internal ToolStripSeparator ToolStripSeparator6;
        internal ToolStripMenuItem tsmEditComponentType;
        internal ToolStripSeparator ToolStripSeparator7;
        internal ToolStripMenuItem tsmMoveUp;
        internal ToolStripMenuItem tsmMoveDown;
        internal ContextMenuStrip ContextMenuSymbols;
        internal ToolStripMenuItem tsmAddNewSymbol;
        internal ToolStripMenuItem tsmBuildNewSymbol;
        internal ToolStripMenuItem tsmImportSymbol;
        internal ToolStripMenuItem tsmEditSymbol;
        internal ToolStripMenuItem tsmEditSymbolProperties;
        internal ToolStripMenuItem tsmDeleteSymbol;
        internal ToolStripMenuItem AddVisioSymbolToolStripMenuItem1;
        internal ToolStripSeparator ToolStripSeparator4;
        internal ToolStripMenuItem TsmCutSymbl;
        internal ToolStripMenuItem TsmCopySymbl;
        internal ToolStripMenuItem TsmPasteSymbl;
        internal ContextMenuStrip ContextMenuLinkedModels;
        internal ToolStripMenuItem tsmLinkExistingModel;
        internal ToolStripMenuItem tsmCreateNewModelLink;
        internal ToolStripMenuItem ImportModelDataLinkToolStripMenuItem;
        internal ToolStripSeparator ToolStripSeparator5;
        internal ToolStripMenuItem tsmCopyAllLink;
        internal ToolStripMenuItem tsmPaste;
        internal ToolStripMenuItem tsmDeleteLink;
        internal ToolTip ToolTip1;
    }
}
