/*
 * Holds the shared static state that the updater forms fill in: server page and menu tables,
 * component-type tables, image and drawing collections, the library root and the local database
 * object. Two entry points take a drawing name and run one fixed sequence. They check the
 * component type, write the image and drawing files under the library root, stamp the last-update
 * date, add any missing menu folders, then insert or update the page record. Menu folders must
 * exist locally before the page record is written, because the page step looks up the local node
 * of the drawing's folder. The XML helpers turn service replies into DataTables and DTOMenuData
 * lists.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Xml;
using System.IO;
using System.IO.Compression;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using static HyDrawLibraryManager_Utility.GlobalDeclarations;
using System.Windows.Forms;
using System.ComponentModel;
using static GarleFen.UtilityModule;
using FenroVel;
using HyDrawLibraryManager_Utility;
using HyDrawOnlineService;
using System.Security.Cryptography;
// GarleFen.PublicModule
namespace GarleFen
{
	internal static class PublicModule
	{
		/// <summary>
		/// The bound lists and dictionaries below are shared by the whole updater; only the ones
		/// read here drive the save sequence.
		/// </summary>
		public static BindingList<ImageData> NewImageDataCollection = new BindingList<ImageData>();

		public static BindingList<ImageData> ModifiedImageDataCollection = new BindingList<ImageData>();

		/// <summary>
		/// Images that SaveImageFiles searches by drawing name; the matching item gets IsUpdated
		/// set.
		/// </summary>
		public static BindingList<ImageData> SelectedFolderImageDataCol = new BindingList<ImageData>();

		public static System.Collections.Generic.Dictionary<string, ImageData> NewTempdic;

		public static System.Collections.Generic.Dictionary<string, ImageData> ModifiedTempdic;

		public static List<string> userModifiedImgColl;

		public static BindingList<ImageData> UserModifiedImageList = new BindingList<ImageData>();

		public static DataTable NewsymbolDT = new DataTable();

		public static DataTable ModifiedSymbolDT = new DataTable();

		public static System.Collections.Generic.Dictionary<string, ImageData> NewImageList;

		public static System.Collections.Generic.Dictionary<string, ImageData> ModifiedImageList;

		public static BindingList<ImageData> ImageDataCollection = new BindingList<ImageData>();

		/// <summary>
		/// Every drawing file in this list is written by SaveDwgFiles, whatever drawing name is
		/// being processed.
		/// </summary>
		public static BindingList<VisioFilesData> VisioDataCollection = new BindingList<VisioFilesData>();

		public static int LastCount = 0;

		/// <summary>
		/// Component-type tables looked up by ApplicationID: 1 reads HydComponentTypes, 2 reads
		/// PneumComponentTypes, and 3 (or, in ComponentTypesFromComponentIDAndAppID, any other
		/// value) reads ElectComponentTypes.
		/// </summary>
		public static DataTable HydComponentTypes;

		public static DataTable PneumComponentTypes;

		public static DataTable ElectComponentTypes;

		public static DataTable ServerDataTable;

		public static DataTable DateComapreDatetAndVestModified;

		/// <summary>
		/// Server page rows keyed by DrawingName. ValidateAndAssignComponentType may rewrite
		/// ComponentTypeID in these rows, and UpdatePageDataTable later saves that value.
		/// </summary>
		public static DataTable PageDataTableWithUpdates = new DataTable();

		/// <summary>
		/// Server menu tree: each row links NodeID, FolderID and ParentID, and is used to walk from
		/// a drawing's folder up to the root.
		/// </summary>
		public static DataTable tempMenuDataTable = new DataTable();

		public static int RepCount = 0;

		public static DataRow[] rowsPageDataTable;

		/// <summary>
		/// Root of the local symbol library. Every file and folder write is checked by
		/// IsInsideLibraryFolder against this path.
		/// </summary>
		public static string strSymbolLibraryPath;

		/// <summary>
		/// Local library database access used for menu and page lookups and inserts.
		/// </summary>
		public static LibrariesData oLibraryData;

		public static DataTable LocalPAGEDATA;

		public static List<string> RepDrNameColl;

		public static string LibraryName;

		public static string HyDrawSerialNo;

		public static string DiskID;

		public static string oLibraryPath;

		public static CUtility oUtility = new CUtility();

		public static bool ExceptionOccurred = false;

		public static Exception ServiceEx = null;

		public static string DialogCaption = "GarleFen";

		/// <summary>
		/// Stores the caller's list reference itself, so later changes the caller makes to that
		/// list show up in RepDrNameColl.
		/// </summary>
		public static void GetReplaceDrName(List<string> NewColl)
		{
			RepDrNameColl = NewColl;
		}

		public static void log(string str)
		{
		}

		/// <summary>
		/// Looks up the component type name for a numeric ID. ApplicationID is parsed as a number
		/// and picks the table. Rows with a null ComponentTypeID are skipped. When nothing matches,
		/// reading element 0 of the empty array throws, and the catch sets ComponentType to empty.
		/// A non-numeric ApplicationID ends the same way.
		/// </summary>
		public static void ComponentTypesFromComponentIDAndAppID(int ComponentTypeID, string ApplicationID, ref string ComponentType)
		{
			try
			{
				DataRow[] matchingRows;
				if (Conversions.ToDouble(ApplicationID) == 1.0)
				{
					List<DataRow> list = new List<DataRow>();
					for (int i = 0; i < HydComponentTypes.Rows.Count; i++)
					{
						DataRow dataRow = HydComponentTypes.Rows[i];
						if (dataRow["ComponentTypeID"] != DBNull.Value && System.Convert.ToInt32(dataRow["ComponentTypeID"]) == ComponentTypeID)
						{
							list.Add(dataRow);
						}
					}
					matchingRows = list.ToArray();
				}
				else if (Conversions.ToDouble(ApplicationID) == 2.0)
				{
					List<DataRow> list2 = new List<DataRow>();
					for (int j = 0; j < PneumComponentTypes.Rows.Count; j++)
					{
						DataRow dataRow2 = PneumComponentTypes.Rows[j];
						if (dataRow2["ComponentTypeID"] != DBNull.Value && System.Convert.ToInt32(dataRow2["ComponentTypeID"]) == ComponentTypeID)
						{
							list2.Add(dataRow2);
						}
					}
					matchingRows = list2.ToArray();
				}
				else
				{
					List<DataRow> list3 = new List<DataRow>();
					for (int k = 0; k < ElectComponentTypes.Rows.Count; k++)
					{
						DataRow dataRow3 = ElectComponentTypes.Rows[k];
						if (dataRow3["ComponentTypeID"] != DBNull.Value && System.Convert.ToInt32(dataRow3["ComponentTypeID"]) == ComponentTypeID)
						{
							list3.Add(dataRow3);
						}
					}
					matchingRows = list3.ToArray();
				}
				// ToArray never returns null, so the lookup always tries element 0.
				if (matchingRows != null)
				{
					DataRow typeRow = (DataRow)matchingRows.GetValue(0);
					ComponentType = Conversions.ToString(typeRow["ComponentType"]);
				}
			}
			catch (Exception ex)
			{
				ComponentType = string.Empty;
			}
		}

		/// <summary>
		/// Same sequence as SaveFilesAndUpdateDatabaseModule, except images come from the caller's
		/// list, whose matching item is marked IsUpdated. Only DrgNamesColl[0] is used. A false
		/// validation stops before any file or database write.
		/// </summary>
		public static void SaveFilesAndUpdateDatabaseModuleForSelected(List<string> DrgNamesColl, ref BindingList<ImageData> SelectedImageColl)
		{
			if (ValidateComponentTypesBeforeUpdate(DrgNamesColl))
			{
				SaveSelectedImageFiles(DrgNamesColl, ref SelectedImageColl);
				SaveDwgFiles(DrgNamesColl);
				// A file that could not be written stops the update before the date and rows.
				if (ExceptionOccurred)
					return;
				oLibraryData.UpdateDateInLastUpdateInfoForDWG(System.DateTime.Now);
				UpdateMenuDataTable(DrgNamesColl);
				UpdatePageDataTable(LocalPAGEDATA, DrgNamesColl);
			}
		}

		/// <summary>
		/// Menu rows are added before page rows so that UpdatePageDataTable can find the local node
		/// ID of the drawing's folder.
		/// </summary>
		public static void SaveFilesAndUpdateDatabaseModule(List<string> DrgNamesColl)
		{
			if (ValidateComponentTypesBeforeUpdate(DrgNamesColl))
			{
				SaveImageFiles(DrgNamesColl);
				SaveDwgFiles(DrgNamesColl);
				// A file that could not be written stops the update before the date and rows.
				if (ExceptionOccurred)
					return;
				oLibraryData.UpdateDateInLastUpdateInfoForDWG(System.DateTime.Now);
				UpdateMenuDataTable(DrgNamesColl);
				UpdatePageDataTable(LocalPAGEDATA, DrgNamesColl);
			}
		}

		/// <summary>
		/// Saves the image of the first item whose DrawingName equals DrgNamesColl[0], then stops.
		/// Later duplicates are never written. A target outside the library also stops the loop
		/// without saving anything.
		/// </summary>
		private static void SaveSelectedImageFiles(List<string> DrgNamesColl, ref BindingList<ImageData> SelectedImageColl)
		{
			string filePath;
			object fileSystem = Interaction.CreateObject("Scripting.FileSystemObject");
			Application.DoEvents();
			int lastIndex = SelectedImageColl.Count - 1;
			for (int i = 0; i <= lastIndex; i++)
			{
				ImageData imageData = SelectedImageColl[i];
				if (DrgNamesColl[0].ToString() != imageData.DrawingName)
				{
					continue;
				}
				SelectedImageColl[i].IsUpdated = true;
				// For example, Path "Valves" and DrawingName "V1" give
				// <library>\Valves\Valvesgif\V1.gif.
				filePath = strSymbolLibraryPath + "\\" + imageData.Path + "\\" + imageData.Path + "gif\\" + imageData.DrawingName + ".gif";
				if (!IsInsideLibraryFolder(filePath))
				{
					break;
				}
				if (File.Exists(filePath))
				{
					SaveFiles(filePath, imageData.Image);
					break;
				}
				object path = strSymbolLibraryPath + "\\" + imageData.Path + "\\" + imageData.Path + "gif";
				if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(fileSystem, null, "FolderExists", new object[1] { path }, null, null, null), true, false)))
				{
					SaveFiles(filePath, imageData.Image);
					break;
				}
				// The COM CreateFolder makes one level at a time, so the parent folder is created
				// before its gif and dwg subfolders.
				path = strSymbolLibraryPath + "\\" + imageData.Path;
				CreateFolderpath(path);
				path = strSymbolLibraryPath + "\\" + imageData.Path + "\\" + imageData.Path + "gif";
				CreateFolderpath(path);
				path = strSymbolLibraryPath + "\\" + imageData.Path + "\\" + imageData.Path + "dwg";
				CreateFolderpath(path);
				SaveFiles(filePath, imageData.Image);
				break;
			}
		}

		/// <summary>
		/// Same logic as SaveSelectedImageFiles, but it searches the shared
		/// SelectedFolderImageDataCol.
		/// </summary>
		private static void SaveImageFiles(List<string> DrgNamesColl)
		{
			string filePath;
			object fileSystem = Interaction.CreateObject("Scripting.FileSystemObject");
			Application.DoEvents();
			int lastIndex = SelectedFolderImageDataCol.Count - 1;
			for (int i = 0; i <= lastIndex; i++)
			{
				ImageData imageData = SelectedFolderImageDataCol[i];
				if (DrgNamesColl[0].ToString() != imageData.DrawingName)
				{
					continue;
				}
				SelectedFolderImageDataCol[i].IsUpdated = true;
				filePath = strSymbolLibraryPath + "\\" + imageData.Path + "\\" + imageData.Path + "gif\\" + imageData.DrawingName + ".gif";
				if (!IsInsideLibraryFolder(filePath))
				{
					break;
				}
				if (File.Exists(filePath))
				{
					SaveFiles(filePath, imageData.Image);
					break;
				}
				object path = strSymbolLibraryPath + "\\" + imageData.Path + "\\" + imageData.Path + "gif";
				if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(fileSystem, null, "FolderExists", new object[1] { path }, null, null, null), true, false)))
				{
					SaveFiles(filePath, imageData.Image);
					break;
				}
				path = strSymbolLibraryPath + "\\" + imageData.Path;
				CreateFolderpath(path);
				path = strSymbolLibraryPath + "\\" + imageData.Path + "\\" + imageData.Path + "gif";
				CreateFolderpath(path);
				path = strSymbolLibraryPath + "\\" + imageData.Path + "\\" + imageData.Path + "dwg";
				CreateFolderpath(path);
				SaveFiles(filePath, imageData.Image);
				break;
			}
		}

		/// <summary>
		/// Does nothing for paths outside the library root or for folders that already exist.
		/// </summary>
		private static void CreateFolderpath(object path)
		{
			if (!IsInsideLibraryFolder(Conversions.ToString(path)))
			{
				return;
			}
			object fileSystem = Interaction.CreateObject("Scripting.FileSystemObject");
			if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(fileSystem, null, "FolderExists", new object[1] { path }, null, null, null), false, false)))
			{
				NewLateBinding.LateCall(fileSystem, null, "CreateFolder", new object[1] { path }, null, null, null, true);
			}
		}

		/// <summary>
		/// A trailing backslash is appended to both paths, so the root itself passes, while a
		/// sibling such as C:\LibX does not pass for the root C:\Lib. GetFullPath resolves ".."
		/// segments first, which keeps relative escapes out. Any path error counts as outside.
		/// </summary>
		private static bool IsInsideLibraryFolder(string targetPath)
		{
			try
			{
				string basePath = System.IO.Path.GetFullPath(strSymbolLibraryPath + "\\");
				string fullPath = System.IO.Path.GetFullPath(targetPath).TrimEnd('\\') + "\\";
				return fullPath.StartsWith(basePath, StringComparison.OrdinalIgnoreCase);
			}
			catch (Exception)
			{
				return false;
			}
		}

		/// <summary>
		/// FileMode.Create overwrites an existing file. A failed write sets ExceptionOccurred and
		/// ServiceEx, which stop the update before its database writes. The DoEvents calls keep the
		/// form responsive between writes.
		/// </summary>
		private static void SaveFiles(string filePath, byte[] imgOrVisio)
		{
			try
			{
				MemoryStream memoryStream = new MemoryStream();
				DeflateStream deflateStream = new DeflateStream(memoryStream, CompressionMode.Compress, leaveOpen: true);
				deflateStream.Write(imgOrVisio, 0, imgOrVisio.Length);
				deflateStream.Close();
				using (Stream stream = new FileStream(filePath, FileMode.Create))
				{
					stream.Write(imgOrVisio, 0, imgOrVisio.GetLength(0));
					stream.Close();
				}
				Application.DoEvents();
				Application.DoEvents();
				Application.DoEvents();
			}
			catch (Exception ex)
			{
				ExceptionOccurred = true;
				ServiceEx = ex;
			}
		}

		/// <summary>
		/// Unlike the image savers, this does not filter by drawing name. It writes every entry in
		/// VisioDataCollection to
		/// &lt;library&gt;\&lt;Path&gt;\&lt;Path&gt;dwg\&lt;Drawingname&gt;.dwg and skips only
		/// entries that resolve outside the library.
		/// </summary>
		private static void SaveDwgFiles(List<string> DrgNamesColl)
		{
			string filePath;
			object fileSystem = Interaction.CreateObject("Scripting.FileSystemObject");
			Application.DoEvents();
			int lastIndex = VisioDataCollection.Count - 1;
			for (int i = 0; i <= lastIndex; i++)
			{
				VisioFilesData visioFilesData = VisioDataCollection[i];
				filePath = strSymbolLibraryPath + "\\" + visioFilesData.Path + "\\" + visioFilesData.Path + "dwg\\" + visioFilesData.Drawingname + ".dwg";
				if (!IsInsideLibraryFolder(filePath))
				{
					continue;
				}
				if (File.Exists(filePath))
				{
					SaveFiles(filePath, visioFilesData.VisioFile);
					continue;
				}
				object path = strSymbolLibraryPath + "\\" + visioFilesData.Path + "\\" + visioFilesData.Path + "dwg";
				if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(NewLateBinding.LateGet(fileSystem, null, "FolderExists", new object[1] { path }, null, null, null), true, false)))
				{
					SaveFiles(filePath, visioFilesData.VisioFile);
					continue;
				}
				path = strSymbolLibraryPath + "\\" + visioFilesData.Path;
				CreateFolderpath(path);
				path = strSymbolLibraryPath + "\\" + visioFilesData.Path + "\\" + visioFilesData.Path + "dwg";
				CreateFolderpath(path);
				SaveFiles(filePath, visioFilesData.VisioFile);
			}
		}

		/// <summary>
		/// Returns false only when the component-type reassignment is declined. A missing page row
		/// or any exception lets the update go ahead. Single quotes are doubled so that names such
		/// as O'Ring still work in the Select filter.
		/// </summary>
		private static bool ValidateComponentTypesBeforeUpdate(List<string> DrgNamesColl)
		{
			try
			{
				DataRow[] pageRows = PageDataTableWithUpdates.Select("DrawingName='" + DrgNamesColl[0].ToString().Replace("'", "''") + "'");
				if (pageRows.Length != 0)
				{
					DataRow pageRow = (DataRow)pageRows.GetValue(0);
					int serverComponentTypeID = Conversions.ToInteger(pageRow["ComponentTypeID"]);
					int applicationID = Conversions.ToInteger(pageRow["ApplicationID"]);
					if (!ValidateAndAssignComponentType(ref pageRow, serverComponentTypeID, applicationID))
					{
						return false;
					}
				}
				return true;
			}
			catch (Exception ex)
			{
				return true;
			}
		}

		/// <summary>
		/// Makes sure the drawing's menu folder and its ancestors exist locally. It walks up the
		/// server tree, collecting FolderIDs from the drawing's folder toward the root. It stops at
		/// the first folder already present locally, or at a folder whose ParentID is 0. The
		/// missing ones are then added from the top down.
		/// </summary>
		private static void UpdateMenuDataTable(List<string> DrgNamesColl)
		{
			DataRow[] pageRows;
			string parentNodeId = "";
			string folderId;
			string nodeName;
			int parentId;
			int sortOrder;
			bool isStackable;
			int localRowCount;
			DataRow dataRow;
			DataRow[] menuRows;
			Collection collection = new Collection();
			bool keepWalking = true;
			pageRows = PageDataTableWithUpdates.Select("DrawingName='" + DrgNamesColl[0].ToString().Replace("'", "''") + "'");
			if (pageRows.Length != 0)
			{
				dataRow = (DataRow)pageRows.GetValue(0);
				int ComponentTypeID = Conversions.ToInteger(dataRow["ComponentTypeID"]);
				parentNodeId = dataRow["NodeID"].ToString();
				menuRows = tempMenuDataTable.Select("NodeID = '" + parentNodeId + "'");
				dataRow = (DataRow)menuRows.GetValue(0);
				folderId = dataRow["FolderID"].ToString();
				// The VB Collection is 1-based, so after the walk, item 1 is the drawing's own
				// folder and item Count is the highest one reached.
				while (keepWalking)
				{
					collection.Add(folderId);
					localRowCount = oLibraryData.GetRowCountInMenuData(folderId);
					if (localRowCount > 0)
					{
						keepWalking = false;
						break;
					}
					menuRows = tempMenuDataTable.Select("FolderID='" + folderId + "'");
					dataRow = (DataRow)menuRows.GetValue(0);
					parentId = Conversions.ToInteger(dataRow["ParentID"]);
					if (parentId == 0)
					{
						break;
					}
					menuRows = tempMenuDataTable.Select( "NodeID = '" + parentId + "'");
					dataRow = (DataRow)menuRows.GetValue(0);
					folderId = dataRow["FolderID"].ToString();
				}
				// Going from Count down to 1 means each folder's parent already exists locally by
				// the time the folder is added, either from before or from the previous iteration.
				for (int folderIndex = collection.Count; folderIndex >= 1; folderIndex--)
				{
					localRowCount = oLibraryData.GetRowCountInMenuData(collection[folderIndex].ToString());
					if (localRowCount > 0)
					{
						continue;
					}
					// The parent is the local node of the next-higher collected folder. The
					// topmost collected folder only gets here when it is missing locally, which
					// means the walk ended at ParentID 0, so it becomes a root with parent 0.
					if (folderIndex < collection.Count)
					{
						parentId = oLibraryData.GetNodeIdFromMenuData(collection[folderIndex + 1].ToString());
					}
					else
					{
						parentId = 0;
					}
					menuRows = tempMenuDataTable.Select("FolderID='" + collection[folderIndex].ToString() + "'");
					dataRow = (DataRow)menuRows.GetValue(0);
					parentNodeId = Conversions.ToString(dataRow["NodeID"]);
					nodeName = Conversions.ToString(dataRow["NodeName"]);
					isStackable = Conversions.ToBoolean(dataRow["IsStackable"]);
					sortOrder = Conversions.ToInteger(dataRow["SortOrder"]);
					folderId = dataRow["FolderID"].ToString();
					// Finds the server sibling with the largest SortOrder below this folder's and
					// places the new folder right after its local position. For example, if that
					// sibling's local sort order is 4, items below 4 are shifted and the new
					// folder gets 5. Without such a sibling, the server SortOrder is used as-is.
					IOrderedEnumerable<DataRow> source = from datarow in tempMenuDataTable.Select("SortOrder< " + sortOrder.ToString() + " AND ParentID = " + dataRow["ParentID"].ToString())
						orderby datarow["SortOrder"] descending
						select datarow;
					if (source.Count() > 0)
					{
						dataRow = source.First();
						string siblingFolderId = dataRow["FolderID"].ToString();
						sortOrder = oLibraryData.GetMenuSortOrder(oLibraryData.GetNodeIdFromMenuData(siblingFolderId));
						oLibraryData.MakeSpaceForMenuBelow(sortOrder, parentId);
						sortOrder++;
					}
					oLibraryData.AddMenuItem(parentId, nodeName, isStackable, sortOrder, folderId);
				}
				collection.Clear();
			}
		}

		/// <summary>
		/// Checks that the server's ComponentTypeID maps to the same local ID. The server type name
		/// is taken from the table for the application; the Italian column is used when the UI
		/// language is it-IT and that column exists. That name is then resolved locally. An unknown
		/// application, an unknown name or any exception returns true. A mismatch or a zero local
		/// ID is passed to AssignComponentType.
		/// </summary>
		private static bool ValidateAndAssignComponentType(ref DataRow pageDataRow, int serverComponentTypeID, int applicationID)
		{
			try
			{
				ComponentData componentData = new ComponentData("");
				DataRow dataRow = null;
				string serverTypeName = string.Empty;
				int localComponentTypeID = 0;
				DataTable dataTable;
				switch (applicationID)
				{
				case 1:
					dataTable = HydComponentTypes;
					break;
				case 2:
					dataTable = PneumComponentTypes;
					break;
				case 3:
					dataTable = ElectComponentTypes;
					break;
				default:
					dataTable = null;
					break;
				}
				DataTable dataTable2 = dataTable;
				if (dataTable2 == null)
				{
					componentData.Dispose();
					return true;
				}
				try
				{
					DataRow[] matchingRows = dataTable2.Select("ComponentTypeID='" + serverComponentTypeID + "'");
					if (matchingRows.Length != 0)
					{
						dataRow = matchingRows[0];
						serverTypeName = ((oUtility.Language == "it-IT" && dataRow.Table.Columns.Contains( "ComponentType_IT")) ? Conversions.ToString(dataRow["ComponentType_IT"]) : Conversions.ToString(dataRow["ComponentType"]));
						serverTypeName = serverTypeName.Trim();
					}
				}
				catch (Exception ex)
				{
					componentData.Dispose();
					return true;
				}
				// A name that was not found stays empty, and the call is then made with an empty
				// type name.
				localComponentTypeID = componentData.GetCompTypeIDFromCompType(serverTypeName, applicationID);
				if (localComponentTypeID == 0 || localComponentTypeID != serverComponentTypeID)
				{
					Collection typeNames = new Collection
					{
						{ serverTypeName, serverTypeName }
					};
					Collection assignedTypeIDs = new Collection();
					AssignComponentType.SetResourceManager(new VestLocalization.ResManager());
					AssignComponentType assignComponentType = new AssignComponentType(applicationID);
					// On success, assignedTypeIDs holds the chosen ID under the type name. That ID is
					// written into the shared page row, so UpdatePageDataTable saves the
					// reassigned ID rather than the server one.
					if (assignComponentType.AssignComponentTypes(ref assignedTypeIDs, applicationID, typeNames, null))
					{
						pageDataRow["ComponentTypeID"] = assignedTypeIDs[serverTypeName];
						componentData.Dispose();
						return true;
					}
					componentData.Dispose();
					return false;
				}
				componentData.Dispose();
				return true;
			}
			catch (Exception ex)
			{
				return true;
			}
		}

		/// <summary>
		/// Writes the local page record for DrgNamesColl[0]. The server NodeID is translated to a
		/// FolderID through the server menu table, and then to the local node ID created or found
		/// by UpdateMenuDataTable. The record is updated when the drawing already exists locally
		/// and inserted otherwise.
		/// </summary>
		private static void UpdatePageDataTable(DataTable PageTable, List<string> DrgNamesColl)
		{
			string modifiedBy = "VEST";
			System.DateTime now = System.DateTime.Now;
			Application.DoEvents();
			DataRow[] pageRows = PageDataTableWithUpdates.Select("DrawingName='" + DrgNamesColl[0].ToString().Replace("'", "''") + "'");
			if (pageRows.Length != 0)
			{
				DataRow pageRow = (DataRow)pageRows.GetValue(0);
				DataRow[] menuRows = tempMenuDataTable.Select("NodeID = '" + pageRow["NodeID"].ToString().Replace("'", "''") + "'");
				DataRow menuRow = (DataRow)menuRows.GetValue(0);
				string folderId = menuRow["FolderID"].ToString();
				int nodeIdFromMenuData = oLibraryData.GetNodeIdFromMenuData(folderId);
				string path = Conversions.ToString(pageRow["Path"]);
				bool isStackable = Conversions.ToBoolean(pageRow["IsStackable"]);
				int serverComponentTypeID = Conversions.ToInteger(pageRow["ComponentTypeID"]);
				int applicationID = Conversions.ToInteger(pageRow["ApplicationID"]);
				System.DateTime dateCreated = Conversions.ToDate(pageRow["DateCreated"]);
				System.DateTime dateModified = Conversions.ToDate(pageRow["DateModified"]);
				int displayOrder = 1;
				// int.TryParse sets displayOrder to 0 when DisplayOrder is not a valid integer, so the
				// initial 1 does not survive a failed parse.
				int.TryParse(pageRow["DisplayOrder"].ToString(), out displayOrder);
				if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(DrgNamesColl[0].ToString(), pageRow["DrawingName"], false)))
				{
					if (oLibraryData.GetCountByDrawingName(pageRow["DrawingName"].ToString()) > 0)
					{
						now = System.DateTime.Now;
						oLibraryData.UpdatePageDataNew(DrgNamesColl[0].ToString(), nodeIdFromMenuData, path, isStackable, serverComponentTypeID, applicationID, dateCreated, dateModified, now, modifiedBy);
					}
					else
					{
						now = System.DateTime.Now;
						oLibraryData.AddNewSymbolDataNew(pageRow["DrawingName"].ToString(), nodeIdFromMenuData, path, applicationID, serverComponentTypeID, isStackable, dateCreated, dateModified, displayOrder, now, modifiedBy);
					}
				}
			}
		}

		/// <summary>
		/// Null or empty input gives an empty table. Otherwise nested same-named elements are
		/// renamed, the XML is read, and only the first inferred table is kept. Its columns then
		/// get their original names back and the id, rowOrder and hasChanges columns are dropped.
		/// </summary>
		public static DataTable ConvertXmlToDataTable(string xmlData)
		{
			if (string.IsNullOrEmpty(xmlData))
			{
				return new DataTable();
			}
			string correctedXml = UpdateXmlNodeNames(xmlData);
			DataSet dataSet = new DataSet();
			using (StringReader input = new StringReader(correctedXml))
			{
				dataSet.ReadXml(input);
			}
			DataTable dataTable = dataSet.Tables[0];
			RemoveCorrectedSuffixFromColumns(dataTable);
			RemoveUnwantedColumns(dataTable);
			return dataTable;
		}

		/// <summary>
		/// Columns that are not present are ignored, and any removal error is swallowed, leaving
		/// the table as it is.
		/// </summary>
		private static void RemoveUnwantedColumns(DataTable table)
		{
			if (table == null)
			{
				return;
			}
			try
			{
				string[] columnNames = new string[3] { "id", "rowOrder", "hasChanges" };
				foreach (string columnName in columnNames)
				{
					if (table.Columns.Contains(columnName))
					{
						table.Columns.Remove(columnName);
					}
				}
			}
			catch (Exception)
			{
			}
		}

		/// <summary>
		/// Reverses the renaming done by UpdateXmlNodeNames at column level. For example,
		/// Item_Corrected becomes Item again. Replace removes every occurrence of the suffix in the
		/// name.
		/// </summary>
		private static void RemoveCorrectedSuffixFromColumns(DataTable dt)
		{
			foreach (DataColumn column in dt.Columns)
			{
				if (column.ColumnName.EndsWith("_Corrected"))
				{
					string columnName = column.ColumnName.Replace("_Corrected", "");
					column.ColumnName = columnName;
				}
			}
		}

		/// <summary>
		/// Renames any element whose parent has the same name by appending _Corrected, with its
		/// children copied in. This makes DataSet schema inference see parent and child as
		/// different tables.
		/// </summary>
		private static string UpdateXmlNodeNames(string xmlString)
		{
			XmlDocument xmlDocument = new XmlDocument();
			try
			{
				xmlDocument.LoadXml(xmlString);
			}
			catch (XmlException)
			{
				xmlDocument = new XmlDocument();
				XmlDocument xmlDocument2 = new XmlDocument();
				xmlDocument2.LoadXml("<Root>" + xmlString + "</Root>");
				XmlNode firstChild = xmlDocument2.DocumentElement?.FirstChild;
				XmlNode newChild = xmlDocument.ImportNode(firstChild, deep: true);
				xmlDocument.AppendChild(newChild);
			}
			XmlNodeList elementsByTagName = xmlDocument.DocumentElement.GetElementsByTagName("*");
			// Matches are collected first and replaced afterwards, because the element list from
			// GetElementsByTagName changes as the document is edited.
			List<XmlNode> list = new List<XmlNode>();
			foreach (XmlNode item in elementsByTagName)
			{
				if (item.ParentNode != null && item.ParentNode.Name == item.Name)
				{
					list.Add(item);
				}
			}
			foreach (XmlNode item2 in list)
			{
				XmlElement xmlElement = xmlDocument.CreateElement(item2.Name + "_Corrected");
				foreach (XmlNode childNode in item2.ChildNodes)
				{
					XmlNode newChild2 = xmlDocument.ImportNode(childNode, deep: true);
					xmlElement.AppendChild(newChild2);
				}
				item2.ParentNode.ReplaceChild(xmlElement, item2);
			}
			return xmlDocument.OuterXml;
		}

		/// <summary>
		/// Builds one DTO per row and stores every value as a string. A property is set only when
		/// its column exists and the value is not DBNull. The text columns DrawingName, Path and
		/// ModifiedBy are also skipped when empty. Skipped properties keep the DTO's default value.
		/// </summary>
		public static List<DTOMenuData> ConvertDataTableToDTOMenuData(DataTable table)
		{
			List<DTOMenuData> list = new List<DTOMenuData>();
			foreach (DataRow row in table.Rows)
			{
				DTOMenuData dTOMenuData = new DTOMenuData();
				if (table.Columns.Contains("DrawingName") && !string.IsNullOrEmpty(row["DrawingName"].ToString()))
				{
					dTOMenuData.DrawingName = row["DrawingName"].ToString();
				}
				if (table.Columns.Contains("NodeID") && row["NodeID"] != DBNull.Value)
				{
					dTOMenuData.NodeID = row["NodeID"].ToString();
				}
				if (table.Columns.Contains("Path") && !string.IsNullOrEmpty(row["Path"].ToString()))
				{
					dTOMenuData.Path = row["Path"].ToString();
				}
				if (table.Columns.Contains("IsStackable") && row["IsStackable"] != DBNull.Value)
				{
					dTOMenuData.IsStackable = row["IsStackable"].ToString();
				}
				if (table.Columns.Contains("ComponentTypeID") && row["ComponentTypeID"] != DBNull.Value)
				{
					dTOMenuData.ComponentTypeID = row["ComponentTypeID"].ToString();
				}
				if (table.Columns.Contains("ApplicationID") && row["ApplicationID"] != DBNull.Value)
				{
					dTOMenuData.ApplicationID = row["ApplicationID"].ToString();
				}
				if (table.Columns.Contains("DateCreated") && row["DateCreated"] != DBNull.Value)
				{
					dTOMenuData.DateCreated = row["DateCreated"].ToString();
				}
				if (table.Columns.Contains("DateModified") && row["DateModified"] != DBNull.Value)
				{
					dTOMenuData.DateModified = row["DateModified"].ToString();
				}
				if (table.Columns.Contains("DisplayOrder") && row["DisplayOrder"] != DBNull.Value)
				{
					dTOMenuData.DisplayOrder = row["DisplayOrder"].ToString();
				}
				if (table.Columns.Contains("ModifiedBy") && !string.IsNullOrEmpty(row["ModifiedBy"].ToString()))
				{
					dTOMenuData.ModifiedBy = row["ModifiedBy"].ToString();
				}
				if (table.Columns.Contains("VESTModified") && row["VESTModified"] != DBNull.Value)
				{
					dTOMenuData.VESTModified = row["VESTModified"].ToString();
				}
				list.Add(dTOMenuData);
			}
			return list;
		}
	}
}
