/*
 * Runs the background work of the symbol library update form: checking the server for new and
 * modified symbols, downloading them in batches of 1000 names, and writing their page data into
 * the local library. ModeForbackgrndWorker picks the phase. Mode 1 compares server page data with
 * local page data to build the new and modified symbol tables, then fetches their image data.
 * Modes 2 and 3 download either the names already in CollDrgNames or a freshly built list of names
 * not yet updated. Each batch is a 1000-slot name array filled by DownloadImageCollection, turned
 * into page rows by GetPageDataTableWithUpdates, then passed to Save1000FilesAndUpdateDatabase.
 * State is shared through PublicModule fields and CollDrgNames; ExceptionOccurred is cleared at
 * the start of a run, set by failed service calls, and ends the batch loops.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace GarleFen;

public partial class UpdateLibrary : Form
{
    /// <summary>
    /// For each name in CollDrgNames, takes the page rows in PageDataTableWithUpdates with that
    /// drawing name and writes one of them into the local library. The row is updated when the
    /// library already counts the name and added otherwise. The folder comes from the
    /// tempMenuDataTable row whose NodeID matches the first page row. Names with no page row are
    /// skipped.
    /// </summary>
    private void UpdatePageDataTable(DataTable PageTable)
    {
        Application.DoEvents();
        // CollDrgNames is a Visual Basic Collection, so it is indexed from 1 to Count.
        int drawingIndex = 1;
        checked
        {
            int count = CollDrgNames.Count;
            while (drawingIndex <= count)
            {
                // Single quotes are doubled so that a name such as O'Ring stays one string literal
                // inside the Select filter.
                DataRow[] pageRows = PublicModule.PageDataTableWithUpdates.Select("DrawingName='" + CollDrgNames[drawingIndex].ToString().Replace("'", "''") + "'");
                if (pageRows.Length != 0)
                {
                    DataRow pageRow = (DataRow)pageRows.GetValue(0);
                    DataRow[] menuRows = PublicModule.tempMenuDataTable.Select(Conversions.ToString(Operators.ConcatenateObject("NodeID=", pageRow["NodeID"])));
                    DataRow menuRow = (DataRow)menuRows.GetValue(0);
                    string folderId = menuRow["FolderID"].ToString();
                    int rowIndex = 0;
                    int lastRowIndex = pageRows.Length - 1;
                    while (rowIndex <= lastRowIndex)
                    {
                        pageRow = (DataRow)pageRows.GetValue(rowIndex);
                        // The result depends only on folderId, which is fixed for this name, so
                        // every pass over the rows gets the same node.
                        int nodeIdFromMenuData = PublicModule.oLibraryData.GetNodeIdFromMenuData(folderId);
                        string path = Conversions.ToString(pageRow["Path"]);
                        bool isStackable = Conversions.ToBoolean(pageRow["IsStackable"]);
                        int componentTypeID = Conversions.ToInteger(pageRow["ComponentTypeID"]);
                        int applicationID = Conversions.ToInteger(pageRow["ApplicationID"]);
                        DateTime created = Conversions.ToDate(pageRow["DateCreated"]);
                        DateTime modified = Conversions.ToDate(pageRow["DateModified"]);
                        DateTime vestModified = Conversions.ToDate(pageRow["VestModified"]);
                        // int.TryParse overwrites the initial 1, so a value that fails to parse,
                        // such as "abc", leaves displayOrder at 0.
                        int displayOrder = 1;
                        int.TryParse(pageRow["DisplayOrder"].ToString(), out displayOrder);
                        // Rows written here are marked as modified by "VEST", the one value that
                        // IsUserModifiedSymbol does not count as a user modification.
                        string modifiedBy = "VEST";
                        // Select matches names according to the table's case setting. This exact,
                        // case-sensitive comparison picks the row whose name equals the collection
                        // entry, and the break stops after the first such row, so each name is
                        // written once.
                        if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(CollDrgNames[drawingIndex].ToString(), pageRow["DrawingName"], TextCompare: false)))
                        {
                            if (PublicModule.oLibraryData.GetCountByDrawingName(pageRow["DrawingName"].ToString()) > 0)
                            {
                                PublicModule.oLibraryData.UpdatePageDataNew(CollDrgNames[drawingIndex].ToString(), nodeIdFromMenuData, path, isStackable, componentTypeID, applicationID, created, modified, vestModified, modifiedBy);
                            }
                            else
                            {
                                PublicModule.oLibraryData.AddNewSymbolDataNew(pageRow["DrawingName"].ToString(), nodeIdFromMenuData, path, applicationID, componentTypeID, isStackable, created, modified, displayOrder, vestModified, modifiedBy);
                            }
                            break;
                        }
                        rowIndex++;
                    }
                }
                drawingIndex++;
            }
        }
    }

    /// <summary>
    /// Both branches start the same whole-library run in worker mode 3. The selected tab only
    /// decides whether modified symbols (tab index 1) or new symbols (any other tab) are processed.
    /// The compare button and library list are disabled while the run lasts, and the select-all
    /// captions go back to their select state.
    /// </summary>
    private void BtnWholeLib_Click(object sender, EventArgs e)
    {
        CompareButton.Enabled = false;
        if (TabControl1.SelectedIndex == 1)
        {
            IsNewSymbol = false;
            StartProgressBar();
            ModeForbackgrndWorker = 3;
            ComLibrary.Enabled = false;
            backgrndWorker.RunWorkerAsync();
        }
        else
        {
            IsNewSymbol = true;
            StartProgressBar();
            ModeForbackgrndWorker = 3;
            ComLibrary.Enabled = false;
            backgrndWorker.RunWorkerAsync();
        }
        butSelectAll.Text = resManager.GetString("SelectAll");
        butSelectAll.ToolTipText = resManager.GetString("SelectAll");
        SelectAllToolStripMenuItem.Text = resManager.GetString("SelectAll");
    }

    /// <summary>
    /// Adds to CollDrgNames each image not yet marked IsUpdated, keyed by its own drawing name, and
    /// skips user-modified ones when ChkExclude is checked. A drawing name that is already a key
    /// makes Collection.Add throw, so the source list must hold each name once.
    /// </summary>
    private void GetNotUpdatedImgCollection(BindingList<HyDrawOnlineService.ImageData> NewAndModifiedImgCollection)
    {
        int imageIndex = 0;
        int lastIndex = checked(NewAndModifiedImgCollection.Count - 1);
        while (imageIndex <= lastIndex)
        {
            HyDrawOnlineService.ImageData imageData = NewAndModifiedImgCollection[imageIndex];
            if (!imageData.IsUpdated)
            {
                // Exclude symbols modified by users when the exclude option is checked
                if (ChkExclude.Checked && IsUserModifiedSymbol(imageData))
                {
                    // The index is advanced here too, because continue skips the increment at the
                    // end of the loop.
                    imageIndex = checked(imageIndex + 1);
                    continue;
                }
                CollDrgNames.Add(imageData.DrawingName, imageData.DrawingName);
            }
            imageIndex = checked(imageIndex + 1);
        }
    }

    /// <summary>
    /// Rebuilds CollDrgNames from scratch out of the new or the modified image list, chosen by
    /// IsNewSymbol, and then removes the names in RepDrNameColl. It returns the same collection
    /// object, so a caller that stores the result shares it with CollDrgNames.
    /// </summary>
    private Collection GetTotItemsTobeUpdated()
    {
        CollDrgNames = new Collection();
        if (IsNewSymbol)
        {
            GetNotUpdatedImgCollection(PublicModule.NewImageDataCollection);
        }
        else
        {
            GetNotUpdatedImgCollection(PublicModule.ModifiedImageDataCollection);
        }

        // Any error while removing names is caught and cleared, and the collection is returned in
        // whatever state it reached.
        try
        {
            // RepCount serves only as a gate; the loop itself runs over every entry in
            // RepDrNameColl.
            if (PublicModule.RepCount != 0)
            {
                int nameIndex = 0;
                int lastIndex = checked(PublicModule.RepDrNameColl.Count - 1);
                while (nameIndex <= lastIndex)
                {
                    // A replaced name may be missing here (already updated, or excluded); the
                    // names after it are still taken off.
                    if (CollDrgNames.Contains(PublicModule.RepDrNameColl[nameIndex]))
                        CollDrgNames.Remove(PublicModule.RepDrNameColl[nameIndex]);
                    checked
                    {
                        nameIndex++;
                    }
                }
            }
        }
        catch (Exception projectError)
        {
            ProjectData.SetProjectError(projectError);
            ProjectData.ClearProjectError();
        }
        return CollDrgNames;
    }

    /// <summary>
    /// On a right click over a non-empty list, the context menu opens at the pointer. Its second
    /// item is enabled only while CollDrgNames holds names.
    /// </summary>
    private void LstViewImages_MouseUp(object sender, MouseEventArgs e)
    {
        if (e.Button == MouseButtons.Right && LstViewImages.Items.Count > 0)
        {
            ContextMenuSelect.Show(LstViewImages, new System.Drawing.Point(e.X, e.Y));
            if (CollDrgNames.Count == 0)
            {
                ContextMenuSelect.Items[1].Enabled = false;
            }
            else
            {
                ContextMenuSelect.Items[1].Enabled = true;
            }
        }
    }

    /// <summary>
    /// Toggles the selection of every list item. The current menu caption, compared with the
    /// localized SelectAll text, tells which way to toggle. Nothing happens while the background
    /// worker is busy or the list is empty.
    /// </summary>
    private void SelectAllToolStripMenuItem_Click(object sender, EventArgs e)
    {
        if (!backgrndWorker.IsBusy && LstViewImages.Items.Count > 0)
        {
            if (Operators.CompareString(SelectAllToolStripMenuItem.Text, resManager.GetString("SelectAll"), TextCompare: false) == 0)
            {
                // BeginUpdate and EndUpdate hold back repainting, so selecting many items redraws
                // the list once.
                LstViewImages.BeginUpdate();
                foreach (ListViewItem item in LstViewImages.Items)
                {
                    item.Selected = true;
                }
                LstViewImages.EndUpdate();
                butSelectAll.ToolTipText = resManager.GetString("DeselectAllSymbols");
                SelectAllToolStripMenuItem.Text = resManager.GetString("DeselectAll");
                butSelectAll.Text = resManager.GetString("DeselectAll");
            }
            else
            {
                LstViewImages.BeginUpdate();
                foreach (ListViewItem item2 in LstViewImages.Items)
                {
                    item2.Selected = false;
                }
                LstViewImages.EndUpdate();
                // No item is selected after this, so comparing is disabled.
                CompareButton.Enabled = false;
                butSelectAll.ToolTipText = resManager.GetString("SelectAllSymbols");
                SelectAllToolStripMenuItem.Text = resManager.GetString("SelectAll");
                butSelectAll.Text = resManager.GetString("SelectAll");
            }
        }
    }

    /// <summary>
    /// Collects the ModifiedImageList entries for every name in CollDrgNames, not only the selected
    /// items, and shows them in the Compare dialog. After the dialog closes, each name in
    /// RepDrNameColl is removed from both the list view and CollDrgNames. With no item selected,
    /// the ItemsAreNotSelected message is shown instead.
    /// </summary>
    private void CompareButton_Click(object sender, EventArgs e)
    {
        List<HyDrawOnlineService.ImageData> modifiedImages = new List<HyDrawOnlineService.ImageData>();
        if (LstViewImages.SelectedItems.Count > 0)
        {
            if (PublicModule.ImageDataCollection != null && PublicModule.ImageDataCollection.Count != 0)
            {
                int drawingIndex = 1;
                int count = CollDrgNames.Count;
                while (drawingIndex <= count)
                {
                    // Names that have no ModifiedImageList entry are left out of the comparison.
                    if (PublicModule.ModifiedImageList.ContainsKey(Conversions.ToString(CollDrgNames[drawingIndex])))
                    {
                        modifiedImages.Add(PublicModule.ModifiedImageList[Conversions.ToString(CollDrgNames[drawingIndex])]);
                    }
                    drawingIndex++;
                }
                // The resource manager is set on the Compare type before the dialog is built, so
                // the dialog uses the same localization.
                Compare.SetResourceManager(resManager);
                Compare compare = new Compare(PublicModule.strSymbolLibraryPath, modifiedImages, PublicModule.SelectedFolderImageDataCol, ComLibrary.Text);
                compare.ShowDialog();
                compare.Dispose();
                modifiedImages = null;
                if (PublicModule.RepCount != 0)
                {
                    int repIndex = 0;
                    int lastRepIndex = PublicModule.RepDrNameColl.Count - 1;
                    while (repIndex <= lastRepIndex)
                    {
                        // Items are searched from the end, and the break stops at the first match,
                        // so at most one item is removed for each replaced name.
                        int itemIndex = checked(LstViewImages.Items.Count - 1);
                        while (itemIndex >= 0)
                        {
                            if (Operators.CompareString(LstViewImages.Items[itemIndex].Name, PublicModule.RepDrNameColl[repIndex], TextCompare: false) == 0)
                            {
                                CollDrgNames.Remove(LstViewImages.Items[itemIndex].Name);
                                LstViewImages.Items[itemIndex].Remove();
                                break;
                            }
                            checked
                            {
                                itemIndex--;
                            }
                        }
                        checked
                        {
                            repIndex++;
                        }
                    }
                }
            }
        }
        else
        {
            Interaction.MsgBox(resManager.GetString("ItemsAreNotSelected"), MsgBoxStyle.ApplicationModal, "GarleFen");
        }
    }

    /// <summary>
    /// Returns a new form only while myInstance is null; on any later call it returns null. A
    /// caller must therefore treat null as meaning the form already exists.
    /// </summary>
    public static UpdateLibrary GetInstance()
    {
        if (myInstance == null)
        {
            myInstance = new UpdateLibrary();
            return myInstance;
        }
        return null;
    }

    /// <summary>
    /// Returns 1 as soon as any name in CollDrgNames belongs to an ImageDataCollection entry
    /// flagged IsUserModify, and 0 otherwise, boxed as object. Each name scans the whole image
    /// list, so the work grows with the number of names times the number of images.
    /// </summary>
    public object CheckUserModifiedSymbolInSelectedSymbols()
    {
        checked
        {
            int result = 0;
            int drawingIndex = 1;
            int count = CollDrgNames.Count;
            while (drawingIndex <= count)
            {
                string drawingName = Conversions.ToString(CollDrgNames[drawingIndex]);
                int imageIndex = 0;
                int lastImageIndex = PublicModule.ImageDataCollection.Count - 1;
                while (imageIndex <= lastImageIndex)
                {
                    if (drawingName == PublicModule.ImageDataCollection[imageIndex].DrawingName && PublicModule.ImageDataCollection[imageIndex].IsUserModify)
                    {
                        result = 1;
                        return result;
                    }
                    imageIndex++;
                }
                drawingIndex++;
            }
            return result;
        }
    }

    /// <summary>
    /// Reads every row of GN_PAGEDATA from a fixed Access database file through the ACE OLE DB
    /// provider. Any failure is swallowed and leaves the table empty or only partly filled.
    /// </summary>
    public DataTable GetNumberOfUpdates_servertest()
    {
        DataTable dataTable = new DataTable();
        try
        {
            using (System.Data.OleDb.OleDbDataAdapter oleDbDataAdapter = new System.Data.OleDb.OleDbDataAdapter("Select * FROM GN_PAGEDATA", "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=C:\\Users\\Test\\Desktop\\HyDrawDataServer\\Electrical Symbols\\MenuData\\ElectricalGenericData.mdb;"))
            {
                oleDbDataAdapter.Fill(dataTable);
            }
        }
        catch
        {
        }
        return dataTable;
    }

    /// <summary>
    /// Mode 1 checks for updates, mode 2 downloads the names already in CollDrgNames, and mode 3
    /// rebuilds the name list and downloads all of it. In modes 2 and 3 the branches differ only in
    /// status text and in whether ModifiedSymbolDT or NewsymbolDT supplies the page rows.
    /// </summary>
    private void backgrndWorker_DoWork(object sender, DoWorkEventArgs e)
    {
        // Both error slots are cleared first, so flags left by an earlier run do not stop this
        // one.
        PublicModule.ServiceEx = null;
        PublicModule.ExceptionOccurred = false;
        VestLocalization.ResManager localResManager = new VestLocalization.ResManager();
        switch (ModeForbackgrndWorker)
        {
            case 1:
                {
                    CompareButton.Enabled = false;
                    statuslbl.Text = localResManager.GetString("Connecting");
                    Application.DoEvents();
                    PublicFunctions publicFunctions3 = new PublicFunctions();
                    // OpenClient reports errors through the two ref fields. When it fails without
                    // setting ExceptionOccurred, the case simply breaks.
                    if (publicFunctions3.OpenClient(ref PublicModule.ExceptionOccurred, ref PublicModule.ServiceEx))
                    {
                        statuslbl.Text = localResManager.GetString("CheckingForUpdates");
                        Application.DoEvents();
                        PublicModule.ExceptionOccurred = false;
                        PublicModule.ServerDataTable = publicFunctions3.GetNumberOfUpdates_new(ComLibraryName);
                        PublicModule.LocalPAGEDATA = PublicModule.oLibraryData.GetNumberOfUpdates();
                        if (PublicModule.ServerDataTable != null && PublicModule.LocalPAGEDATA != null)
                        {
                            // FetchNewSymbolsFromServer gets independent copies, while
                            // FetchNewAndModifiedSymbolsFromServer gets the shared tables, which
                            // it renames.
                            DataTable serverDataTable = PublicModule.ServerDataTable.Copy();
                            DataTable localPAGEDATA = PublicModule.LocalPAGEDATA.Copy();
                            DataTable modifiedSymbolDT = FetchNewAndModifiedSymbolsFromServer(PublicModule.ServerDataTable, PublicModule.LocalPAGEDATA);
                            PublicModule.NewsymbolDT = FetchNewSymbolsFromServer(serverDataTable, localPAGEDATA);
                            // Modified symbols are derived from the new-and-modified set and the
                            // new set. RemoveUpdatedRow then drops rows whose server VESTModified
                            // is not later than the local one. For example, 5 new rows plus 3
                            // remaining modified rows give NumberOfNewAndModifiedSymbols = 8.
                            PublicModule.ModifiedSymbolDT = FetchModifiedSymbolsFromServer(modifiedSymbolDT, PublicModule.NewsymbolDT);
                            PublicModule.ModifiedSymbolDT = RemoveUpdatedRow(PublicModule.ModifiedSymbolDT);
                            NumberOfNewAndModifiedSymbols = PublicModule.NewsymbolDT.Rows.Count + PublicModule.ModifiedSymbolDT.Rows.Count;
                            CheckForUserModifiedSymbol();
                            if (PublicModule.ExceptionOccurred)
                            {
                                publicFunctions3.CloseClient();
                                publicFunctions3 = null;
                                return;
                            }
                            // With nothing to update, the client is closed and the run ends
                            // without fetching image data.
                            if (NumberOfNewAndModifiedSymbols == 0)
                            {
                                publicFunctions3.CloseClient();
                                publicFunctions3 = null;
                                return;
                            }

                            statuslbl.Text = NumberOfNewAndModifiedSymbols.ToString() + " " + localResManager.GetString("NewModifiedSymbolsDownloadingUpdates");
                            // The unfiltered new-and-modified table is passed alongside the two
                            // filtered tables.
                            PublicModule.ImageDataCollection = publicFunctions3.FetchImageAndMenudataServices_new(ref PublicModule.ExceptionOccurred, ref PublicModule.ServiceEx, ComLibraryName, ref PublicModule.tempMenuDataTable, PublicModule.NewsymbolDT, PublicModule.ModifiedSymbolDT, modifiedSymbolDT);
                            // Fresh lists and dictionaries are built on each check, so no entries
                            // remain from an earlier check. Each image goes to the new or the
                            // modified side according to IsNewSymbols, keyed by drawing name. A
                            // drawing name repeated on one side makes Dictionary.Add throw.
                            PublicModule.NewTempdic = new System.Collections.Generic.Dictionary<string, HyDrawOnlineService.ImageData>();
                            PublicModule.ModifiedTempdic = new System.Collections.Generic.Dictionary<string, HyDrawOnlineService.ImageData>();
                            PublicModule.NewImageDataCollection = new BindingList<HyDrawOnlineService.ImageData>();
                            PublicModule.ModifiedImageDataCollection = new BindingList<HyDrawOnlineService.ImageData>();
                            checked
                            {
                                int imageIndex = 0;
                                // A failed fetch gives no collection; the check below then ends the run.
                                int lastImageIndex = (PublicModule.ImageDataCollection?.Count ?? 0) - 1;
                                while (imageIndex <= lastImageIndex)
                                {
                                    if (!PublicModule.ImageDataCollection[imageIndex].IsNewSymbols)
                                    {
                                        PublicModule.ModifiedImageDataCollection.Add(PublicModule.ImageDataCollection[imageIndex]);
                                        PublicModule.ModifiedTempdic.Add(PublicModule.ImageDataCollection[imageIndex].DrawingName.ToString(), PublicModule.ImageDataCollection[imageIndex]);
                                    }
                                    else
                                    {
                                        PublicModule.NewImageDataCollection.Add(PublicModule.ImageDataCollection[imageIndex]);
                                        PublicModule.NewTempdic.Add(PublicModule.ImageDataCollection[imageIndex].DrawingName.ToString(), PublicModule.ImageDataCollection[imageIndex]);
                                    }
                                    imageIndex++;
                                }
                            }

                            if (PublicModule.ImageDataCollection == null | PublicModule.ExceptionOccurred)
                            {
                                publicFunctions3.CloseClient();
                                publicFunctions3 = null;
                                return;
                            }
                            // Component types for 1, 2 and 3 are fetched only while
                            // HydComponentTypes is null, so later checks reuse them.
                            if (PublicModule.HydComponentTypes == null)
                            {
                                PublicModule.HydComponentTypes = publicFunctions3.GetComponentTypes(ref PublicModule.ExceptionOccurred, 1, ref PublicModule.ServiceEx);
                                PublicModule.PneumComponentTypes = publicFunctions3.GetComponentTypes(ref PublicModule.ExceptionOccurred, 2, ref PublicModule.ServiceEx);
                                PublicModule.ElectComponentTypes = publicFunctions3.GetComponentTypes(ref PublicModule.ExceptionOccurred, 3, ref PublicModule.ServiceEx);
                            }
                            publicFunctions3.CloseClient();
                            publicFunctions3 = null;
                        }
                    }
                    else if (PublicModule.ExceptionOccurred)
                    {
                        return;
                    }
                    break;
                }
            case 2:
                {
                    if (!IsNewSymbol)
                    {
                        statuslbl.Text = localResManager.GetString("Connecting");
                        Application.DoEvents();
                        PublicFunctions publicFunctions2 = new PublicFunctions();
                        if (publicFunctions2.OpenClient(ref PublicModule.ExceptionOccurred, ref PublicModule.ServiceEx))
                        {
                            Application.DoEvents();
                            PublicModule.ExceptionOccurred = false;
                            // downloadedCount rises by 1000 per batch. For example, 2500 names run
                            // three batches covering names 1 to 1000, 1001 to 2000 and 2001 to
                            // 2500; downloadedCount is then 3000 and the loop stops. The loop also
                            // stops once ExceptionOccurred is set.
                            int downloadedCount = 0;
                            while (downloadedCount < CollDrgNames.Count && !PublicModule.ExceptionOccurred)
                            {
                                // A fresh 1000-slot array for each batch keeps its unused slots
                                // null, and GetPageDataTableWithUpdates stops at the first null.
                                object[] nameBatch = new object[999 + 1];
                                DownloadImageCollection(CollDrgNames, ref nameBatch, ref downloadedCount, localResManager, publicFunctions2);
                                GetPageDataTableWithUpdates(nameBatch, PublicModule.ModifiedSymbolDT);
                                statuslbl.Text = resManager.GetString("UpdatingModifiedSymbols");
                                Application.DoEvents();
                                Save1000FilesAndUpdateDatabase(nameBatch);
                            }
                            publicFunctions2.CloseClient();
                            publicFunctions2 = null;
                            // At this point PageDataTableWithUpdates holds only the rows of the
                            // last batch.
                            if (PublicModule.PageDataTableWithUpdates == null || PublicModule.ExceptionOccurred)
                            {
                                statuslbl.Text = string.Empty;
                                Application.DoEvents();
                                return;
                            }
                        }
                    }
                    else
                    {
                        statuslbl.Text = localResManager.GetString("Connecting");
                        Application.DoEvents();
                        PublicFunctions publicFunctions2 = new PublicFunctions();
                        if (publicFunctions2.OpenClient(ref PublicModule.ExceptionOccurred, ref PublicModule.ServiceEx))
                        {
                            Application.DoEvents();
                            PublicModule.ExceptionOccurred = false;
                            int downloadedCount = 0;
                            while (downloadedCount < CollDrgNames.Count && !PublicModule.ExceptionOccurred)
                            {
                                object[] nameBatch = new object[999 + 1];
                                DownloadImageCollection(CollDrgNames, ref nameBatch, ref downloadedCount, localResManager, publicFunctions2);
                                GetPageDataTableWithUpdates(nameBatch, PublicModule.NewsymbolDT);
                                statuslbl.Text = resManager.GetString("AddingNewSymbolsToLibrary");
                                Application.DoEvents();
                                Save1000FilesAndUpdateDatabase(nameBatch);
                            }
                            publicFunctions2.CloseClient();
                            publicFunctions2 = null;
                            if (PublicModule.PageDataTableWithUpdates == null || PublicModule.ExceptionOccurred)
                            {
                                statuslbl.Text = string.Empty;
                                Application.DoEvents();
                                return;
                            }
                        }
                    }
                    break;
                }
            case 3:
                {
                    if (!IsNewSymbol)
                    {
                        statuslbl.Text = localResManager.GetString("Connecting");
                        Application.DoEvents();
                        // DrawingNamesColl is cleared and then replaced by the result of
                        // GetTotItemsTobeUpdated, which is CollDrgNames itself, so both fields end
                        // up naming one collection.
                        DrawingNamesColl.Clear();
                        DrawingNamesColl = GetTotItemsTobeUpdated();
                        PublicFunctions publicFunctions = new PublicFunctions();
                        if (publicFunctions.OpenClient(ref PublicModule.ExceptionOccurred, ref PublicModule.ServiceEx))
                        {
                            Application.DoEvents();
                            int downloadedCount = 0;
                            while (downloadedCount < DrawingNamesColl.Count && !PublicModule.ExceptionOccurred)
                            {
                                object[] nameBatch = new object[999 + 1];
                                DownloadImageCollection(DrawingNamesColl, ref nameBatch, ref downloadedCount, localResManager, publicFunctions);
                                GetPageDataTableWithUpdates(nameBatch, PublicModule.ModifiedSymbolDT);
                                statuslbl.Text = resManager.GetString("UpdatingModifiedSymbols");
                                Application.DoEvents();
                                Save1000FilesAndUpdateDatabase(nameBatch);
                            }
                            publicFunctions.CloseClient();
                            publicFunctions = null;
                            if (PublicModule.PageDataTableWithUpdates == null || PublicModule.ExceptionOccurred)
                            {
                                statuslbl.Text = string.Empty;
                                Application.DoEvents();
                                return;
                            }
                        }
                    }
                    else
                    {
                        statuslbl.Text = localResManager.GetString("Connecting");
                        Application.DoEvents();
                        DrawingNamesColl.Clear();
                        DrawingNamesColl = GetTotItemsTobeUpdated();
                        PublicFunctions publicFunctions4 = new PublicFunctions();
                        if (publicFunctions4.OpenClient(ref PublicModule.ExceptionOccurred, ref PublicModule.ServiceEx))
                        {
                            Application.DoEvents();
                            int downloadedCount = 0;
                            while (downloadedCount < DrawingNamesColl.Count && !PublicModule.ExceptionOccurred)
                            {
                                object[] nameBatch = new object[999 + 1];
                                DownloadImageCollection(DrawingNamesColl, ref nameBatch, ref downloadedCount, localResManager, publicFunctions4);
                                GetPageDataTableWithUpdates(nameBatch, PublicModule.NewsymbolDT);
                                statuslbl.Text = resManager.GetString("AddingNewSymbolsToLibrary");
                                Application.DoEvents();
                                Save1000FilesAndUpdateDatabase(nameBatch);
                            }
                            publicFunctions4.CloseClient();
                            publicFunctions4 = null;
                            if (PublicModule.PageDataTableWithUpdates == null || PublicModule.ExceptionOccurred)
                            {
                                statuslbl.Text = string.Empty;
                                Application.DoEvents();
                                return;
                            }
                        }
                        else
                        {
                            // When the client cannot be opened for new symbols, the run returns at
                            // once.
                            return;
                        }
                    }
                    break;
                }
        }
        localResManager = null;
    }

    /// <summary>
    /// Fills DrNamesArray with up to 1000 names from DrawingNamesColl, starting after the first
    /// DownloadedSymbols names, and advances DownloadedSymbols. It then fetches the Visio file data
    /// for those names into a new VisioDataCollection, using the new or the updated service
    /// according to IsNewSymbol. On a service error it closes the client and returns, leaving
    /// VisioDataCollection empty.
    /// </summary>
    private void DownloadImageCollection(Collection DrawingNamesColl, ref object[] DrNamesArray, ref int DownloadedSymbols, VestLocalization.ResManager oResManager, PublicFunctions pblicObj)
        {
            Application.DoEvents();
            PublicModule.VisioDataCollection = new BindingList<HyDrawOnlineService.VisioFilesData>();
            checked
            {
                for (int i = 0; i <= 999; i++)
                {
                    // The +1 turns the 0-based slot into the collection's 1-based index. For
                    // example, with DownloadedSymbols at 1000 and 1500 names, slots 0 to 499 take
                    // names 1001 to 1500, and slots 500 to 999 keep what was passed in.
                    if (DownloadedSymbols + i + 1 <= DrawingNamesColl.Count)
                    {
                        DrNamesArray[i] = DrawingNamesColl[DownloadedSymbols + i + 1];
                    }
                }
                // The remaining count is taken before this batch is counted, so the first batch of
                // 2500 names shows 2500.
                statuslbl.Text = oResManager.GetString("DownloadingSymbols") + "  " + oResManager.GetString("ItemsRemaining") + " " + (DrawingNamesColl.Count - DownloadedSymbols).ToString();
                // The array always has 1000 slots, so the count rises by 1000 even for a partly
                // filled last batch. Callers only compare it with the collection size.
                DownloadedSymbols += DrNamesArray.Length;
                BindingList<HyDrawOnlineService.VisioFilesData> listOfVisioFilesData = new BindingList<HyDrawOnlineService.VisioFilesData>();
                if (IsNewSymbol)
                {
                    listOfVisioFilesData = pblicObj.FetchNewVisioFilesService_new(ref PublicModule.ExceptionOccurred, ref PublicModule.ServiceEx, ComLibraryName, DrNamesArray, IsWholeLibUpdated: false, IsVisioFile);
                }
                else
                {
                    listOfVisioFilesData = pblicObj.FetchUpdatedVisioFilesServices_new(ref PublicModule.ExceptionOccurred, ref PublicModule.ServiceEx, ComLibraryName, DrNamesArray, IsWholeLibUpdated: false, PublicModule.ModifiedSymbolDT, IsVisioFile);
                }
                if (PublicModule.ExceptionOccurred)
                {
                    statuslbl.Text = string.Empty;
                    Application.DoEvents();
                    pblicObj.CloseClient();
                    // Setting the parameter to null affects only this method's copy of the
                    // reference.
                    pblicObj = null;
                    return;
                }
                int j = 0;
                int count = listOfVisioFilesData.Count - 1;
                while (j <= count)
                {
                    PublicModule.VisioDataCollection.Add(listOfVisioFilesData[j]);
                    j++;
                }
            }
        }

    /// <summary>
    /// Replaces PageDataTableWithUpdates with an empty clone of the given table's schema. For each
    /// name in the array, it copies in the first row with that drawing name. Names are read up to
    /// the first null slot, which marks the end of a partly filled batch. A name with no matching
    /// row makes GetValue(0) throw, so each name must have a row in the table.
    /// </summary>
    public void GetPageDataTableWithUpdates(object[] DrNamesArray, DataTable NewAndModifiedImagedataTable)
    {
        Application.DoEvents();
        PublicModule.PageDataTableWithUpdates = null;
        PublicModule.PageDataTableWithUpdates = NewAndModifiedImagedataTable.Clone();
        checked
        {
            int nameIndex = 0;
            int lastIndex = DrNamesArray.Length - 1;
            while (nameIndex <= lastIndex)
            {
                if (DrNamesArray[nameIndex] != null)
                {
                    DataRow[] matchingRows = NewAndModifiedImagedataTable.Select(Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject("DrawingName='", Conversions.ToString(DrNamesArray[nameIndex]).Replace("'", "''")), "'")));
                    DataRow pageRow = (DataRow)matchingRows.GetValue(0);
                    // ItemArray copies the values, so rows added here are separate from the source
                    // table.
                    PublicModule.PageDataTableWithUpdates.Rows.Add(pageRow.ItemArray);
                    nameIndex++;
                    continue;
                }
                break;
            }
        }
    }

    /// <summary>
    /// Walks the table from the last row down, so RemoveAt does not shift rows not yet visited.
    /// Each row is dropped when its server VESTModified is not later than that of the local row
    /// with the same drawing name. The table is changed in place and also returned.
    /// </summary>
    private DataTable RemoveUpdatedRow(DataTable TempTable)
    {
        checked
        {
            int rowIndex = TempTable.Rows.Count - 1;
            while (rowIndex >= 0)
            {
                DataRow[] localRows = PublicModule.LocalPAGEDATA.Select(Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject("DrawingName='", TempTable.Rows[rowIndex]["DrawingName"].ToString().Replace("'", "''")), "'")));
                DataRow localRow = (DataRow)localRows.GetValue(0);
                short comparison;
                try
                {
                    // DateTime.Compare gives a negative, zero or positive value; only a positive
                    // one, meaning a newer server date, keeps the row.
                    comparison = (short)DateTime.Compare(Conversions.ToDate(TempTable.Rows[rowIndex]["VESTModified"]), Conversions.ToDate(localRow["VESTModified"]));
                }
                catch
                {
                    // When either date cannot be converted, the local row decides. If VESTModified
                    // and DateModified are both null, the result is 0 and the row is dropped. If
                    // only VESTModified is null, the result is 1 and the row is kept. If only
                    // DateModified is null, the result is -1 and the row is dropped. If neither is
                    // null, the result is 0 and the row is dropped.
                    bool localVestModifiedMissing = localRow["VESTModified"] is DBNull;
                    bool localDateModifiedMissing = localRow["DateModified"] is DBNull;
                    comparison = (short)(localVestModifiedMissing && localDateModifiedMissing ? 0 : (localVestModifiedMissing ? 1 : localDateModifiedMissing ? (-1) : 0));
                }
                if (comparison <= 0)
                {
                    TempTable.Rows.RemoveAt(rowIndex);
                }
                rowIndex += -1;
            }
            return TempTable;
        }
    }

    /// <summary>
    /// A symbol counts as user-modified when it is already flagged IsUserModify, or when its local
    /// page row has a non-blank ModifiedBy other than VEST, compared without regard to case. In the
    /// second case it also sets IsUserModify on the image, so later checks see the flag. A null
    /// image, missing local data or no matching row counts as not modified.
    /// </summary>
    private bool IsUserModifiedSymbol(HyDrawOnlineService.ImageData imageData)
    {
        if (imageData == null) return false;

        if (imageData.IsUserModify) return true;

        if (PublicModule.LocalPAGEDATA == null) return false;

        // Doubled quotes keep a name with an apostrophe inside the filter literal; only the first
        // matching row is examined.
        DataRow[] rows = PublicModule.LocalPAGEDATA.Select("DrawingName='" + imageData.DrawingName?.Replace("'", "''") + "'");
        if (rows == null || rows.Length == 0) return false;

        DataRow row = rows[0];
        object modifiedByObj = row["ModifiedBy"];
        if (modifiedByObj == null || modifiedByObj == DBNull.Value)
            return false;

        string modifiedBy = modifiedByObj.ToString();
        if (string.IsNullOrWhiteSpace(modifiedBy))
            return false;

        // Treat any modifier other than "VEST" as a user modification
        if (!string.Equals(modifiedBy, "VEST", StringComparison.OrdinalIgnoreCase))
        {
            imageData.IsUserModify = true;
            return true;
        }

        return false;
    }

    /// <summary>
    /// Runs IsUserModifiedSymbol only for its side effect of flagging the image. The result is
    /// discarded, and the ref parameter is never reassigned.
    /// </summary>
    private void AddTagToUserModifiedSymbols(ref HyDrawOnlineService.ImageData ImagedataUser)
    {
        IsUserModifiedSymbol(ImagedataUser);
    }

    /// <summary>
    /// Removes from the list view the item named after each UserModifiedImageList entry flagged
    /// IsUserModify. The break leaves the foreach right after Remove, so the item collection is not
    /// enumerated again after it changes.
    /// </summary>
    private void ExcludeModifiedSymbols()
    {
        checked
        {
            int imageIndex = 0;
            int lastIndex = PublicModule.UserModifiedImageList.Count - 1;
            while (imageIndex <= lastIndex)
            {
                if (PublicModule.UserModifiedImageList[imageIndex].IsUserModify)
                {
                    string drawingName = PublicModule.UserModifiedImageList[imageIndex].DrawingName;
                    foreach (ListViewItem item in LstViewImages.Items)
                    {
                        if (Operators.CompareString(item.Name, drawingName, TextCompare: false) == 0)
                        {
                            item.Remove();
                            break;
                        }
                    }
                }
                imageIndex++;
            }
        }
    }

    /// <summary>
    /// Returns the server rows that have no local row equal on the leading key columns, that is,
    /// symbols that are new or whose key values differ locally. As a side effect, it renames the
    /// two input tables to ServerTable and ClientTable. If the relation cannot be built, the schema
    /// is returned with no rows.
    /// </summary>
    public DataTable FetchNewAndModifiedSymbolsFromServer(DataTable ServerDT, DataTable LocalDT)
    {
        var ds = new DataSet();
        var changedSymbolsOnly = new DataTable("NewAndModifiedSymbols");

        ServerDT.TableName = "ServerTable";
        LocalDT.TableName = "ClientTable";

        // Copy the server table
        var ServerTableCopy = ServerDT.Copy();

        // Create the client schema from the server columns, omitting the last two
        var ClientTableCopy = new DataTable("ClientTable");
        // The client copy and the result take the server's columns except the last two. For
        // example, a 12-column server table gives 10 columns here.
        for (int i = 0; i < ServerTableCopy.Columns.Count - 2; i++)
        {
            string name = ServerTableCopy.Columns[i].ColumnName;
            ClientTableCopy.Columns.Add(name, ServerTableCopy.Columns[i].DataType);
            changedSymbolsOnly.Columns.Add(name, ServerTableCopy.Columns[i].DataType);
        }

        // Add VESTModified if available on server:
        if (ServerTableCopy.Columns.Contains("VESTModified") && !changedSymbolsOnly.Columns.Contains("VESTModified"))
        {
            // VESTModified is appended only when it is one of the two server columns left out;
            // otherwise it is already present.
            changedSymbolsOnly.Columns.Add("VESTModified", ServerTableCopy.Columns["VESTModified"].DataType);
        }

        // Mirror local rows into the client copy using column-by-column conversion
        foreach (DataRow sourceRow in LocalDT.Rows)
        {
            // Values are copied by position, so the local table's first columns must follow the
            // server's order. A value that cannot convert to the server column type becomes
            // DBNull.
            var destinationRow = ClientTableCopy.NewRow();
            for (int colIndex = 0; colIndex < ClientTableCopy.Columns.Count; colIndex++)
            {
                object sourceValue = sourceRow[colIndex];
                try
                {
                    destinationRow[colIndex] = Convert.ChangeType(sourceValue, ClientTableCopy.Columns[colIndex].DataType);
                }
                catch
                {
                    destinationRow[colIndex] = DBNull.Value; // fallback for mismatches
                }
            }
            ClientTableCopy.Rows.Add(destinationRow);
        }

        // Relate server and client rows on the leading columns
        ds.Tables.Add(ServerTableCopy);
        ds.Tables.Add(ClientTableCopy);

        // The relation uses one column fewer than the client copy. For example, 12 server columns
        // give 10 client columns and 9 key columns, so the tenth client column takes no part in
        // matching.
        int relationColumnsCount = ServerTableCopy.Columns.Count - 3;
        DataColumn[] parentColumns = new DataColumn[relationColumnsCount];
        DataColumn[] childColumns = new DataColumn[relationColumnsCount];

        for (int i = 0; i < relationColumnsCount; i++)
        {
            parentColumns[i] = ServerTableCopy.Columns[i];
            childColumns[i] = ClientTableCopy.Columns[i];
        }

        DataRelation symbolDrawingsRel = null;
        try
        {
            // With createConstraints false, the relation adds no constraints, so duplicate or
            // unmatched keys in either table do not fail here.
            symbolDrawingsRel = new DataRelation(string.Empty, parentColumns, childColumns, false);
            ds.Relations.Add(symbolDrawingsRel);
        }
        catch (Exception)
        {
            return changedSymbolsOnly;
        }

        // BeginLoadData suspends notifications, index maintenance and constraints while the rows
        // are loaded.
        changedSymbolsOnly.BeginLoadData();
        foreach (DataRow sourceRow in ServerTableCopy.Rows)
        {
            var childRows = sourceRow.GetChildRows(symbolDrawingsRel);
            if (childRows == null || childRows.Length == 0)
            {
                // Server-only row: load the key columns and VESTModified
                var valuesWithDates = new object[changedSymbolsOnly.Columns.Count];

                // copy key columns (data-only)
                for (int i = 0; i < relationColumnsCount && i < changedSymbolsOnly.Columns.Count; i++)
                {
                    // Only the key columns and VESTModified are taken from the server row; no
                    // other server column is copied.
                    valuesWithDates[i] = sourceRow[i];
                }

                // copy VESTModified if present
                int valestIdx = changedSymbolsOnly.Columns.IndexOf("VESTModified");
                if (valestIdx >= 0 && ServerTableCopy.Columns.Contains("VESTModified"))
                {
                    valuesWithDates[valestIdx] = sourceRow["VESTModified"];
                }

                // The result has no primary key, so each LoadDataRow call adds a new row, and true
                // marks that row as unchanged.
                changedSymbolsOnly.LoadDataRow(valuesWithDates, true);
            }
        }
        changedSymbolsOnly.EndLoadData();

        return changedSymbolsOnly;
    }
}
