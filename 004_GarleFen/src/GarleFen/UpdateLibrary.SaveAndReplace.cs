/*
 * Runs the add and replace flows for selected library symbols. The button handler asks the user to
 * confirm, with a stronger warning when a chosen symbol has local edits, then sets the worker mode
 * and starts the background worker. The save methods first remap the server's component type IDs
 * in PublicModule.PageDataTableWithUpdates to local ones, asking the user to assign any type that
 * is unknown locally. Only after that do they write image files, Visio or DWG files, the menu and
 * page tables and the last-update date. ReplaceDoWork fetches the data for one drawing through the
 * online service client and removes the handled item from the list view. State passes through
 * PublicModule fields and form fields such as ModeForbackgrndWorker and IsVisioFile.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.ComponentModel;
using VestLocalization;

namespace GarleFen
{
	public partial class UpdateLibrary : System.Windows.Forms.Form
	{
		#region Methods
		/// <summary>
		/// Handles one drawing: only DrgNamesColl[0] is sent to the service, so callers pass a list
		/// whose first entry is the symbol to replace. Work happens only if OpenClient succeeds,
		/// and the client is closed on both paths at the end.
		/// </summary>
		private void ReplaceDoWork(List<string> DrgNamesColl)
		{
			PublicFunctions PublicFunctionsObj = new PublicFunctions();
            try
            {

            // Starts clear, as Compare's replace does, so only this replace's failures count below.
            PublicModule.ExceptionOccurred = false;
            if (PublicFunctionsObj.OpenClient(ref PublicModule.ExceptionOccurred, ref PublicModule.ServiceEx))
            {
                ResManager localres = new ResManager();
                Application.DoEvents();
                // The service calls take the drawing names as an object array, which here holds
                // just the first name.
                object[] paramarry = new object[1];
                paramarry[0] = DrgNamesColl[0];
                int Mode = 1;
                BindingList<HyDrawOnlineService.VisioFilesData> visiolist = new BindingList<HyDrawOnlineService.VisioFilesData>();
                try
                {
                    // ComLibrary.Text selects the library on the server. If this call throws,
                    // visiolist stays the empty list created above.
                    visiolist = new BindingList<HyDrawOnlineService.VisioFilesData>(PublicFunctionsObj.FetchUpdatedVisioFilesServices_new(ref PublicModule.ExceptionOccurred, ref PublicModule.ServiceEx, ComLibrary.Text, paramarry, false, PublicModule.ModifiedSymbolDT, false));
                }
                catch (Exception ex)
                {
                    GetException(PublicModule.ServiceEx ?? ex);
                    return;
                }

                // Takes only the first returned file entry. An empty result makes this index throw
                // ArgumentOutOfRangeException, which is not caught here.
                PublicModule.VisioDataCollection.Add(visiolist[0]);
                try
                {
                    System.Data.DataTable Objdt = PublicFunctionsObj.FetchDatabaseForModifiedSymbolsAndServerDate_new(PublicModule.HyDrawSerialNo, ref PublicModule.ExceptionOccurred, ref PublicModule.ServiceEx, ComLibrary.Text, paramarry, false, PublicModule.DiskID, PublicModule.ModifiedSymbolDT);
                }
                catch (Exception ex)
                {
                }

                // The page rows stored here are what CheckAndUpdateComponentTypes remaps and the
                // save module then writes, so this assignment must come before
                // SaveFilesAndUpdateDatabaseModule.
                PublicModule.PageDataTableWithUpdates = PublicFunctionsObj.FetchDatabaseForModifiedSymbolsAndServerDate_new(PublicModule.HyDrawSerialNo, ref PublicModule.ExceptionOccurred, ref PublicModule.ServiceEx, ComLibrary.Text, paramarry, false, PublicModule.DiskID, PublicModule.ModifiedSymbolDT);
                PublicModule.SaveFilesAndUpdateDatabaseModule(DrgNamesColl);
                // A failed fetch or file write is shown, and the symbol stays listed.
                if (PublicModule.ExceptionOccurred)
                {
                    if (PublicModule.ServiceEx != null)
                        GetException(PublicModule.ServiceEx);
                    return;
                }
                // A nonzero RepCount, set during the save, means the symbol was replaced, so its
                // entry is taken off the list view.
                if (PublicModule.RepCount != 0)
                {
                    // The focused item's Name is the key. The loop walks backwards and removes
                    // only the first match found from the end, then stops.
                    string item = LstViewImages.Items[LstViewImages.FocusedItem.Index].Name;
                    for (int lst = LstViewImages.Items.Count - 1; lst >= 0; lst--)
                    {
                        if ((LstViewImages.Items[lst].Name ?? "") == (item ?? ""))
                        {
                            LstViewImages.Items[lst].Remove();
                            break;
                        }
                    }
                }
            }
            }
            finally
            {
            PublicFunctionsObj.CloseClient();
            PublicFunctionsObj = null;
            }
        }

        /// <summary>
        /// Starts adding or replacing the selected symbols once the user confirms; the saving
        /// itself runs in backgrndWorker.
        /// </summary>
        private void BtnUpSelectedSymbols_Click(object sender, EventArgs e)
		{
			bool bModifiedSymbol = false;
			// CollDrgNames is a 1-based VB Collection of the selected drawing names. One hit in
			// userModifiedImgColl is enough to need the stronger warning.
			for (int i = 1; i <= CollDrgNames.Count; i++)
			{
				if (PublicModule.userModifiedImgColl.Contains(Conversions.ToString(CollDrgNames[i])) == true)
				{
					bModifiedSymbol = true;
					break;
				}
			}

			// Both branches below do the same work and differ only in the confirmation text.
			// Answering No returns with nothing changed.
			if (bModifiedSymbol)
			{
				string UserModified = resManager.GetString("IfYouReplaceSymbolsThatYouModifiedThenYouWillPermanentlyLoseYourModificationsAreYouSureYouWantToReplaceTheSymbols");
				object StyleModified = MsgBoxStyle.YesNo | MsgBoxStyle.DefaultButton2;
                object answer = Interaction.MsgBox(UserModified, (MsgBoxStyle)Conversions.ToInteger(StyleModified), PublicModule.DialogCaption);
				List<string> DrgNamesColl = new List<string>();
				// Compares the boxed MsgBox result with Yes using binary comparison; any other
				// answer falls through to the return.
				if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(answer, MsgBoxResult.Yes, false)))
				{
					try
					{
                        CompareButton.Enabled = false;
						StartProgressBar();
						
						// Tab index 1 holds symbols to replace, so IsNewSymbol is false there;
						// every other tab adds new symbols.
						if (TabControl1.SelectedIndex == 1)
						{
							IsNewSymbol = false;
							ComLibrary.Enabled = false;
							// Mode 2 must be set before RunWorkerAsync, because
							// SaveFilesAndUpdateDatabase reads it to save only the selected image
							// files instead of all of them.
							ModeForbackgrndWorker = 2;
							backgrndWorker.RunWorkerAsync();
						}
						else
						{
							IsNewSymbol = true;
							ComLibrary.Enabled = false;
							ModeForbackgrndWorker = 2;
							backgrndWorker.RunWorkerAsync();
						}
					
						// These buttons are disabled once the worker starts, so the same selection
						// can't be submitted again while it runs.
						butSelectAll.Enabled = false;
						BtnUpSelectedSymbols.Enabled = false;
					}
					catch (Exception ex)
					{
					}
				}
				else
				{
					return;
				}
			}
			else
			{
				string AreYouReplaceString;
				// The replace tab and the add tab get different confirmation text. The steps that
				// follow are the same as in the modified-symbol branch.
				if (TabControl1.SelectedIndex == 1)
				{
					AreYouReplaceString = resManager.GetString("AreYouSureYouWantToReplaceAllTheSelectedSymbols");
				}
				else
				{
					AreYouReplaceString = resManager.GetString("AreYouSureYouWantToAddAllTheSelectedSymbols");
				}
				object Style = MsgBoxStyle.YesNo | MsgBoxStyle.DefaultButton3;
                object answer = Interaction.MsgBox(AreYouReplaceString, (MsgBoxStyle)Conversions.ToInteger(Style), PublicModule.DialogCaption);
				List<string> DrgNamesColl = new List<string>();
				if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(answer, MsgBoxResult.Yes, false)))
				{
					try
					{
						
                        CompareButton.Enabled = false;
                        StartProgressBar();
						if (TabControl1.SelectedIndex == 1)
						{
							IsNewSymbol = false;
							ComLibrary.Enabled = false;
							ModeForbackgrndWorker = 2;
							backgrndWorker.RunWorkerAsync();
						}
						else
						{
							IsNewSymbol = true;
							ComLibrary.Enabled = false;
							ModeForbackgrndWorker = 2;
							backgrndWorker.RunWorkerAsync();
						}
						butSelectAll.Enabled = false;
						BtnUpSelectedSymbols.Enabled = false;
					}
					catch (Exception ex)
					{
					}
				}
				else
				{
					return;
				}
			}
		}

		/// <summary>
		/// Batch form of SaveFilesAndUpdateDatabase for the rows in DrArray. Nothing is written
		/// unless every new component type was assigned, because the menu and page updates use the
		/// remapped IDs.
		/// </summary>
		public void Save1000FilesAndUpdateDatabase(object[] DrArray)
		{
			if ((CheckAndUpdateComponentTypes() == true))
			{
				try
				{
                    Save1000ImageFiles(DrArray);

					// IsVisioFile picks which drawing format is written and which last-update date
					// gets the current time.
					if (IsVisioFile)
					{
						SaveVisioFiles();
						PublicModule.oLibraryData.UpdateDateInLastUpdateInfo(DateTime.Now);
					}
					else
					{
						SaveDwgFiles();
						PublicModule.oLibraryData.UpdateDateInLastUpdateInfoForDWG(DateTime.Now);
					}
                    Update1000MenuDataTable(DrArray);
                    // Image and drawing files are saved before the database rows are updated. The
                    // status display is refreshed last so that it shows the new date.
                    Update1000PageDataTable(PublicModule.LocalPAGEDATA, DrArray);
                    ShowlastUpdateStatus();
				}
				catch (Exception ex)
				{
					PublicModule.ExceptionOccurred = true;
					PublicModule.ServiceEx = ex;
				}
			}
		}

		/// <summary>
		/// Worker-side save for the whole update set. Mode 2, set by the selected-symbols button,
		/// saves only the chosen images; any other mode saves all image files.
		/// </summary>
		public void SaveFilesAndUpdateDatabase()
		{
			if ((CheckAndUpdateComponentTypes() == true))
			{
				try
				{
					if (ModeForbackgrndWorker == 2)
					{
						SaveSelectedImageFiles();
					}
					else 
					{
						SaveImageFiles();
					}

					if (IsVisioFile)
					{
						SaveVisioFiles();
						PublicModule.oLibraryData.UpdateDateInLastUpdateInfo(DateTime.Now);
					}
					else
					{
						SaveDwgFiles();
						PublicModule.oLibraryData.UpdateDateInLastUpdateInfoForDWG(DateTime.Now);
					}
                  
                    UpdateMenuDataTable();
                    UpdatePageDataTable(PublicModule.LocalPAGEDATA);
                    ShowlastUpdateStatus();
				}
				catch (Exception ex)
				{
					PublicModule.ExceptionOccurred = true;
					PublicModule.ServiceEx = ex;
				}
			}
		}

		/// <summary>
		/// Rewrites ComponentTypeID in each row of PageDataTableWithUpdates from the server's
		/// numbering to the local one, matching by type name. Returns false only when the user
		/// cancels an assignment dialog, which tells callers not to save anything.
		/// </summary>
		private bool CheckAndUpdateComponentTypes()
		{
			FenroVel.ComponentData oCompTypes = new("", null, default);
			Collection NewCompHyd = new Collection();
			Collection NewCompPneum = new Collection();
			Collection NewCompElect = new Collection();

			// Holds the indices of rows whose type name has no local ID and no earlier assignment.
			// These rows keep their server ID until the dialog has run.
			Collection ModifiedRowIndices = new Collection();
			for (int i = 0; i <= PublicModule.PageDataTableWithUpdates.Rows.Count - 1; i++)
			{
				// ApplicationID picks the type table: 1 hydraulic, 2 pneumatic, 3 electrical.
				// Other values leave the row unchanged.
				int oldCompTypeID = Conversions.ToInteger(PublicModule.PageDataTableWithUpdates.Rows[i]["ComponentTypeID"]);
				int AppID = Conversions.ToInteger(PublicModule.PageDataTableWithUpdates.Rows[i]["ApplicationID"]);

				try
				{
					System.Data.DataRow typeRow;
					string CompType;
					int CompTypeID;

					if (AppID == 1)
					{
						// Select returns an array of matching rows. When the ID is missing from
						// the table, GetValue(0) throws and the catch below skips the rest of that
						// row, so the row keeps its server ID. The reply's columns are text (it is read
						// without its schema), so the ID is compared as text.
						typeRow = (System.Data.DataRow)PublicModule.HydComponentTypes.Select("ComponentTypeID='" + oldCompTypeID.ToString() + "'").GetValue(0);
						// Under the Italian culture the Italian type name is used, so the local
						// lookup compares names in the user's language.
						if (PublicModule.oUtility.Language == "it-IT")
						{
							CompType = Conversions.ToString(typeRow["ComponentType_IT"]);
						}
						else 
						{
							CompType = Conversions.ToString(typeRow["ComponentType"]);
						}
						CompType = CompType.Trim();

						// A result of 0 means no local type has this name. Example: server ID 7 is
						// named "Valve". If the local ID for "Valve" is 12, the row is set to 12.
						// If the lookup gives 0 and "Valve" was never assigned, the name is queued
						// for the dialog.
						CompTypeID = oCompTypes.GetCompTypeIDFromCompType(CompType, AppID);
						if ((CompTypeID == 0))
						{
							// Names the user assigned in an earlier run of this method are reused
							// from AssignedComponnentTypesHyd, so the dialog does not ask about
							// them twice.
							if (!(AssignedComponnentTypesHyd.Contains(CompType) == true))
							{
                                // Collection keys must be unique, so Add would throw on a second
                                // row with the same type name. This check queues each name once,
                                // while every such row index is still recorded.
                                if (!NewCompHyd.Contains(CompType))
								{
									NewCompHyd.Add(CompType, CompType);
								}
								ModifiedRowIndices.Add(i);
							}
							else
							{
                                PublicModule.PageDataTableWithUpdates.Rows[i]["ComponentTypeID"] = AssignedComponnentTypesHyd[CompType];
							}
						}
						else if ((CompTypeID != oldCompTypeID))
						{
							PublicModule.PageDataTableWithUpdates.Rows[i]["ComponentTypeID"] = CompTypeID;
						}
					}
					else if (AppID == 2)
					{
						// Pneumatic rows follow the same steps as the hydraulic branch, using the
						// pneumatic type table and assignments.
						typeRow = (System.Data.DataRow)PublicModule.PneumComponentTypes.Select("ComponentTypeID='" + oldCompTypeID.ToString() + "'").GetValue(0);
						if (PublicModule.oUtility.Language == "it-IT")
						{
							CompType = Conversions.ToString(typeRow["ComponentType_IT"]);
						}
						else 
						{
							CompType = Conversions.ToString(typeRow["ComponentType"]);
						}
						CompType = CompType.Trim();

						CompTypeID = oCompTypes.GetCompTypeIDFromCompType(CompType, AppID);
						if ((CompTypeID == 0))
						{
							if (!(AssignedComponnentTypesPneum.Contains(CompType) == true))
							{
                                if (!NewCompPneum.Contains(CompType))
								{
									NewCompPneum.Add(CompType, CompType);
								}
								ModifiedRowIndices.Add(i);
							}
							else
							{
                                PublicModule.PageDataTableWithUpdates.Rows[i]["ComponentTypeID"] = AssignedComponnentTypesPneum[CompType];
							}
						}
						else if ((CompTypeID != oldCompTypeID))
						{
							PublicModule.PageDataTableWithUpdates.Rows[i]["ComponentTypeID"] = CompTypeID;
						}
					}
					else if (AppID == 3)
					{
						// Electrical rows follow the same steps, using the electrical type table
						// and assignments.
						typeRow = (System.Data.DataRow)PublicModule.ElectComponentTypes.Select("ComponentTypeID='" + oldCompTypeID.ToString() + "'").GetValue(0);
						if (PublicModule.oUtility.Language == "it-IT")
						{
							CompType = Conversions.ToString(typeRow["ComponentType_IT"]);
						}
						else 
						{
							CompType = Conversions.ToString(typeRow["ComponentType"]);
						}
						CompType = CompType.Trim();

						CompTypeID = oCompTypes.GetCompTypeIDFromCompType(CompType, AppID);
						if ((CompTypeID == 0))
						{
							if (!(AssignedComponnentTypesElect.Contains(CompType) == true))
							{
                                if (!NewCompElect.Contains(CompType))
								{
									NewCompElect.Add(CompType, CompType);
								}
								ModifiedRowIndices.Add(i);
							}
							else
							{
                                PublicModule.PageDataTableWithUpdates.Rows[i]["ComponentTypeID"] = AssignedComponnentTypesElect[CompType];
							}
						}
						else if ((CompTypeID != oldCompTypeID))
						{
							PublicModule.PageDataTableWithUpdates.Rows[i]["ComponentTypeID"] = CompTypeID;
						}
					}
				}
				catch (Exception ex)
				{
				}
			}
			// The data manager is released before any dialog opens, since the loops below use only
			// the in-memory tables.
			oCompTypes.Dispose();
			oCompTypes = null;

			//process hydraulic 
			if (NewCompHyd.Count > 0)
			{
                // The dialog is shown only when the open library is the hydraulic one, compared
                // without regard to case. Otherwise the queued names stay unassigned and their
                // rows keep the server ID.
                if (PublicModule.LibraryName.ToUpperInvariant() == "Hydraulic Symbols".ToUpperInvariant())
				{
					AssignComponentType.SetResourceManager(resManager);
					AssignComponentType frmAssign = new AssignComponentType(1);

					// The dialog fills AssignedComponnentTypesHyd by reference, keyed by type
					// name. A false return means the user did not finish, so the whole save is
					// abandoned.
					if (!frmAssign.AssignComponentTypes(ref AssignedComponnentTypesHyd, 1, NewCompHyd, this))
					{
						frmAssign = null;
						return false;
					}

					// The recorded rows still hold their server ID from the first pass. Looking
					// that ID up again yields the same type name, which is now the key of the
					// assigned local ID.
					for (int i = 1; i <= ModifiedRowIndices.Count; i++)
					{
						int modifiedIndex = Conversions.ToInteger(ModifiedRowIndices[i]);
						// The indices hold rows of every application; only this one's rows are
						// looked up in its type table.
						if (Conversions.ToInteger(PublicModule.PageDataTableWithUpdates.Rows[modifiedIndex]["ApplicationID"]) != 1)
							continue;
						int oldCompTypeID = Conversions.ToInteger(PublicModule.PageDataTableWithUpdates.Rows[modifiedIndex]["ComponentTypeID"]);
						System.Data.DataRow typeRow = (System.Data.DataRow)PublicModule.HydComponentTypes.Select("ComponentTypeID='" + oldCompTypeID.ToString() + "'").GetValue(0);
						string CompType;
						if (PublicModule.oUtility.Language == "it-IT")
						{
							CompType = Conversions.ToString(typeRow["ComponentType_IT"]);
						}
						else 
						{
							CompType = Conversions.ToString(typeRow["ComponentType"]);
						}
						CompType = CompType.Trim();
                        PublicModule.PageDataTableWithUpdates.Rows[modifiedIndex]["ComponentTypeID"] = AssignedComponnentTypesHyd[CompType];
					}
					frmAssign = null;
				}
			}
			if (NewCompPneum.Count > 0)
			{
                // Same flow for pneumatic names; here the library name is trimmed before the
                // comparison.
                if (PublicModule.LibraryName.Trim().ToUpperInvariant() == "Pneumatic Symbols".ToUpperInvariant())
				{
					AssignComponentType.SetResourceManager(resManager);
					AssignComponentType frmAssign = new AssignComponentType(2);

					if (!frmAssign.AssignComponentTypes(ref AssignedComponnentTypesPneum, 2, NewCompPneum, this))
					{
						frmAssign = null;
						return false;
					}

					for (int i = 1; i <= ModifiedRowIndices.Count; i++)
					{
						int modifiedIndex = Conversions.ToInteger(ModifiedRowIndices[i]);
						if (Conversions.ToInteger(PublicModule.PageDataTableWithUpdates.Rows[modifiedIndex]["ApplicationID"]) != 2)
							continue;
						int oldCompTypeID = Conversions.ToInteger(PublicModule.PageDataTableWithUpdates.Rows[modifiedIndex]["ComponentTypeID"]);
						System.Data.DataRow typeRow = (System.Data.DataRow)PublicModule.PneumComponentTypes.Select("ComponentTypeID='" + oldCompTypeID.ToString() + "'").GetValue(0);
						string CompType;
						if (PublicModule.oUtility.Language == "it-IT")
						{
							CompType = Conversions.ToString(typeRow["ComponentType_IT"]);
						}
						else 
						{
							CompType = Conversions.ToString(typeRow["ComponentType"]);
						}
						CompType = CompType.Trim();
                        PublicModule.PageDataTableWithUpdates.Rows[modifiedIndex]["ComponentTypeID"] = AssignedComponnentTypesPneum[CompType];
					}
					frmAssign = null;
				}
			}
			//process electrical 
			if (NewCompElect.Count > 0)
			{
                // Same flow for electrical names when the electrical library is open.
                if (PublicModule.LibraryName.ToUpperInvariant() == "Electrical Symbols".ToUpperInvariant())
				{
					AssignComponentType.SetResourceManager(resManager);
					AssignComponentType frmAssign = new AssignComponentType(3);

					if (!frmAssign.AssignComponentTypes(ref AssignedComponnentTypesElect, 3, NewCompElect, this))
					{
						frmAssign = null;
						return false;
					}

					for (int i = 1; i <= ModifiedRowIndices.Count; i++)
					{
						int modifiedIndex = Conversions.ToInteger(ModifiedRowIndices[i]);
						if (Conversions.ToInteger(PublicModule.PageDataTableWithUpdates.Rows[modifiedIndex]["ApplicationID"]) != 3)
							continue;
						int oldCompTypeID = Conversions.ToInteger(PublicModule.PageDataTableWithUpdates.Rows[modifiedIndex]["ComponentTypeID"]);
						System.Data.DataRow typeRow = (System.Data.DataRow)PublicModule.ElectComponentTypes.Select("ComponentTypeID='" + oldCompTypeID.ToString() + "'").GetValue(0);
						string CompType;
						if (PublicModule.oUtility.Language == "it-IT")
						{
							CompType = Conversions.ToString(typeRow["ComponentType_IT"]);
						}
						else 
						{
							CompType = Conversions.ToString(typeRow["ComponentType"]);
						}
						CompType = CompType.Trim();
                        PublicModule.PageDataTableWithUpdates.Rows[modifiedIndex]["ComponentTypeID"] = AssignedComponnentTypesElect[CompType];
					}
					frmAssign = null;
				}
			}
			// Reached when no dialog was needed or every dialog shown succeeded.
			return true;
		}

		/// <summary>
		/// Writes the given bytes to filePath, creating the file or overwriting an existing one.
		/// </summary>
		private void SaveFiles(string filePath, byte[] imgOrVisio)
		{
			try
			{
                System.IO.MemoryStream sw = new();
				System.IO.Compression.DeflateStream csw = new(sw, System.IO.Compression.CompressionMode.Compress, true);
				csw.Write(imgOrVisio, 0, imgOrVisio.Length);
				csw.Close();

                using (System.IO.Stream f = new System.IO.FileStream(filePath, System.IO.FileMode.Create))
                {
				f.Write(imgOrVisio, 0, imgOrVisio.GetLength(0));
				f.Close();
                }

                // Pumps the message loop so the form keeps repainting between file writes.
                Application.DoEvents();
                Application.DoEvents();
                Application.DoEvents();
			}
			catch (Exception ex)
			{
				// A failed write is logged and rethrown, so the save's catch reports it and the
				// last-update date and rows are not written.
				PublicModule.log("File is not saved");
				throw;
			}
			PublicModule.log(" completd SaveFiles : " + logCnt[3] + " " + Conversions.ToString(DateTime.Now));
		}

		/// <summary>
		/// Uses the late-bound Scripting.FileSystemObject COM object and creates the folder only
		/// when it does not exist yet. CreateFolder makes a single level, so the parent folder must
		/// already exist.
		/// </summary>
		private void CreateFolderpath(object path)
		{
			dynamic objfso;
			objfso = Interaction.CreateObject("Scripting.FileSystemObject", "");
			if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(objfso.FolderExists(path), false, false)))
			{
				objfso.CreateFolder(path);
			}
		}
		#endregion
	}
}
