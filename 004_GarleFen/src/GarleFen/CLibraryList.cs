/*
 * Loads every installed library once, at construction, from HyDrawGenData's library details list.
 * For each library it keeps the ID, name, database name, the derived database and symbol folder
 * paths, and three flags in parallel arrays. Callers read the count and then fetch each field by
 * index. Indexes are one-based: slot 0 of every array stays empty, so valid indexes run from 1 to
 * getCount().
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using FenroVel;

namespace GarleFen
{
	internal class CLibraryList
	{
		/// <summary>
		/// The arrays share one index per library. The flags are stored as the strings "True" or
		/// "False" and parsed back by the Get methods.
		/// </summary>
		private string[] mvarLibraryId;
		private string[] mvarLibraryName;
		private string[] mvarDatabaseName;
		private string[] mvarDatabasePath;
		private string[] mvarSymbolLibraryPath;
		private string[] mvarIsUserData;
		private string[] mvarIsDefaultData;
		private string[] mvarIsSubSystem;
		/// <summary>
		/// Number of filled slots, which is also the highest valid index.
		/// </summary>
		private short mvarCount;

		private void GetLibraryData()
		{
			var strDBPath = string.Empty;
			string strFinalDBPath;
			string strFinalSymLiba;
			string strDBName;
			string strLibID;
			object strSymLibaryPath = string.Empty;
			string strLibName;

			bool blnIsUserData;
			bool blnIsDefaultData;
			bool blnIsSubSystem = false;

			using (var heGenDB = new HyDrawGenData())
			{
				using (var libraryList = heGenDB.GetLibraryDetailsList())
				{
					for (int i = 0; i <= libraryList.Rows.Count - 1; i++)
					{
						strLibID = Conversions.ToString(libraryList.Rows[i]["ID"]);
						strLibName = Conversions.ToString(libraryList.Rows[i]["LibraryName"]);
						strDBName = Conversions.ToString(libraryList.Rows[i]["DatabaseName"]);
						// The symbol folder is strSymLibaryPath, a backslash, the library name and
						// \Symbols. For library Std that gives strSymLibaryPath followed by
						// \Std\Symbols.
						strFinalSymLiba = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(strSymLibaryPath, @"\"), strLibName), @"\Symbols"));
						blnIsUserData = Conversions.ToBoolean(libraryList.Rows[i]["IsUserData"]);
						blnIsDefaultData = Conversions.ToBoolean(libraryList.Rows[i]["IsDefaultData"]);
						// IsSubSystem is optional in the list. When the column is missing, the
						// flag stays false for every library.
						if (libraryList.Columns.Contains("IsSubSystem"))
						{
							blnIsSubSystem = Conversions.ToBoolean(libraryList.Rows[i]["IsSubSystem"]);
						}

						// The database path follows the same pattern with \MenuData\ and the
						// database name. For example, Std and Std.mdb give strSymLibaryPath
						// followed by \Std\MenuData\Std.mdb.
						strFinalDBPath = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(strSymLibaryPath, @"\"), strLibName), @"\MenuData\"), strDBName));

						// Grows the arrays and advances mvarCount before the writes below, so each
						// library lands at the new mvarCount index.
						RedimArrays();
						mvarLibraryId[mvarCount] = strLibID;
						mvarLibraryName[mvarCount] = strLibName;
						mvarDatabaseName[mvarCount] = strDBName;
						mvarDatabasePath[mvarCount] = strFinalDBPath;
						mvarSymbolLibraryPath[mvarCount] = strFinalSymLiba;
						mvarIsUserData[mvarCount] = Conversions.ToString(blnIsUserData);
						mvarIsDefaultData[mvarCount] = Conversions.ToString(blnIsDefaultData);
						mvarIsSubSystem[mvarCount] = Conversions.ToString(blnIsSubSystem);
					}
				}
			}
		}

		private void RedimArrays()
		{
			// Increments first and then sizes the arrays to count + 1, which keeps slot 0 unused.
			// After the third library the arrays have length 4 and hold data at 1 to 3.
			// Convert.ToInt16 throws OverflowException past 32767 libraries.
			mvarCount = Convert.ToInt16(mvarCount + 1);
			Array.Resize(ref mvarLibraryId, mvarCount + 1);
			Array.Resize(ref mvarLibraryName, mvarCount + 1);
			Array.Resize(ref mvarDatabaseName, mvarCount + 1);
			Array.Resize(ref mvarDatabasePath, mvarCount + 1);
			Array.Resize(ref mvarSymbolLibraryPath, mvarCount + 1);
			Array.Resize(ref mvarIsUserData, mvarCount + 1);
			Array.Resize(ref mvarIsDefaultData, mvarCount + 1);
			Array.Resize(ref mvarIsSubSystem, mvarCount + 1);
		}


		/// <summary>
		/// Construction reads the library details from the database straight away; there is no
		/// separate load call.
		/// </summary>
		public CLibraryList()
		{
			Class_Initialize_Renamed();
		}
		private void Class_Initialize_Renamed()
		{
			mvarCount = 0;
			mvarLibraryId = new string[mvarCount + 1];
			mvarLibraryName = new string[mvarCount + 1];
			mvarDatabaseName = new string[mvarCount + 1];
			mvarDatabasePath = new string[mvarCount + 1];
			mvarSymbolLibraryPath = new string[mvarCount + 1];
			mvarIsUserData = new string[mvarCount + 1];
			mvarIsDefaultData = new string[mvarCount + 1];
			mvarIsSubSystem = new string[mvarCount + 1];

			GetLibraryData();
		}

		public short getCount()
		{
			short getCountRet = default;
			getCountRet = mvarCount;
			return getCountRet;
		}

		/// <summary>
		/// Index 0 returns null, and an index above getCount() throws IndexOutOfRangeException. The
		/// other getters behave the same way.
		/// </summary>
		public string GetLibraryID(short Index)
		{
			string GetLibraryIDRet = null;
			GetLibraryIDRet = mvarLibraryId[Index];
			return GetLibraryIDRet;
		}

		public string GetLibraryName(short Index)
		{
			string GetLibraryNameRet = null;
			GetLibraryNameRet = mvarLibraryName[Index];
			return GetLibraryNameRet;
		}

		public string GetDataBaseName(short Index)
		{
			string GetDataBaseNameRet = null;
			GetDataBaseNameRet = mvarDatabaseName[Index];
			return GetDataBaseNameRet;
		}

		public string GetDataBasePath(short Index)
		{
			string GetDataBasePathRet = null;
			GetDataBasePathRet = mvarDatabasePath[Index];
			return GetDataBasePathRet;
		}

		public string GetSymbolLibraryPath(short Index)
		{
			string GetSymbolLibraryPathRet = null;
			GetSymbolLibraryPathRet = mvarSymbolLibraryPath[Index];
			return GetSymbolLibraryPathRet;
		}

		public bool GetIsUserData(short Index)
		{
			bool GetIsUserDataRet = default;
			GetIsUserDataRet = Conversions.ToBoolean(mvarIsUserData[Index]);
			return GetIsUserDataRet;
		}

		public bool GetIsDefaultData(short Index)
		{
			bool GetIsDefaultDataRet = default;
			GetIsDefaultDataRet = Conversions.ToBoolean(mvarIsDefaultData[Index]);
			return GetIsDefaultDataRet;
		}

		public bool IsSubSystem(short Index)
		{
			bool IsSubSystemRet = default;
			IsSubSystemRet = Conversions.ToBoolean(mvarIsSubSystem[Index]);
			return IsSubSystemRet;
		}

	}
}
