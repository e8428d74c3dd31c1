using BellaVia.My;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
namespace BellaVia
{
    public partial class SymbolLibraryUI : UserControl
    {
        private void tsbDeleteSymbol_Click(object sender, EventArgs e)
        {
            oIsDeleted = true;

            if (ListViewHyDwExplorer.SelectedItems.Count > 0 && (Interaction.MsgBox(oResManager.GetString("AreYouSureYouWantToDeleteTheSelectedSymbols"), MsgBoxStyle.YesNo, DIALOUGEMESSAGE) == MsgBoxResult.Yes))
            {
                this.Cursor = Cursors.WaitCursor;
                string strDataBaseName = MExplorer.GetDataBasePathByLibraryName(mvarCurrentLibraryName);
                var oSymbolList = new CSymbolList();
                string modelCode = string.Empty;
                var oComponentData = new FenroVel.ComponentData("", null, 0);
                var oLibraryData = new FenroVel.LibrariesData(strDataBaseName, string.Empty, null, 0);
                ListViewHyDwExplorer.BeginUpdate();
                foreach (ListViewItem itm in ListViewHyDwExplorer.SelectedItems)
                {
                    string sFileName = Conversions.ToString(itm.Tag);
                    string sVssFileName = sFileName.Replace("gif", "vss");
                    string sDrawingName = MExplorer.oUtility.GetFileName(sFileName);
                    sDrawingName = MExplorer.oUtility.GetFileNameWithOutExt(sDrawingName);
                    oLibraryData.DeleteSymbolDrawingName(sDrawingName);
                    oComponentData.DeleteModelCodeSymbolLink(sDrawingName, mvarCurrentLibraryID);
                    if (ParentLibraryDrawingNames is not null && !ParentLibraryDrawingNames.Contains(sDrawingName))
                    {
                        try
                        {
                            if (File.Exists(sVssFileName))
                                File.Delete(sVssFileName);
                            sVssFileName = sVssFileName.Replace("vss", "dwg");
                            if (File.Exists(sVssFileName))
                                File.Delete(sVssFileName);
                            File.Delete(sFileName);
                        }
                        catch (Exception ex)
                        {
                            MessageBox.Show(ex.Message, FindForm().Text);
                        }
                    }

                    if (cutSymbol == 1 && itemImgIndxNImg is not null && itemImgIndxNImg.Count > 0 && itemImgIndxNImg.ContainsKey(itm.Index))
                        itemImgIndxNImg.Remove(itm.Index);
                    if (dwgsList is not null && dwgsList.Contains(sDrawingName))
                        dwgsList.Remove(sDrawingName);
                    if (copiedSymbolsGif is not null && copiedSymbolsGif.Keys.Contains(sFileName))
                        copiedSymbolsGif.Remove(sFileName);
                    for (int itemindex = itm.Index + 1, loopTo = ListViewHyDwExplorer.Items.Count - 1; itemindex <= loopTo; itemindex++)
                        ListViewHyDwExplorer.Items[itemindex].ImageIndex -= 1;
                    ListViewHyDwExplorer.LargeImageList.Images.RemoveAt(itm.Index);
                    ListViewHyDwExplorer.Items.RemoveAt(itm.Index);
                }

                ListViewHyDwExplorer.EndUpdate();
                ListViewHyDwExplorer.Invalidate();
                ListViewHyDwExplorer.Update();
                Label1.Text = oResManager.GetString("AvailableSymbols") + " ( " + Conversions.ToString(ListViewHyDwExplorer.Items.Count) + " )";

                if (copiedSymbolsGif is null || copiedSymbolsGif.Count == 0)
                    TsmPasteSymbl.Enabled = false;
                oLibraryData.Dispose();
                oLibraryData = null;
                oComponentData.Dispose();
                oComponentData = null;
                this.Cursor = Cursors.Default;
            }
        }

        private void EditPropertiesToolStripMenuItem_Click(object sender, EventArgs e)
        {
            ListViewItem itm = null;
            if (ListViewHyDwExplorer.SelectedItems.Count > 0)
            {
                itm = ListViewHyDwExplorer.SelectedItems[0];
                string dataBasePath = MExplorer.GetDataBasePathByLibraryName(mvarCurrentLibraryName);
                string symbolDrawingName = MExplorer.oUtility.GetFileName(Conversions.ToString(itm.Tag));
                symbolDrawingName = MExplorer.oUtility.GetFileNameWithOutExt(symbolDrawingName);
                FenroVel.EditSymbolProperties.SetResourceManager(oResManager);
                var frmModelProp = new FenroVel.EditSymbolProperties(symbolDrawingName, dataBasePath, mvarCurrentLibraryID, mvarIsSubSystem);
                frmModelProp.ShowDialog();
            }
        }

        private void tsbAddNewSymbol_ButtonClick(object sender, EventArgs e)
        {
            if (TreeViewHyDwExplorer.SelectedNode == null)
            {
                MessageBox.Show(oResManager.GetString("SelectFolderToAddSymbol"), ParentForm.Text);
                return;
            }
        }

        private void tsbBuildNewSymbol_Click(object sender, EventArgs e)
        {
        }

        private void tsbEditSymbolProp_ButtonClick(object sender, EventArgs e)
        {
            ListViewItem itm = null;
            if (ListViewHyDwExplorer.SelectedItems.Count > 0)
            {
                itm = ListViewHyDwExplorer.SelectedItems[0];
                string dataBasePath;

                if (mvarIsSubSystem)
                {
                    string strSubLibary = null;
                    string strSubLibaryPath = null;
                    string strSubModelDataFile = MExplorer.GetDatabaseNamebyLibraryName(mvarCurrentLibraryName, ref strSubLibaryPath, ref strSubLibary);
                    dataBasePath = MExplorer.oUtility.SubSystemDataPath + @"\MenuData\" + strSubModelDataFile;
                }
                else
                {
                    dataBasePath = MExplorer.GetDataBasePathByLibraryName(mvarCurrentLibraryName);
                }
                string symbolDrawingName = MExplorer.oUtility.GetFileName(Conversions.ToString(itm.Tag));
                symbolDrawingName = MExplorer.oUtility.GetFileNameWithOutExt(symbolDrawingName);
                FenroVel.EditSymbolProperties.SetResourceManager(oResManager);
                var frmModelProp = new FenroVel.EditSymbolProperties(symbolDrawingName, dataBasePath, mvarCurrentLibraryID, mvarIsSubSystem);
                frmModelProp.ShowDialog();
            }
        }

        private void TreeViewHyDwExplorer_DragDrop(object sender, DragEventArgs e)
        {
            try
            {
                string DatabaseName = string.Empty;
                string LibraryAccessPath = string.Empty;
                LibraryAccessPath = string.Empty;
                // collect the symbol item 
                ListViewItem itm = (ListViewItem)e.Data.GetData(typeof(ListViewItem));
                TreeNode node = (TreeNode)e.Data.GetData(typeof(TreeNode));
                var pt = new Point(e.X, e.Y);
                var targetNode = TreeViewHyDwExplorer.GetNodeAt(TreeViewHyDwExplorer.PointToClient(pt));
                var oSymbolList = new CSymbolList();
                MExplorer.GetDatabaseNamebyLibraryName(mvarCurrentLibraryName, ref DatabaseName, ref LibraryAccessPath);
                var oLibraryData = new FenroVel.LibrariesData(LibraryAccessPath, string.Empty, null, 0);
                // Drop to empty space move it to the end 
                if (targetNode == null)
                {
                    int nodeOrder = oLibraryData.GetMenuSortOrder(Conversions.ToInteger(TreeViewHyDwExplorer.Nodes[TreeViewHyDwExplorer.GetNodeCount(false) - 1].Tag));
                    oLibraryData.UpdateMenuSortOrder(Conversions.ToInteger(node.Tag), nodeOrder + 1);
                    if (node.Parent is not null)
                        oLibraryData.ChangeParentFolder(0.ToString(), Conversions.ToString(node.Tag));
                    node.Remove();
                    TreeViewHyDwExplorer.Nodes.Insert(TreeViewHyDwExplorer.GetNodeCount(false), node);
                    TreeViewHyDwExplorer.SelectedNode = node;
                    ViewPageDetails(Conversions.ToInteger(node.Tag));
                    return;
                }

                string nodeFolderId = targetNode.Tag.ToString();
                // drop from symbol list 
                if (itm is not null)
                {
                    string sDrawingName = MExplorer.oUtility.GetFileName(Conversions.ToString(itm.Tag));
                    sDrawingName = MExplorer.oUtility.GetFileNameWithOutExt(sDrawingName);
                    oLibraryData.UpdateSymbolFolder(sDrawingName, nodeFolderId);
                    ListViewHyDwExplorer.Items.Remove(itm);
                    System.Threading.Thread.Sleep(100);
                }
                // Drop from nodes or folder
                else if (node is not null && Conversions.ToBoolean(Operators.ConditionalCompareObjectNotEqual(nodeFolderId, node.Tag, false)) && Interaction.MsgBox(oResManager.GetString("AreYouSureYouWantToMoveThe") + " " + node.Text + " " + oResManager.GetString("Folder"), MsgBoxStyle.YesNo, DIALOUGEMESSAGE) == MsgBoxResult.Yes)
                {
                    // A folder may not go into its own subtree, at any depth below it.
                    var ancestor = targetNode.Parent;
                    while (ancestor is not null && ancestor.Tag.ToString().Trim() != node.Tag.ToString().Trim())
                        ancestor = ancestor.Parent;
                    // Move node to root folder 
                    if (targetNode.Parent is null)
                    {
                        node.Remove();
                        targetNode.Nodes.Add(node);
                        oLibraryData.ChangeParentFolder(nodeFolderId, Conversions.ToString(node.Tag));
                    }
                    else if (ancestor is null)
                    {
                        // Move node to sub folder 
                        node.Remove();
                        targetNode.Nodes.Add(node);
                        oLibraryData.ChangeParentFolder(nodeFolderId, Conversions.ToString(node.Tag));
                    }
                    else
                    {
                        Interaction.MsgBox(oResManager.GetString("ParentFolderCanNotMoveToItsOwnChildFolder"), MsgBoxStyle.Information, DIALOUGEMESSAGE);
                        oLibraryData = null;
                        if (DragSelectedNode is not null)
                            DragSelectedNode.ImageIndex = 0;
                        return;
                    }
                }

                oLibraryData.Dispose();
                oLibraryData = null;
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.ToString());
            }
        }

        private void TreeViewHyDwExplorer_DragEnter(object sender, DragEventArgs e)
        {
            e.Effect = DragDropEffects.Move;
        }

        private void TreeViewHyDwExplorer_DragLeave(object sender, EventArgs e)
        {
            if (DragSelectedNode is not null)
                DragSelectedNode.ImageIndex = 0;
        }

        private void TreeViewHyDwExplorer_DragOver(object sender, DragEventArgs e)
        {
            var pt = new Point(e.X, e.Y);
            var node = TreeViewHyDwExplorer.GetNodeAt(TreeViewHyDwExplorer.PointToClient(pt));
            if (node is not null)
            {
                TreeViewHyDwExplorer.SelectedNode = node;
                NodeSelectedProgramatcally = true;
                try
                {
                    ListViewHyDwExplorer.Clear();
                    ViewPageDetails(Conversions.ToInteger(node.Tag));
                    tsbAddNewSymbol.Enabled = true;
                    ListViewHyDwExplorer.Refresh();
                }
                catch (Exception ex)
                {
                    MessageBox.Show(ex.Message, ParentForm.Text);
                }
            }
        }


        private void TreeViewHyDwExplorer_DrawNode(object sender, DrawTreeNodeEventArgs e)
        {
            var r = e.Node.Bounds;
            if (e.Node.IsSelected)
            {
                r.Width += 10;
                r.X += 35;
                int xx = r.Left;
                var solidbrush = new SolidBrush(Color.LightSkyBlue);
                e.Graphics.FillRectangle(solidbrush, r);
                r.X -= 35;
            }

            if (e.Node.Nodes.Count > 0)
            {
                var p = new Point(r.Location.X - 1, r.Location.Y + 2);
                Image img = null;
                if (e.Node.Bounds.X != Conversions.ToDouble("0"))
                {
                    if (e.Node.IsExpanded || e.Node.Nodes.Count < 1)
                        img = My.Resources.Resources.collapse_16;
                    else
                        img = My.Resources.Resources.Expand;
                    var ggr = Graphics.FromImage(img);
                    var gahdc = ggr.GetHdc();
                    ggr.ReleaseHdc();
                    e.Graphics.DrawImage(img, p);

                    // now the other decoration - a folder image 
                    p = new Point(r.Location.X + 17, r.Location.Y + 2);
                    Image selectedImage;
                    if (e.Node.IsSelected)
                    {
                        selectedImage = My.Resources.Resources.Open_standing_folder;
                    }
                    else
                    {
                        selectedImage = My.Resources.Resources.Closed_standing_folder_64_32_24_16;
                    }

                    ggr = Graphics.FromImage(selectedImage);
                    gahdc = ggr.GetHdc();
                    ggr.ReleaseHdc();
                    e.Graphics.DrawImage(selectedImage, p);

                    // now for the text, where it has to go.. 
                    var nFont = e.Node.NodeFont;
                    if (nFont is null)
                        nFont = TreeViewHyDwExplorer.Font;
                    var TextBrush = SystemBrushes.WindowText;
                    var TextColor = Color.Red;
                    var R2 = r;
                    R2.Width += 95;
                    e.Graphics.DrawString(e.Node.Text, nFont, TextBrush, Rectangle.Inflate(R2, -35, 0));
                }
            }
            // single expanded nodes ... 
            else if (e.Node.Bounds.X != Conversions.ToDouble("0"))
            {
                var p = new Point(r.Location.X + 17, r.Location.Y + 2);
                Image selectedImage;
                if (e.Node.IsSelected)
                {
                    selectedImage = My.Resources.Resources.Open_standing_folder;
                }
                else
                {
                    selectedImage = My.Resources.Resources.Closed_standing_folder_64_32_24_16;
                }

                e.Graphics.DrawImage(selectedImage, p);
                // now for the text, where it has to go.. 
                var nFont = e.Node.NodeFont;
                if (nFont is null)
                    nFont = TreeViewHyDwExplorer.Font;
                var TextBrush = SystemBrushes.WindowText;
                var R2 = r;
                R2.Width += 95;
                e.Graphics.DrawString(e.Node.Text, nFont, TextBrush, Rectangle.Inflate(R2, -35, 0));
            }
        }

        private void TreeViewHyDwExplorer_ItemDrag(object sender, ItemDragEventArgs e)
        {
        }

        private void TreeViewHyDwExplorer_Mousedown(object sender, MouseEventArgs e)
        {
            _dragStartPoint = e.Location;
            _dragNode = TreeViewHyDwExplorer.GetNodeAt(e.X, e.Y);
            var currentTreeNode = TreeViewHyDwExplorer.GetNodeAt(e.X, e.Y);
            TreeViewHyDwExplorer.SelectedNode = currentTreeNode;
            if (currentTreeNode is null)
            {
                tsbDeleteFolder.Enabled = false;
                tsbRenameFolder.Enabled = false;
                tsmMoveDown.Enabled = false;
                tsmMoveUp.Enabled = false;
                tsbMoveUp.Enabled = false;
                tsbMoveDown.Enabled = false;
                return;
            }

            tsbDeleteFolder.Enabled = true;
            tsbRenameFolder.Enabled = true;
            tsmMoveDown.Enabled = true;
            tsmMoveUp.Enabled = true;
            tsbMoveUp.Enabled = true;
            tsbMoveDown.Enabled = true;
        }

        private void TreeViewHyDwExplorer_MouseUp(object sender, MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Right)
            {
                var currentTreeNode = TreeViewHyDwExplorer.GetNodeAt(e.X, e.Y);
                TreeViewHyDwExplorer.SelectedNode = currentTreeNode;
                if (mvarIsSubSystem == true)
                {
                    tsmEditComponentType.Text = oResManager.GetString("EditSubSystemType");
                }
                else
                {
                    tsmEditComponentType.Text = oResManager.GetString("EditComponentType");
                }

                if (currentTreeNode is null)
                {
                    tsmDeleteFolder.Enabled = false;
                    tsmRenameFolder.Enabled = false;
                    tsmAddNewFolder.Enabled = true;
                    tsmEditComponentType.Enabled = false;
                    tsmMoveDown.Enabled = false;
                    tsmMoveUp.Enabled = false;
                    tsbMoveUp.Enabled = false;
                    tsbMoveDown.Enabled = false;
                }
                else
                {
                    if (currentTreeNode.PrevNode is null)
                    {
                        tsmMoveUp.Enabled = false;
                        tsbMoveUp.Enabled = false;
                    }
                    else
                    {
                        tsmMoveUp.Enabled = true;
                        tsbMoveUp.Enabled = true;
                    }

                    if (currentTreeNode.NextNode is null)
                    {
                        tsmMoveDown.Enabled = false;
                        tsbMoveDown.Enabled = false;
                    }
                    else
                    {
                        tsmMoveDown.Enabled = true;
                        tsbMoveDown.Enabled = true;
                    }

                    tsmDeleteFolder.Enabled = true;
                    tsmRenameFolder.Enabled = true;
                    tsmAddNewFolder.Enabled = true;
                    tsmEditComponentType.Enabled = true;
                }

                if (currentTreeNode is not null)
                {
                    if (currentTreeNode.Nodes.Count > 0 & e.Clicks == 1)
                    {
                        if (currentTreeNode.IsExpanded)
                            currentTreeNode.Collapse();
                        else
                            currentTreeNode.Expand();
                    }

                    ContextMenuFolder.Show(TreeViewHyDwExplorer, new Point(e.X, currentTreeNode.Bounds.Y));
                }
                else
                {
                    ContextMenuFolder.Show(TreeViewHyDwExplorer, new Point(e.X, e.Y));
                }
            }
        }

        private void tsmEditComponentType_Click(object sender, EventArgs e)
        {
            if (TreeViewHyDwExplorer.SelectedNode is not null)
            {
                string dataBasePath = MExplorer.GetDataBasePathByLibraryName(mvarCurrentLibraryName);
                FenroVel.EditComponentType.SetResourceManager(oResManager);
                var frmModelLibraryPath = new FenroVel.EditComponentType(Conversions.ToInteger(TreeViewHyDwExplorer.SelectedNode.Tag), dataBasePath, mvarIsSubSystem);
                frmModelLibraryPath.ShowDialog();
            }
        }

        private void tsmMoveUp_Click(object sender, EventArgs e)
        {
            NodeSelectedProgramatcally = true;
            if (TreeViewHyDwExplorer.SelectedNode is not null)
            {
                string dataBasePath = MExplorer.GetDataBasePathByLibraryName(mvarCurrentLibraryName);
                var preNode = TreeViewHyDwExplorer.SelectedNode.PrevNode;
                if (preNode is not null)
                {
                    int selectedId = Conversions.ToInteger(TreeViewHyDwExplorer.SelectedNode.Tag);
                    int prevId = Conversions.ToInteger(preNode.Tag);
                    var oLibraryData = new FenroVel.LibrariesData(dataBasePath, string.Empty, null, 0);
                    oLibraryData.ChangeNodeOrder(selectedId, prevId);
                    oLibraryData.Dispose();
                    oLibraryData = null;
                    var oActiveNode = TreeViewHyDwExplorer.SelectedNode;
                    // Prevent Ownerdraw issue in selection
                    TreeViewHyDwExplorer.SelectedNode.Remove();
                    if (preNode.Parent is null)
                    {
                        TreeViewHyDwExplorer.Nodes.Insert(preNode.Index, oActiveNode);
                    }
                    else
                    {
                        preNode.Parent.Nodes.Insert(preNode.Index, oActiveNode);
                    }

                    TreeViewHyDwExplorer.SelectedNode = oActiveNode;
                }
            }

            NodeSelectedProgramatcally = false;
        }

        private void tsmMoveDown_Click(object sender, EventArgs e)
        {
            NodeSelectedProgramatcally = true;
            if (TreeViewHyDwExplorer.SelectedNode is not null)
            {
                string dataBasePath = MExplorer.GetDataBasePathByLibraryName(mvarCurrentLibraryName);
                var nextNode = TreeViewHyDwExplorer.SelectedNode.NextNode;
                if (nextNode is not null)
                {
                    int selectedId = Conversions.ToInteger(TreeViewHyDwExplorer.SelectedNode.Tag);
                    int nextId = Conversions.ToInteger(nextNode.Tag);
                    var oLibraryData = new FenroVel.LibrariesData(dataBasePath, string.Empty, null, 0);
                    oLibraryData.ChangeNodeOrder(selectedId, nextId);
                    oLibraryData.Dispose();
                    oLibraryData = null;
                    var oActiveNode = TreeViewHyDwExplorer.SelectedNode;
                    // Prevent Ownerdraw issue in selection
                    TreeViewHyDwExplorer.SelectedNode.Remove();
                    if (nextNode.Parent is null)
                    {
                        TreeViewHyDwExplorer.Nodes.Insert(nextNode.Index + 1, oActiveNode);
                    }
                    else
                    {
                        nextNode.Parent.Nodes.Insert(nextNode.Index + 1, oActiveNode);
                    }

                    TreeViewHyDwExplorer.SelectedNode = oActiveNode;
                }
            }

            NodeSelectedProgramatcally = false;
        }

        private void lblResultStatus_MouseUp(object sender, MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Right)
            {
                ContextMenuLinkedModels.Show(lblResultStatus, new Point(e.X, e.Y));
            }
        }

        private void ImportModelDataLinkToolStripMenuItem_Click(object sender, EventArgs e)
        {
            string symbolPath = string.Empty;
            string applicationName = string.Empty;
            string componentType = string.Empty;
            string databasePath = string.Empty;
            string dataLibrary = string.Empty;
            string LibraryName = mvarCurrentLibraryName;
            int modelLibraryId = mvarCurrentLibraryID;

            if (mvarParentLibraryID > 0)
            {
                LibraryName = mvarParentLibraryName;
                modelLibraryId = mvarParentLibraryID;
            }

            MExplorer.GetDatabaseNamebyLibraryName(LibraryName, ref dataLibrary, ref databasePath);
            GetSymbolDetailsByDrawingName(databasePath, Conversions.ToString(dgvLinkedModels.Tag), ref symbolPath, ref applicationName, ref componentType);
            var oApplicationdata = new FenroVel.HyDrawGenData("", null, 0);
            int ApplicationID = oApplicationdata.GetApplicationID(applicationName);
            oApplicationdata.Dispose();
            oApplicationdata = null;
            try
            {
                VelraLor.ImportfromExcel.SetResourceManager(oResManager);
                var frmImportExcel = new VelraLor.ImportfromExcel(ApplicationID, componentType, true, true);
                frmImportExcel.ShowDialog();
                try
                {
                    var insertedModelList = frmImportExcel.NewModelCodeIDList();
                    if (insertedModelList is not null)
                    {
                        var oLibraryData = new FenroVel.ComponentData("", null, 0);
                        for (int i = 0, loopTo = insertedModelList.Count - 1; i <= loopTo; i++)
                        {
                            oLibraryData.LinkComponentToSymbol(Conversions.ToString(dgvLinkedModels.Tag), insertedModelList[i], modelLibraryId);
                        }

                        oLibraryData.Dispose();
                        oLibraryData = null;
                        PopulateLinkedModelsData(Conversions.ToString(dgvLinkedModels.Tag));
                    }
                }
                catch (Exception)
                {
                }

                frmImportExcel = null;
            }
            catch (Exception)
            {
            }
        }

        private void tbsSaveDataDropDown_Click(object sender, EventArgs e)
        {
            saveModelData(true);
        }

        private bool saveModelData(bool ShowpromptForReqData)
        {
            var di = new FenroVel.ComponentData("", null, 0);
            int ModelCodeID = di.getModelCodeIDbyModelCode(strSelectedmodelCode);
            di.Dispose();
            di = null;
            if (EditModelProperties1.SaveModel(ref ModelCodeID, ShowpromptForReqData))
            {
                oIsDeleted = true;
                PopulateLinkedModelsData(Conversions.ToString(dgvLinkedModels.Tag));
            }
            else
            {
                return false;
            }

            return true;
        }

        private void butManageLibrary_Click(object sender, EventArgs e)
        {
            dgvLinkedModels.DataSource = null;
            GC.Collect();
            GC.WaitForPendingFinalizers();
            fManageSymbolLibrary.SetResourceManager(oResManager);
            var frmManageSymbolLibrary = new fManageSymbolLibrary();
            frmManageSymbolLibrary.ShowDialog(this);
            PopulateLibraryDropDown();
        }

        private void tsmCopyAllLink_Click(object sender, EventArgs e)
        {
            string symbolName = MExplorer.oUtility.GetFileName(Conversions.ToString(dgvLinkedModels.Tag));
            symbolName = MExplorer.oUtility.GetFileNameWithOutExt(symbolName);
            var oLibraryData = new FenroVel.ComponentData("", null, 0);
            var modelLinkData = oLibraryData.GetModelDataLinkedToSymbol(symbolName, mvarParentLibraryID > 0 ? mvarParentLibraryID : mvarCurrentLibraryID);
            if (modelLinkData.Rows.Count > 0)
            {
                Clipboard.SetData("CopieData", modelLinkData);
            }

            oLibraryData.Dispose();
            oLibraryData = null;
        }

        private void tsmPastAllLink_Click(object sender, EventArgs e)
        {
            DataTable dt = null;
            if (Clipboard.ContainsData("CopieData"))
            {
                dt = (DataTable)Clipboard.GetData("CopieData");
                Clipboard.Clear();
            }

            if (dt is null)
                return;

            int modelLibraryId = mvarCurrentLibraryID;
            if (mvarParentLibraryID > 0)
            {
                modelLibraryId = mvarParentLibraryID;
            }

            string modelCodeID;
            var oLibraryData = new FenroVel.ComponentData("", null, 0);
            for (int i = 0, loopTo = dt.Rows.Count - 1; i <= loopTo; i++)
            {
                modelCodeID = Conversions.ToString(dt.Rows[i][0]);
                oLibraryData.LinkComponentToSymbol(Conversions.ToString(dgvLinkedModels.Tag), Conversions.ToInteger(modelCodeID), modelLibraryId);
            }

            oLibraryData.Dispose();
            oLibraryData = null;
            PopulateLinkedModelsData(Conversions.ToString(dgvLinkedModels.Tag));
        }

        private void MonthCalendar1_DateSelected(object sender, DateRangeEventArgs e)
        {
            MonthCalendar1.Hide();
            butCloseCalender.Hide();
            if ((MonthCalendar1.SelectionStart.ToShortDateString() ?? "") != (MonthCalendar1.SelectionEnd.ToShortDateString() ?? ""))
            {
                txtDate.Text = MonthCalendar1.SelectionStart.ToShortDateString() + " .. " + MonthCalendar1.SelectionEnd.ToShortDateString();
            }
            else
            {
                // start date and end date are same 
                txtDate.Text = MonthCalendar1.SelectionStart.ToShortDateString();
            }
        }
    }
}
