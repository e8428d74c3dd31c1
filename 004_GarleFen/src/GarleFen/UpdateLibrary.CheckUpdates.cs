/*
 * Compares a remote symbol list with the local working folder and lets the user choose which new
 * or changed symbols to take. The check button sets ModeForbackgrndWorker to 1 and starts
 * backgrndWorker; the completion handler switches on that mode to fill the new (TVAdd) and
 * modified (TVModify) trees or to rebuild them after an update run, then resets the mode to 0.
 * Results and errors pass through shared PublicModule state: server tables, image data
 * collections, ExceptionOccurred and ServiceEx. Selecting list view items records their tags in
 * CollDrgNames, which later drives clearing of user-modified flags. The exclude checkbox and the
 * compare dialog prune what the list view and trees show.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using VB = Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using FenroVel;
using GarleFen.My;
using System.IO;

namespace GarleFen
{
    public partial class UpdateLibrary : System.Windows.Forms.Form
    {
        #region private fields
        private DateTime LastUpdateDateStored = default(DateTime);
        /// <summary>
        /// Shared input for tree building: the completion handler assigns or clears it immediately
        /// before each PopulateTreeView call, so it must be set for the right collection before
        /// that call.
        /// </summary>
        private DataTable tmpTableForTreeVw = new DataTable();
        private Microsoft.VisualBasic.Collection DrawingNamesColl = new Microsoft.VisualBasic.Collection();
        /// <summary>
        /// Names of the selected list view items, stored under their own text as key so each name
        /// is held once; it is cleared after each update run, and names are removed when an item is
        /// replaced through the compare dialog.
        /// </summary>
        private Microsoft.VisualBasic.Collection CollDrgNames = new Microsoft.VisualBasic.Collection();
        /// <summary>
        /// Tag of the most recently selected list view item, or empty after a deselection.
        /// </summary>
        private string HighlightedDrName = string.Empty;
        private int PrgrssBarCounter = 5;
        private int[] logCnt = new int[7];
        /// <summary>
        /// Set to 1 after the exclude box is first checked and reset to 0 by each new check;
        /// together with CntForExclude it decides whether an emptied list view triggers the
        /// empty-folder label and DeleteNode.
        /// </summary>
        private int ExcludeForAnotherNode = 0;
        private int CountForCheck = 0;
        /// <summary>
        /// Read by the exclude handler to choose between refreshing the current folder in place
        /// (zero) and re-running the whole update check (non-zero).
        /// </summary>
        private int IncludeCount = 0;
        private int RCount = 0;
        private int cnt = 0;
        /// <summary>
        /// Set to 1 when the user agrees to include their modified symbols, and reset to 0 by each
        /// new check.
        /// </summary>
        private int CntForExclude = 0;
        private int EnableRep = 0;
        private System.Collections.Generic.List<string> CollForRemoveFromListViewImages = new System.Collections.Generic.List<string>();
        private int CntSel = 0;
        /// <summary>
        /// Tells the completion handler what the background run did: 1 after an update check, 2 or
        /// 3 after an update run (rebuilding a tree from its collection or emptying it); 0 when
        /// idle.
        /// </summary>
        private int ModeForbackgrndWorker = 0;
        /// <summary>
        /// Library name passed to FetchTableToPopulateTreeView when the trees are built.
        /// </summary>
        private string ComLibraryName = string.Empty;
        /// <summary>
        /// Zero makes the completion handler report that no update is available instead of building
        /// the trees.
        /// </summary>
        private int NumberOfNewAndModifiedSymbols = 0;
        private bool isStopClick = false;
        private int ApplicationTypeID = 1;
        /// <summary>
        /// When true the completion handler returns at once, leaving the form's controls alone.
        /// </summary>
        private bool isFormClosed = false;
        private bool IsVisioFile = false;
        #endregion

        #region constructor
        public UpdateLibrary()
        {

            // The worker and its DoWork and completion handlers are wired before
            // InitializeComponent runs.
            backgrndWorker = new BackgroundWorker();
            backgrndWorker.DoWork += new DoWorkEventHandler(this.backgrndWorker_DoWork);
            backgrndWorker.RunWorkerCompleted += new RunWorkerCompletedEventHandler(this.backgrndWorker_RunWorkerCompleted);
            InitializeComponent();
            // Double buffering with all painting in WM_PAINT reduces flicker while the trees and
            // image list are repainted.
            SetStyle(ControlStyles.OptimizedDoubleBuffer |
                ControlStyles.AllPaintingInWmPaint, true);


        }
        #endregion

        #region Methods related to Drawing Set Version Update from Server
        /// <summary>
        /// This function fetches new Symbols from Server
        /// </summary>
        /// <param name="ServerDT">Server Data Table which has data related to complete drawing set from server</param>
        /// <param name="LocalDT">Working Folder Table which has data related to complete drawing set in working folder</param>
        /// <returns>New and Modfied Symbols that are meant to be fetched from Server</returns>
        public System.Data.DataTable FetchNewSymbolsFromServer(System.Data.DataTable ServerDT, System.Data.DataTable LocalDT)
        {
            // Returns the server rows whose first-column key has no match in the first column of
            // the local table, copied in server column order. Example: server keys A, B, C and
            // local keys A, C give one row, B. Both tables are placed in a temporary DataSet so a
            // DataRelation can find the matching local rows for each server row.
            var dataSet = new System.Data.DataSet();
            System.Data.DataTable NewSymbolsDT = new DataTable("NewAndModifiedSymbols");

            // A DataSet cannot hold two tables with the same name, so the renames let both Add
            // calls succeed. Afterwards both input tables belong to this DataSet, so neither may
            // already belong to another DataSet when passed in.
            ServerDT.TableName = "ServerTable";
            LocalDT.TableName = "ClientTable";
            dataSet.Tables.Add(ServerDT);
            dataSet.Tables.Add(LocalDT);

            // The result gets the same column names and types as the server table, so each server
            // row's ItemArray can be loaded by position.
            System.Data.DataColumn[] Parent = new System.Data.DataColumn[dataSet.Tables[0].Columns.Count];

            for (int i = 0; i <= Parent.Length - 1; i++)
            {
                Parent[i] = ServerDT.Columns[i];
                NewSymbolsDT.Columns.Add(dataSet.Tables[0].Columns[i].ColumnName, dataSet.Tables[0].Columns[i].DataType);
            }

            System.Data.DataColumn[] Child = new DataColumn[dataSet.Tables[1].Columns.Count];
            for (int i = 0; i <= Child.Length - 1; i++)
                Child[i] = LocalDT.Columns[i];

            // Only the first column of each table is related, so the key must be the first column
            // in both tables. Passing false creates no constraints, which means duplicate server
            // keys and local rows without a server parent are allowed.
            var relation = new System.Data.DataRelation(string.Empty, Parent[0], Child[0], false);
            dataSet.Relations.Add(relation);

            // BeginLoadData suspends notifications and index upkeep while rows are bulk loaded;
            // EndLoadData restores them.
            NewSymbolsDT.BeginLoadData();

            foreach (DataRow parentrow in ServerDT.Rows)
            {
                DataRow[] childrows = parentrow.GetChildRows(relation);
                // A server row with no child rows has no local copy, so it counts as new;
                // LoadDataRow with true marks the copied row as unchanged.
                if (childrows == null | childrows.Length == 0)
                    NewSymbolsDT.LoadDataRow(parentrow.ItemArray, true);
            }
            NewSymbolsDT.EndLoadData();
            return NewSymbolsDT;
        }

        /// <summary>
        /// This function fetches Modified Symbols from Updated Data Table
        /// </summary>
        /// <param name="NewAndModifiedDT">Data Table which has New and Modified symbols</param>
        /// <param name="NewSymbolsDT">Data Table which has New Symbols</param>
        /// <returns>Modified Symbols that are meant to be fetched from Server</returns>
        public System.Data.DataTable FetchModifiedSymbolsFromServer(System.Data.DataTable NewAndModifiedDT, System.Data.DataTable NewSymbolsDT)
        {
            // Applies the same first-column anti-join as FetchNewSymbolsFromServer, but removes
            // the new symbols from the combined list so that only modified ones remain. Example:
            // combined keys A, B, D and new keys A give B and D. Both input tables are renamed and
            // attached to a temporary DataSet, so neither may belong to another DataSet on entry.
            System.Data.DataTable ModifiedSymbolsDT = new DataTable("ModifiedSymbols");

            NewAndModifiedDT.TableName = "ServerDTFunction";
            var dataSet = new System.Data.DataSet();
            NewSymbolsDT.TableName = "NewSymbolsDT";
            dataSet.Tables.Add(NewAndModifiedDT);
            dataSet.Tables.Add(NewSymbolsDT);

            System.Data.DataColumn[] Parent = new System.Data.DataColumn[dataSet.Tables[0].Columns.Count];

            for (int i = 0; i <= Parent.Length - 1; i++)
            {
                Parent[i] = NewAndModifiedDT.Columns[i];
                ModifiedSymbolsDT.Columns.Add(dataSet.Tables[0].Columns[i].ColumnName, dataSet.Tables[0].Columns[i].DataType);
            }

            System.Data.DataColumn[] Child = new DataColumn[dataSet.Tables[1].Columns.Count];
            for (int i = 0; i <= Child.Length - 1; i++)
                Child[i] = NewSymbolsDT.Columns[i];

            var relation = new System.Data.DataRelation(string.Empty, Parent[0], Child[0], false);
            dataSet.Relations.Add(relation);

            ModifiedSymbolsDT.BeginLoadData();

            foreach (DataRow parentrow in NewAndModifiedDT.Rows)
            {
                DataRow[] childrows = parentrow.GetChildRows(relation);
                if (childrows == null | childrows.Length == 0)
                    ModifiedSymbolsDT.LoadDataRow(parentrow.ItemArray, true);
            }
            ModifiedSymbolsDT.EndLoadData();

            return ModifiedSymbolsDT;
        }

        /// <summary>
        /// This event occurs when background thread completes all its operation to get complete symbols or drwaing 
        /// set in either of the cases either new or modified
        /// </summary>
        /// <remarks>This function also takes of exceptions</remarks>
        private void backgrndWorker_RunWorkerCompleted(System.Object sender, RunWorkerCompletedEventArgs e)
        {
            // Runs on the UI thread after DoWork finishes. The shared tail below re-enables the
            // controls and resets the mode for every mode and for the error path.
            if (isFormClosed)
                return;
            if (!PublicModule.ExceptionOccurred)
            {
                switch (ModeForbackgrndWorker)
                {
                    // Mode 1 follows an update check. Tab index 1 shows modified symbols and index
                    // 0 shows new ones; a tab with no table rows or no image data disables the
                    // whole-library button and shows its "no symbols" panel.
                    case 1:
                        {

                            if (TabControl1.SelectedIndex == 1)
                            {

                                if (PublicModule.ModifiedSymbolDT.Rows.Count == 0)
                                {
                                    BtnWholeLib.Enabled = false;
                                    LblNoModifySymbols.Visible = true;
                                    PanelNoModifySymbol.Visible = true;
                                }
                                else if (PublicModule.ModifiedImageDataCollection.Count == 0)
                                {
                                    BtnWholeLib.Enabled = false;
                                    LblNoModifySymbols.Visible = true;
                                    PanelNoModifySymbol.Visible = true;
                                }
                                else
                                {
                                    BtnWholeLib.Enabled = true;
                                    LblNoModifySymbols.Visible = false;
                                    PanelNoModifySymbol.Visible = false;
                                }
                            }
                            else
                            {
                                if (PublicModule.NewsymbolDT.Rows.Count == 0)
                                {
                                    BtnWholeLib.Enabled = false;
                                    PanelNoNewSymbol.Visible = true;
                                    LblNoNewSymbols.Visible = true;
                                }
                                else if (PublicModule.NewImageDataCollection.Count == 0)
                                {
                                    BtnWholeLib.Enabled = false;
                                    PanelNoNewSymbol.Visible = true;
                                    LblNoNewSymbols.Visible = true;
                                }
                                else
                                {
                                    BtnWholeLib.Enabled = true;
                                    PanelNoNewSymbol.Visible = false;
                                    LblNoNewSymbols.Visible = false;
                                }

                            }
                            // The trees are built only when the symbol count is positive and the
                            // combined image collection is non-empty. When that collection is null
                            // neither branch runs, so no message appears; the progress bar is
                            // still stopped in the shared tail.
                            if (NumberOfNewAndModifiedSymbols > 0)
                            {
                                if (PublicModule.ImageDataCollection != null)
                                {
                                    if (PublicModule.ImageDataCollection.Count != 0)
                                    {
                                        PanelUpdates.Enabled = true;
                                        // Each tree gets its own table right before it is
                                        // populated: true builds from the new-symbol collection
                                        // for TVAdd, false from the modified collection for
                                        // TVModify.
                                        tmpTableForTreeVw = FetchTableToPopulateTreeView(ComLibraryName, PublicModule.NewImageDataCollection, true);
                                        PopulateTreeView(TVAdd);
                                        tmpTableForTreeVw = FetchTableToPopulateTreeView(ComLibraryName, PublicModule.ModifiedImageDataCollection, false);
                                        PopulateTreeView(TVModify);
                                    }
                                    else
                                    {
                                        StopProgressBar();
                                        VB.Interaction.MsgBox(resManager.GetString("ThereIsNoUpdateAvailable"), VB.MsgBoxStyle.ApplicationModal, Text);
                                    }
                                }
                            }
                            else
                            {
                                StopProgressBar();
                                VB.Interaction.MsgBox(resManager.GetString("ThereIsNoUpdateAvailable"), VB.MsgBoxStyle.ApplicationModal, Text);
                            }

                            break;
                        }
                    // Mode 2 follows an update run: the tree for the kind being updated is rebuilt
                    // from its current image collection.
                    case 2:
                        {
                            if (!IsNewSymbol)
                            {
                                statuslbl.Text = resManager.GetString("UpdatingModifiedSymbols");
                            }
                            else
                            {
                                statuslbl.Text = resManager.GetString("AddingNewSymbolsToLibrary");
                            }

                            // DoEvents processes pending window messages so the new status text is
                            // painted before the trees are rebuilt.
                            Application.DoEvents();

                            string[] items = null;
                            string path = string.Empty;
                            LstViewImages.Clear();

                            #region "Update the TreeViews"
                            if (IsNewSymbol)
                            {
                                TreeNode tn = TVAdd.SelectedNode;
                                if (tn != null)
                                {
                                    path = tn.FullPath;
                                    items = path.Split('\\');
                                }

                                tmpTableForTreeVw = FetchTableToPopulateTreeView(ComLibraryName, PublicModule.NewImageDataCollection, true);
                                PopulateTreeView(TVAdd);
                            }
                            else
                            {
                                TreeNode tn = TVModify.SelectedNode;
                                if (tn != null)
                                {
                                    path = tn.FullPath;
                                    items = path.Split('\\');
                                }

                                tmpTableForTreeVw = FetchTableToPopulateTreeView(ComLibraryName, PublicModule.ModifiedImageDataCollection, false);
                                PopulateTreeView(TVModify);
                                // This must run before CollDrgNames is cleared below, because it
                                // walks those names to clear the user-modified flag on the
                                // replaced symbols.
                                RemoveTagIsUserModify();

                            }
                            #endregion

                            butSelectAll.Text = resManager.GetString("SelectAll");
                            SelectAllToolStripMenuItem.Text = resManager.GetString("SelectAll");

                            // The whole-library button stays enabled unless the tree on the active
                            // tab is empty. Example: tab 1 with TVModify holding no nodes disables
                            // it.
                            if (TabControl1.SelectedIndex == 0 & TVAdd.Nodes.Count == 0)
                                BtnWholeLib.Enabled = false;
                            else if (TabControl1.SelectedIndex == 1 & TVModify.Nodes.Count == 0)
                                BtnWholeLib.Enabled = false;
                            else
                                BtnWholeLib.Enabled = true;

                            CollDrgNames.Clear();
                            break;

                        }


                    // Mode 3 also follows an update run, but it clears the shared table before
                    // populating, so the active kind's tree is rebuilt from no rows.
                    case 3:
                        {
                            if (!IsNewSymbol)
                            {
                                statuslbl.Text = resManager.GetString("UpdatingModifiedSymbols");
                            }
                            else
                            {
                                statuslbl.Text = resManager.GetString("AddingNewSymbolsToLibrary");
                            }
                            Application.DoEvents();

                            #region "Update Tree View"

                            if (!IsNewSymbol)
                            {
                                tmpTableForTreeVw.Clear();
                                PopulateTreeView(TVModify);
                            }
                            else
                            {
                                tmpTableForTreeVw.Clear();
                                PopulateTreeView(TVAdd);
                            }

                            #endregion

                            butSelectAll.Text = resManager.GetString("SelectAll");

                            SelectAllToolStripMenuItem.Text = resManager.GetString("SelectAll");
                            LblListViewExcludeSymbol.Visible = false;
                            LstViewImages.Clear();
                            CollDrgNames.Clear();

                            if (TabControl1.SelectedIndex == 0 & TVAdd.Nodes.Count == 0)
                                BtnWholeLib.Enabled = false;
                            else if (TabControl1.SelectedIndex == 1 & TVModify.Nodes.Count == 0)
                                BtnWholeLib.Enabled = false;
                            else
                                BtnWholeLib.Enabled = true;
                            break;

                        }
                }
            }
            else
            {
                // The server exception is reported once and then cleared, and the flag is reset,
                // so the next run starts with no leftover error.
                if (PublicModule.ServiceEx != null)
                {
                    GetException(PublicModule.ServiceEx);
                    PublicModule.ServiceEx = null;
                }

                PublicModule.ExceptionOccurred = false;
            }


            ComLibrary.Enabled = true;
            butCheckUpdates.Enabled = true;
            StopProgressBar();
            ModeForbackgrndWorker = 0;


            // Runs last, after the mode has been reset and the controls re-enabled, whatever the
            // outcome of the run.
            CheckForUserModifiedSymbol();

        }


        /// <summary>
        /// This function removes the tag added to the image data for a modified symbol
        /// </summary>
        public void RemoveTagIsUserModify()
        {
            // Microsoft.VisualBasic.Collection is 1-based, so the loop runs from 1 to Count. Names
            // that are not in ModifiedImageList are skipped.
            for (int i = 1, loopTo = CollDrgNames.Count; i <= loopTo; i++)
            {
                if (PublicModule.ModifiedImageList.ContainsKey(Conversions.ToString(CollDrgNames[i])))
                {
                    PublicModule.ModifiedImageList[Conversions.ToString(CollDrgNames[i])].IsUserModify = false;
                }

            }
        }

        /// <summary>
        /// This function removes the user modified tag to the image data for the selected symbol
        /// </summary>
        public void RemoveTagIsUserModifyFoc()
        {
            // Requires a focused list view item. Only the first image data entry whose DrawingName
            // matches that item's Name has its flag cleared.
            string SelectedName = LstViewImages.Items[LstViewImages.FocusedItem.Index].Name;
            for (int i = 0, loopTo = PublicModule.ImageDataCollection.Count - 1; i <= loopTo; i++)
            {
                if (SelectedName == PublicModule.ImageDataCollection[i].DrawingName)
                {
                    PublicModule.ImageDataCollection[i].IsUserModify = false;
                    break;
                }
            }
        }
        #endregion

        #region "Methods related to controls on UpdateLibrary"

        #region "Menu Strip Options"

        ///<summary>
        ///This function starts the whole process of updating library
        ///It checks for server and local version, if both are not same it starts background process
        ///to update or include symbols to library based on the mode in which it operates
        ///</summary>
        private void butCheckUpdates_Click(object sender, System.EventArgs e)
        {
            // The demo library is never checked: the user is told no update exists. The ?? ""
            // treats a missing resource string as empty.
            if ((ComLibrary.Text ?? "") == (resManager.GetString("DemoSymbols") ?? ""))
            {
                VB.Interaction.MsgBox(resManager.GetString("ThereIsNoUpdateAvailable"), VB.MsgBoxStyle.ApplicationModal);
                return;
            }

            // The worker reads the library name from PublicModule, so it is stored before the run
            // starts.
            PublicModule.LibraryName = ComLibrary.Text;
            DetailsOfSelectedSymbol.Enabled = false;
            CompareSelectedSymbol.Enabled = false;
            // The exclude counters restart, so exclude handling on the new results begins from
            // scratch.
            CntForExclude = 0;
            ExcludeForAnotherNode = 0;
            butCheckUpdates.Enabled = false;
            StartProgressBar();
            string HighLightedDrName = string.Empty;
            string servVersion = string.Empty;
            string localVersion = string.Empty;

            // The mode must be set before RunWorkerAsync, because the completion handler switches
            // on it.
            ModeForbackgrndWorker = 1;
            ComLibrary.Enabled = false;
            PanelUpdates.Enabled = false;
            // RunWorkerAsync returns at once, so the clearing below runs while the check is in
            // progress. Starting a busy worker throws, which the disabled check button prevents.
            backgrndWorker.RunWorkerAsync();


            LblListViewExcludeSymbol.Visible = false;

            butSelectAll.Text = resManager.GetString("SelectAll");
            butSelectAll.Enabled = false;
            BtnUpSelectedSymbols.Enabled = false;

            LstViewImages.Clear();
            TVAdd.Nodes.Clear();
            TVModify.Nodes.Clear();

            CompareButton.Enabled = false;
            ChkExclude.Enabled = false;

            if (IsNewSymbol)
            {
                PanelNoNewSymbol.Visible = false;
            }
        }

        /// <summary>
        /// This function replaces the selected symbols through the context menu
        /// </summary>
        private void UpdateSymbolsToolStripMenuItem_Click(object sender, System.EventArgs e)
        {
            ReplaceItemsAndUpdateThroughRightClick();
        }

        /// <summary>
        /// This function locates the no symbol labels in the center of the panel
        /// </summary>
        public void LocationNoSymbolLabels()
        {
            // Places each label at half the panel's height and 60 pixels left of half its width.
            // Example: a 400 by 200 panel gives Top 100 and Left 140.
            LblNoNewSymbols.Top = (int)Math.Round(PanelNoNewSymbol.Height / 2.0d);
            LblNoNewSymbols.Left = (int)Math.Round(PanelNoNewSymbol.Width / 2.0d - 60.0d);

            LblNoModifySymbols.Top = (int)Math.Round(PanelNoModifySymbol.Height / 2.0d);
            LblNoModifySymbols.Left = (int)Math.Round(PanelNoModifySymbol.Width / 2.0d - 60.0d);
        }

        /// <summary>
        /// This method handles the exception that occurred at server side
        /// </summary>
        private bool GetException(Exception Excp)
        {
            // Passes the exception to JalnoVikException.ProcessServiceException for handling; the
            // result is always false.
            JalnoVikException hydrawEx = new JalnoVikException();
            hydrawEx.ProcessServiceException(Excp);
            hydrawEx = null;

            return false;
        }

        /// <summary>
        /// This function when clicked displays the symbols update status for Visio Symbols
        /// </summary>
        private void RadVisio_CheckedChanged(System.Object sender, System.EventArgs e)
        {
            // The choice is saved to user settings at once, then the status is refreshed and the
            // old results are cleared so no lists from the other format remain.
            MySettingsProperty.Settings.UpdateVisioSymbols = RadVisio.Checked;
            MySettingsProperty.Settings.Save();
            ShowlastUpdateStatus();
            TVAdd.Nodes.Clear();
            TVModify.Nodes.Clear();
            LstViewImages.Items.Clear();

        }

        /// <summary>
        /// This function when clicked displays the symbols update status for Dwg Symbols
        /// </summary>
        private void RadDwg_CheckedChanged(System.Object sender, System.EventArgs e)
        {
            // Unlike the other option, this recomputes the library path for the selected library
            // instead of saving a setting.
            LibraryPath(ComLibrary.Text);
            ShowlastUpdateStatus();
            TVAdd.Nodes.Clear();
            TVModify.Nodes.Clear();
            LstViewImages.Items.Clear();
        }

        /// <summary>
        /// This function recursively deletes Tree nodes if the node doesn't have any symbols associated to it
        /// </summary>
        /// <param name="node"></param>
        private void DeleteNode(TreeNode node)
        {

            // Acts only when the list view is empty. Each call steps to the parent node and
            // recurses. At a root the parent is null, and the next call's access to node.Parent
            // throws; the catch absorbs that, which ends the recursion.
            if (LstViewImages.Items.Count == 0)
            {
                var nodeSel = node;

                //Go for parent node
                try
                {
                    node = node.Parent;
                    if (nodeSel is not null)
                        TVModify.Nodes.Remove(nodeSel);
                    DeleteNode(node);
                }

                //if exits transverse back to root node to check for if any node without symbols exist
                catch (Exception)
                {
                    try
                    {
                        if (nodeSel is not null)
                        {
                            TVModify.Nodes.Remove(nodeSel);
                            return;
                        }
                    }

                    catch
                    {
                    }   //no parent is root node
                }
            }
        }

        #endregion

        #region "TreeVeiw and ListView"

        private void TVAdd_AfterSelect(System.Object sender, System.Windows.Forms.TreeViewEventArgs e)
        {
        }

        private void TVModify_AfterSelect(System.Object sender, System.Windows.Forms.TreeViewEventArgs e)
        {
        }

        /// <summary>
        /// Runs on the finalizer thread at a time the garbage collector chooses, disposing the
        /// shared library data object and clearing the module reference.
        /// </summary>
        ~UpdateLibrary()
        {
            PublicModule.oLibraryData?.Dispose();
            PublicModule.oLibraryData = null;
        }

        #endregion

        #region "Right Click operations"
        private void ChkExclude_CheckedChanged(System.Object sender, System.EventArgs e)
        {
            // Unchecking means including the user's own modified symbols, which replacing would
            // overwrite, so confirmation is asked first.
            if (ChkExclude.Checked == false)
            {
                CheckUserModifiedForSelectedFolder();
                string Message = resManager.GetString("IfYouReplaceSymbolsThatYouModifiedThenYouWillPermanentlyLoseYourModifications");
                object style = VB.MsgBoxStyle.YesNo | VB.MsgBoxStyle.DefaultButton2;
                object result = VB.Interaction.MsgBox(Message, (VB.MsgBoxStyle)Conversions.ToInteger(style), PublicModule.DialogCaption);

                // With IncludeCount at zero, Yes refreshes the selected modified folder including
                // user-modified symbols and selects them all. No re-checks the box, which raises
                // this event again and runs the exclude branch.
                if (IncludeCount == 0)
                {
                    if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(result, VB.MsgBoxResult.Yes, false)))
                    {
                        CntForExclude = 1;
                        LblListViewExcludeSymbol.Visible = false;
                        PopulateImages(TVModify.SelectedNode, false);
                        butSelectAll.PerformClick();

                    }
                    else
                    {
                        ChkExclude.Checked = true;
                        if (LstViewImages.Items.Count == 0)
                        {
                            LblListViewExcludeSymbol.Visible = true;
                            LblListViewExcludeSymbol.Text = resManager.GetString("AllSymbolsAreModifiedByUser") + "\r\n" + resManager.GetString("UncheckTheExcludeSymbolIModifiedOptionToViewAllTheSymbols");
                        }
                        else
                            LblListViewExcludeSymbol.Visible = false;
                    }
                }
                else
                {
                    // Otherwise Yes re-runs the whole check. The counters are set after
                    // PerformClick because the check click handler resets CntForExclude to 0
                    // synchronously.
                    if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(result, VB.MsgBoxResult.Yes, false)))
                    {

                        LblListViewExcludeSymbol.Visible = false;
                        butCheckUpdates.PerformClick();
                        CountForCheck = 1;
                        CntForExclude = 1;

                    }
                }
            }
            else
            {
                // Checking removes user-modified symbols from the list view. Once flagged, an
                // emptied list shows the explanation label and starts DeleteNode from the selected
                // modified node.
                CheckUserModifiedForSelectedFolder();
                if (LstViewImages.Items.Count == 0)
                {
                    butSelectAll.Enabled = false;
                }

                ExcludeModifiedSymbols();
                if (ExcludeForAnotherNode == 1 | CntForExclude == 1)
                {
                    if (LstViewImages.Items.Count == 0)
                    {
                        LblListViewExcludeSymbol.Visible = true;
                        DeleteNode(TVModify.SelectedNode);
                    }

                }
                // After the first pass, later toggles, including those on other folders, also
                // handle an emptied list.
                ExcludeForAnotherNode = 1;
            }
        }

        private void CompareSelectedSymbol_Click(object sender, System.EventArgs e)
        {
            // RepCount is reset before the dialog opens; any non-zero value left after the dialog
            // closes removes the compared item from the list.
            PublicModule.RepCount = 0;
            HyDrawOnlineService.ImageData Imagedata = new HyDrawOnlineService.ImageData();
            string SelectedName = LstViewImages.Items[LstViewImages.FocusedItem.Index].Name;

            var compareSymbols = new System.Collections.Generic.List<HyDrawOnlineService.ImageData>();
            if (PublicModule.ImageDataCollection != null)
            {
                if (PublicModule.ImageDataCollection.Count != 0)
                {
                    // Only the first image data entry whose DrawingName matches the focused item
                    // is compared. If the collection is empty, the dialog still opens with an
                    // empty comparison list.
                    for (int i = 0, loopTo = PublicModule.ImageDataCollection.Count - 1; i <= loopTo; i++)
                    {
                        if (SelectedName == PublicModule.ImageDataCollection[i].DrawingName)
                        {
                            compareSymbols.Add(PublicModule.ImageDataCollection[i]);
                            break;
                        }
                    }
                }
                Compare.SetResourceManager(resManager);
                Compare compare = new Compare(PublicModule.strSymbolLibraryPath, compareSymbols, PublicModule.ImageDataCollection, ComLibrary.Text);
                compare.ShowDialog();
                compare.Dispose();
                compareSymbols = null;

                if (PublicModule.RepCount != 0)
                {
                    // Removes the first list item with the compared name, and its name from
                    // CollDrgNames, so it is no longer offered for update.
                    for (int i = LstViewImages.Items.Count - 1; i >= 0; i--)
                    {
                        if (LstViewImages.Items[i].Name == SelectedName)
                        {
                            CollDrgNames.Remove(LstViewImages.Items[i].Name);
                            LstViewImages.Items[i].Remove();
                            break;
                        }
                    }
                }
            }
        }

        private void DetailsOfSelectedSymbol_Click(object sender, System.EventArgs e)
        {
            // Library data object used only to look up who last modified the selected drawing.
            FenroVel.LibrariesData libdata = new FenroVel.LibrariesData(PublicModule.oLibraryPath, string.Empty, null, (short)0);
            var focusedIndex = LstViewImages.FocusedItem.Index;
            var drgName = LstViewImages.Items[focusedIndex].Name;
            bool drgnameFound = false;
            // An item with no name shows no dialog.
            if (!string.IsNullOrEmpty(drgName))
            {
                foreach (HyDrawOnlineService.ImageData img in PublicModule.SelectedFolderImageDataCol)
                {
                    if (drgName == img.DrawingName)
                    {
                        drgnameFound = true;
                        break;
                    }

                }

            }
            else
                return;
            // The first matching entry in the selected folder decides the dialog: a properties
            // dialog for modified symbols, or a new-symbol dialog for new ones. The method returns
            // after that single match.
            for (int i = 0, loopTo = PublicModule.SelectedFolderImageDataCol.Count - 1; i <= loopTo; i++)
            {
                if (drgName == PublicModule.SelectedFolderImageDataCol[i].DrawingName)
                {

                    if (!PublicModule.SelectedFolderImageDataCol[i].IsNewSymbols)
                    {
                        // Single quotes are doubled for the DataTable.Select filter, so a name
                        // such as O'Ring becomes 'O''Ring'. The first matching row is used, so the
                        // name must exist in ServerDataTable.
                        System.Data.DataRow[] serverRows = PublicModule.ServerDataTable.Select("DrawingName='" + drgName.Replace("'", "''") + "'");
                        var dataRow = (DataRow)serverRows.GetValue(0);

                        var dateModified = Conversions.ToDate(dataRow["DateModified"]);
                        var VestModified = Conversions.ToDate(dataRow["VESTModified"]);
                        var path = Conversions.ToString(dataRow["Path"]);
                        var dateCreated = Conversions.ToDate(dataRow["DateCreated"]);
                        var user = "SymbolVendor.example";
                        var drawingFileName = drgName + ".dwg";
                        var compTypeID = Conversions.ToInteger(dataRow["ComponentTypeID"]);
                        var appID = Conversions.ToInteger(dataRow["ApplicationID"]);
                        var compType = string.Empty;
                        PublicModule.ComponentTypesFromComponentIDAndAppID(compTypeID, appID.ToString(), ref compType);

                        if (PublicModule.SelectedFolderImageDataCol[i].IsUserModify)
                        {
                            string modifiedBy = libdata.GetModifiedByOfSelectedItem(drgName);
                            string name;
                            // A modifiedBy value of "NONE" is shown as the localized "None"; any
                            // other value is shown with the localized "User" label.
                            if (modifiedBy == "NONE")
                                name = resManager.GetString("None");
                            else
                                name = resManager.GetString("User");
                            if (DateTime.Compare(VestModified, dateModified) == 0)
                            {
                                var linkdetails = new LinkLabelDetails(name, dateModified, modifiedBy, drawingFileName, compType, user, VestModified, dateCreated);
                                linkdetails.EnterValues();
                                linkdetails.Location = Control.MousePosition;
                                linkdetails.ShowDialog();
                                linkdetails.Dispose();
                                linkdetails = null;
                            }
                            else
                            {
                                var linkdetails = new LinkLabelDetails(name, dateModified, modifiedBy, drawingFileName, compType, user, VestModified, dateCreated);
                                linkdetails.EnterValues();
                                linkdetails.Location = Control.MousePosition;
                                linkdetails.ShowDialog();
                                linkdetails.Dispose();
                                linkdetails = null;
                            }
                        }
                        else
                        {
                            // Symbols not flagged as user-modified use the "Vest" label whenever
                            // modifiedBy is not "NONE".
                            string modifiedBy = libdata.GetModifiedByOfSelectedItem(drgName);
                            string name;
                            if (modifiedBy == "NONE")
                                name = resManager.GetString("None");
                            else
                                name = resManager.GetString("Vest");
                            var linkdetails = new LinkLabelDetails(name, dateModified, modifiedBy, drawingFileName, compType, user, VestModified, dateCreated);
                            linkdetails.EnterValues();
                            linkdetails.Location = Control.MousePosition;
                            linkdetails.ShowDialog();
                            linkdetails.Dispose();
                            linkdetails = null;
                        }

                    }
                    else
                    {
                        // New symbols have no local version, so only creation date, file name,
                        // component type and user are shown.
                        System.Data.DataRow[] serverRows = PublicModule.ServerDataTable.Select("DrawingName='" + PublicModule.SelectedFolderImageDataCol[i].DrawingName.Replace("'", "''") + "'");

                        var dataRow = (DataRow)serverRows.GetValue(0);


                        var drawingFileName = drgName + ".dwg";
                        var compTypeID = Conversions.ToInteger(dataRow["ComponentTypeID"]);
                        var appID = Conversions.ToInteger(dataRow["ApplicationID"]);
                        var compType = string.Empty;
                        PublicModule.ComponentTypesFromComponentIDAndAppID(compTypeID, appID.ToString(), ref compType);
                        var user = "SymbolVendor.example";
                        var path = Conversions.ToString(dataRow["Path"]);
                        var dateCreated = Conversions.ToDate(dataRow["DateCreated"]);

                        var newSymbolPrp = new NewSymbolProperty(dateCreated, drawingFileName, compType, user);
                        newSymbolPrp.EnterValues();
                        newSymbolPrp.Location = Control.MousePosition;
                        newSymbolPrp.ShowDialog();
                        newSymbolPrp.Dispose();
                        newSymbolPrp = null;

                    }
                    return;
                }
            }
        }
        #endregion

        #region "Middle column radio buttons for choosing symbols having comparitive details"

        private void LstViewImages_ItemSelectionChanged(System.Object sender, System.Windows.Forms.ListViewItemSelectionChangedEventArgs e)
        {
            UpdateSymbolsToolStripMenuItem.Enabled = true;

            if (e.Item.Selected)
            {
                // Compare actions are enabled only on tab 1, the modified symbols; on tab 0, new
                // symbols, only details are available.
                if (TabControl1.SelectedIndex == 1)
                {
                    DetailsOfSelectedSymbol.Enabled = true;
                    CompareButton.Enabled = true;
                    CompareSelectedSymbol.Enabled = true;
                }
                else if (TabControl1.SelectedIndex == 0)
                {
                    CompareButton.Enabled = false;
                    DetailsOfSelectedSymbol.Enabled = true;
                    CompareSelectedSymbol.Enabled = false;
                }

                HighlightedDrName = Conversions.ToString(e.Item.Tag);
            }
            else
            {
                if (LstViewImages.SelectedItems.Count == 0)
                {
                    CompareSelectedSymbol.Enabled = false;
                    DetailsOfSelectedSymbol.Enabled = false;
                }

                HighlightedDrName = string.Empty;
            }
            // While the worker is busy, the selection is undone so the selected set does not
            // change mid-run. Setting Selected to false raises this event again through the
            // deselect path.
            if (backgrndWorker.IsBusy)
            {
                e.Item.Selected = false;
            }
            else
            {
                // The list view's own items (a new wrapper over it holds none under Mono), so the
                // changed item's Tag can be read by index.
                var items = LstViewImages.Items;

                string drawingName = Conversions.ToString(items[e.ItemIndex].Tag);

                // Only named items are tracked. The Contains checks keep a name from being added
                // twice, since Collection.Add throws on a duplicate key, and keep Remove from
                // being called for a missing name.
                if (!string.IsNullOrEmpty(e.Item.Name)){
                    if (e.Item.Selected)
                    {
                        if (!CollDrgNames.Contains(drawingName))
                        {
                            CollDrgNames.Add(drawingName, drawingName);
                        }
                    }
                    else
                    {
                        e.Item.Selected = false;
                        if (CollDrgNames.Contains(drawingName))
                        {
                            CollDrgNames.Remove(drawingName);
                        }
                    }
                }
                    if (LstViewImages.SelectedItems.Count > 0)
                {
                    BtnUpSelectedSymbols.Enabled = true;
                    if (cnt == 1)
                        CompareButton.Enabled = true;
                    // When every item is selected, the button and menu switch to Deselect All.
                    // Example: 5 items with 5 selected flips both labels.
                    if (LstViewImages.Items.Count == LstViewImages.SelectedItems.Count)
                    {
                        butSelectAll.Text = resManager.GetString("DeselectAll");
                        butSelectAll.ToolTipText = resManager.GetString("DeselectAllSymbols");
                        SelectAllToolStripMenuItem.Text = resManager.GetString("DeselectAll");
                    }
                }
                else
                {
                    // With nothing selected, both labels return to Select All, and the update and
                    // compare buttons are disabled.
                    butSelectAll.Text = resManager.GetString("SelectAll");
                    butSelectAll.ToolTipText = resManager.GetString("SelectAllSymbols");
                    SelectAllToolStripMenuItem.Text = resManager.GetString("SelectAll");
                    BtnUpSelectedSymbols.Enabled = false;
                    CompareButton.Enabled = false;
                }
                items = null;
            }

        }

        #endregion

        #endregion
    }
}
