/*
 * Runs the symbol library panel: a folder tree, a list of symbol items whose Tag holds a drawing
 * path, and a grid of models linked to one symbol. Dragging a symbol sets the list's insertion
 * mark in DragOver. The drop clones the item at that mark, and UpdateDisplayOrder then writes
 * every item's list position back to the library database. The grid's Tag keeps the bare symbol
 * name as the key for every link, unlink, save and new-model action, and each of them ends by
 * calling PopulateLinkedModelsData to rebind the grid. Whenever mvarParentLibraryID is positive,
 * link operations use the parent library's ID or name instead of the current one.
 */
#nullable disable
using Microsoft.CSharp;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using System.Xml.Linq;

namespace BellaVia
{
    public partial class SymbolLibraryUI : UserControl
    {

        /// <summary>
        /// Rebinds the linked-model grid for one symbol. The symbol name is taken from the item tag
        /// through GetFileName and then GetFileNameWithOutExt. Models are looked up under the
        /// parent library ID when mvarParentLibraryID is positive, otherwise under the current
        /// library ID.
        /// </summary>
        public void PopulateLinkedModelsData(string ListViewItemTag)
        {
            // A click let through while the grid is being rebound (the model panel's Clear runs
            // DoEvents; after a drag Mono's list still counts the drag's press as a click) would
            // rebind it inside the binding, which leaves it without columns: the rebind under way
            // shows the symbol.
            if (mvarUpdatingLinkedModelList)
                return;

            lblResultStatus.Visible = false;
            // Set before rebinding so that dgvLinkedModels_SelectionChanged, which fires when the
            // grid is rebound and sorted below, clears the editor but loads no model; the flag is
            // reset at the end of this method.
            mvarUpdatingLinkedModelList = true;

            string strCOmpName = MExplorer.oUtility.GetFileName(ListViewItemTag);
            strCOmpName = MExplorer.oUtility.GetFileNameWithOutExt(strCOmpName);
            int intLibraryID = mvarCurrentLibraryID;

            if (mvarParentLibraryID > 0)
            {
                intLibraryID = mvarParentLibraryID;
            }

            FenroVel.ComponentData oCompData = new FenroVel.ComponentData("", null, 0);
            // The bare name stored here is what the link, unlink, save and reload handlers read
            // back from dgvLinkedModels.Tag.
            dgvLinkedModels.Tag = strCOmpName;
            DataTable dtModelsToComponents = oCompData.GetModelDataLinkedToSymbol(strCOmpName, intLibraryID);
            // The data object is disposed as soon as the table is returned; the table itself stays
            // in use afterwards.
            oCompData.Dispose();

            // A null table leaves the grid bound as it was and keeps the status label hidden.
            if (dtModelsToComponents is not null)
            {
                if (dtModelsToComponents.Rows.Count > 0)
                {
                    // ModelCodeID is dropped so it is never shown, and ModelCode gets a spaced
                    // header; both lookups need these exact column names in the returned table.
                    dtModelsToComponents.Columns.Remove(dtModelsToComponents.Columns["ModelCodeID"]);
                    dtModelsToComponents.Columns["ModelCode"].ColumnName = "Model Code";
                    // Clearing DataSource first forces a full rebind, and each assignment raises
                    // dgvLinkedModels_DataSourceChanged, which toggles the link buttons.
                    dgvLinkedModels.DataSource = null;
                    dgvLinkedModels.DataSource = dtModelsToComponents;
                    // The first column is what the delete-link and save handlers read as the model
                    // code of the selected row.
                    dgvLinkedModels.Sort(dgvLinkedModels.Columns[0], ListSortDirection.Ascending);

                    // The last column fills the leftover width but never shrinks below 100 pixels,
                    // while Model Code stays at 130.
                    dgvLinkedModels.Columns[dgvLinkedModels.ColumnCount - 1].MinimumWidth = 100;
                    dgvLinkedModels.Columns[dgvLinkedModels.ColumnCount - 1].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
                    dgvLinkedModels.Columns["Model Code"].Width = 130;

                    // Binding can leave a row selected. It is deselected so that no model opens in
                    // the editor and deleting a link needs an explicit pick.
                    if (dgvLinkedModels.SelectedRows.Count > 0)
                    {
                        dgvLinkedModels.SelectedRows[0].Selected = false;
                        tsbDeleteLink.Enabled = false;
                    }
                }
                else
                {

                    // With an empty result the label is shown and the grid is bound to the empty
                    // table. DataSource is then not null, so dgvLinkedModels_DataSourceChanged
                    // keeps the link button enabled.
                    lblResultStatus.Visible = true;
                    dgvLinkedModels.DataSource = null;
                    dgvLinkedModels.DataSource = dtModelsToComponents;
                }
            }

            mvarUpdatingLinkedModelList = false;
        }


        private void comboLibrary_SelectedIndexChanged(object sender, EventArgs e)
        {
            // The default tree is rebuilt only while Panel2 of the list splitter is collapsed.
            if (SplitContainerListView.Panel2Collapsed == true)
            {
                System.Object[] obj = null;
                MExplorer.PopulateDefaultTreeView(TreeViewHyDwExplorer, mvarCurrentLibraryName, ref obj);
            }
        }


        private void ListViewHyDwExplorer_DragDrop(object sender, DragEventArgs e)
        {
            // The payload is the ListViewItem handed to DoDragDrop in
            // ListViewHyDwExplorer_ItemDrag; passing true makes the drop a move.
            ListViewItem item = (ListViewItem)e.Data.GetData(typeof(ListViewItem));
            UpdateListView(item, true);
        }

        /// <summary>
        /// Moves or copies one item to the insertion mark. An index of -1 means the cursor was over
        /// no item, so nothing changes. When the mark is drawn after its item the target shifts by
        /// one. Example: in A,B,C,D, dragging A onto the far half of C gives index 3, which yields
        /// A,B,C,A',D and then B,C,A',D.
        /// </summary>
        private void UpdateListView(ListViewItem item, bool removeItem)
        {
            if (item == null)
                return;
            int index = ListViewHyDwExplorer.InsertionMark.Index;
            if (index == -1)
                return;
            if (ListViewHyDwExplorer.InsertionMark.AppearsAfterItem)
            {
                index++;
            }

            ListViewHyDwExplorer.BeginUpdate();
            // Clone previous location item
            ListViewItem previousLocnitem = (ListViewItem)item.Clone();
            // The clone is inserted before the original is removed. Removal is by reference, so it
            // takes out the right item even though the insert shifted the indexes.
            ListViewHyDwExplorer.Items.Insert(index, previousLocnitem);
            if (removeItem)
                ListViewHyDwExplorer.Items.Remove(item);

            ListViewHyDwExplorer.EndUpdate();
            // Called after EndUpdate so the stored order matches the list as the user now sees it.
            UpdateDisplayOrder();
        }


        /// <summary>
        /// Writes each item's list index as its display order under its drawing name. Every item is
        /// rewritten, not just the moved one, so the stored order stays 0 to n-1 with no gaps.
        /// Example: Tag "C:\Lib\Valve12.dwg" at index 2 is stored as ("Valve12", 2). The current
        /// library's database is used here, never the parent's.
        /// </summary>
        private void UpdateDisplayOrder()
        {

            string strLibDatabasePath = string.Empty;
            string strLIbImgeFilesPath = string.Empty;
            MExplorer.GetDatabaseNamebyLibraryName(mvarCurrentLibraryName, ref strLIbImgeFilesPath, ref strLibDatabasePath);
            FenroVel.LibrariesData o = new FenroVel.LibrariesData(strLibDatabasePath, string.Empty, null, 0);
            for (int i = 0, loopTo = ListViewHyDwExplorer.Items.Count - 1; i <= loopTo; i++)
            {
                string strDrawingName = Conversions.ToString(ListViewHyDwExplorer.Items[i].Tag);
                strDrawingName = System.IO.Path.GetFileNameWithoutExtension(strDrawingName);

                o.UpdateDisplayOrder(i, strDrawingName);
            }

            o.Dispose();
            o = null;
        }



        private void ListViewHyDwExplorer_DragEnter(object sender, DragEventArgs e)
        {
            // ListViewHyDwExplorer_ItemDrag offers only Move, so this accepts the drag as a move.
            e.Effect = e.AllowedEffect;
        }

        private void ListViewHyDwExplorer_DragOver(object sender, DragEventArgs e)
        {
            // e.X and e.Y are screen coordinates and must be mapped to the list's client area
            // before hit testing.
            var pt = ListViewHyDwExplorer.PointToClient(new Point(e.X, e.Y));
            var targetIndex = ListViewHyDwExplorer.InsertionMark.NearestIndex(pt);

            if (targetIndex > -1)
            {
                var itemBounds = ListViewHyDwExplorer.GetItemRect(targetIndex);
                // The mark goes after the item when the cursor is right of the item's horizontal
                // midpoint. Example: Left 100 and Width 80 give a midpoint of 140, so X = 150 puts
                // it after and X = 140 puts it before, because the test is strictly greater.
                if (pt.X > (itemBounds.Left + (itemBounds.Width / (double)2)))
                {
                    ListViewHyDwExplorer.InsertionMark.AppearsAfterItem = true;
                }
                else
                {
                    ListViewHyDwExplorer.InsertionMark.AppearsAfterItem = false;
                }
            }

            // Assigned even when it is -1, which hides the mark; a drop at that point is then
            // ignored by UpdateListView.
            ListViewHyDwExplorer.InsertionMark.Index = targetIndex;
        }

        private void ListViewHyDwExplorer_ItemDrag(object sender, ItemDragEventArgs e)
        {
            // Clearing the mark first stops a drop from reusing the position left by an earlier
            // drag.
            ListViewHyDwExplorer.InsertionMark.Index = -1;
            ListViewHyDwExplorer.DoDragDrop(e.Item, DragDropEffects.Move);
        }

        private void ListViewHyDwExplorer_MouseUp(object sender, MouseEventArgs e)
        {
            var itm = ListViewHyDwExplorer.GetItemAt(e.X, e.Y);
            // MousePointrLocn is a shared field, and the context menu below opens at this point.
            MousePointrLocn = new Point(e.X, e.Y);

            // RightMouse click
            if (e.Button == MouseButtons.Right)
            {

                // Clicking empty space disables all item actions. On an item in search mode, cut
                // and copy keep whatever state they had before.
                if (itm == null)
                {
                    tsmEditSymbol.Enabled = false;
                    tsmEditSymbolProperties.Enabled = false;
                    tsmDeleteSymbol.Enabled = false;
                    AddVisioSymbolToolStripMenuItem1.Enabled = false;
                    TsmCutSymbl.Enabled = false;
                    TsmCopySymbl.Enabled = false;
                }
                else
                {
                    tsmEditSymbol.Enabled = true;
                    tsmEditSymbolProperties.Enabled = true;
                    tsmDeleteSymbol.Enabled = true;

                    // cut and copy must be disabled when in Search Mode
                    if (SymblSearched == false)
                    {
                        TsmCutSymbl.Enabled = true;
                        TsmCopySymbl.Enabled = true;
                    }
                }

                ContextMenuSymbols.Show(ListViewHyDwExplorer, MousePointrLocn);
            }
        }

        /// <summary>
        /// Multi-select is on only while Ctrl is held during a key press. It stays as set until the
        /// next KeyDown, because KeyUp updates only ctrlKeyDown.
        /// </summary>
        private void ListViewHyDwExplorer_KeyDown(object sender, KeyEventArgs e)
        {
            this.Cursor = Cursors.WaitCursor;
            ctrlKeyDown = e.Control;
            ListViewHyDwExplorer.MultiSelect = e.Control;

            if (e.Control)
            {
                switch (e.KeyCode)
                {

                    // The shortcuts go through the menu items' PerformClick, which does nothing
                    // while an item is disabled, so the shortcuts follow the same enable rules as
                    // the menu.
                    case Keys.C:
                        {
                            // copy symbols

                            TsmCopySymbl.PerformClick();
                            break;
                        }

                    case Keys.X:
                        {
                            // cut symbols
                            TsmCutSymbl.PerformClick();
                            break;
                        }

                    case Keys.V:
                        {
                            // paste symbols
                            if (TsmPasteSymbl.Enabled)
                            {
                                TsmPasteSymbl.PerformClick();
                            }

                            break;
                        }

                    case Keys.A:
                        {
                            // Select all

                            ListViewHyDwExplorer.BeginUpdate();
                            // Every Selected change raises
                            // ListViewHyDwExplorer_SelectedIndexChanged, so BeginUpdate only
                            // limits repainting, not those events.
                            foreach (ListViewItem lvw in ListViewHyDwExplorer.Items)
                            {
                                lvw.Selected = true;
                            }

                            ListViewHyDwExplorer.EndUpdate();
                            break;
                        }
                }
            }
            else if (e.KeyCode == Keys.Delete)
            {
                // delete clicked
                // User have selected one or more symbols

                tsbDeleteSymbol_Click(tsmDeleteSymbol, null);
            }
            else if (e.KeyCode == Keys.Escape)
            {
                // escape

                chngSymbolClrToWindow();
                // cutSymbol == 1 marks a pending cut. Escape empties all three clipboard
                // collections and disables paste, so that cut cannot be pasted afterwards.
                if (cutSymbol == 1)
                {
                    // clear array
                    if (itemImgIndxNImg != null)
                    {
                        if (itemImgIndxNImg.Count > 0)
                        {
                            itemImgIndxNImg.Clear();
                        }
                    }

                    if (dwgsList is object)
                    {
                        if (dwgsList.Count > 0)
                        {
                            dwgsList.Clear();
                        }
                    }

                    if (copiedSymbolsGif is object)
                    {
                        if (copiedSymbolsGif.Count > 0)
                        {
                            copiedSymbolsGif.Clear();
                        }
                    }

                    TsmPasteSymbl.Enabled = false;
                }
            }

            this.Cursor = Cursors.Default;
        }

        private void ListViewHyDwExplorer_KeyUp(object sender, KeyEventArgs e)
        {
            ctrlKeyDown = e.Control;
        }

        /// <summary>
        /// Keeps the commands and the linked-model grid in step with the list selection. With
        /// nothing selected, copy stays enabled only during a pending cut. The grid is unbound,
        /// which through dgvLinkedModels_DataSourceChanged also disables the link buttons.
        /// </summary>
        private void ListViewHyDwExplorer_SelectedIndexChanged(object sender, EventArgs e)
        {
            int n = ListViewHyDwExplorer.SelectedItems.Count;

            // if no symbol is selected

            if (n == 0)
            {
                if (cutSymbol == 1)
                {
                    TsmCopySymbl.Enabled = true;
                }
                else
                {
                    TsmCopySymbl.Enabled = false;
                }

                TsmCutSymbl.Enabled = false;
                tsbEditSymbolProp.Enabled = false;
                tsbDeleteSymbol.Enabled = false;
                dgvLinkedModels.DataSource = null;
                dgvLinkedModels.Tag = "";
                lblResultStatus.Visible = false;
                tsmEditSymbolProperties.Enabled = false;
                tsmCopyAllLink.Enabled = false;

                if (SearchedSymbolsViews)
                {
                    // In the searched-symbols view the tree selection is cleared once the list
                    // selection is empty.
                    TreeViewHyDwExplorer.SelectedNode = null;
                }

                MultiplSymblSelectd = false;
                return;
            }

            // Symbol properties can be edited only when exactly one symbol is selected.
            tsmEditSymbolProperties.Enabled = n == 1;

            // cut and copy must be disabled when in Search Mode
            if (SymblSearched == false)
            {
                TsmCopySymbl.Enabled = true;
                TsmCutSymbl.Enabled = true;
                tsbEditSymbolProp.Enabled = true;
                tsbDeleteSymbol.Enabled = true;
            }

            MultiplSymblSelectd = ListViewHyDwExplorer.SelectedItems.Count > 1;
            // The click handler is called with null arguments, so it must not read sender or e.
            ListViewHyDwExplorer_Click(null, null);
        }

        private void dgvLinkedModels_DataSourceChanged(object sender, EventArgs e)
        {
            // An unbound grid means no symbol is selected, so neither linking nor unlinking is
            // possible. Binding re-enables only linking, because unlinking also needs a selected
            // row.
            if (dgvLinkedModels.DataSource is null)
            {
                tsbDeleteLink.Enabled = false;
                tsbLinkModel.Enabled = false;
            }
            else
            {
                tsbLinkModel.Enabled = true;
            }
        }

        private void dgvLinkedModels_MouseUp(object sender, MouseEventArgs e)
        {
            // RightMouse click
            if (e.Button == MouseButtons.Right)
            {
                // The menu opens only while a symbol's models are bound; delete is enabled only
                // when a row is selected.
                tsmDeleteLink.Enabled = dgvLinkedModels.SelectedRows.Count > 0;
                if (dgvLinkedModels.DataSource != null)
                {
                    ContextMenuLinkedModels.Show(dgvLinkedModels, new Point(e.X, e.Y));
                }
            }
        }

        private void dgvLinkedModels_RowLeave(object sender, DataGridViewCellEventArgs e)
        {
        }

        /// <summary>
        /// Loads the newly selected model into the editor. SaveModelDataChanges runs before Clear,
        /// so it still sees the editor's contents for the row that is being left. Everything is
        /// reset first, and controls are re-enabled only when a real row is selected outside a
        /// rebind.
        /// </summary>
        private void dgvLinkedModels_SelectionChanged(object sender, EventArgs e)
        {
            SaveModelDataChanges();
            EditModelProperties1.Clear();
            tsbDeleteLink.Enabled = false;
            SplitContainerLinkedModels.Panel2.Enabled = false;

            if (!mvarUpdatingLinkedModelList)
            {
                if (dgvLinkedModels.CurrentRow != null)
                {
                    if (dgvLinkedModels.CurrentRow.Index >= 0)
                    {
                        tsbDeleteLink.Enabled = true;

                        if (dgvLinkedModels.SelectedRows.Count > 0)
                        {
                            // The first cell holds the model code after PopulateLinkedModelsData's
                            // column changes; it is kept in strSelectedmodelCode.
                            strSelectedmodelCode = Conversions.ToString(dgvLinkedModels.SelectedRows[0].Cells[0].Value);

                            EditModelProperties1.ShowModelProperties(strSelectedmodelCode);
                            SplitContainerLinkedModels.Panel2.Enabled = true;
                            oIsDeleted = false;
                        }
                        else
                        {
                            EditModelProperties1.Clear();
                            tsbDeleteLink.Enabled = false;
                            SplitContainerLinkedModels.Panel2.Enabled = false;
                        }

                        // Returning here skips the final reset, which covers no current row or a
                        // negative row index.
                        return;
                    }
                }

                EditModelProperties1.Clear();
                tsbDeleteLink.Enabled = false;
                SplitContainerLinkedModels.Panel2.Enabled = false;
            }
        }

        /// <summary>
        /// Opens the link dialog for the symbol named in the grid Tag. It resolves the library name
        /// (the parent's when mvarParentLibraryID is positive) to its database, and reads the
        /// symbol's type and component type from there. The grid is rebound only when the dialog
        /// returns OK.
        /// </summary>
        private void tsbLinksModel_ButtonClick(object sender, EventArgs e)
        {
            string strSymbolPath = string.Empty;         // of Symbols like ....\Components
            string strSymbolType = string.Empty;         // (Component, Valve, Equipment)
            string strComponentType = string.Empty;  // EQM, HVS, AHU...
            string strLIbImgeFilesPath = string.Empty;
            string strLibDatabasePath = string.Empty;
            string strLibraryName = mvarCurrentLibraryName;

            if (mvarParentLibraryID > 0)
            {
                strLibraryName = mvarParentLibraryName;
            }

            MExplorer.GetDatabaseNamebyLibraryName(strLibraryName, ref strLIbImgeFilesPath, ref strLibDatabasePath);
            GetSymbolDetailsByDrawingName(strLibDatabasePath, Conversions.ToString(dgvLinkedModels.Tag), ref strSymbolPath, ref strSymbolType, ref strComponentType);
            FenroVel.AddSymbolDataLink.SetResourceManager(oResManager);
            var AddSymbolDataLink = new FenroVel.AddSymbolDataLink(strSymbolType, strLibraryName, strComponentType, Conversions.ToString(dgvLinkedModels.Tag), mvarIsSubSystem);
            if (AddSymbolDataLink.ShowDialog() == DialogResult.OK)
            {
                PopulateLinkedModelsData(Conversions.ToString(dgvLinkedModels.Tag));
            }
        }

        /// <summary>
        /// Fills the three ref values from the library database row for one drawing name. If any of
        /// the three connections is closed it returns early, leaving the values as the caller
        /// passed them. Each field has its own try, so one bad column yields "" for that field
        /// only. With several rows the last row wins, and with none the values stay unchanged.
        /// </summary>
        private void GetSymbolDetailsByDrawingName(string strDatabasePath, string strDrawingName, ref string strPath, ref string strSymbolType, ref string strComponentType)
        {
            // 1.Get Symbol path
            FenroVel.HyDrawGenData oHyDwGenData = new FenroVel.HyDrawGenData("", null, 0);
            if (oHyDwGenData.oConn.State == ConnectionState.Closed)
            {
                return;
            }

            // 2.Get Symbol Type (Component, Valve...)
            FenroVel.ComponentData oHyDwCompData = new FenroVel.ComponentData("", null, 0);
            if (oHyDwCompData.oConn.State == ConnectionState.Closed)
            {
                return;
            }

            // 3.Get Component Type (EQM, HVS, AHU...)
            FenroVel.LibrariesData o = new FenroVel.LibrariesData(strDatabasePath, string.Empty, null, 0);
            if (o.oConn.State == ConnectionState.Closed)
            {
                return;
            }

            DataTable dtData = o.GetSymbolDetailsByDrawingName(strDrawingName);
            o.Dispose();
            o = null;

            for (int i = 0, loopTo = dtData.Rows.Count - 1; i <= loopTo; i++)
            {
                try
                {
                    strPath = Conversions.ToString(dtData.Rows[i]["Path"]);
                }
                catch (Exception)
                {
                    strPath = "";
                }

                try
                {
                    strSymbolType = oHyDwGenData.GetApplicationName(Conversions.ToInteger(dtData.Rows[i]["ApplicationID"]));
                }
                catch (Exception)
                {
                    strSymbolType = "";
                }

                try
                {
                    strComponentType = oHyDwCompData.GetCompTypeFromCompTypeID(Conversions.ToInteger(dtData.Rows[i]["ComponentTypeID"]));
                }
                catch (Exception)
                {
                    strComponentType = "";
                }
            }

            oHyDwCompData.Dispose();
            oHyDwCompData = null;
            oHyDwGenData.Dispose();
            oHyDwGenData = null;
        }

        private void SymbolLibraryUI_Load(object sender, EventArgs e)
        {
            // Called with a null EventArgs before the mode-specific setup below.
            ExColButtonDisplayProp_Click(ExColButtonDisplayProp, null);

            // Check Symbol Type
            if (mvarIsSubSystem)
            {
                tsmEditSymbolProperties.Text = oResManager.GetString("EditSubSystemType");
                tsbEditSymbolProp.Text = oResManager.GetString("EditSubSystemType");
                butManageLibrary.Enabled = false;
                cmboLibrary.Enabled = false;
                Label5.Text = oResManager.GetString("SubSystemType");
                tsbEditSymbolProp.ToolTipText = oResManager.GetString("EditSubSystemType");

                // subsystem library has no Components
                ImportModelDataLinkToolStripMenuItem1.Visible = false;
                ImportModelDataLinkToolStripMenuItem.Visible = false;
                SplitContainerSearchOptions.Visible = false;
                tsmImportSymbol.Visible = false;
            }
            else
            {
                tsmEditSymbolProperties.Text = oResManager.GetString("EditComponentType");
                tsbEditSymbolProp.Text = oResManager.GetString("EditComponentType");
                tsbEditSymbolProp.ToolTipText = oResManager.GetString("EditComponentType");
                butManageLibrary.Enabled = true;
                cmboLibrary.Enabled = true;
            }

            SplitContainerListView.SplitterWidth = 7;
            SplitContainerLinkedModels.SplitterWidth = 7;
        }

        /// <summary>
        /// Adds a folder node after the dialog confirms it. The selected node's Tag is passed as
        /// the parent ID. After OK, the dialog's ParentNodeID decides where the node goes: under
        /// the selected node when positive, otherwise at the root. The new node's Tag takes the
        /// dialog's NodeID, which later folder operations read back as the folder ID.
        /// </summary>
        private void CreateNewFolder(object sender, EventArgs e)
        {
            // TSMenuItem click
            FNewUserMenuItem.SetResourceManager(oResManager);
            var oNewUserMenuItem = new FNewUserMenuItem();
            if (TreeViewHyDwExplorer.SelectedNode != null)
            {
                oNewUserMenuItem.ParentNodeID = Conversions.ToInteger(TreeViewHyDwExplorer.SelectedNode.Tag);
            }

            oNewUserMenuItem.LibraryName = mvarCurrentLibraryName;

            if (oNewUserMenuItem.ShowDialog() == DialogResult.OK)
            {
                TreeNode oNode;
                if (oNewUserMenuItem.ParentNodeID > 0)
                {
                    oNode = TreeViewHyDwExplorer.SelectedNode.Nodes.Add(oNewUserMenuItem.TextBoxNodeName.Text.Trim());
                }
                else
                {
                    oNode = TreeViewHyDwExplorer.Nodes.Add(oNewUserMenuItem.TextBoxNodeName.Text.Trim());
                }

                oNode.Tag = oNewUserMenuItem.NodeID;
            }
        }

        /// <summary>
        /// Renames the selected folder. Its Tag and its parent's Tag give the node and parent IDs;
        /// a root folder leaves ParentNodeID at the dialog's own value. After OK only the node text
        /// is updated here.
        /// </summary>
        private void RenameFolder(object sender, EventArgs e)
        {
            FEditUserMenuItem.SetResourceManager(oResManager);
            if (TreeViewHyDwExplorer.SelectedNode == null)
                return;
            var oEditUserMenuItem = new FEditUserMenuItem(TreeViewHyDwExplorer.SelectedNode.Text);
            if (TreeViewHyDwExplorer.SelectedNode != null)
            {
                oEditUserMenuItem.NodeID = Conversions.ToInteger(TreeViewHyDwExplorer.SelectedNode.Tag);
            }

            if (TreeViewHyDwExplorer.SelectedNode.Parent != null)
            {
                oEditUserMenuItem.ParentNodeID = Conversions.ToInteger(TreeViewHyDwExplorer.SelectedNode.Parent.Tag);
            }

            oEditUserMenuItem.LibraryName = mvarCurrentLibraryName;
            if (oEditUserMenuItem.ShowDialog() == DialogResult.OK)
            {
                TreeViewHyDwExplorer.SelectedNode.Text = oEditUserMenuItem.TextBoxName.Text.Trim();
            }
        }



        /// <summary>
        /// Creates a model and links it to the current symbol in one step. The library name and ID
        /// are both switched to the parent's when mvarParentLibraryID is positive. The symbol type
        /// is turned into an application ID for the new-model dialog. On OK its NewModelID is
        /// linked to the symbol in the grid Tag, and the grid is rebound.
        /// </summary>
        private void tsbCreateNewModelAndLink_Click(object sender, EventArgs e)
        {
            string strSymbolPath = string.Empty;         // of Symbols like ....\Components
            string strSymbolType = string.Empty;         // (Component, Valve, Equipment)
            string strComponentType = string.Empty;      // EQM, HVS, AHU...
            string strLIbImgeFilesPath = string.Empty;
            string strLibDatabasePath = string.Empty;
            string strLibraryName = mvarCurrentLibraryName;
            int intLibraryID = mvarCurrentLibraryID;

            if (mvarParentLibraryID > 0)
            {
                strLibraryName = mvarParentLibraryName;
                intLibraryID = mvarParentLibraryID;
            }

            MExplorer.GetDatabaseNamebyLibraryName(strLibraryName, ref strLIbImgeFilesPath, ref strLibDatabasePath);
            GetSymbolDetailsByDrawingName(strLibDatabasePath, Conversions.ToString(dgvLinkedModels.Tag), ref strSymbolPath, ref strSymbolType, ref strComponentType);

            // dataaccess
            FenroVel.HyDrawGenData oHyDwGenData = new FenroVel.HyDrawGenData("", null, 0);
            int iAppID = oHyDwGenData.GetApplicationID(strSymbolType);
            oHyDwGenData.Dispose();
            oHyDwGenData = null;

            // Add model
            FenroVel.fAddNewAccessory.SetResourceManager(oResManager);
            var AddNewModelData = new FenroVel.fAddNewAccessory(strSymbolType, strComponentType, mvarIsSubSystem);
            if (AddNewModelData.ShowDialog() == DialogResult.OK)
            {
                int iModelID = AddNewModelData.NewModelID;

                // link symbol & model

                FenroVel.ComponentData oCompData = new FenroVel.ComponentData("", null, 0);
                oCompData.LinkComponentToSymbol(Conversions.ToString(dgvLinkedModels.Tag), iModelID, intLibraryID);
                oCompData.Dispose();
                oCompData = null;
                PopulateLinkedModelsData(Conversions.ToString(dgvLinkedModels.Tag));
            }

        }

        /// <summary>
        /// Steps run in order: record and persist the chosen library, refill component types, then
        /// select its database. Paste is enabled only while the selected library's text equals
        /// TsmPasteSymbl.Tag. Any exception is shown as a message box instead of propagating out of
        /// the event.
        /// </summary>
        private void cmboLibrary_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                Label1.Text = oResManager.GetString("AvailableSymbols");
                SelectedLibrary = cmboLibrary.Text;
                SaveselectedLibrary(SelectedLibrary);
                populateComponentType();
                SelectDatabase();
                if (TsmPasteSymbl.Tag is not null)
                {
                    TsmPasteSymbl.Enabled = TsmPasteSymbl.Tag.ToString().Equals(cmboLibrary.Text);
                }
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }
        }

        private void SaveselectedLibrary(string SelectedLibrary)
        {
            FenroVel.HyDrawGenData oHyDwGenData = new FenroVel.HyDrawGenData("", null, 0);
            if (oHyDwGenData == null)
            {
                return;
            }

            // ReadDefaultLibrary runs before the second call, so the stored default is read before
            // the new selection is written.
            oHyDwGenData.SetDefaultLibrary(ReadDefaultLibrary(), 0);
            oHyDwGenData.SetDefaultLibrary(SelectedLibrary, 1);
            oHyDwGenData.Dispose();
            oHyDwGenData = null;
        }

        /// <summary>
        /// Returns GetDefaultLibrary from a new data object.
        /// </summary>
        private string ReadDefaultLibrary()
        {
            FenroVel.HyDrawGenData oHyDwGenData = new FenroVel.HyDrawGenData("", null, 0);
            return oHyDwGenData.GetDefaultLibrary();
        }

        private void tsbDeleteFolder_Click(object sender, EventArgs e)
        {
            // The flag is set before the prompt, so it is set even when the user answers No or no
            // folder is selected.
            oIsDeleted = true;

            // ASK the user
            if (TreeViewHyDwExplorer.SelectedNode != null)
            {
                if (Interaction.MsgBox(oResManager.GetString("AreYouSureYouWantToDeleteTheFolder") + " " + TreeViewHyDwExplorer.SelectedNode.Text + " " + oResManager.GetString("AndItsContents"), MsgBoxStyle.YesNo, DIALOUGEMESSAGE) == MsgBoxResult.Yes)
                {
                    // Database records are deleted before the node is removed, because the
                    // recursive delete walks this node's children for their IDs.
                    DeleteFolderAndContents(TreeViewHyDwExplorer.SelectedNode);
                    TreeViewHyDwExplorer.Nodes.Remove(TreeViewHyDwExplorer.SelectedNode);
                }
            }
        }

        /// <summary>
        /// Deletes depth first: children are processed before their parent. Example: folder A
        /// holding B, which holds C, is deleted in the order C, B, A. Each call opens its own
        /// LibrariesData and passes the node Tag as the folder ID, together with the current
        /// library's symbol path.
        /// </summary>
        private void DeleteFolderAndContents(TreeNode Node)
        {
            if (Node.Nodes.Count > 0)
            {
                for (int i = 0, loopTo = Node.Nodes.Count - 1; i <= loopTo; i++)
                {
                    DeleteFolderAndContents(Node.Nodes[i]);
                }
            }

            string strUtilityDBPath = MExplorer.GetDataBasePathByLibraryName(mvarCurrentLibraryName);
            FenroVel.LibrariesData o = new FenroVel.LibrariesData(strUtilityDBPath, string.Empty, null, 0);
            string strSymbolPath = MExplorer.GetSymbolLibraryPathByLibraryName(mvarCurrentLibraryName);
            o.DeleteFolderAndSymbol(Conversions.ToInteger(Node.Tag), strSymbolPath, mvarCurrentLibraryName);
            o.Dispose();
            o = null;
        }



        /// <summary>
        /// Removes the link between the selected model and the current symbol after an OK/Cancel
        /// prompt. The model code comes from column 0 of the selected row and is looked up to its
        /// ID. The symbol name from the grid Tag goes through GetFileName and GetFileNameWithOutExt
        /// again, and the library ID is the parent's when mvarParentLibraryID is positive.
        /// </summary>
        private void tsbDeleteLink_Click(object sender, EventArgs e)
        {
            oIsDeleted = true;
            if (dgvLinkedModels.SelectedRows.Count > 0)
            {
                if (Interaction.MsgBox(oResManager.GetString("ModelLinkWillBeDeletedPermanentlyClickOkToContinue"), MsgBoxStyle.OkCancel, DIALOUGEMESSAGE) == MsgBoxResult.Ok)
                {
                    string strModelCode = Conversions.ToString(dgvLinkedModels[0, dgvLinkedModels.SelectedRows[0].Index].Value);
                    string strSymbolName = Conversions.ToString(dgvLinkedModels.Tag);
                    strSymbolName = MExplorer.oUtility.GetFileName(strSymbolName);
                    strSymbolName = MExplorer.oUtility.GetFileNameWithOutExt(strSymbolName);

                    int intLibraryID = mvarCurrentLibraryID;
                    if (mvarParentLibraryID > 0)
                    {
                        intLibraryID = mvarParentLibraryID;
                    }

                    FenroVel.ComponentData oComponentData = new FenroVel.ComponentData("", null, 0);
                    int intModelCodeID = oComponentData.getModelCodeIDbyModelCode(strModelCode);

                    // The grid is rebound only when the delete reports success; otherwise it keeps
                    // showing the old link.
                    if (oComponentData.DeleteModelCodeSymbolLink(intModelCodeID, strSymbolName, intLibraryID))
                    {
                        PopulateLinkedModelsData(Conversions.ToString(dgvLinkedModels.Tag));
                    }

                    oComponentData.Dispose();
                    oComponentData = null;
                }
            }
        }

        /// <summary>
        /// Saves the edited model over its existing record. The model code in column 0 of the
        /// selected row is looked up to its ID, which goes by ref to SaveModel with true. Only on
        /// success is oIsDeleted set and the grid rebound; with no selected row nothing happens.
        /// </summary>
        private void tbsSaveData_ButtonClick(object sender, EventArgs e)
        {
            if (dgvLinkedModels.SelectedRows.Count > 0)
            {
                string strSym = Conversions.ToString(dgvLinkedModels[0, dgvLinkedModels.SelectedRows[0].Index].Value);
                FenroVel.ComponentData oComponentData = new FenroVel.ComponentData("", null, 0);
                int intModelCodeID = oComponentData.getModelCodeIDbyModelCode(strSym);
                oComponentData.Dispose();
                oComponentData = null;
                if (EditModelProperties1.SaveModel(ref intModelCodeID, true))
                {
                    oIsDeleted = true;
                    PopulateLinkedModelsData(Conversions.ToString(dgvLinkedModels.Tag));
                }
            }
        }

        /// <summary>
        /// Saves the editor's contents as a new model. SaveAsNewModel fills the ID, which starts at
        /// 0. On success the ID is linked to the symbol in the grid Tag, under the parent library
        /// ID when mvarParentLibraryID is positive, and the grid is rebound.
        /// </summary>
        private void tbsSaveAsNewModel_Click(object sender, EventArgs e)
        {
            int intModelCodeID = 0;
            if (EditModelProperties1.SaveAsNewModel(ref intModelCodeID))
            {
                int intLibraryID = mvarCurrentLibraryID;
                if (mvarParentLibraryID > 0)
                {
                    intLibraryID = mvarParentLibraryID;
                }

                FenroVel.ComponentData oComponentData = new FenroVel.ComponentData("", null, 0);
                oComponentData.LinkComponentToSymbol(Conversions.ToString(dgvLinkedModels.Tag), intModelCodeID, intLibraryID);
                oComponentData.Dispose();
                oComponentData = null;
                oIsDeleted = true;
                PopulateLinkedModelsData(Conversions.ToString(dgvLinkedModels.Tag));
            }
        }
    }
}
