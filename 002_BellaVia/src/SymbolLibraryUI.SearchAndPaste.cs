/*
 * Runs the symbol library panel's search, its calendar and option-pane toggles, symbol import from
 * the parent library, and cut, copy and paste of symbols between tree folders. A search combines a
 * date range, a component type and model code or description filters. Model filters are first
 * turned into a table of linked symbols through FenroVel.ComponentData, and FenroVel.LibrariesData
 * then returns the matching symbols for the list view. Cut and copy fill shared fields that paste
 * later reads, so a pick must come before a paste: cutSymbol (1 cut, 0 copy, 2 after a finished
 * cut), crntNodeID, itemImgIndxNImg with the original images of cut items, dwgsList, and
 * copiedSymbolsGif, which maps each picked file path to its linked model rows. Copy duplicates the
 * gif and dwg files under a new GUID name and adds database rows, while cut moves the existing
 * record to another folder.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;

namespace BellaVia
{
    public partial class SymbolLibraryUI : UserControl
    {
        /// <summary>
        /// Toggles the calendar. When it is shown, its right edge is lined up with the button's
        /// right edge, and the close button sits 4 pixels inside the calendar's bottom-right
        /// corner; e.g. button Left 300 and Width 80 with calendar Width 230 gives calendar Left
        /// 300 - 230 + 80 = 150, so both right edges fall at 380.
        /// </summary>
        private void btnSelectDate_Click(object sender, EventArgs e)
        {
            if (MonthCalendar1.Visible)
            {
                MonthCalendar1.Hide();
                butCloseCalender.Hide();
            }
            else
            {
                MonthCalendar1.Show();
                MonthCalendar1.Left = btnSelectDate.Left - MonthCalendar1.Width + btnSelectDate.Width;
                butCloseCalender.Top = MonthCalendar1.Top + MonthCalendar1.Height - butCloseCalender.Height - 4;
                butCloseCalender.Left = MonthCalendar1.Left + MonthCalendar1.Width - butCloseCalender.Width - 4;
                butCloseCalender.Show();
                butCloseCalender.BringToFront();
            }
        }

        private void ExColButtonDisplayProp_Click(object sender, EventArgs e)
        {
            // Scales the splitter offsets to the control's DPI against the 96 DPI base; at 144 DPI
            // the factor is 1.5, giving 37 (25 * 1.5 truncated) and 360.
            float factor = this.DeviceDpi / 96f;

            int distFibrstMod = (int)(25 * factor);
            int distSndMod = (int)(240 * factor);

            // A visible options pane is collapsed and the splitter is moved so only the scaled 25
            // pixels remain below it; otherwise the pane is reopened with 240 scaled pixels. The
            // button image switches between index 1 (collapsed) and 0 (expanded).
            if (!SplitContainerSearchOptions.Panel2Collapsed)
            {
                SplitContnrLibSearch.SplitterDistance = SplitContnrLibSearch.Height - distFibrstMod;
                SplitContainerSearchOptions.Panel2Collapsed = true;
                ExColButtonDisplayProp.ImageIndex = 1;
            }

            else
            {
                SplitContnrLibSearch.SplitterDistance = SplitContnrLibSearch.Height - distSndMod;
                SplitContainerSearchOptions.Panel2Collapsed = false;
                ExColButtonDisplayProp.ImageIndex = 0;
            }

        }

        /// <summary>
        /// Runs a search from the current filter fields and shows the result in the list view, or a
        /// no-result message with an emptied list when nothing matches.
        /// </summary>
        private void btnSearch_Click(object sender, EventArgs e)
        {
            dgvLinkedModels.DataSource = null;
            dgvLinkedModels.Tag = "";
            // The button stays disabled while the search runs and is enabled again only at the end
            // of this handler.
            btnSearch.Enabled = false;
            string drawingPath = string.Empty;
            string oDataBaseName = string.Empty;
            drawingPath = string.Empty;
            // The drawing path returned here is what opens the library data object used for the
            // search.
            MExplorer.GetDatabaseNamebyLibraryName(mvarCurrentLibraryName, ref oDataBaseName, ref drawingPath);
            FenroVel.LibrariesData oLibData = new FenroVel.LibrariesData(drawingPath, string.Empty);
            DateTime dtFr, dtTo;
            // With no date text both bounds stay at the default DateTime value and are passed to
            // SearchForSymbols unchanged.
            dtFr = dtTo = new DateTime();
            DateTime dtNow = DateTime.Now;
            string dtTodaysDate = dtNow.ToShortDateString();
            if (!string.IsNullOrEmpty(txtDate.Text))
            {
                dtFr = MonthCalendar1.SelectionStart;
                // The last chosen day up to its end: the calendar gives its midnight.
                dtTo = MonthCalendar1.SelectionEnd.AddDays(1).AddSeconds(-1);
                // When the date box holds today's date in the short date format, the upper bound
                // is the current moment instead of the end of the day.
                if (txtDate.Text.Equals(dtTodaysDate))
                {
                    dtTo = dtNow;
                }
            }
            // -1 means no component type was chosen.
            int compTypeID = -1;
            if (!string.IsNullOrEmpty(cmbComponentType.Text.Trim()))
            {
                // SelectedValue is bound to the second column of the table built in
                // populateComponentType, so the inserted "None" row gives 0.
                compTypeID = Conversions.ToInteger(cmbComponentType.SelectedValue);
            }
            var symblInfo = new FenroVel.ComponentData("");
            int mvarLibraryID;
            DataTable dtModelsLinkedToSymbol = null;
            // Models are looked up only when a model code or description is typed; the | operator
            // evaluates both tests.
            if (!string.IsNullOrEmpty(TxtModelCode.Text.Trim()) | !string.IsNullOrEmpty(txtModelDescription.Text.Trim()))
            {
                // A nonzero parent library ID takes precedence over the current library ID for the
                // model lookup.
                mvarLibraryID = mvarCurrentLibraryID;
                if (mvarParentLibraryID != 0)
                    mvarLibraryID = mvarParentLibraryID;
                dtModelsLinkedToSymbol = symblInfo.GetSymbolsLinkedToModelCode(TxtModelCode.Text.Trim(), txtModelDescription.Text.Trim(), compTypeID, mvarLibraryID);
            }

            // The component object is only needed for the model lookup and is disposed before the
            // symbol search runs.
            symblInfo.Dispose();
            symblInfo = null;
            // A model filter that matches no model matches no symbol: an empty list would drop the
            // name condition from the search.
            var dt = dtModelsLinkedToSymbol is not null && dtModelsLinkedToSymbol.Rows.Count == 0 ? null : oLibData.SearchForSymbols(dtFr, dtTo, compTypeID, dtModelsLinkedToSymbol);
            // A null table, whether from an empty model match or from SearchForSymbols, takes the
            // same no-result branch as an empty one.
            if ((dt != null))
            {
                if (dt.Rows.Count > 0)
                {
                    int count = dt.Rows.Count;
                    Label1.Text = oResManager.GetString("AvailableSymbols") + " ( " + count.ToString() + " )";
                    // Above 500 rows the full count is shown and reported, but ShowSymbols gets a
                    // limit of 500; e.g. 742 rows give the label "( 742 )" and a message naming
                    // 742, while 500 are passed on for display.
                    if (count > 500)
                    {
                        string Message = oResManager.GetString("ThereAre") + " " + dt.Rows.Count + " " + oResManager.GetString("SymbolsMatchingToSearchCriteria");
                        Message += Environment.NewLine + oResManager.GetString("First500ItemsAreDisplayedRefineTheSearchCriteriaForMoreAccurateResult");
                        MessageBox.Show(Message, DIALOUGEMESSAGE);
                        SearchedSymbolsViews = true;
                        ShowSymbols(dt, 500);
                    }
                    else
                    {
                        SearchedSymbolsViews = true;
                        ShowSymbols(dt);
                    }

                    // While search results are listed, cut, copy and paste stay disabled; a click
                    // on a tree node enables them again.
                    SymblSearched = true;
                    TsmCutSymbl.Enabled = false;
                    TsmCopySymbl.Enabled = false;
                    TsmPasteSymbl.Enabled = false;
                }
                else
                {
                    MessageBox.Show(oResManager.GetString("SearchIsCompleteThereIsNoResultToDisplay") + Environment.NewLine + oResManager.GetString("ChangeTheSearchCriteriaAndTryAgain"), DIALOUGEMESSAGE);
                    ListViewHyDwExplorer.Items.Clear();
                    Label1.Text = oResManager.GetString("AvailableSymbols");
                }
            }

            else
            {
                MessageBox.Show(oResManager.GetString("SearchIsCompleteThereIsNoResultToDisplay") + Environment.NewLine + oResManager.GetString("ChangeTheSearchCriteriaAndTryAgain"), DIALOUGEMESSAGE);
                ListViewHyDwExplorer.Items.Clear();
                Label1.Text = oResManager.GetString("AvailableSymbols");
            }

            // The list no longer shows a single folder, so no tree node stays selected.
            TreeViewHyDwExplorer.SelectedNode = null;
            oLibData.Dispose();
            oLibData = null;
            btnSearch.Enabled = true;
        }

        /// <summary>
        /// Fills the component type combo with the types the current library's symbols use, and
        /// enables folder and ordering tools depending on the result.
        /// </summary>
        private void populateComponentType()
        {
            string oDatabaseName;
            string drwPath = string.Empty;           
            oDatabaseName = string.Empty;

            MExplorer.GetDatabaseNamebyLibraryName(mvarCurrentLibraryName, ref drwPath, ref oDatabaseName);

            var libData = new FenroVel.LibrariesData(oDatabaseName, string.Empty);
            if (libData is null)
                return;
            // Folder creation and the folder context menu are enabled only while the library
            // connection is not closed.
            tsbCreateNewFolder.Enabled = (libData.oConn.State != ConnectionState.Closed);
            ContextMenuFolder.Enabled = (libData.oConn.State != ConnectionState.Closed);
            DataTable dt = libData.GetComponentTypeIDsUsed();
            libData.Dispose();
            libData = null;

            cmbComponentType.DataSource = null;
            cmbComponentType.Items.Clear();
            if (dt != null && dt.Rows.Count > 0)
            {
                var compoInfo = new FenroVel.ComponentData("");
                if (compoInfo is null)
                    return;
                DataTable dtValues = compoInfo.GetComponentTypeNames(dt);
                compoInfo.Dispose();
                compoInfo = null;
                // When any symbol uses type ID 0, a "None" row with value 0 is put first so those
                // symbols can be searched; column 0 is the display text and column 1 the value,
                // matching the bindings below.
                if (dt.Select("ComponentTypeID = 0").Length != 0)
                {
                    DataRow drNone;
                    drNone = dtValues.NewRow();
                    drNone[0] = "None";
                    drNone[1] = 0;
                    dtValues.Rows.InsertAt(drNone, 0);
                }

                cmbComponentType.DataSource = dtValues;
                cmbComponentType.ValueMember = dtValues.Columns[1].ColumnName;
                cmbComponentType.DisplayMember = dtValues.Columns[0].ColumnName;
                // Starting with no selection keeps the type filter empty, so enableOrDisableSearch
                // still sees no filter set.
                cmbComponentType.SelectedIndex = -1;
                tsbMoveDown.Enabled = true;
                tsbMoveUp.Enabled = true;
            }
            else
            {
                // Without any component types the move up and move down buttons stay disabled.
                tsbMoveDown.Enabled = false;
                tsbMoveUp.Enabled = false;
            }

        }

        /// <summary>
        /// Resets every filter and the result list; the resets that change a value raise the change
        /// handlers below, which re-run enableOrDisableSearch.
        /// </summary>
        private void btnClear_Click(object sender, EventArgs e)
        {
            txtDate.Text = string.Empty;
            cmbComponentType.SelectedIndex = -1;
            TxtModelCode.Text = string.Empty;
            txtModelDescription.Text = string.Empty;
            ListViewHyDwExplorer.Items.Clear();
            TreeViewHyDwExplorer.SelectedNode = null;
            Label1.Text = oResManager.GetString("AvailableSymbols");
        }

        private void butCloseCalender_Click(object sender, EventArgs e)
        {
            MonthCalendar1.Hide();
            butCloseCalender.Hide();
        }

        /// <summary>
        /// Search and Clear are disabled only when all four filters are empty; any one filled field
        /// enables both.
        /// </summary>
        private void enableOrDisableSearch()
        {
            if (string.IsNullOrEmpty(txtDate.Text.Trim()) & string.IsNullOrEmpty(TxtModelCode.Text.Trim()) & string.IsNullOrEmpty(txtModelDescription.Text.Trim()) & cmbComponentType.SelectedIndex < 0)
            {
                btnSearch.Enabled = false;
                btnClear.Enabled = false;
            }
            else
            {
                btnSearch.Enabled = true;
                btnClear.Enabled = true;
            }
        }

        private void cmbComponentType_SelectedIndexChanged(object sender, EventArgs e)
        {
            enableOrDisableSearch();
        }

        private void txtDate_TextChanged(object sender, EventArgs e)
        {
            enableOrDisableSearch();
        }

        private void TxtModelCode_TextChanged(object sender, EventArgs e)
        {
            enableOrDisableSearch();
        }

        private void TreeViewHyDwExplorer_NodeMouseClick(object sender, TreeNodeMouseClickEventArgs e)
        {
            // For non-right clicks, a single click landing within 20 pixels to the right of a
            // node's left bound on a node that has children selects it and toggles it; e.g. with
            // Bounds.X 40, clicks at X 41 to 59 expand or collapse.
            if (!e.Button.Equals(System.Windows.Forms.MouseButtons.Right))
            {
                if (e.Location.X > e.Node.Bounds.X)
                {
                    if (e.Location.X < e.Node.Bounds.X + 20 && e.Node.Nodes.Count > 0 & e.Clicks == 1)
                    {
                        e.Node.TreeView.SelectedNode = e.Node;
                        if (e.Node.IsExpanded)
                        {
                            e.Node.Collapse();
                        }
                        else
                        {
                            e.Node.Expand();
                        }
                    }
                }
            }

            // The flag is set after a paste; the next node click consumes it and reloads the list
            // for the folder ID held in the node's Tag.
            if (NodeSelectedProgramatcally)
            {
                NodeSelectedProgramatcally = false;
                try
                {
                    ListViewHyDwExplorer.Clear();
                    ViewPageDetails(Conversions.ToInteger(e.Node.Tag));
                    tsbAddNewSymbol.Enabled = true;
                    ListViewHyDwExplorer.Refresh();
                }
                catch (Exception ex)
                {
                    MessageBox.Show(ex.Message, this.ParentForm.Text);
                }
            }

            // Any node click leaves search-results mode and enables cut, copy and paste again.
            SymblSearched = false;
            TsmCutSymbl.Enabled = true;
            TsmCopySymbl.Enabled = true;
            TsmPasteSymbl.Enabled = true;
        }

        /// <summary>
        /// Imports symbols chosen from the parent library into the selected folder of the current
        /// library.
        /// </summary>
        private void tsmImportSymbol_Click(object sender, EventArgs e)
        {
            if (TreeViewHyDwExplorer.SelectedNode == null)
            {
                MessageBox.Show(oResManager.GetString("SelectFolderToImportSymbol"), this.ParentForm.Text);
                return;
            }

            // The dialog gets the drawing names already in the current library together with the
            // parent library name.
            Collection symbols = GetSymbolDrawingNames(mvarCurrentLibraryName);
            ImportSymbol.SetResourceManager(oResManager);
            var ErForm = new ImportSymbol(mvarParentLibraryName, symbols);
            if (ErForm.ShowDialog() == DialogResult.OK)
            {
                Collection dwgsCollection = ErForm.SelectedSymbols;
                if (dwgsCollection.Count > 0)
                {
                    string drawingPath = string.Empty;
                    string oDataBaseName = string.Empty;
                    // Source rows are read from the parent library's database, and a second data
                    // object for the current library then inserts them under folder
                    // mvarTreeNodeID.
                    MExplorer.GetDatabaseNamebyLibraryName(mvarParentLibraryName, ref oDataBaseName, ref drawingPath);
                    var oLibData = new FenroVel.LibrariesData(drawingPath, string.Empty);
                    DataTable dt = oLibData.FetchDataTablebyDrawingNames(dwgsCollection);
                    oLibData.Dispose();
                    oLibData = null;
                    if (dt.Rows.Count > 0)
                    {
                        MExplorer.GetDatabaseNamebyLibraryName(mvarCurrentLibraryName, ref oDataBaseName, ref drawingPath);
                        var oLibInsertData = new FenroVel.LibrariesData(drawingPath, string.Empty);
                        foreach (DataRow drw in dt.Rows)
                        {
                            string drgName = Conversions.ToString(drw["DrawingName"]);
                            string gifPath = Conversions.ToString(drw["Path"]);
                            bool isStack = Conversions.ToBoolean(drw["IsStackable"]);
                            int compType = Conversions.ToInteger(drw["ComponentTypeID"]);
                            int AppID = Conversions.ToInteger(drw["ApplicationID"]);
                            var dtCreated = Conversions.ToDate(drw["DateCreated"]);
                            var dtmodified = Conversions.ToDate(drw["DateModified"]);
                            var dispOrder = 0;
                            // A blank DisplayOrder becomes 0; every other value is copied from the
                            // source row, including both dates.
                            if(!string.IsNullOrEmpty(drw["DisplayOrder"].ToString()))
                            {
                                dispOrder = Conversions.ToInteger(drw["DisplayOrder"].ToString());
                            }
                            oLibInsertData.AddNewSymbolData(drgName, mvarTreeNodeID, gifPath, AppID, compType, isStack, dtCreated, dtmodified, dispOrder);
                        }

                        oLibInsertData.Dispose();
                        oLibInsertData = null;
                        // The folder's list is reloaded so the imported symbols appear.
                        ViewPageDetails(mvarTreeNodeID);
                    }
                }
            }
        }

        /// <summary>
        /// Returns false only when the user chooses to save and saveModelData fails. oIsDeleted
        /// marks the prompt as handled: with no changes the method returns true without setting it,
        /// answering No sets it and returns true, a successful save sets it and returns true, and a
        /// failed save clears it so the next call asks again.
        /// </summary>
        public bool SaveModelDataChanges()
        {
            if (!oIsDeleted)
            {
                DeletePastedSymbolsAfterCut();
                bool isChangessMade;
                isChangessMade = EditModelProperties1.IsAnyChange();
                if (isChangessMade)
                {
                    MsgBoxResult result;
                    // The parent control's text names the item in the question and titles the box.
                    result = Interaction.MsgBox(oResManager.GetString("DoYouWantToSaveChangesof") + " " + base.Parent.Text + "?", MsgBoxStyle.YesNo, base.Parent.Text);
                    if (result == MsgBoxResult.Yes)
                    {
                        if (saveModelData(false))
                        {
                            oIsDeleted = true;
                            return true;
                        }

                        oIsDeleted = false;
                        return false;
                    }
                    else
                    {
                        oIsDeleted = true;
                        return true;
                    }
                }
            }

            return true;
        }

        /// <summary>
        /// Writes the edited model's code, description and manufacturer back into cells 0 to 2 of
        /// grid row oSelectedRow.
        /// </summary>
        private void UpdateDGVLinkedModel()
        {
            HyDrawSystem.Properties oProp = EditModelProperties1.oReturnModelData();
            dgvLinkedModels.Rows[oSelectedRow].Cells[0].Value = oProp.Item("ModelCode").Value;
            dgvLinkedModels.Rows[oSelectedRow].Cells[1].Value = oProp.Item("Description").Value;
            dgvLinkedModels.Rows[oSelectedRow].Cells[2].Value = oProp.Item("Manufacturer").Value;
        }

        /// <summary>
        /// Leaving the main split container always reopens the search options pane.
        /// </summary>
        private void SplitContnrMain_Leave(object sender, EventArgs e)
        {
            SplitContainerSearchOptions.Panel2Collapsed = false;
        }

        /// <summary>
        /// Sets the ProductionTestTime property to "180" for every model listed in the grid,
        /// finding each model's ID from the code in cell 0; any exception stops the loop and is
        /// reported.
        /// </summary>
        private void ToolStripButton1_Click(object sender, EventArgs e)
        {
            try
            {
                string colname = "ProductionTestTime";
                var symblInfo = new FenroVel.ComponentData("");
                foreach (DataGridViewRow singlerow in dgvLinkedModels.Rows)
                {
                    string modelCode = Conversions.ToString(singlerow.Cells[0].Value);
                    int modelCodeID = symblInfo.getModelCodeIDbyModelCode(modelCode);
                    symblInfo.UpdatePropertyValue(colname, modelCodeID.ToString(), (180).ToString());
                }

                symblInfo = null;
                MessageBox.Show("Data updated.");
            }
            catch (Exception ex)
            {
                MessageBox.Show("Error! " + ex.Message);
            }

        }

        /// <summary>
        /// On disposal DeletePastedSymbolsAfterCut runs, then the shared data layer is released.
        /// </summary>
        private void SymbolLibraryUI_Disposed(object sender, EventArgs e)
        {
            DeletePastedSymbolsAfterCut();
            if (oDataLayer is object)
            {

                oDataLayer.Dispose();
                oDataLayer = null;
            }
        }

        /// <summary>
        /// Opens the property editor for the first selected symbol. A subsystem library's database
        /// is found under SubSystemDataPath in MenuData, any other library's by its name.
        /// </summary>
        private void tsbEditSymbolProp_Click(object sender, EventArgs e)
        {
            ListViewItem oListItem = null;
            if (ListViewHyDwExplorer.SelectedItems.Count > 0)
            {
                oListItem = ListViewHyDwExplorer.SelectedItems[0];
                string fullFilePath = null;
                string fileName = null;
                string oPath;
                FenroVel.EditSymbolProperties newEditSymbolForm;
                if (mvarIsSubSystem)
                {
                    string oDataBaseName = MExplorer.GetDatabaseNamebyLibraryName(mvarCurrentLibraryName, ref fileName, ref fullFilePath);
                    fullFilePath = MExplorer.oUtility.SubSystemDataPath + "\\MenuData\\" + oDataBaseName;
                }
                else
                {
                    fullFilePath = MExplorer.GetDataBasePathByLibraryName(mvarCurrentLibraryName);
                }

                // The symbol name is the file name, without extension, of the path held in the
                // item's Tag.
                oPath = MExplorer.oUtility.GetFileName(Conversions.ToString(oListItem.Tag));
                oPath = MExplorer.oUtility.GetFileNameWithOutExt(oPath);
                FenroVel.EditSymbolProperties.SetResourceManager(oResManager);
                newEditSymbolForm = new FenroVel.EditSymbolProperties(oPath, fullFilePath, mvarCurrentLibraryID, mvarIsSubSystem);
                newEditSymbolForm.ShowDialog();
            }
        }

        /// <summary>
        /// Records the selected symbols for a later paste. A cut greys the items' light pixels and
        /// remembers their original images; a copy also reads each symbol's linked models.
        /// </summary>
        private void tsmCutCopySymbl_Click(object sender, EventArgs e)
        {
            try
            {
                this.Cursor = Cursors.WaitCursor;
                string oldDwgName;
                System.Drawing.Bitmap currentImg;
                int currentkey;
                // Refreshing Copied Symbols (If Any Symbol is Previously Picked for cur or copy).
                int objCount = ListViewHyDwExplorer.SelectedItems.Count;
                // Picking in a folder other than the last one drops the stored images, because
                // their indexes belong to the earlier folder's list.
                if (Operators.ConditionalCompareObjectNotEqual(crntNodeID, TreeViewHyDwExplorer.SelectedNode.Tag, false))
                {
                    itemImgIndxNImg = null;
                }

                // Earlier cut images are restored before cutSymbol is overwritten below, because
                // chngSymbolClrToWindow restores them only while cutSymbol is still 1.
                DeletePastedSymbolsAfterCut();
                chngSymbolClrToWindow();

                // set currently cut symbols.
                cutSymbol = sender.Equals(TsmCutSymbl) == true ? 1 : 0;
                crntNodeID = Conversions.ToInteger(TreeViewHyDwExplorer.SelectedNode.Tag);
                // A cut stores each item's original image under its image index, shows a greyed
                // copy in its place and records the path with no model links; the selection is
                // then cleared.
                if ((ListViewHyDwExplorer.SelectedItems != null) && (objCount > 0))
                {
                    DataComponent = new FenroVel.ComponentData("");
                    itemImgIndxNImg = new Dictionary<int, Image>();
                    dwgsList = new Collection();
                    copiedSymbolsGif = new Dictionary<string, DataTable>();
                    if (cutSymbol == 1)
                    {
                        ListViewHyDwExplorer.BeginUpdate();
                        foreach (ListViewItem lstItem in ListViewHyDwExplorer.SelectedItems)
                        {
                            currentkey = lstItem.ImageIndex;
                            currentImg = (Bitmap)ListViewHyDwExplorer.LargeImageList.Images[currentkey];
                            itemImgIndxNImg.Add(currentkey, currentImg);
                            // The bitmap is cloned so the stored original keeps its colours.
                            ListViewHyDwExplorer.LargeImageList.Images[currentkey] = changeSymbolColor((Bitmap)currentImg.Clone(), SystemColors.ControlLight);
                            oldDwgName = lstItem.Tag.ToString();
                            string newGif = Path.GetFileNameWithoutExtension(oldDwgName);
                            copiedSymbolsGif.Add(oldDwgName, null);
                        }

                        ListViewHyDwExplorer.SelectedItems.Clear();
                        ListViewHyDwExplorer.EndUpdate();
                    }
                    else
                    {
                        AddDataForCopy();
                    }
                }
                else if (cutSymbol == 0 && itemImgIndxNImg != null && itemImgIndxNImg.Count > 0)
                {
                    ListViewHyDwExplorer.BeginUpdate();
                    ListViewItem listItem;
                    foreach (var i in itemImgIndxNImg.Keys)
                    {
                        listItem = ListViewHyDwExplorer.Items[i];
                        listItem.Selected = true;
                    }
                    ListViewHyDwExplorer.EndUpdate();
                    AddDataForCopy();
                }

                // The paste item's Tag keeps the library name that was current at pick time.
                TsmPasteSymbl.Tag = cmboLibrary.Text;
                TsmPasteSymbl.Enabled = true;
                if (DataComponent is object)
                {
                    DataComponent.Dispose();
                    DataComponent = null;
                }
            }

            catch (Exception ex)
            {
                // Any failure while picking leaves paste disabled.
                TsmPasteSymbl.Enabled = false;
            }
            finally
            {
                this.Cursor = Cursors.Default;
            }
        }

        /// <summary>
        /// For each selected item, reads the models linked to the symbol (file name without
        /// extension) in the current library, appends the name to dwgsList and stores the rows
        /// under the full path, replacing any null entry left by a cut. dwgsList, copiedSymbolsGif
        /// and DataComponent must already exist.
        /// </summary>
        private void AddDataForCopy()
        {
            DataComponent = new FenroVel.ComponentData("");
            foreach (ListViewItem lstItem in ListViewHyDwExplorer.SelectedItems)
            {
                string oldDwgName = lstItem.Tag.ToString();
                string newGif = Path.GetFileNameWithoutExtension(oldDwgName);
                DataTable dtModelLinks = DataComponent.GetModelDataLinkedToSymbol(newGif, mvarCurrentLibraryID);
                dwgsList.Add(newGif);
                if (copiedSymbolsGif.Keys != null && copiedSymbolsGif.Keys.Contains(oldDwgName))
                {
                    copiedSymbolsGif[oldDwgName] = dtModelLinks;
                }
                else
                {
                    copiedSymbolsGif.Add(oldDwgName, dtModelLinks);
                }
            }
        }

        /// <summary>
        /// Restores the symbol images whose background was changed to ControlLight on Cut(Move) Operation
        /// </summary>
        /// <remarks></remarks>
        private void chngSymbolClrToWindow()
        {
            // Only a pending cut is undone; each stored key is used both as the item index and as
            // the image index to put the original bitmap back.
            if (cutSymbol == 1 && itemImgIndxNImg != null && itemImgIndxNImg.Count > 0)
            {
                ListViewHyDwExplorer.BeginUpdate();
                foreach (var imgIndx in itemImgIndxNImg.Keys)
                {
                    ListViewHyDwExplorer.Items[imgIndx].ImageList.Images[imgIndx] = itemImgIndxNImg[imgIndx];
                }

                ListViewHyDwExplorer.EndUpdate();
            }
        }

        /// <summary>
        /// Replaces every pixel whose red, green and blue all exceed 200 with clr, changing img
        /// itself and returning it; e.g. (230, 230, 230) is replaced while (250, 250, 180) stays.
        /// An exception leaves the pixels changed so far.
        /// </summary>
        private Bitmap changeSymbolColor(Bitmap img, Color clr)
        {
            try
            {
                for (int i = 0, loopTo = img.Width - 1; i <= loopTo; i++)
                {
                    for (int j = 0, loopTo1 = img.Height - 1; j <= loopTo1; j++)
                    {
                        byte R = img.GetPixel(i, j).R;
                        byte G = img.GetPixel(i, j).G;
                        byte B = img.GetPixel(i, j).B;
                        if (R > 200 & B > 200 & G > 200)
                        {
                            img.SetPixel(i, j, clr);
                        }
                    }
                }
            }
            catch
            {
            }

            return img;
        }

        /// <summary>
        /// Loads the image at imgPath and passes it through RemoveWhiteSpaceFromImage; any failure
        /// returns null.
        /// </summary>
        private Bitmap GetItemImage(string imgPath)
        {
            FileStream filestream;
            Bitmap bitmap1;
            Bitmap bitmap = null;
            try
            {
                filestream = new FileStream(imgPath, FileMode.Open, FileAccess.Read);
                bitmap1 = (Bitmap)Bitmap.FromStream(filestream);
                bitmap = RemoveWhiteSpaceFromImage(bitmap1);
                filestream.Close();
                filestream.Dispose();
            }
            catch (Exception ex)
            {
            }
            finally
            {
                filestream = null;
            }

            return bitmap;
        }

        /// <summary>
        /// Pastes the picked symbols into the selected folder, either as new copies or by moving
        /// the cut ones, then reloads that folder and selects the pasted items.
        /// </summary>
        private void tsmPasteSymbl_Click(object sender, EventArgs e)
        {
            this.Cursor = Cursors.WaitCursor;
            int i = 0;
            string dwgName = null;
            string oldDwgName = null;
            string newGif = null;
            string lastPastedGif = null;
            int lstIndx = -1;
            bool cutComplete = false;
            DataTable dtSymblDetail = null;
            int totObjCount = ListViewHyDwExplorer.SelectedItems.Count;
            ListViewItem lstItem = null;
            if (totObjCount > 0)
            {
                // The last selected item is the anchor from which UpdateListViewItemsOrder places
                // the pasted items.
                lstItem = ListViewHyDwExplorer.SelectedItems[totObjCount - 1];
            }

            if ((ListViewHyDwExplorer.SelectedItems != null))
            {
                ListViewHyDwExplorer.SelectedItems.Clear();
            }

            try
            {
                // Without a prior cut or copy there is nothing to paste.
                if (copiedSymbolsGif is null || copiedSymbolsGif.Count < 1)
                {               
                    return;
                }

                crntNodeID = Conversions.ToInteger(TreeViewHyDwExplorer.SelectedNode.Tag);
                foreach (var oldGif in copiedSymbolsGif.Keys)
                {
                    try
                    {
                        if (string.IsNullOrWhiteSpace(oldGif))
                            continue;                       
                        oldDwgName = Path.GetFileNameWithoutExtension(oldGif);
                        if (cutSymbol == 0)
                        {
                            // For a copy, the source rows of every name in dwgsList are fetched,
                            // and an item is skipped when none come back.
                            dtSymblDetail = oDataLayer.FetchDataTablebyDrawingNames(dwgsList);
                            if (dtSymblDetail == null || dtSymblDetail.Rows.Count < 1)
                            {                                
                                continue;
                            }

                            DataComponent = new FenroVel.ComponentData("");
                            // The new files get a GUID name; an empty result means the copy failed
                            // and the item is skipped.
                            newGif = createCopy(oldGif, oldDwgName);
                            if (newGif.Equals(string.Empty))
                            {                               
                                continue;
                            }

                            dwgName = Path.GetFileNameWithoutExtension(newGif);
                        }

                        // The first item asks UpdateListViewItemsOrder for a starting display
                        // order and each later item takes the next one; e.g. a start of 4 for
                        // three items gives 4, 5 and 6. i grows only at the end of the try, so an
                        // item skipped by continue leaves the next one to request the start again.
                        if (i == 0)
                        {
                            lstIndx = UpdateListViewItemsOrder(copiedSymbolsGif.Count, lstItem);
                            // lastPastedGif is the new file for a copy and the original for a cut;
                            // it decides which item is selected after reloading.
                            lastPastedGif = cutSymbol == 0 ? newGif : oldGif;
                        }
                        else
                        {
                            lstIndx = lstIndx + 1;
                        }

                        if (lstIndx < 0)
                        {                          
                            continue;
                        }

                        if (cutSymbol == 0)
                        {
                            // Single quotes are doubled so the name stays a valid DataTable.Select
                            // string literal.
                            DataRow[] drwSymblDet = dtSymblDetail.Select("DrawingName = '" + oldDwgName.Replace("'", "''") + "'");
                            oDataLayer.CheckMissingColumnAndInsert();
                            string modifiedBy = string.Empty;
                            // ModifiedBy is carried over only when the source table has that
                            // column.
                            if (dtSymblDetail.Columns.Contains("ModifiedBy"))
                            {
                                modifiedBy = drwSymblDet[0]["ModifiedBy"].ToString();
                            }

                            // The copy keeps the source path, application, component type and
                            // stack flag, gets the current time for its dates and lstIndx as its
                            // display order; a failed insert skips the model links.
                            if (!oDataLayer.AddNewSymbolDataNew(dwgName, crntNodeID, drwSymblDet[0]["Path"].ToString(),
                                Conversions.ToInteger(drwSymblDet[0]["ApplicationID"]),
                                Conversions.ToInteger(drwSymblDet[0]["ComponentTypeID"]),
                                Conversions.ToBoolean(drwSymblDet[0]["IsStackable"]),
                                DateTime.Now,
                                DateTime.Now,
                                lstIndx,
                                DateTime.Now, modifiedBy))
                            {                               
                                continue;
                            }

                            // Model links taken at pick time are recreated for the new name in the
                            // current library.
                            DataTable dtModelLinks = copiedSymbolsGif[oldGif];
                            if ((dtModelLinks != null) && dtModelLinks.Rows.Count > 0)
                            {
                                foreach (DataRow drwLnkModels in dtModelLinks.AsEnumerable())
                                {
                                    DataComponent.LinkComponentToSymbol(dwgName, Conversions.ToInteger(drwLnkModels["ModelCodeID"]), mvarCurrentLibraryID);
                                }
                            }
                        }
                        else if (cutSymbol == 1)
                        {
                            bool isUpdated;
                            // A cut only moves the existing record to the target folder; one
                            // successful move marks the cut complete.
                            isUpdated = oDataLayer.UpdateSymbolFolder(oldDwgName, crntNodeID.ToString());
                            if (isUpdated)
                                cutComplete = true;
                        }

                        i += 1;
                    }
                    catch (Exception ex1)
                    {
                        // A failing item is reported and clears cutComplete, and the loop goes on
                        // with the next item.
                        MessageBox.Show(ex1.Message);
                        cutComplete = false;
                    }
                }

                // A completed cut can't be pasted again: paste is disabled and cutSymbol becomes
                // 2, so chngSymbolClrToWindow no longer restores images. A copy leaves paste
                // enabled for further pastes.
                if (cutComplete)
                {
                    TsmPasteSymbl.Enabled = false;
                    cutSymbol = 2;
                }

                // The flag is left set so the next node click reloads the folder list.
                NodeSelectedProgramatcally = true;
                ViewPageDetails(crntNodeID);
                SelectPastedItems(lastPastedGif);
                if (DataComponent is object)
                {
                    DataComponent.Dispose();
                    DataComponent = null;
                }
            }

            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }
            finally
            {
                this.Cursor = Cursors.Default;
            }
        }

        /// <summary>
        /// Copies a symbol's gif and dwg files under a new GUID name and returns the new gif path,
        /// or an empty string on any failure.
        /// </summary>
        private string createCopy(string oldGif, string oldDwgName)
        {
            try
            {
                string newGif = Guid.NewGuid().ToString();
                string newDwg, gifPath, oldDwgPath, newDwgPath;
                string directryPath = Path.GetDirectoryName(oldGif);
                bool fileExists = Directory.GetFiles(directryPath).Contains(newGif + ".gif");
                // A GUID found as a file name in the folder or as a drawing name in the database
                // triggers a new attempt with a fresh GUID.
                if (fileExists || (oDataLayer.GetCountByDrawingName(newGif)) > 0)
                {
                    return createCopy(oldGif, oldDwgName);
                }

                // The dwg folder is the gif folder with its last three characters replaced by
                // "dwg"; e.g. a folder ending in "\gif" maps to the same parent ending in "\dwg".
                // Without that folder nothing is copied.
                oldDwgPath = directryPath.Remove(directryPath.Length - 3, 3) + "dwg";
                if (Directory.Exists(oldDwgPath))
                {
                    gifPath = directryPath + @"\" + newGif + ".gif";
                    File.Copy(oldGif, gifPath);
                    // oldDwgName is reused here as the full path of the source drawing.
                    oldDwgName = oldDwgPath + @"\" + oldDwgName + ".dwg";
                    newDwgPath = oldDwgPath + @"\" + newGif + ".dwg";
                    File.Copy(oldDwgName, newDwgPath);
                    return gifPath;
                }
                else
                {
                    return string.Empty;
                }
            }

            catch
            {
                return string.Empty;
            }
        }
    }
}
