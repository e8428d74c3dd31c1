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
    private void UpdatePageDataTable(DataTable PageTable)
    {
        Application.DoEvents();
        int num = 1;
        checked
        {
            int count = CollDrgNames.Count;
            while (num <= count)
            {
                DataRow[] array = PublicModule.PageDataTableWithUpdates.Select("DrawingName='" + CollDrgNames[num].ToString().Replace("'", "''") + "'");
                if (array.Length != 0)
                {
                    DataRow dataRow = (DataRow)array.GetValue(0);
                    DataRow[] array2 = PublicModule.tempMenuDataTable.Select(Conversions.ToString(Operators.ConcatenateObject("NodeID=", dataRow["NodeID"])));
                    DataRow dataRow2 = (DataRow)array2.GetValue(0);
                    string by = dataRow2["FolderID"].ToString();
                    int num2 = 0;
                    int num3 = array.Length - 1;
                    while (num2 <= num3)
                    {
                        dataRow = (DataRow)array.GetValue(num2);
                        int nodeIdFromMenuData = PublicModule.oLibraryData.GetNodeIdFromMenuData(by);
                        string cg = Conversions.ToString(dataRow["Path"]);
                        bool ch = Conversions.ToBoolean(dataRow["IsStackable"]);
                        int componentTypeID = Conversions.ToInteger(dataRow["ComponentTypeID"]);
                        int applicationID = Conversions.ToInteger(dataRow["ApplicationID"]);
                        DateTime created = Conversions.ToDate(dataRow["DateCreated"]);
                        DateTime modified = Conversions.ToDate(dataRow["DateModified"]);
                        DateTime vestModified = Conversions.ToDate(dataRow["VestModified"]);
                        int result = 1;
                        int.TryParse(dataRow["DisplayOrder"].ToString(), out result);
                        string modifiedBy = "VEST";
                        if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(CollDrgNames[num].ToString(), dataRow["DrawingName"], TextCompare: false)))
                        {
                            if (PublicModule.oLibraryData.GetCountByDrawingName(dataRow["DrawingName"].ToString()) > 0)
                            {
                                PublicModule.oLibraryData.UpdatePageDataNew(CollDrgNames[num].ToString(), nodeIdFromMenuData, cg, ch, componentTypeID, applicationID, created, modified, vestModified, modifiedBy);
                            }
                            else
                            {
                                PublicModule.oLibraryData.AddNewSymbolDataNew(dataRow["DrawingName"].ToString(), nodeIdFromMenuData, cg, applicationID, componentTypeID, ch, created, modified, result, vestModified, modifiedBy);
                            }
                            break;
                        }
                        num2++;
                    }
                }
                num++;
            }
        }
    }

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

    private void GetNotUpdatedImgCollection(BindingList<HyDrawOnlineService.ImageData> NewAndModifiedImgCollection)
    {
        int num = 0;
        int num2 = checked(NewAndModifiedImgCollection.Count - 1);
        while (num <= num2)
        {
            HyDrawOnlineService.ImageData imageData = NewAndModifiedImgCollection[num];
            if (!imageData.IsUpdated)
            {
                // Exclude symbols modified by users when the exclude option is checked
                if (ChkExclude.Checked && IsUserModifiedSymbol(imageData))
                {
                    num = checked(num + 1);
                    continue;
                }
                CollDrgNames.Add(imageData.DrawingName, imageData.DrawingName);
            }
            num = checked(num + 1);
        }
    }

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

        try
        {
            if (PublicModule.RepCount != 0)
            {
                int num = 0;
                int num2 = checked(PublicModule.RepDrNameColl.Count - 1);
                while (num <= num2)
                {
                    CollDrgNames.Remove(PublicModule.RepDrNameColl[num]);
                    checked
                    {
                        num++;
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

    private void SelectAllToolStripMenuItem_Click(object sender, EventArgs e)
    {
        if (!backgrndWorker.IsBusy && LstViewImages.Items.Count > 0)
        {
            if (Operators.CompareString(SelectAllToolStripMenuItem.Text, resManager.GetString("SelectAll"), TextCompare: false) == 0)
            {
                LstViewImages.BeginUpdate();
                foreach (ListViewItem item in LstViewImages.Items)
                {
                    ListViewItem listViewItem = item;
                    listViewItem.Selected = true;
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
                    ListViewItem listViewItem2 = item2;
                    listViewItem2.Selected = false;
                }
                LstViewImages.EndUpdate();
                CompareButton.Enabled = false;
                butSelectAll.ToolTipText = resManager.GetString("SelectAllSymbols");
                SelectAllToolStripMenuItem.Text = resManager.GetString("SelectAll");
                butSelectAll.Text = resManager.GetString("SelectAll");
            }
        }
    }

    private void CompareButton_Click(object sender, EventArgs e)
    {
        List<HyDrawOnlineService.ImageData> list = new List<HyDrawOnlineService.ImageData>();
        if (LstViewImages.SelectedItems.Count > 0)
        {
            if (PublicModule.ImageDataCollection != null && PublicModule.ImageDataCollection.Count != 0)
            {
                int num = 1;
                int count = CollDrgNames.Count;
                while (num <= count)
                {
                    if (PublicModule.ModifiedImageList.ContainsKey(Conversions.ToString(CollDrgNames[num])))
                    {
                        list.Add(PublicModule.ModifiedImageList[Conversions.ToString(CollDrgNames[num])]);
                    }
                    num++;
                }
                Compare.SetResourceManager(resManager);
                Compare compare = new Compare(PublicModule.strSymbolLibraryPath, list, PublicModule.SelectedFolderImageDataCol, ComLibrary.Text);
                compare.ShowDialog();
                compare.Dispose();
                list = null;
                if (PublicModule.RepCount != 0)
                {
                    int num2 = 0;
                    int num3 = PublicModule.RepDrNameColl.Count - 1;
                    while (num2 <= num3)
                    {
                        int num4 = checked(LstViewImages.Items.Count - 1);
                        while (num4 >= 0)
                        {
                            if (Operators.CompareString(LstViewImages.Items[num4].Name, PublicModule.RepDrNameColl[num2], TextCompare: false) == 0)
                            {
                                CollDrgNames.Remove(LstViewImages.Items[num4].Name);
                                LstViewImages.Items[num4].Remove();
                                break;
                            }
                            checked
                            {
                                num4--;
                            }
                        }
                        checked
                        {
                            num2++;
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

    public static UpdateLibrary GetInstance()
    {
        if (myInstance == null)
        {
            myInstance = new UpdateLibrary();
            return myInstance;
        }
        return null;
    }

    public object CheckUserModifiedSymbolInSelectedSymbols()
    {
        checked
        {
            int result = 0;
            int num = 1;
            int count = CollDrgNames.Count;
            while (num <= count)
            {
                string text = Conversions.ToString(CollDrgNames[num]);
                int num2 = 0;
                int num3 = PublicModule.ImageDataCollection.Count - 1;
                while (num2 <= num3)
                {
                    if (text == PublicModule.ImageDataCollection[num2].DrawingName && PublicModule.ImageDataCollection[num2].IsUserModify)
                    {
                        result = 1;
                        return result;
                    }
                    num2++;
                }
                num++;
            }
            return result;
        }
    }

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

    private void backgrndWorker_DoWork(object sender, DoWorkEventArgs e)
    {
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
                    if (publicFunctions3.OpenClient(ref PublicModule.ExceptionOccurred, ref PublicModule.ServiceEx))
                    {
                        statuslbl.Text = localResManager.GetString("CheckingForUpdates");
                        Application.DoEvents();
                        PublicModule.ExceptionOccurred = false;
                        PublicModule.ServerDataTable = publicFunctions3.GetNumberOfUpdates_new(ComLibraryName);
                        PublicModule.LocalPAGEDATA = PublicModule.oLibraryData.GetNumberOfUpdates();
                        if (PublicModule.ServerDataTable != null && PublicModule.LocalPAGEDATA != null)
                        {
                            DataTable serverDataTable = PublicModule.ServerDataTable.Copy();
                            DataTable localPAGEDATA = PublicModule.LocalPAGEDATA.Copy();
                            DataTable modifiedSymbolDT = FetchNewAndModifiedSymbolsFromServer(PublicModule.ServerDataTable, PublicModule.LocalPAGEDATA);
                            PublicModule.NewsymbolDT = FetchNewSymbolsFromServer(serverDataTable, localPAGEDATA);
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
                            if (NumberOfNewAndModifiedSymbols == 0)
                            {
                                publicFunctions3.CloseClient();
                                publicFunctions3 = null;
                                return;
                            }

                            statuslbl.Text = NumberOfNewAndModifiedSymbols.ToString() + " " + localResManager.GetString("NewModifiedSymbolsDownloadingUpdates");
                            PublicModule.ImageDataCollection = publicFunctions3.FetchImageAndMenudataServices_new(ref PublicModule.ExceptionOccurred, ref PublicModule.ServiceEx, ComLibraryName, ref PublicModule.tempMenuDataTable, PublicModule.NewsymbolDT, PublicModule.ModifiedSymbolDT, modifiedSymbolDT);
                            PublicModule.NewTempdic = new System.Collections.Generic.Dictionary<string, HyDrawOnlineService.ImageData>();
                            PublicModule.ModifiedTempdic = new System.Collections.Generic.Dictionary<string, HyDrawOnlineService.ImageData>();
                            PublicModule.NewImageDataCollection = new BindingList<HyDrawOnlineService.ImageData>();
                            PublicModule.ModifiedImageDataCollection = new BindingList<HyDrawOnlineService.ImageData>();
                            checked
                            {
                                int num6 = 0;
                                int num7 = PublicModule.ImageDataCollection.Count - 1;
                                while (num6 <= num7)
                                {
                                    if (!PublicModule.ImageDataCollection[num6].IsNewSymbols)
                                    {
                                        PublicModule.ModifiedImageDataCollection.Add(PublicModule.ImageDataCollection[num6]);
                                        PublicModule.ModifiedTempdic.Add(PublicModule.ImageDataCollection[num6].DrawingName.ToString(), PublicModule.ImageDataCollection[num6]);
                                    }
                                    else
                                    {
                                        PublicModule.NewImageDataCollection.Add(PublicModule.ImageDataCollection[num6]);
                                        PublicModule.NewTempdic.Add(PublicModule.ImageDataCollection[num6].DrawingName.ToString(), PublicModule.ImageDataCollection[num6]);
                                    }
                                    num6++;
                                }
                            }

                            if (PublicModule.ImageDataCollection == null | PublicModule.ExceptionOccurred)
                            {
                                publicFunctions3.CloseClient();
                                publicFunctions3 = null;
                                return;
                            }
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
                            int num3 = 0;
                            while (num3 < CollDrgNames.Count && !PublicModule.ExceptionOccurred)
                            {
                                object[] array4 = new object[999 + 1];
                                DownloadImageCollection(CollDrgNames, ref array4, ref num3, localResManager, publicFunctions2);
                                GetPageDataTableWithUpdates(array4, PublicModule.ModifiedSymbolDT);
                                statuslbl.Text = resManager.GetString("UpdatingModifiedSymbols");
                                Application.DoEvents();
                                Save1000FilesAndUpdateDatabase(array4);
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
                    else
                    {
                        statuslbl.Text = localResManager.GetString("Connecting");
                        Application.DoEvents();
                        PublicFunctions publicFunctions2 = new PublicFunctions();
                        if (publicFunctions2.OpenClient(ref PublicModule.ExceptionOccurred, ref PublicModule.ServiceEx))
                        {
                            Application.DoEvents();
                            PublicModule.ExceptionOccurred = false;
                            int num5 = 0;
                            while (num5 < CollDrgNames.Count && !PublicModule.ExceptionOccurred)
                            {
                                object[] array6 = new object[999 + 1];
                                DownloadImageCollection(CollDrgNames, ref array6, ref num5, localResManager, publicFunctions2);
                                GetPageDataTableWithUpdates(array6, PublicModule.NewsymbolDT);
                                statuslbl.Text = resManager.GetString("AddingNewSymbolsToLibrary");
                                Application.DoEvents();
                                Save1000FilesAndUpdateDatabase(array6);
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
                        DrawingNamesColl.Clear();
                        DrawingNamesColl = GetTotItemsTobeUpdated();
                        PublicFunctions publicFunctions = new PublicFunctions();
                        if (publicFunctions.OpenClient(ref PublicModule.ExceptionOccurred, ref PublicModule.ServiceEx))
                        {
                            Application.DoEvents();
                            int i = 0;
                            while (i < DrawingNamesColl.Count && !PublicModule.ExceptionOccurred)
                            {
                                object[] array2 = new object[999 + 1];
                                DownloadImageCollection(DrawingNamesColl, ref array2, ref i, localResManager, publicFunctions);
                                GetPageDataTableWithUpdates(array2, PublicModule.ModifiedSymbolDT);
                                statuslbl.Text = resManager.GetString("UpdatingModifiedSymbols");
                                Application.DoEvents();
                                Save1000FilesAndUpdateDatabase(array2);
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
                            int j = 0;
                            while (j < DrawingNamesColl.Count && !PublicModule.ExceptionOccurred)
                            {
                                object[] array8 = new object[999 + 1];
                                DownloadImageCollection(DrawingNamesColl, ref array8, ref j, localResManager, publicFunctions4);
                                GetPageDataTableWithUpdates(array8, PublicModule.NewsymbolDT);
                                statuslbl.Text = resManager.GetString("AddingNewSymbolsToLibrary");
                                Application.DoEvents();
                                Save1000FilesAndUpdateDatabase(array8);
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
                            return;
                        }
                    }
                    break;
                }
        }
        localResManager = null;
    }

    private void DownloadImageCollection(Collection DrawingNamesColl, ref object[] DrNamesArray, ref int DownloadedSymbols, VestLocalization.ResManager oResManager, PublicFunctions pblicObj)
        {
            Application.DoEvents();
            PublicModule.VisioDataCollection = new BindingList<HyDrawOnlineService.VisioFilesData>();
            checked
            {
                for (int i = 0; i <= 999; i++)
                {
                    if (DownloadedSymbols + i + 1 <= DrawingNamesColl.Count)
                    {
                        DrNamesArray[i] = DrawingNamesColl[DownloadedSymbols + i + 1];
                    }
                }
                statuslbl.Text = oResManager.GetString("DownloadingSymbols") + "  " + oResManager.GetString("ItemsRemaining") + " " + (DrawingNamesColl.Count - DownloadedSymbols).ToString();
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

    public void GetPageDataTableWithUpdates(object[] DrNamesArray, DataTable NewAndModifiedImagedataTable)
    {
        Application.DoEvents();
        PublicModule.PageDataTableWithUpdates = null;
        PublicModule.PageDataTableWithUpdates = NewAndModifiedImagedataTable.Clone();
        checked
        {
            int num = 0;
            int num2 = DrNamesArray.Length - 1;
            while (num <= num2)
            {
                if (Conversions.ToBoolean(DrNamesArray[num] != null))
                {
                    DataRow[] array = NewAndModifiedImagedataTable.Select(Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject("DrawingName='", Conversions.ToString(DrNamesArray[num]).Replace("'", "''")), "'")));
                    DataRow dataRow = (DataRow)array.GetValue(0);
                    PublicModule.PageDataTableWithUpdates.Rows.Add(dataRow.ItemArray);
                    num++;
                    continue;
                }
                break;
            }
        }
    }

    private DataTable RemoveUpdatedRow(DataTable TempTable)
    {
        checked
        {
            int num = TempTable.Rows.Count - 1;
            while (num >= 0)
            {
                DataRow[] array = PublicModule.LocalPAGEDATA.Select(Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject("DrawingName='", TempTable.Rows[num]["DrawingName"].ToString().Replace("'", "''")), "'")));
                DataRow dataRow = (DataRow)array.GetValue(0);
                short num2;
                try
                {
                    num2 = (short)DateTime.Compare(Conversions.ToDate(TempTable.Rows[num]["VESTModified"]), Conversions.ToDate(dataRow["VESTModified"]));
                }
                catch
                {
                    bool flag = dataRow["VESTModified"] is DBNull;
                    bool flag2 = dataRow["DateModified"] is DBNull;
                    num2 = (short)(flag && flag2 ? 0 : (flag ? 1 : flag2 ? (-1) : 0));
                }
                if (num2 <= 0)
                {
                    TempTable.Rows.RemoveAt(num);
                }
                num += -1;
            }
            return TempTable;
        }
    }

    private bool IsUserModifiedSymbol(HyDrawOnlineService.ImageData imageData)
    {
        if (imageData == null) return false;

        if (imageData.IsUserModify) return true;

        if (PublicModule.LocalPAGEDATA == null) return false;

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

    private void AddTagToUserModifiedSymbols(ref HyDrawOnlineService.ImageData ImagedataUser)
    {
        IsUserModifiedSymbol(ImagedataUser);
    }

    private void ExcludeModifiedSymbols()
    {
        checked
        {
            int num = 0;
            int num2 = PublicModule.UserModifiedImageList.Count - 1;
            while (num <= num2)
            {
                if (PublicModule.UserModifiedImageList[num].IsUserModify)
                {
                    string text = PublicModule.UserModifiedImageList[num].DrawingName;
                    foreach (ListViewItem item in LstViewImages.Items)
                    {
                        if (Operators.CompareString(item.Name, text, TextCompare: false) == 0)
                        {
                            item.Remove();
                            break;
                        }
                    }
                }
                num++;
            }
        }
    }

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
        for (int i = 0; i < ServerTableCopy.Columns.Count - 2; i++)
        {
            string name = ServerTableCopy.Columns[i].ColumnName;
            ClientTableCopy.Columns.Add(name, ServerTableCopy.Columns[i].DataType);
            changedSymbolsOnly.Columns.Add(name, ServerTableCopy.Columns[i].DataType);
        }

        // Add VESTModified if available on server:
        if (ServerTableCopy.Columns.Contains("VESTModified") && !changedSymbolsOnly.Columns.Contains("VESTModified"))
        {
            changedSymbolsOnly.Columns.Add("VESTModified", ServerTableCopy.Columns["VESTModified"].DataType);
        }

        // Mirror local rows into the client copy using column-by-column conversion
        foreach (DataRow sourceRow in LocalDT.Rows)
        {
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
            symbolDrawingsRel = new DataRelation(string.Empty, parentColumns, childColumns, false);
            ds.Relations.Add(symbolDrawingsRel);
        }
        catch (Exception)
        {
            return changedSymbolsOnly;
        }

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
                    valuesWithDates[i] = sourceRow[i];
                }

                // copy VESTModified if present
                int valestIdx = changedSymbolsOnly.Columns.IndexOf("VESTModified");
                if (valestIdx >= 0 && ServerTableCopy.Columns.Contains("VESTModified"))
                {
                    valuesWithDates[valestIdx] = sourceRow["VESTModified"];
                }

                changedSymbolsOnly.LoadDataRow(valuesWithDates, true);
            }
        }
        changedSymbolsOnly.EndLoadData();

        return changedSymbolsOnly;
    }
}
