/*
 * Writes downloaded library files into per-category folders under
 * PublicModule.strSymbolLibraryPath, and merges menu folders and page records from the update
 * tables (PublicModule.tempMenuDataTable and PageDataTableWithUpdates) into the local library data
 * through PublicModule.oLibraryData. Every method reads these shared PublicModule members and
 * reports progress through statuslbl. The menu merges rebuild each missing folder chain from the
 * top down, so a parent's local node ID exists before its child is added. The page merge looks up
 * parent node IDs in the local menu data, so it depends on those folders already being there; a
 * folder missing locally gives parent 0.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;

using System.Windows.Forms;
using HyDrawOnlineService;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;


namespace GarleFen
{
    public partial class UpdateLibrary : Form
    {

        /// <summary>
        /// Stores each entry of PublicModule.VisioDataCollection as a .vss file by calling
        /// SaveFiles. Missing folders are created first, so SaveFiles is always called with a path
        /// whose folders have been checked or made.
        /// </summary>
        private void SaveVisioFiles()
        {
            string strSourcePath;
            // One late-bound FileSystemObject is created per call and used only for FolderExists.
            // Its result is compared with VB object equality because the dynamic call returns an
            // object.
            object objFSO = Interaction.CreateObject("Scripting.FileSystemObject", "");
            statuslbl.Text = resManager.GetString("SavingVisioFiles");
            Application.DoEvents();

            // The bound is Count - 1, so an empty collection gives -1 and the loop never runs.
            int TotalFiles = PublicModule.VisioDataCollection.Count - 1;
            for (int iCounter = 0, loopTo = TotalFiles; iCounter <= loopTo; iCounter++)
            {
                VisioFilesData visioFile = PublicModule.VisioDataCollection[iCounter];
                // The folder name is repeated with a suffix. For example, Path "Elec" and
                // Drawingname "Pump" give "<library>\Elec\Elecvss\Pump.vss".
                strSourcePath = PublicModule.strSymbolLibraryPath + @"\" + visioFile.Path + @"\" + visioFile.Path + @"vss\" + visioFile.Drawingname + ".vss";
                if (File.Exists(strSourcePath))
                {
                    SaveFiles(strSourcePath, visioFile.VisioFile);
                }
                else
                {
                    object path = PublicModule.strSymbolLibraryPath + @"\" + visioFile.Path + @"\" + visioFile.Path + @"vss";
                    // The folder exists but the file does not, so the new file is written into the
                    // existing folder.
                    if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(((dynamic)objFSO).FolderExists(path), true, false)))
                    {
                        SaveFiles(strSourcePath, visioFile.VisioFile);
                    }
                    else
                    {
                        // The category folder is created before its nested "vss" folder, so the
                        // second CreateFolderpath call always has an existing parent.
                        path = PublicModule.strSymbolLibraryPath + @"\" + visioFile.Path;
                        CreateFolderpath(path);
                        path = PublicModule.strSymbolLibraryPath + @"\" + visioFile.Path + @"\" + visioFile.Path + @"vss";
                        CreateFolderpath(path);
                        SaveFiles(strSourcePath, visioFile.VisioFile);
                    }
                }
            }
        }

        /// <summary>
        /// Uses the same steps as SaveVisioFiles over PublicModule.VisioDataCollection, with a
        /// "dwg" folder suffix and a ".dwg" extension. For example, Path "Elec" and Drawingname
        /// "Pump" give "&lt;library&gt;\Elec\Elecdwg\Pump.dwg".
        /// </summary>
        private void SaveDwgFiles()
        {

            string strSourcePath;
            object objFSO = Interaction.CreateObject("Scripting.FileSystemObject", "");
            statuslbl.Text = resManager.GetString("SavingDwgFiles");
            Application.DoEvents();


            int TotalFiles = PublicModule.VisioDataCollection.Count - 1;
            for (int iCounter = 0, loopTo = TotalFiles; iCounter <= loopTo; iCounter++)
            {
                VisioFilesData visioFile = PublicModule.VisioDataCollection[iCounter];
                strSourcePath = PublicModule.strSymbolLibraryPath + @"\" + visioFile.Path + @"\" + visioFile.Path + @"dwg\" + visioFile.Drawingname + ".dwg";
                if (File.Exists(strSourcePath))
                {
                    SaveFiles(strSourcePath, visioFile.VisioFile);
                }
                else
                {
                    object path = PublicModule.strSymbolLibraryPath + @"\" + visioFile.Path + @"\" + visioFile.Path + @"dwg";
                    if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(((dynamic)objFSO).FolderExists(path), true, false)))
                    {
                        SaveFiles(strSourcePath, visioFile.VisioFile);
                    }
                    else
                    {
                        path = PublicModule.strSymbolLibraryPath + @"\" + visioFile.Path;
                        CreateFolderpath(path);
                        path = PublicModule.strSymbolLibraryPath + @"\" + visioFile.Path + @"\" + visioFile.Path + @"dwg";
                        CreateFolderpath(path);
                        SaveFiles(strSourcePath, visioFile.VisioFile);
                    }
                }
            }
        }

        /// <summary>
        /// For each drawing name in CollDrgNames, adds to the local menu data every folder on the
        /// drawing's menu path that is not already there. It queries the local database through
        /// oLibraryData on every check, instead of using a snapshot.
        /// </summary>
        private void UpdateMenuDataTable()
        {
            DataRow[] oPageRow;
            DataRow[] menuRows;
            DataRow oParentMenuRow;
            string strNodeID = "";
            string strFolderID, strNodeName;
            int iParentNodeID, iSortOrder;
            bool isStackable;
            bool bChk = true;
            Collection oFolderID = new Collection();
            int iDrgGobalRecordCount;
            statuslbl.Text = resManager.GetString("UpdatingLibraryDatabase");
            int TotalDrgCollFiles = CollDrgNames.Count;
            // The loop runs from 1 to Count, so CollDrgNames is indexed from 1, like a VB
            // Collection.
            for (int iDrgCollCounter = 1, loopTo = TotalDrgCollFiles; iDrgCollCounter <= loopTo; iDrgCollCounter++)
            {
                // bChk is reset for each drawing because the upward walk below sets it to false
                // when it stops.
                bChk = true;
                // Only the first matching page row is used to find the drawing's menu node.
                oPageRow = PublicModule.PageDataTableWithUpdates.Select("DrawingName='" + CollDrgNames[iDrgCollCounter].ToString().Replace("'", "''") + "'");
                if (oPageRow.Length != 0)
                {
                    oParentMenuRow = (DataRow)oPageRow.GetValue(0);
                    strNodeID = oParentMenuRow["NodeID"].ToString();
                    menuRows = PublicModule.tempMenuDataTable.Select("NodeID=" + strNodeID);
                    // GetValue(0) throws on an empty result, so a page NodeID with no row in
                    // tempMenuDataTable ends the method with an exception.
                    oParentMenuRow = (DataRow)menuRows.GetValue(0);
                    strFolderID = oParentMenuRow["FolderID"].ToString();
                    // Walks up from the drawing's folder. Each folder is added before it is
                    // checked, so the collection holds the chain from the leaf up to and including
                    // the first folder already in local data, or up to the root folder.
                    while (bChk)
                    {
                        oFolderID.Add(strFolderID, null, null, null);
                        iDrgGobalRecordCount = PublicModule.oLibraryData.GetRowCountInMenuData(strFolderID);
                        if (iDrgGobalRecordCount > 0)
                        {
                            bChk = false;
                        }
                        else
                        {
                            menuRows = PublicModule.tempMenuDataTable.Select("FolderID='" + strFolderID + "'");
                            oParentMenuRow = (DataRow)menuRows.GetValue(0);
                            iParentNodeID = Conversions.ToInteger(oParentMenuRow["ParentID"]);
                            // ParentID 0 marks a top-level folder, so the walk ends there and the
                            // whole chain is new.
                            if (iParentNodeID == 0)
                            {
                                break;
                            }
                            else
                            {
                                menuRows = PublicModule.tempMenuDataTable.Select("NodeID=" + iParentNodeID.ToString());
                                oParentMenuRow = (DataRow)menuRows.GetValue(0);
                                strFolderID = oParentMenuRow["FolderID"].ToString();
                            }
                        }
                    }
                    int TtlColl = oFolderID.Count;

                    // Goes from the top of the chain down to the leaf. For example, the chain [C,
                    // B, A] with A local: A is skipped, B gets A's local node ID, and C gets B's
                    // newly created node ID.
                    for (int iCounter = TtlColl; iCounter >= 1; iCounter -= 1)
                    {
                        iDrgGobalRecordCount = PublicModule.oLibraryData.GetRowCountInMenuData(oFolderID[iCounter].ToString());
                        if (iDrgGobalRecordCount > 0)
                        {
                            continue;
                        }

                        // The folder at iCounter + 1 is one level up and was handled in the
                        // previous pass. The last entry has no recorded parent, so it is added at
                        // root level (0).
                        if (iCounter < oFolderID.Count)
                        {
                            iParentNodeID = PublicModule.oLibraryData.GetNodeIdFromMenuData(oFolderID[iCounter + 1].ToString());
                        }
                        else
                        {
                            iParentNodeID = 0;
                        }

                        menuRows = PublicModule.tempMenuDataTable.Select("FolderID='" + oFolderID[iCounter].ToString() + "'");
                        oParentMenuRow = (DataRow)menuRows.GetValue(0);
                        strNodeID = Conversions.ToString(oParentMenuRow["NodeID"]);
                        strNodeName = Conversions.ToString(oParentMenuRow["NodeName"]);
                        isStackable = Conversions.ToBoolean(oParentMenuRow["IsStackable"]);
                        iSortOrder = Conversions.ToInteger(oParentMenuRow["SortOrder"]);
                        strFolderID = oParentMenuRow["FolderID"].ToString();
                        // Finds the rows in tempMenuDataTable under the folder's server parent with a lower
                        // SortOrder, highest first. The first of these is the sibling that
                        // directly precedes this folder.
                        var precedingSiblings = PublicModule.tempMenuDataTable.Select("SortOrder< " + iSortOrder.ToString() + " AND ParentID = " + oParentMenuRow["ParentID"].ToString()).OrderByDescending(datarow => datarow["SortOrder"]);
                        if (precedingSiblings.Count() > 0)
                        {
                            oParentMenuRow = precedingSiblings.First();
                            string strFolderIDNew = oParentMenuRow["FolderID"].ToString();
                            // The new folder goes right after that sibling's local position. Space
                            // is opened below it, then the sibling's order + 1 is used. For
                            // example, sibling order 4 gives 5. With no preceding sibling, the
                            // update's own SortOrder is kept.
                            iSortOrder = PublicModule.oLibraryData.GetMenuSortOrder(PublicModule.oLibraryData.GetNodeIdFromMenuData(strFolderIDNew));
                            PublicModule.oLibraryData.MakeSpaceForMenuBelow(iSortOrder, iParentNodeID);
                            iSortOrder += 1;
                        }

                        PublicModule.oLibraryData.AddMenuItem(iParentNodeID, strNodeName, isStackable, iSortOrder, strFolderID);
                    }
                    // The chain is emptied so the next drawing starts a new walk.
                    oFolderID.Clear();

                    oParentMenuRow = null;
                }
                oPageRow = null;
            }


        }

        /// <summary>
        /// Looks for a "ModifiedBy" column followed directly by a "VESTModified" column. If that
        /// pair is not found, it calls AlterLocalTable. The names are compared case-sensitively.
        /// </summary>
        private bool ExistColumnsOrNot(DataTable CheckTable)
        {
            bool DoesExist = false;

            // Each column is compared with its neighbour, so the loop stops at Count - 2. With
            // fewer than two columns it does not run, and AlterLocalTable is called.
            for (int counter = 0, loopTo = CheckTable.Columns.Count - 2; counter <= loopTo; counter++)
            {
                string pre_col = CheckTable.Columns[counter].ColumnName;
                string next_col = CheckTable.Columns[counter + 1].ColumnName;

                if (pre_col == "ModifiedBy" & next_col == "VESTModified")
                {
                    foreach (DataColumn colns in CheckTable.Columns)
                    {
                        if (colns.ColumnName == "VESTModified")
                        {
                            DoesExist = true;
                        }
                    }
                }
            }

            // The result of AlterLocalTable is assigned only to the parameter, so the caller's
            // table reference does not change.
            if (!DoesExist)
                CheckTable = PublicModule.oLibraryData.AlterLocalTable();

            // The method returns false in every case, whether or not the columns were found.
            return false;
        }

        /// <summary>
        /// Follows the same folder-chain merge as UpdateMenuDataTable for a 0-based array of
        /// drawing names. It checks folders against a local menu snapshot from FetchMenuData, and
        /// it skips missing rows instead of throwing.
        /// </summary>
        private void Update1000MenuDataTable(object[] DrArray)
        {

            DataRow[] oPageRow;
            DataRow[] menuRows;
            DataRow oParentMenuRow;
            string strNodeID = "";
            string strFolderID, strNodeName;
            int iParentNodeID, iSortOrder;
            bool isStackable;
            bool bChk = true;
            Collection oFolderID = new Collection();
            int iDrgGobalRecordCount;
            // A null or empty local menu table ends the method before any drawing is processed.
            DataTable MenuDataTableLocal = PublicModule.oLibraryData.FetchMenuData();
            if (MenuDataTableLocal == null)
                return;
            if (MenuDataTableLocal.Rows.Count < 1)
                return;
            statuslbl.Text = resManager.GetString("UpdatingLibraryDatabase");

            int TotalDrgCollFiles = DrArray.Length - 1;
            for (int iDrgCollCounter = 0, loopTo = TotalDrgCollFiles; iDrgCollCounter <= loopTo; iDrgCollCounter++)
            {
                // An exception is caught per drawing and ignored, so the loop goes on to the next
                // drawing.
                try
                {
                    // Null array slots are skipped.
                    if (DrArray[iDrgCollCounter] is not null)
                    {
                        bChk = true;
                        oPageRow = PublicModule.PageDataTableWithUpdates.Select("DrawingName='" + DrArray[iDrgCollCounter].ToString().Replace("'", "''") + "'");
                        if (oPageRow.Length != 0)
                        {
                            oParentMenuRow = (DataRow)oPageRow.GetValue(0);
                            strNodeID = oParentMenuRow["NodeID"].ToString();
                            menuRows = PublicModule.tempMenuDataTable.Select("NodeID = '" + strNodeID + "'");
                            // If the page's node has no menu row in the update table, the drawing
                            // is skipped.
                            oParentMenuRow = (menuRows != null && menuRows.Length > 0) ? menuRows[0] : null;
                            if (oParentMenuRow == null)
                                continue;

                            strFolderID = oParentMenuRow["FolderID"].ToString();

                            while (bChk)
                            {
                                oFolderID.Add(strFolderID, null, null, null);
                                // The snapshot lookup gives 0 when no local row has this FolderID,
                                // which means the folder still has to be created.
                                iDrgGobalRecordCount = MenuDataTableLocal.Select("FolderID ='" + strFolderID + "'")?.Length ?? 0;
                                if (iDrgGobalRecordCount > 0)
                                {
                                    bChk = false;
                                    // bChk is now false, so the continue leaves the while loop at
                                    // its condition check.
                                    continue;
                                            
                                }
                                else
                                {
                                    menuRows = PublicModule.tempMenuDataTable.Select("FolderID='" + strFolderID + "'");
                                    oParentMenuRow = (menuRows != null && menuRows.Length > 0) ? menuRows[0] : null;
                                    if (oParentMenuRow == null)
                                    {
                                        // If a folder has no row in the update table, the walk
                                        // stops and the chain collected so far is still used.
                                        break;
                                    }

                                    iParentNodeID = Conversions.ToInteger(oParentMenuRow["ParentID"]);
                                    if (iParentNodeID == 0)
                                    {
                                        break;
                                    }
                                    else
                                    {
                                        string strParentNodeID = iParentNodeID.ToString();
                                        menuRows = PublicModule.tempMenuDataTable.Select("NodeID = '" + strParentNodeID + "'");
                                        oParentMenuRow = (menuRows != null && menuRows.Length > 0) ? menuRows[0] : null;
                                        if (oParentMenuRow == null)
                                        {
                                            break;
                                        }

                                        strFolderID = oParentMenuRow["FolderID"].ToString();
                                    }
                                }
                            }
                            int TtlColl = oFolderID.Count;

                            for (int iCounter = TtlColl; iCounter >= 1; iCounter -= 1)
                            {
                                iDrgGobalRecordCount = MenuDataTableLocal.Select("FolderID ='" + oFolderID[iCounter].ToString() + "'")?.Length ?? 0;
                                if (iDrgGobalRecordCount > 0)
                                {
                                    continue;
                                }

                                if (iCounter < oFolderID.Count)
                                {
                                    DataRow[] localRows = MenuDataTableLocal.Select("FolderID ='" + oFolderID[iCounter + 1].ToString() + "'");
                                    // The parent is the local NodeID of the folder one level up.
                                    // If that folder is not in the snapshot, the value is 0 and
                                    // the item is added at root level.
                                    iParentNodeID = Conversions.ToInteger(localRows != null && localRows.Length > 0 ? localRows[0]["NodeID"] : 0);
                                }
                                else
                                {
                                    iParentNodeID = 0;
                                }

                                menuRows = PublicModule.tempMenuDataTable.Select("FolderID='" + oFolderID[iCounter].ToString() + "'");
                                oParentMenuRow = (menuRows != null && menuRows.Length > 0) ? menuRows[0] : null;
                                if (oParentMenuRow == null)
                                {
                                    continue;
                                }

                                strNodeID = Conversions.ToString(oParentMenuRow["NodeID"]);
                                strNodeName = Conversions.ToString(oParentMenuRow["NodeName"]);
                                isStackable = Conversions.ToBoolean(oParentMenuRow["IsStackable"]);
                                iSortOrder = Conversions.ToInteger(oParentMenuRow["SortOrder"]);
                                strFolderID = oParentMenuRow["FolderID"].ToString();
                                var precedingSiblings = PublicModule.tempMenuDataTable.Select("SortOrder< " + iSortOrder.ToString() + " AND ParentID = " + oParentMenuRow["ParentID"].ToString()).OrderByDescending(datarow => datarow["SortOrder"]);
                                if (precedingSiblings.Count() > 0)
                                {
                                    oParentMenuRow = precedingSiblings.First();
                                    string strFolderIDNew = oParentMenuRow["FolderID"].ToString();
                                    // The sibling's sort order is read from the snapshot. If the
                                    // sibling is not local, 0 is used, so space is made below 0
                                    // and the new item gets order 1.
                                    DataRow[] localRows = MenuDataTableLocal.Select("FolderID ='" + strFolderIDNew + "'");
                                    if (localRows != null && localRows.Length > 0)
                                        iSortOrder = Conversions.ToInteger(localRows[0]["SortOrder"]);
                                    else
                                        iSortOrder = 0;

                                    PublicModule.oLibraryData.MakeSpaceForMenuBelow(iSortOrder, iParentNodeID);
                                    iSortOrder += 1;
                                }

                                PublicModule.oLibraryData.AddMenuItem(iParentNodeID, strNodeName, isStackable, iSortOrder, strFolderID);
                                // The snapshot is fetched again after each insert so the next,
                                // deeper folder can find the node ID just created. If that fetch
                                // returns null or no rows, the whole method stops.
                                MenuDataTableLocal = PublicModule.oLibraryData.FetchMenuData();
                                if (MenuDataTableLocal == null)
                                    return;
                                if (MenuDataTableLocal.Rows.Count < 1)
                                    return;

                            }
                            oFolderID.Clear();

                        }
                    }
                }
                catch (Exception ex)
                {

                }

            }
            MenuDataTableLocal = null;
        }

        /// <summary>
        /// For each drawing name, writes one page record to the local library data. It updates the
        /// record when the name is already present locally and adds a new one otherwise. The parent
        /// node comes from the local menu data.
        /// </summary>
        private void Update1000PageDataTable(DataTable PageTable, object[] DrArray)
        {

            DataRow[] oPageRow;
            DataRow[] menuRows;
            DataRow oParentMenuRow;
            int iParentNodeID;

            int iTypeID, iApplicationID;
            string strPath, strDrawName;
            bool isStackable;

            DateTime dtDateCreated, dtDateModified, dtVestModified;
            string strModifiedBy = "VEST";

            Application.DoEvents();
            // The local table from getNodeNFolderIdsFromMenuDataLocal maps FolderIDs to local node
            // IDs. If it is null or empty, the method returns before any page is written.
            DataTable MenuDataTableLocal = PublicModule.oLibraryData.getNodeNFolderIdsFromMenuDataLocal();
            if (MenuDataTableLocal == null)
                return;
            if (MenuDataTableLocal.Rows.Count < 1)
                return;
            // pageData is read once, before the loop, and used only to choose between update and
            // add.
            DataTable pageData = PublicModule.oLibraryData.GetDrawingNames();

            int TotalDrgCollFiles = DrArray.Length - 1;
            for (int iDrgCollCounter = 0, loopTo = TotalDrgCollFiles; iDrgCollCounter <= loopTo; iDrgCollCounter++)
            {
                // An exception is caught per drawing and ignored, so a bad record does not stop
                // the rest of the array.
                try
                {
                    if (DrArray[iDrgCollCounter] is not null)
                    {
                        oPageRow = PublicModule.PageDataTableWithUpdates.Select("DrawingName='" + DrArray[iDrgCollCounter].ToString().Replace("'", "''") + "'");
                        if (oPageRow.Length != 0)
                        {
                            oParentMenuRow = (DataRow)oPageRow.GetValue(0);
                            // Single quotes are doubled so the value stays inside the quoted
                            // filter literal.
                            string strNodeID = oParentMenuRow["NodeID"].ToString().Replace("'", "''");
                            menuRows = PublicModule.tempMenuDataTable.Select("NodeID = '" + strNodeID + "'");
                            oParentMenuRow = (menuRows != null && menuRows.Length > 0)? menuRows[0] : null;
                            if (oParentMenuRow == null)
                                continue;

                            string strFolderID = oParentMenuRow["FolderID"].ToString();


                            for (int rowIndex = 0, loopTo1 = oPageRow.Length - 1; rowIndex <= loopTo1; rowIndex++)
                            {

                                oParentMenuRow = (DataRow)oPageRow.GetValue(rowIndex);
                                DataRow[] localMenuRows = MenuDataTableLocal.Select("FolderID ='" + strFolderID + "'");
                                // The local parent node ID is the first column of the local row
                                // for this folder. If the folder is not local, 0 is used.
                                iParentNodeID = Conversions.ToInteger(localMenuRows != null && localMenuRows.Length > 0 ? localMenuRows[0][0] : 0);
                                strPath = Conversions.ToString(oParentMenuRow["Path"]);
                                isStackable = Conversions.ToBoolean(oParentMenuRow["IsStackable"]);
                                iTypeID = Conversions.ToInteger(oParentMenuRow["ComponentTypeID"]);
                                iApplicationID = Conversions.ToInteger(oParentMenuRow["ApplicationID"]);
                                dtDateCreated = Conversions.ToDate(oParentMenuRow["DateCreated"]);
                                dtDateModified = Conversions.ToDate(oParentMenuRow["DateModified"]);
                                dtVestModified = Conversions.ToDate(oParentMenuRow["VestModified"]);
                                int DisplayOrder = 1;
                                // TryParse writes 0 when the text does not parse, so DisplayOrder
                                // is the parsed value or 0.
                                int.TryParse(oParentMenuRow["DisplayOrder"].ToString(), out DisplayOrder);
                                // Select may match names without regard to case, depending on the
                                // table's CaseSensitive setting, while this comparison is exact.
                                // The first row whose name matches exactly is written, and the
                                // break then ends the row loop.
                                if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(DrArray[iDrgCollCounter].ToString(), oParentMenuRow["DrawingName"], false)))
                                {
                                    var localPageRows = pageData.Select("DrawingName = '" + oParentMenuRow["DrawingName"].ToString().Replace("'", "''") + "'");
                                    if (localPageRows.Length != 0)
                                    {
                                        // Every page record written here has ModifiedBy set to
                                        // "VEST".
                                        PublicModule.oLibraryData.UpdatePageDataNew(DrArray[iDrgCollCounter].ToString(), iParentNodeID, strPath, isStackable, iTypeID, iApplicationID, dtDateCreated, dtDateModified, dtVestModified, strModifiedBy);
                                    }
                                    else
                                    {
                                        PublicModule.oLibraryData.AddNewSymbolDataNew(oParentMenuRow["DrawingName"].ToString(), iParentNodeID, strPath, iApplicationID, iTypeID, isStackable, dtDateCreated, dtDateModified, DisplayOrder, dtVestModified, strModifiedBy);
                                    }

                                    break;
                                }
                               
                            }

                            menuRows = null;
                            oParentMenuRow = null;
                        }
                        oPageRow = null;
                    }


                }
                catch (Exception ex)
                {

                }

            }
        }
    }
}
