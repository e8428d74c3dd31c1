/*
 * Writes symbol preview GIFs into the library folder tree, reading the symbols from one of three
 * sources: names in CollDrgNames looked up in a dictionary, a chunk array of names looked up in a
 * temporary dictionary, or a bound list of image records. Each wrapper sets the status label,
 * calls DoEvents and then picks the new-symbol or modified-symbol source according to IsNewSymbol.
 * Every record must first pass IsInsideLibrary, is then flagged IsUpdated, and its GIF is written
 * to <library>\<Path>\<Path>gif\<DrawingName>.gif. When that gif folder is missing, the symbol
 * folder, its gif folder and either a vss or a dwg folder are created before the write.
 */
using System.Collections.Generic;
using System.ComponentModel;
using System.Text;
using System.Windows.Forms;
using HyDrawOnlineService;
using VestLocalization;


namespace GarleFen
{
	public partial class UpdateLibrary : System.Windows.Forms.Form
	{
		/// <summary>
		/// Walks CollDrgNames from index 1 through Count and resolves each name to its ImageData
		/// through NewOrModifiedlist before saving.
		/// </summary>
		private void SaveSelectedNewOrModifiedImageFiles(System.Collections.Generic.Dictionary<string, HyDrawOnlineService.ImageData> NewOrModifiedlist)
		{
			string ImagePath;
			// The FileSystemObject is created once per call and is used only to test whether a gif
			// folder exists.
			object fileSystem = Microsoft.VisualBasic.Interaction.CreateObject("Scripting.FileSystemObject");
			ImageData ImgDataObj = null;
			var loopTo = CollDrgNames.Count;
			for (int I = 1; I <= loopTo; I++)
			{
				if (NewOrModifiedlist.ContainsKey(Microsoft.VisualBasic.CompilerServices.Conversions.ToString(CollDrgNames[I])))
				{
					ImgDataObj = NewOrModifiedlist[Microsoft.VisualBasic.CompilerServices.Conversions.ToString(CollDrgNames[I])];
				}
				else
				{
					continue;
				}
				// A record whose Path or DrawingName resolves outside the library root is skipped
				// and is not flagged as updated.
				if (!IsInsideLibrary(ImgDataObj))
				{
					continue;
				}
				ImgDataObj.IsUpdated = true;
				// For example, library C:\Lib, Path Valves and DrawingName Gate give
				// C:\Lib\Valves\Valvesgif\Gate.gif.
				ImagePath = PublicModule.strSymbolLibraryPath + "\\" + ImgDataObj.Path + "\\" + ImgDataObj.Path + "gif\\" + ImgDataObj.DrawingName + ".gif";
				// An existing file is overwritten directly, and only a missing file leads to the
				// folder checks.
				if (System.IO.File.Exists(ImagePath))
				{
					SaveFiles(ImagePath, ImgDataObj.Image);
				}
				else
				{
					object FolderPath = PublicModule.strSymbolLibraryPath + "\\" + ImgDataObj.Path + "\\" + ImgDataObj.Path + "gif";
					// FolderExists is reached through a late-bound call, so its result is compared
					// as an object against true.
					if (Microsoft.VisualBasic.CompilerServices.Conversions.ToBoolean(Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(((dynamic)fileSystem).FolderExists(FolderPath), true, false)))
					{
						SaveFiles(ImagePath, ImgDataObj.Image);
					}
					else
					{
						// The symbol folder is created before its gif child, and the drawing
						// folder is created after both.
						FolderPath = PublicModule.strSymbolLibraryPath + "\\" + ImgDataObj.Path;
						CreateFolderpath(FolderPath);
						FolderPath = PublicModule.strSymbolLibraryPath + "\\" + ImgDataObj.Path + "\\" + ImgDataObj.Path + "gif";
						CreateFolderpath(FolderPath);
						// Visio libraries get a vss stencil folder and all others get a dwg
						// folder, so only one of the two is ever created.
						if (IsVisioFile)
						{
							FolderPath = PublicModule.strSymbolLibraryPath + "\\" + ImgDataObj.Path + "\\" + ImgDataObj.Path + "vss";
							CreateFolderpath(FolderPath);
						}
						else
						{
							FolderPath = PublicModule.strSymbolLibraryPath + "\\" + ImgDataObj.Path + "\\" + ImgDataObj.Path + "dwg";
							CreateFolderpath(FolderPath);
						}
						SaveFiles(ImagePath, ImgDataObj.Image);
					}
				}
			}
		}

		private void SaveSelectedImageFiles()
		{
			statuslbl.Text = resManager.GetString("SavingImages");
			// DoEvents lets the new status text repaint before the synchronous save loop holds the
			// UI thread.
			System.Windows.Forms.Application.DoEvents();
			if (IsNewSymbol)
			{
				SaveSelectedNewOrModifiedImageFiles(PublicModule.NewImageList);
			}
			else
			{
				SaveSelectedNewOrModifiedImageFiles(PublicModule.ModifiedImageList);
			}
		}

		/// <summary>
		/// Saves one chunk of drawing names through the same path-building and folder-creation
		/// steps as the other save methods.
		/// </summary>
		private void Save1000NewOrModifiedImageFiles(object[] DrArray, System.Collections.Generic.Dictionary<string, HyDrawOnlineService.ImageData> NewOrModifiedDic)
		{
			string ImagePath;
			object fileSystem = Microsoft.VisualBasic.Interaction.CreateObject("Scripting.FileSystemObject");
			ImageData ImgDataObj = null;
			var loopTo = DrArray.Length - 1;
			for (int I = 0; I <= loopTo; I++)
			{
				// Stops at the first null entry, so any names after a null in DrArray are never
				// saved.
				if (DrArray[I] != null)
				{
					if (NewOrModifiedDic.ContainsKey(Microsoft.VisualBasic.CompilerServices.Conversions.ToString(DrArray[I])))
					{
						ImgDataObj = NewOrModifiedDic[Microsoft.VisualBasic.CompilerServices.Conversions.ToString(DrArray[I])];
					}
					else
					{
						continue;
					}
					if (!IsInsideLibrary(ImgDataObj))
					{
						continue;
					}
					ImgDataObj.IsUpdated = true;
					ImagePath = PublicModule.strSymbolLibraryPath + "\\" + ImgDataObj.Path + "\\" + ImgDataObj.Path + "gif\\" + ImgDataObj.DrawingName + ".gif";
					if (System.IO.File.Exists(ImagePath))
					{
						SaveFiles(ImagePath, ImgDataObj.Image);
					}
					else
					{
						object FolderPath = PublicModule.strSymbolLibraryPath + "\\" + ImgDataObj.Path + "\\" + ImgDataObj.Path + "gif";
						if (Microsoft.VisualBasic.CompilerServices.Conversions.ToBoolean(Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(((dynamic)fileSystem).FolderExists(FolderPath), true, false)))
						{
							SaveFiles(ImagePath, ImgDataObj.Image);
						}
						else
						{
							FolderPath = PublicModule.strSymbolLibraryPath + "\\" + ImgDataObj.Path;
							CreateFolderpath(FolderPath);
							FolderPath = PublicModule.strSymbolLibraryPath + "\\" + ImgDataObj.Path + "\\" + ImgDataObj.Path + "gif";
							CreateFolderpath(FolderPath);
							if (IsVisioFile)
							{
								FolderPath = PublicModule.strSymbolLibraryPath + "\\" + ImgDataObj.Path + "\\" + ImgDataObj.Path + "vss";
								CreateFolderpath(FolderPath);
							}
							else
							{
								FolderPath = PublicModule.strSymbolLibraryPath + "\\" + ImgDataObj.Path + "\\" + ImgDataObj.Path + "dwg";
								CreateFolderpath(FolderPath);
							}
							SaveFiles(ImagePath, ImgDataObj.Image);
						}
					}
				}
				else
				{
					return;
				}
			}
		}

		/// <summary>
		/// Picks NewTempdic or ModifiedTempdic according to IsNewSymbol and hands it, together with
		/// the chunk, to the save loop.
		/// </summary>
		private void Save1000ImageFiles(object[] DrArray)
		{
			statuslbl.Text = resManager.GetString("SavingImages");
			System.Windows.Forms.Application.DoEvents();
			if (IsNewSymbol)
			{
				Save1000NewOrModifiedImageFiles(DrArray, PublicModule.NewTempdic);
			}
			else
			{
				Save1000NewOrModifiedImageFiles(DrArray, PublicModule.ModifiedTempdic);
			}
		}

		/// <summary>
		/// Iterates the bound list by index, so each record is taken in list order with no lookup
		/// by name.
		/// </summary>
		private void SaveImageFilesForNewOrModified(System.ComponentModel.BindingList<HyDrawOnlineService.ImageData> NewOrModifiedImageDataColl)
		{
			string ImagePath;
			object fileSystem = Microsoft.VisualBasic.Interaction.CreateObject("Scripting.FileSystemObject");
			var loopTo = NewOrModifiedImageDataColl.Count - 1;
			for (int imageIndex = 0; imageIndex <= loopTo; imageIndex++)
			{
				ImageData ImgDataObj = NewOrModifiedImageDataColl[imageIndex];
				if (!IsInsideLibrary(ImgDataObj))
				{
					continue;
				}
				// The flag is set on the list element itself, which is the element the
				// IsInsideLibrary check was run on.
				NewOrModifiedImageDataColl[imageIndex].IsUpdated = true;
				ImagePath = PublicModule.strSymbolLibraryPath + "\\" + ImgDataObj.Path + "\\" + ImgDataObj.Path + "gif\\" + ImgDataObj.DrawingName + ".gif";
				if (System.IO.File.Exists(ImagePath))
				{
					SaveFiles(ImagePath, ImgDataObj.Image);
				}
				else
				{
					object FolderPath = PublicModule.strSymbolLibraryPath + "\\" + ImgDataObj.Path + "\\" + ImgDataObj.Path + "gif";
					if (Microsoft.VisualBasic.CompilerServices.Conversions.ToBoolean(Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(((dynamic)fileSystem).FolderExists(FolderPath), true, false)))
					{
						SaveFiles(ImagePath, ImgDataObj.Image);
					}
					else
					{
						FolderPath = PublicModule.strSymbolLibraryPath + "\\" + ImgDataObj.Path;
						CreateFolderpath(FolderPath);
						FolderPath = PublicModule.strSymbolLibraryPath + "\\" + ImgDataObj.Path + "\\" + ImgDataObj.Path + "gif";
						CreateFolderpath(FolderPath);
						if (IsVisioFile)
						{
							FolderPath = PublicModule.strSymbolLibraryPath + "\\" + ImgDataObj.Path + "\\" + ImgDataObj.Path + "vss";
							CreateFolderpath(FolderPath);
						}
						else
						{
							FolderPath = PublicModule.strSymbolLibraryPath + "\\" + ImgDataObj.Path + "\\" + ImgDataObj.Path + "dwg";
							CreateFolderpath(FolderPath);
						}
						SaveFiles(ImagePath, ImgDataObj.Image);
					}
				}
			}
		}

		/// <summary>
		/// Chooses NewImageDataCollection or ModifiedImageDataCollection according to IsNewSymbol.
		/// </summary>
		private void SaveImageFiles()
		{
			statuslbl.Text = resManager.GetString("SavingImages");
			System.Windows.Forms.Application.DoEvents();
			if (IsNewSymbol)
			{
				SaveImageFilesForNewOrModified(PublicModule.NewImageDataCollection);
			}
			else
			{
				SaveImageFilesForNewOrModified(PublicModule.ModifiedImageDataCollection);
			}
		}

		/// <summary>
		/// Returns true only when every path the save methods may touch for this record resolves
		/// under the library root.
		/// </summary>
		private static bool IsInsideLibrary(ImageData ImgDataObj)
		{
			// The trailing separator keeps a sibling folder such as C:\Lib2 from passing the
			// prefix test for C:\Lib\.
			string root = System.IO.Path.GetFullPath(PublicModule.strSymbolLibraryPath + "\\");
			string folder = PublicModule.strSymbolLibraryPath + "\\" + ImgDataObj.Path;
			// Covers the symbol folder, the gif file and both the vss and dwg folders, because all
			// four are built from Path and DrawingName.
			string[] candidates = new string[] { folder, folder + "\\" + ImgDataObj.Path + "gif\\" + ImgDataObj.DrawingName + ".gif", folder + "\\" + ImgDataObj.Path + "vss", folder + "\\" + ImgDataObj.Path + "dwg" };
			foreach (string candidate in candidates)
			{
				// GetFullPath resolves relative segments first, so a Path of ..\Other turns into
				// C:\Other and fails the test, and the comparison ignores case.
				if (!System.IO.Path.GetFullPath(candidate).StartsWith(root, System.StringComparison.OrdinalIgnoreCase))
				{
					return false;
				}
			}
			return true;
		}
	}
}
