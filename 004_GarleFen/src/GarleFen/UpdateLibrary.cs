/*
 * Drives the dialog that updates a symbol library. On load it lists every library that is neither
 * user data nor a subsystem, resolves the chosen library's database and symbol paths into
 * PublicModule, and resets the tab controls. Choosing another library resolves the paths again and
 * shows that library's last update date. Each tree is built in two steps:
 * FetchTableToPopulateTreeView copies each pending symbol's node and all its ancestors from
 * PublicModule.tempMenuDataTable into tmpTableForTreeVw, then PopulateTreeView builds the node
 * hierarchy through a CNodeData list that PopulateChildNode walks recursively.
 * DesigntmpTableTreeVw has to run before any fetch, because it creates that table. On close the
 * background worker is cancelled, and the user is asked before closing when pending items remain
 * in ImageDataCollection.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.IO;
using System.Linq;
using System.Management;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;
using FenroVel;
using HyDrawLibraryManager_Utility;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using VestLocalization;

namespace GarleFen
{
    public partial class UpdateLibrary : global::System.Windows.Forms.Form
    {
        #region Variable declartions (Fields)

        #region Module level variables

        /// <summary>
        /// Gets list of all available libraries
        /// </summary>
        private CLibraryList oLibList;

        /// <summary>
        /// Path of the Symbol library
        /// </summary>
        private string symbolLibPath;

        /// <summary>
        /// Gets Database connection from clib\Object
        /// </summary>
        private CNodeData oCNodeData;

        /// <summary>
        /// Check if new symbol is updated
        /// </summary>
        private bool IsNewSymbol;

        /// <summary>
        /// Instance variable for the form
        /// </summary>
        private static UpdateLibrary myInstance;

        /// <summary>
        /// Stores Drawing File 1
        /// </summary>
        private string DrName1;

        /// <summary>
        /// checks whether the symbol exists or not
        /// false if symbol doesnt exist
        /// </summary>
        private bool ExistSymbol;

        /// <summary>
        /// Gets the current location of the mouse
        /// </summary>
        private int MouseX;

        /// <summary>
        /// Gets the Background Worker
        /// </summary>
        private BackgroundWorker backgrndWorker;

        /// <summary>
        /// Stores CAD500 component types
        /// </summary>
        private Collection AssignedComponnentTypesHyd;

        /// <summary>
        /// Stores CAD500 compoenent types
        /// </summary>
        private Collection AssignedComponnentTypesPneum;

        /// <summary>
        /// Stores the CAD500 Component types in a Collection
        /// </summary>
        private Collection AssignedComponnentTypesElect;

        /// <summary>
        /// Gets the server last modified date
        /// </summary>
        private DateTime LastModifiedServerDate;

        /// <summary>
        /// Resource Manager for selecting the Language
        /// </summary>
        private static ResManager resManager;

        #endregion

        #endregion Variable declartions


        #region Double buffering of the tree views


        /// <summary>
        /// Binds the ANSI SendMessage entry point of User32 and passes handle, message, wParam and
        /// lParam straight through. The return value is ignored by the caller below.
        /// </summary>
        [DllImport("User32", EntryPoint = "SendMessageA")]
        private static extern IntPtr SendMessageA(IntPtr hWnd, int m, IntPtr wParam, IntPtr lParam);
        /// <summary>
        /// Tree view extended-style message: the tree view message base 0x1100 plus 44. Its wParam
        /// is the mask of styles to change and its lParam holds their new values.
        /// </summary>
        private const int TVM_SETEXTENDEDSTYLE = 0x1100 + 44;
        /// <summary>
        /// Extended tree view style that makes the control paint through an off-screen buffer, so
        /// refilling many nodes flickers less.
        /// </summary>
        private const int TVS_EX_DOUBLEBUFFER = 0x0004;
        /// <summary>
        /// The form's own DoubleBuffered flag serves as the switch for both trees. When it is
        /// false, dwExStyle stays 0 and no message is sent, so the trees keep their current
        /// painting.
        /// </summary>
        private void UpdateExtendedStyles()
        {
            var dwExStyle = 0;
            if (DoubleBuffered)
                dwExStyle |= TVS_EX_DOUBLEBUFFER;
            if (dwExStyle != 0)
            {
                // Mask and value both carry only the double-buffer bit, so no other extended style
                // of the tree is changed. Reading Handle creates the tree's native window if it
                // does not exist yet.
                SendMessageA(TVModify.Handle, TVM_SETEXTENDEDSTYLE, (IntPtr)TVS_EX_DOUBLEBUFFER,
                                 (IntPtr)dwExStyle);
                SendMessageA(TVAdd.Handle, TVM_SETEXTENDEDSTYLE, (IntPtr)TVS_EX_DOUBLEBUFFER,
                                      (IntPtr)dwExStyle);
            }
        }
        /// <summary>
        /// Runs each time the form's window is created, so the style is applied again whenever the
        /// form's handle is rebuilt.
        /// </summary>
        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            UpdateExtendedStyles();
        }

        #endregion

        #region Form Events

        /// <summary>
        ///  Get the instance variable and streams the respective language object
        /// passed by the main Form
        /// </summary>
        public static void SetResourceManager(ResManager oResourceManager)
        {
            // Static, so every instance shares it. It must be set before the form loads, because
            // Load, TabControl1_Click and FormClosing call resManager.GetString without a null
            // check.
            resManager = oResourceManager;
        }

        /// <summary>
        /// Cancels the running background work and asks the user before closing
        /// while updates are still pending
        /// </summary>
        private void UpdateLibrary_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Set before anything else, so it stays true even when the user cancels the close
            // further down.
            isFormClosed = true;
            if (backgrndWorker.IsBusy)
            {
                // Cancellation support is switched on just before CancelAsync. The worker is then
                // disposed at once, so the close does not wait for the work to stop.
                backgrndWorker.WorkerSupportsCancellation = true;
                backgrndWorker.CancelAsync();
                backgrndWorker.Dispose();
            }
            // Counts the items whose IsUpdated is still false.
            int pendingCount = 0;
            if (PublicModule.ImageDataCollection is not null)
            {
                for (int i = 0; i <= PublicModule.ImageDataCollection.Count - 1; i++)
                {
                    HyDrawOnlineService.ImageData ImageDataItem = PublicModule.ImageDataCollection[i];
                    if (!ImageDataItem.IsUpdated)
                        pendingCount++;
                }
                // Asks whenever at least one item is pending, and the message shows pendingCount.
                // With 10 items and 4 pending it reports 4.
                if (pendingCount > 0)
                {
                    string message = resManager.GetString("ThereAre") + " " + pendingCount.ToString() + " " + resManager.GetString("UpdatesRemainingYouMayLoseTheseUpdatesIfYouCloseTheProgram");
                    message = message + Environment.NewLine + resManager.GetString("AreYouSureYouWantToCloseTheProgram");
                    // Answering No cancels the close and returns before the static instance is
                    // disposed, so the form stays open and myInstance is kept.
                    if (Interaction.MsgBox(message, MsgBoxStyle.YesNo, Text) == MsgBoxResult.No)
                    {
                        e.Cancel = true;
                        return;
                    }
                }
            }
            // Disposes the stored static instance and clears it, so the next check of myInstance
            // finds null.
            if (myInstance is not null)
            {
                myInstance.Dispose();
                myInstance = null;
            }
        }

        /// <summary>
        /// Fills the library list and prepares the controls
        /// </summary>
        private void UpdateLibrary_Load(object sender, EventArgs e)
        {
            // The three collections are created fresh on every load, so nothing carries over from
            // an earlier opening of the dialog.
            AssignedComponnentTypesHyd = new Collection();
            AssignedComponnentTypesPneum = new Collection();
            AssignedComponnentTypesElect = new Collection();
            Control.CheckForIllegalCrossThreadCalls = false;
            statuslbl.Text = string.Empty;
            // PublicModule.DiskID is read before GetDiskId and written back after it, so it ends
            // this step with the same value it started with.
            string diskID = PublicModule.DiskID;
            PublicModule.HyDrawSerialNo = "CAD500-99999";
            GetDiskId();
            PublicModule.DiskID = diskID;
            PublicModule.DialogCaption = resManager.GetString("HydrawUpdateSymbolLibrary");
            // Creates tmpTableForTreeVw. FetchTableToPopulateTreeView clears and fills that table,
            // so it needs this call first.
            DesigntmpTableTreeVw();
            oLibList = new CLibraryList();
            ComLibrary.Items.Clear();
            short libCount = oLibList.getCount();
            // Library indices are 1-based and run up to getCount inclusive. Both conditions are
            // evaluated for every index.
            for (short libIndex = 1; libIndex <= libCount; libIndex++)
            {
                if (!oLibList.GetIsUserData(libIndex) & !oLibList.IsSubSystem(libIndex))
                {
                    ComLibrary.Items.Add(oLibList.GetLibraryName(libIndex));
                }
            }
            try
            {
                // Selects the library by its localized name; if the resource lookup gives empty
                // text, the English name is used instead. On a DropDownList combo, a text that
                // matches an item selects it, which can raise ComLibrary_SelectedIndexChanged
                // already here.
                ComLibrary.Text = resManager.GetString("HydraulicSymbols");
                if (ComLibrary.Text.Equals(string.Empty))
                    ComLibrary.Text = "Hydraulic Symbols";
                LblListViewExcludeSymbol.Text = "All symbols are modified by user." + Environment.NewLine + "Uncheck the ' Exclude Symbol I Modified ' option to view all the symbols.";
            }
            catch (Exception)
            {
            }
            // Resolves the paths directly from whatever text the combo now holds, so they are set
            // even when no selection event fired.
            LibraryPath(ComLibrary.Text);
            RadDwg.Checked = true;
            // Calls the tab handler with null sender and args (it reads neither) to put the
            // buttons, labels and panels into the state of the current tab.
            TabControl1_Click(null, null);
            // Runs after the tab handler, so it overrides the Visible = true that the handler
            // sets.
            ChkExclude.Visible = false;
            ChkExclude.Enabled = false;
            LocationNoSymbolLabels();
            string caption = Text;
            // The caption is passed by ref so that the resource update can replace the form title
            // along with the controls' texts.
            resManager.UpdateFromResourceFile(Controls, ref caption);
            Text = caption;
            resManager.UpdateContexControls(ContextMenuSelect);
            // Base row height is 19, adjusted for the form's DPI. The int cast drops any fraction.
            TVAdd.ItemHeight = (int)CUtility.ChangeDimValueAccordingToDPI(19d, this);
            TVModify.ItemHeight = (int)CUtility.ChangeDimValueAccordingToDPI(19d, this);
        }

        #endregion

        #region Disk information

        /// <summary>
        /// Reads the serial number of the first physical medium
        /// </summary>
        /// <param name="DiskId">Receives the serial number when one is found</param>
        public bool GetDiskI1d1(ref string DiskId)
        {
            // WMI query over Win32_PhysicalMedia. Only the first object returned is kept, and the
            // loop stops right after it.
            using var searcher = new ManagementObjectSearcher("SELECT * FROM Win32_PhysicalMedia");
            using ManagementObjectCollection results = searcher.Get();
            ManagementObject firstMedia = null;
            foreach (ManagementObject media in results)
            {
                firstMedia = media;
                break;
            }
            // DiskId stays unchanged when there is no media or no SerialNumber value. The method
            // returns true in every case.
            if (firstMedia is not null && firstMedia["SerialNumber"] is not null)
                DiskId = firstMedia["SerialNumber"].ToString();
            return true;
        }

        /// <summary>
        /// Gets the volume label of the first fixed drive
        /// </summary>
        public string GetDiskId()
        {
            // Takes the first drive of type Fixed, in the order DriveInfo.GetDrives lists them,
            // and returns an empty string when there is none.
            DriveInfo fixedDrive = DriveInfo.GetDrives().FirstOrDefault(drive => drive.DriveType == DriveType.Fixed);
            return fixedDrive is not null ? fixedDrive.VolumeLabel : string.Empty;
        }

        #endregion

        #region Library selection

        /// <summary>
        /// Sets the database and symbol paths of the given library
        /// </summary>
        /// <param name="libraryName">Name of the library</param>
        private void LibraryPath(string libraryName)
        {
            // GetDatabaseNamebyLibraryName sets symbolLibPath as a side effect, and the branch
            // below reads it, so the lookup has to come first. When no library matches,
            // databasePath stays empty and symbolLibPath keeps its previous value.
            string dataLibrary = string.Empty;
            string databasePath = string.Empty;
            GetDatabaseNamebyLibraryName(libraryName, ref dataLibrary, ref databasePath);
            // Plain string concatenation, so the base path and the database path are joined with
            // no separator added.
            PublicModule.oLibraryPath = PublicModule.oUtility.SymbolLibraryPath + databasePath;
            // A new LibrariesData replaces the previous one each time the library changes;
            // ShowlastUpdateStatus and the node checks read through it.
            PublicModule.oLibraryData = new LibrariesData(PublicModule.oLibraryPath, string.Empty, null, 0);
            // The symbol path is built on the SQL library base or on the file library base,
            // depending on the utility's UseSQLLibrary setting.
            if (PublicModule.oUtility.UseSQLLibrary)
                PublicModule.strSymbolLibraryPath = PublicModule.oUtility.SQLSymbolLibrary + symbolLibPath;
            else
                PublicModule.strSymbolLibraryPath = PublicModule.oUtility.SymbolLibraryPath + symbolLibPath;
        }

        /// <summary>
        /// Looks up the database of a library by its name
        /// </summary>
        /// <returns>Name of the database</returns>
        private string GetDatabaseNamebyLibraryName(string LibraryName, ref string DataLibrary, ref string DatabasePath)
        {
            string databaseName = string.Empty;
            string foundLibraryName = string.Empty;
            string foundDatabasePath = string.Empty;
            short libCount = oLibList.getCount();
            for (short libIndex = 1; libIndex <= libCount; libIndex++)
            {
                // Names are compared in upper case, so the match ignores case, and ?? "" turns
                // nulls into empty text. The first match wins because of the break.
                if ((Strings.UCase(LibraryName) ?? "") == (Strings.UCase(oLibList.GetLibraryName(libIndex)) ?? ""))
                {
                    databaseName = oLibList.GetDataBaseName(libIndex);
                    foundLibraryName = oLibList.GetLibraryName(libIndex);
                    foundDatabasePath = oLibList.GetDataBasePath(libIndex);
                    symbolLibPath = oLibList.GetSymbolLibraryPath(libIndex);
                    // Along with the paths, the matched library's ID is stored in
                    // ApplicationTypeID for use elsewhere in the form.
                    ApplicationTypeID = Conversions.ToInteger(oLibList.GetLibraryID(libIndex));
                    break;
                }
            }
            // With no match, both ref outputs and the return value are empty strings.
            DataLibrary = foundLibraryName;
            DatabasePath = foundDatabasePath;
            return databaseName;
        }

        private void ComLibrary_SelectedIndexChanged(object sender, EventArgs e)
        {
            // The name is stored before the paths are resolved, then the last update date is shown
            // for the new library.
            ComLibraryName = ComLibrary.Text;
            LibraryPath(ComLibrary.Text);
            ShowlastUpdateStatus();
        }

        /// <summary>
        /// Shows the date of the last symbol update
        /// </summary>
        private void ShowlastUpdateStatus()
        {
            // IsVisioFile decides which last update date is read.
            DateTime lastUpdate = PublicModule.oLibraryData.GetLastUpdateDate(IsVisioFile);
            // Year 1 is what a default DateTime holds, so it is treated as no update recorded yet
            // and the first-time message is shown.
            if (lastUpdate.Year == 1)
                lblLasteUpdated.Text = resManager.GetString("UpdatingForTheFirstTime");
            else
                lblLasteUpdated.Text = resManager.GetString("MyLastUpdate") + " " + Conversions.ToString(lastUpdate);
            lblLasteUpdated.Visible = true;
        }

        #endregion

        #region Progress bar

        /// <summary>
        /// Disabling SplitContainer1 blocks both the tree side and the right panel. The DoEvents
        /// calls let the disabled state, the wait cursor and the marquee paint before the caller
        /// starts long work on the UI thread.
        /// </summary>
        private void StartProgressBar()
        {
            SplitContainer1.Enabled = false;
            ProgressBar1.Value = 0;
            Cursor = Cursors.WaitCursor;
            Application.DoEvents();
            ProgressBar1.Visible = true;
            ProgressBar1.Style = ProgressBarStyle.Marquee;
            Application.DoEvents();
        }

        /// <summary>
        /// Reverses StartProgressBar and also clears statuslbl. Without this call the split
        /// container stays disabled.
        /// </summary>
        private void StopProgressBar()
        {
            SplitContainer1.Enabled = true;
            ProgressBar1.Visible = false;
            Application.DoEvents();
            Cursor = Cursors.Default;
            statuslbl.Text = string.Empty;
        }

        #endregion

        #region Temp table for tree view

        /// <summary>
        /// Creates the columns of the temp table for tree view
        /// </summary>
        private void DesigntmpTableTreeVw()
        {
            // Six columns, in this order: NodeID, NodeName, ParentID, IsStackable, SortOrder and
            // FolderID. ImportRow in FillTmpTableTreeVw copies values by column name, so the names
            // must match those in tempMenuDataTable.
            tmpTableForTreeVw = new DataTable("tmpTableForTreeVw");
            // One DataColumn variable is reused; the ref parameter lets CreateColumnsInDataTable
            // put each new column into it.
            DataColumn column = null;
            string columnName = "NodeID";
            string columnType = "System.Int32";
            CreateColumnsInDataTable(ref column, ref columnName, ref columnType, ref tmpTableForTreeVw);
            columnName = "NodeName";
            columnType = "System.String";
            CreateColumnsInDataTable(ref column, ref columnName, ref columnType, ref tmpTableForTreeVw);
            columnName = "ParentID";
            columnType = "System.Int32";
            CreateColumnsInDataTable(ref column, ref columnName, ref columnType, ref tmpTableForTreeVw);
            columnName = "IsStackable";
            columnType = "System.String";
            CreateColumnsInDataTable(ref column, ref columnName, ref columnType, ref tmpTableForTreeVw);
            columnName = "SortOrder";
            columnType = "System.Int32";
            CreateColumnsInDataTable(ref column, ref columnName, ref columnType, ref tmpTableForTreeVw);
            columnName = "FolderID";
            columnType = "System.Guid";
            CreateColumnsInDataTable(ref column, ref columnName, ref columnType, ref tmpTableForTreeVw);
        }

        /// <summary>
        /// Adds a column of the given name and type to the table
        /// </summary>
        private void CreateColumnsInDataTable(ref DataColumn Column, ref string ColmName, ref string ColmType, ref DataTable Table)
        {
            // Type.GetType resolves framework names such as "System.Int32" and "System.Guid" from
            // the string.
            Column = new DataColumn(ColmName);
            Column.DataType = Type.GetType(ColmType);
            Table.Columns.Add(Column);
        }

        /// <summary>
        /// Clears the shared table and imports the node chain of every item whose IsNewSymbols
        /// equals IsNewFlag and whose IsUpdated is false. It returns that same table, so the next
        /// call clears what the caller received.
        /// </summary>
        public DataTable FetchTableToPopulateTreeView(string libraryName, BindingList<HyDrawOnlineService.ImageData> ImageDataColl, bool IsNewFlag)
        {
            tmpTableForTreeVw.Clear();
            for (int i = 0; i < ImageDataColl.Count; i++)
            {
                HyDrawOnlineService.ImageData ImageDataItem = ImageDataColl[i];
                if (ImageDataItem.IsNewSymbols == IsNewFlag & !ImageDataItem.IsUpdated)
                {
                    FillTmpTableTreeVw(ImageDataItem.NodeID);
                }
            }
            return tmpTableForTreeVw;
        }

        /// <summary>
        /// Fills temp table for tree view
        /// </summary>
        /// <param name="nodeID">Node id</param>
        private void FillTmpTableTreeVw(int nodeID)
        {
            // Does nothing when the menu table has no rows, which leaves the tree table without
            // this node.
            if (PublicModule.tempMenuDataTable.Rows.Count > 0)
            {
                // The number is quoted, for example NodeID = '42'. A DataTable filter converts the
                // string to the column's type before comparing.
                DataRow[] rows = PublicModule.tempMenuDataTable.Select((@"NodeID = '" + nodeID) + "'");
                var existingRows = tmpTableForTreeVw.Select((@"NodeID = '" + nodeID) + "'");
                // A node that is already present stops the climb, so shared ancestors are imported
                // only once. For example, node 42 in folder 7 under root 3 imports 42, 7 and 3; a
                // later node 43 in folder 7 imports 43, finds 7 already there and stops.
                if (existingRows.Length == 0)
                    try
                    {
                        // If the node is missing from the menu table, rows[0] throws and the catch
                        // returns, so none of its ancestors are added.
                        tmpTableForTreeVw.ImportRow(rows[0]);
                        int parentID = Convert.ToInt32(rows[0]["ParentID"]);
                        // A ParentID of 0 marks a root, which ends the recursion.
                        if (parentID != 0)
                            FillTmpTableTreeVw(parentID);
                        else
                            return;
                    }
                    catch
                    {
                        // An error while fetching this record. Do nothing since this is a minor data integrity issue.
                        return;
                    }
            }
        }

        #endregion

        #region Check user modified flag for buttons

        /// <summary>
        /// Checks user modified symbols existance
        /// for updated tab
        /// </summary>
        public void CheckUserModifiedForSelectedFolder()
        {
            // Looks only at whether any user-modified image exists at all, not at the selected
            // folder.
            if (PublicModule.userModifiedImgColl.Count > 0)
                ChkExclude.Enabled = true;
            else
                ChkExclude.Enabled = false;
        }

        /// <summary>
        /// Checks whether user modified symbol exist at this node.
        /// </summary>
        /// <remarks>>if user has modified symbol at this node than the "Exclude user modified symbols" option
        /// should be enabled else disabled</remarks>
        public void CheckForUserModifiedSymbol()
        {
            try
            {
                // The node Tag is the ID string that PopulateTreeView stores. If there is no
                // selected node or the Tag is not numeric, the call throws, the exception is
                // swallowed, and ChkExclude keeps its state.
                CheckUserModifiedSymbolForEveryNode(Conversions.ToInteger(TVModify.SelectedNode.Tag));
            }
            catch
            {
                return;
            }
        }

        /// <summary>
        /// Checks for user modified symbol in this node and its children
        /// </summary>
        /// <param name="ParentId">Parent Node Id</param>
        public void CheckUserModifiedSymbolForEveryNode(int ParentId)
        {
            // The result is left in ChkExclude.Enabled. For each drawing, only the first
            // ImageDataCollection item with the same DrawingName counts: if that item has
            // IsUserModify, the box is enabled and the method returns; otherwise the box is
            // disabled and the scan moves on to the next drawing.
            DataTable rows;
            DataTable dt = PublicModule.oLibraryData.GetNodeIdFromParentIdTableMenuDataLocal(ParentId);
            // Reads the child nodes of ParentId from the local menu data. With no children, the
            // node is treated as a folder that holds drawings directly.
            if (dt.Rows.Count == 0)
            {
                rows = PublicModule.oLibraryData.GetNodeDataTable(ParentId);
                for (int i = 0; i <= rows.Rows.Count - 1; i++)
                {
                    for (int j = 0; j <= PublicModule.ImageDataCollection.Count - 1; j++)
                    {
                        // The compare passes false as the text-compare argument, so drawing names
                        // must match exactly, including case.
                        if (Operators.ConditionalCompareObjectEqual(rows.Rows[i]["DrawingName"], PublicModule.ImageDataCollection[j].DrawingName, false))
                        {
                            if (PublicModule.ImageDataCollection[j].IsUserModify)
                            {
                                ChkExclude.Enabled = true;
                                return;
                            }
                            else
                            {
                                ChkExclude.Enabled = false;
                                break;
                            }
                        }
                    }
                }
            }
            else
            {
                for (int i = 0; i <= dt.Rows.Count - 1; i++)
                {
                    // A child row whose NodeId is 0 makes the method check the drawings of
                    // ParentId itself.
                    if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(dt.Rows[i]["NodeId"], 0, false)))
                    {
                        rows = PublicModule.oLibraryData.GetNodeDataTable(ParentId);
                        try
                        {
                            if (rows.Rows.Count == 0)
                            {
                                ChkExclude.Enabled = false;
                                CheckUserModifiedSymbolForEveryNode(Convert.ToInt32(dt.Rows[i]["NodeId"]));
                            }
                            else
                            {
                                for (int j = 0; j <= rows.Rows.Count - 1; j++)
                                {
                                    for (int x = 0; x <= PublicModule.ImageDataCollection.Count - 1; x++)
                                    {
                                        if (Operators.ConditionalCompareObjectEqual(rows.Rows[j]["DrawingName"], PublicModule.ImageDataCollection[x].DrawingName, false))
                                        {
                                            if (PublicModule.ImageDataCollection[x].IsUserModify)
                                            {
                                                ChkExclude.Enabled = true;
                                                return;
                                            }
                                            else
                                            {
                                                ChkExclude.Enabled = false;
                                                break;
                                            }
                                        }
                                    }
                                }
                            }
                        }
                        catch
                        {
                            // An error while fetching this record. Do nothing since this is a minor data integrity issue.
                            return;
                        }
                    }
                    else
                    {
                        // For any other child, its own drawings are fetched. If it has none, the
                        // child is searched again as a folder one level deeper.
                        rows = PublicModule.oLibraryData.GetNodeDataTable(Conversions.ToInteger(dt.Rows[i]["NodeId"]));
                        if (rows.Rows.Count == 0)
                        {
                            ChkExclude.Enabled = false;
                            CheckUserModifiedSymbolForEveryNode(Convert.ToInt32(dt.Rows[i]["NodeId"]));
                            // Returns early only when the deeper search enabled the box. A false
                            // result lets later siblings go on scanning and set the box again.
                            if (ChkExclude.Enabled)
                                return;
                        }
                        else
                        {
                            try
                            {
                                for (int j = 0; j <= rows.Rows.Count - 1; j++)
                                {
                                    for (int y = 0; y <= PublicModule.ImageDataCollection.Count - 1; y++)
                                    {
                                        if (Operators.ConditionalCompareObjectEqual(rows.Rows[j]["DrawingName"], PublicModule.ImageDataCollection[y].DrawingName, false))
                                        {
                                            if (PublicModule.ImageDataCollection[y].IsUserModify)
                                            {
                                                ChkExclude.Enabled = true;
                                                return;
                                            }
                                            else
                                            {
                                                ChkExclude.Enabled = false;
                                                break;
                                            }
                                        }
                                    }
                                }
                            }
                            catch
                            {
                                // An error while fetching this record. Do nothing since this is a minor data integrity issue.
                                return;
                            }
                        }
                    }
                }
            }
        }

        #endregion

        #region Tab Click
        /// <summary>
        /// Handle the event when the tab page is clicked
        /// Update the buttons as there action to the tab pages
        /// </summary>
        private void TabControl1_Click(object sender, EventArgs e)
        {
            // Every call first resets the shared toolbar, list and labels, and only then applies
            // the state of the selected tab.
            ChkExclude.Visible = true;
            ChkExclude.Enabled = false;
            CompareButton.Enabled = false;
            LstViewImages.Clear();
            LblListViewExcludeSymbol.Visible = false;
            BtnUpSelectedSymbols.Enabled = false;
            butSelectAll.Enabled = false;
            // The Replace texts are set first; the branch for the other tab swaps them to Add
            // texts.
            butSelectAll.Text = resManager.GetString("SelectAll");
            UpdateSymbolsToolStripMenuItem.Text = resManager.GetString("ReplaceSymbol");
            BtnUpSelectedSymbols.Text = resManager.GetString("ReplaceSelectedSymbols");
            BtnWholeLib.Text = resManager.GetString("ReplaceAllSymbols");
            // With SelectedIndex 1, this branch works with ModifiedSymbolDT and TVModify. Any
            // other index uses TVAdd and the new-symbol panel.
            if (TabControl1.SelectedIndex == 1)
            {
                // Shows the no-symbols panel and label only when ModifiedSymbolDT has no rows.
                if (PublicModule.ModifiedSymbolDT.Rows.Count > 0)
                {
                    //to set the Default No Symbols Available Panel
                    LblNoModifySymbols.Visible = false;
                    PanelNoModifySymbol.Visible = false;
                }
                else
                {
                    ChkExclude.Enabled = false;
                    LblNoModifySymbols.Visible = true;
                    PanelNoModifySymbol.Visible = true;
                }
                BtnUpSelectedSymbols.ToolTipText = resManager.GetString("ReplaceAllSelectedSymbols");
                if (TVModify.Nodes.Count == 0)
                {
                    // Status text is cleared only while the worker is idle, so a check that is
                    // still running keeps its message.
                    if (backgrndWorker.IsBusy == false)
                    {
                        statuslbl.Text = string.Empty;
                    }
                }
                else
                {
                    // Clears the selection so that the user has to pick a folder again after
                    // switching tabs.
                    TVModify.SelectedNode = null;
                    BtnWholeLib.Enabled = true;
                }
            }
            else
            {
                BtnUpSelectedSymbols.ToolTipText = resManager.GetString("AddAllSelectedSymbols");
                ChkExclude.Visible = false;
                CompareButton.Enabled = false;
                UpdateSymbolsToolStripMenuItem.Text = resManager.GetString("AddSymbol");
                BtnUpSelectedSymbols.Text = resManager.GetString("AddSelectedSymbols");
                BtnWholeLib.Text = resManager.GetString("AddAllSymbols");
                if (TVAdd.Nodes.Count == 0)
                {
                    PanelNoNewSymbol.Visible = true;
                    LblNoNewSymbols.Visible = true;
                    BtnWholeLib.Enabled = false;

                    // Same rule as on the other tab: status text is cleared only while the worker
                    // is idle.
                    if (backgrndWorker.IsBusy == false)
                    {
                        statuslbl.Text = string.Empty;
                    }

                    BtnUpSelectedSymbols.Enabled = false;
                }
                else
                {
                    PanelNoNewSymbol.Visible = false;
                    BtnWholeLib.Enabled = true;
                    CompareButton.Enabled = false;
                    TVAdd.SelectedNode = null;
                }
            }
            // Leaves ChkExclude disabled on every call, whatever the branches above set.
            ChkExclude.Enabled = false;
        }

        #endregion

        #region updatetreeviewNew
        /// <summary>
        /// Method to Populate Treeview with data, used previously.
        /// </summary>
        /// <param name="TreeView1">Treeview that will be populated</param>
        /// <param name="localtmpTableForTreeVw">Data Table with tree view data</param>
        private void PopulateTreeView(TreeView TreeView1, DataTable localtmpTableForTreeVw)
        {
            // Builds the tree from the table it is given instead of tmpTableForTreeVw.
            // PopulateChildNode reads the oCNodeData field, so the field is set here before the
            // recursion and nulled in finally.
            oCNodeData = new CNodeData();
            var NodeID = "";
            var ParentID = string.Empty;
            if (localtmpTableForTreeVw is not null)
            {
                for (int i = 0; i <= localtmpTableForTreeVw.Rows.Count - 1; i++)
                {
                    // The node ID is passed to AddNode twice, as the first and the last argument.
                    NodeID = Conversions.ToString(localtmpTableForTreeVw.Rows[i]["NodeID"]);
                    try
                    {
                        ParentID = Conversions.ToString(localtmpTableForTreeVw.Rows[i]["ParentID"]);
                    }
                    catch
                    {
                        // When ParentID cannot be converted, the entry gets an empty parent
                        // string.
                        ParentID = string.Empty;
                    }

                    oCNodeData.AddNode(NodeID, ParentID, Conversions.ToString(localtmpTableForTreeVw.Rows[i]["NodeName"]), Conversions.ToString(localtmpTableForTreeVw.Rows[i]["NodeID"]));
                }
            }
            // The tree is cleared before the build, so a failure inside the try leaves it empty or
            // partly filled.
            TreeView1.Nodes.Clear();
            try
            {
                int count = oCNodeData.getCount();
                for (int iRowInd = 1; iRowInd <= count; iRowInd++)
                {
                    // Roots are entries whose parent ID reads as 0. The 1-based index is converted
                    // to short, so more than 32767 entries throw an overflow, which the catch
                    // swallows.
                    if (Conversions.ToDouble(oCNodeData.getNodeParentID(Conversions.ToShort(iRowInd))) == 0d)
                    {
                        {
                            var rootNode = new TreeNode(oCNodeData.getNodeName(Conversions.ToShort(iRowInd)));
                            // The Tag holds the node ID as a string, which
                            // CheckForUserModifiedSymbol converts back to an integer.
                            rootNode.Tag = oCNodeData.getNodeID(Conversions.ToShort(iRowInd)).ToString();
                            PopulateChildNode(ref rootNode, oCNodeData.getNodeID(Conversions.ToShort(iRowInd)).ToString());
                            TreeView1.Nodes.Add(rootNode);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
            }
            finally
            {
                oCNodeData = null;
            }
        }
        #endregion


        #region Populating TreeView

        /// <summary>
        /// Method to Populate the treeview 
        /// </summary>
        /// <param name="TreeView1">Treeview that will be populated</param>
        public void PopulateTreeView(TreeView TreeView1)
        {
            // Reads tmpTableForTreeVw, so it is meant to follow FetchTableToPopulateTreeView. The
            // shared field oCNodeData is handled the same way as in the overload above.
            oCNodeData = new CNodeData();
            var NodeID = "";
            var ParentID = string.Empty;
            if (tmpTableForTreeVw is not null)
            {
                for (int i = 0; i <= tmpTableForTreeVw.Rows.Count - 1; i++)
                {
                    NodeID = Conversions.ToString(tmpTableForTreeVw.Rows[i]["NodeID"]);
                    try
                    {
                        ParentID = Conversions.ToString(tmpTableForTreeVw.Rows[i]["ParentID"]);
                    }
                    catch
                    {
                        ParentID = string.Empty;
                    }

                    oCNodeData.AddNode(NodeID, ParentID, Conversions.ToString(tmpTableForTreeVw.Rows[i]["NodeName"]), Conversions.ToString(tmpTableForTreeVw.Rows[i]["NodeID"]));
                }
            }
            // Same build as the overload above: every entry with parent 0 becomes a root, and its
            // subtree is filled before the root is added.
            TreeView1.Nodes.Clear();
            try
            {
                int count = oCNodeData.getCount();
                for (int iRowInd = 1; iRowInd <= count; iRowInd++)
                {
                    if (Conversions.ToDouble(oCNodeData.getNodeParentID(Conversions.ToShort(iRowInd))) == 0d)
                    {
                        {
                            var rootNode = new TreeNode(oCNodeData.getNodeName(Conversions.ToShort(iRowInd)));
                            rootNode.Tag = oCNodeData.getNodeID(Conversions.ToShort(iRowInd)).ToString();
                            PopulateChildNode(ref rootNode, oCNodeData.getNodeID(Conversions.ToShort(iRowInd)).ToString());
                            TreeView1.Nodes.Add(rootNode);
                        }
                    }
                }
            }
            catch (Exception ex)
            {
            }
            finally
            {
                oCNodeData = null;
            }
        }

        /// <summary>
        /// Recursive method to add child nodes in the tree view
        /// </summary>
        /// <param name="oTreeNode">Tree node that will be populated</param>
        private void PopulateChildNode(ref TreeNode oTreeNode, string ParendID)
        {
            int iRowInd;
            // Every call scans all entries to find the children, so the work grows with entries
            // times nodes; for example, 200 entries mean about 200 checks for each node placed.
            // Recursion depth follows folder depth, and parent IDs that form a loop would recurse
            // without end.
            int iCount = oCNodeData.getCount();
            for (iRowInd = 1; iRowInd <= iCount; iRowInd++)
            {
                // Parent and node IDs are compared as strings, with ?? "" turning nulls into empty
                // text.
                if ((oCNodeData.getNodeParentID(Conversions.ToShort(iRowInd)) ?? "") == (ParendID ?? ""))
                {
                    // Nodes.Add(string) creates the child node, and LastNode is that new node, so
                    // the Tag and the recursion both apply to it.
                    oTreeNode.Nodes.Add(oCNodeData.getNodeName(Conversions.ToShort(iRowInd)));
                    oTreeNode.LastNode.Tag = oCNodeData.getNodeID(Conversions.ToShort(iRowInd)).ToString();
                    var tempTreeNode = oTreeNode.LastNode;
                    PopulateChildNode(ref tempTreeNode, oCNodeData.getNodeID(Conversions.ToShort(iRowInd)).ToString());
                }
            }
        }

        #endregion
    }
}
