/*
 * Loads the list of drawing-symbol libraries once, at construction, from a library-details table
 * and keeps each library's fields in parallel lists that share one index. For every row it reads
 * the columns defensively, builds a symbol folder path and a menu-data file path, and appends both
 * beside the raw values. Callers then read entries by position or look them up by library name or
 * ID. Subsystem libraries take their paths from MExplorer.oUtility.SubSystemDataPath, and all
 * others from the folder above MExplorer.oUtility.SymbolLibraryPath, so MExplorer.oUtility must be
 * set before an instance is created.
 */
using System;
using System.Collections;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Windows.Forms;
using System.Data.Common;
using System.Data;
using BellaVia;

namespace BellaVia
{
    /// <summary>
    /// Parallel lists of library settings; entry i of every list describes the same library, in
    /// table-row order.
    /// </summary>
    public class CLibraryList
    {
        /// <summary>
        /// Row count of the loaded table; it stays 0 when loading stops early.
        /// </summary>
        private int mvarCount;
        private ArrayList mvarLibraryId = new ArrayList();
        private ArrayList mvarLibraryName = new ArrayList();
        private ArrayList mvarDatabaseName = new ArrayList();
        private ArrayList mvarDatabasePath = new ArrayList();
        /// <summary>
        /// Holds the built symbol folder path, while mvarSymbolLibraryLocation holds the raw
        /// SymbolLibraryPath column and mvarDatabasePath the built menu-data file path.
        /// </summary>
        private ArrayList mvarSymbolLibraryPath = new ArrayList();
        private ArrayList mvarSymbolLibraryLocation = new ArrayList();
        private ArrayList mvarIsUserData = new ArrayList();
        private ArrayList mvarIsSubSystem = new ArrayList();
        private ArrayList mvarIsDefaultData = new ArrayList();
        private ArrayList mvarDataLibrary = new ArrayList();
        private ArrayList mvarBaseLibraryID = new ArrayList();

        public CLibraryList()
        {
            AddMenuData();
        }

        /// <summary>
        /// Fills every list from the library table; if the connection is closed or the table is
        /// null it returns with all lists empty and the count at 0.
        /// </summary>
        private void AddMenuData()
        {
            DataTable oTable = new DataTable();
            int i;
            string sLibraryId, sLibraryName, sSymbolLibraryPath, sDataLibrary;
            bool bIsUserData, bIsDefaultData, bIsSubSystem;
            string sLibraryRoot, sDatabase;
            string sSymbolLibraryLocation, sDatabasePath;
            int iBaseLibraryID = 0;

            object[] args = new object[] { "" };
            object[] args1 = new object[] { null };
            object[] args2 = new object[] { (short)0 };

            // Every non-subsystem path is built under this root.
            sLibraryRoot = MExplorer.oUtility.UnqualifyPath(MExplorer.oUtility.SymbolLibraryPath);

            // The data object is built from the default values held in args, args1 and args2, then
            // disposed as soon as the table has been read.
            FenroVel.HyDrawGenData oGenData = new FenroVel.HyDrawGenData(Conversions.ToString(args[0]), args1[0], Conversions.ToShort(args2[0]));
            try
            {
                if (oGenData.oConn.State == ConnectionState.Closed) { return; }

                oTable = oGenData.GetLibraryDetailsWithSubSystem();
            }
            finally
            {
                oGenData.Dispose();
            }
            oGenData = null;
            if (oTable == null) { return; }

            mvarCount = oTable.Rows.Count;

            // Each column read has its own fallback, so a missing column or a value that fails
            // conversion leaves that one field at "", 0 or false instead of dropping the whole
            // row.
            for (i = 0; i <= oTable.Rows.Count - 1; i++)
            {
                try { iBaseLibraryID = Conversions.ToInteger(oTable.Rows[i]["ParentLibraryID"]); }
                catch (Exception ex) { iBaseLibraryID = 0; }

                try { sLibraryId = Conversions.ToString(oTable.Rows[i]["ID"]); }
                catch (Exception ex) { sLibraryId = ""; }

                try { sLibraryName = Conversions.ToString(oTable.Rows[i]["LibraryName"]); }
                catch (Exception ex) { sLibraryName = ""; }

                try { sDatabase = Conversions.ToString(oTable.Rows[i]["DatabaseName"]); }
                catch (Exception ex) { sDatabase = ""; }

                try { bIsUserData = Conversions.ToBoolean(oTable.Rows[i]["IsUserData"]); }
                catch (Exception ex) { bIsUserData = false; }

                try { bIsDefaultData = Conversions.ToBoolean(oTable.Rows[i]["IsDefaultData"]); }
                catch (Exception ex) { bIsDefaultData = false; }

                try { bIsSubSystem = Conversions.ToBoolean(oTable.Rows[i]["IsSubSystem"]); }
                catch (Exception ex) { bIsSubSystem = false; }

                try { sDataLibrary = Conversions.ToString(oTable.Rows[i]["DataLibrary"]); }
                catch (Exception ex) { sDataLibrary = ""; }

                // Subsystem rows ignore SymbolLibraryPath when building the symbol folder, so
                // every subsystem library shares one Symbols folder and differs only by its
                // database file under MenuData.
                if (bIsSubSystem)
                {
                    try
                    {
                        args = new object[] { oTable.Rows[i]["SymbolLibraryPath"] };
                        sSymbolLibraryLocation = Conversions.ToString(args[0]);
                        sSymbolLibraryPath = MExplorer.oUtility.SubSystemDataPath + @"\Symbols";
                    }
                    catch (Exception ex) { sSymbolLibraryLocation = ""; sSymbolLibraryPath = ""; }
                    sDatabasePath = MExplorer.oUtility.SubSystemDataPath + @"\MenuData\" + sDatabase;
                }
                else
                {
                    // With root R, SymbolLibraryPath "Pipe", LibraryName "Pipes" and DatabaseName
                    // "Menu.mdb" this gives R\Pipe\Symbols and R\Pipes\MenuData\Menu.mdb: the
                    // symbol folder comes from SymbolLibraryPath but the menu folder comes from
                    // LibraryName.
                    try
                    {
                        args = new object[] { oTable.Rows[i]["SymbolLibraryPath"] };
                        sSymbolLibraryLocation = Conversions.ToString(args[0]);
                        sSymbolLibraryPath = sLibraryRoot + @"\" + sSymbolLibraryLocation + @"\Symbols";
                    }
                    catch (Exception ex) { sSymbolLibraryLocation = ""; sSymbolLibraryPath = ""; }
                    sDatabasePath = sLibraryRoot + @"\" + sLibraryName + @"\MenuData\" + sDatabase;
                }

                // The lists start empty and i rises from 0, so each Insert appends and all lists
                // stay aligned by row.
                mvarLibraryId.Insert(i, sLibraryId);
                mvarLibraryName.Insert(i, sLibraryName);
                mvarDatabaseName.Insert(i, sDatabase);
                mvarDatabasePath.Insert(i, sDatabasePath);
                mvarSymbolLibraryPath.Insert(i, sSymbolLibraryPath);
                mvarIsUserData.Insert(i, bIsUserData);
                mvarIsDefaultData.Insert(i, bIsDefaultData);
                mvarIsSubSystem.Insert(i, bIsSubSystem);
                mvarDataLibrary.Insert(i, sDataLibrary);
                mvarBaseLibraryID.Insert(i, iBaseLibraryID);
                mvarSymbolLibraryLocation.Insert(i, sSymbolLibraryLocation);
            }
        }

        /// <summary>
        /// The index-based getters read entry index from one list, so it must lie between 0 and
        /// GetCount - 1, or ArrayList throws.
        /// </summary>
        public string get_GetLibraryID(int index)
        {
            object[] args = new object[] { mvarLibraryId[index] };
            return Conversions.ToString(args[0]);
        }

        public string get_GetLibraryName(int index)
        {
            object[] args = new object[] { mvarLibraryName[index] };
            return Conversions.ToString(args[0]);
        }

        public string get_GetDatabaseName(int index)
        {
            object[] args = new object[] { mvarDatabaseName[index] };
            return Conversions.ToString(args[0]);
        }

        public string get_GetDatabasePath(int index)
        {
            object[] args = new object[] { mvarDatabasePath[index] };
            return Conversions.ToString(args[0]);
        }

        public string get_GetSymbolLibraryPath(int index)
        {
            object[] args = new object[] { mvarSymbolLibraryPath[index] };
            return Conversions.ToString(args[0]);
        }

        public int get_BasLibraryID(int index)
        {
            object[] args = new object[] { mvarBaseLibraryID[index] };
            return Conversions.ToInteger(args[0]);
        }

        /// <summary>
        /// Matches names case-insensitively by upper-casing both sides and returns the first
        /// match's parent library ID, or 0 when no name matches.
        /// </summary>
        public int get_BasLibraryIDByInternalName(string Name)
        {
            int i;

            for (i = 0; i <= mvarLibraryName.Count - 1; i++)
            {
                if ((mvarLibraryName[i].ToString().ToUpper() ?? "") == (Name.ToUpper() ?? ""))
                {
                    object[] args = new object[] { mvarBaseLibraryID[i] };
                    return Conversions.ToInteger(args[0]);
                }
            }
            return 0;
        }

        public bool get_IsUserData(int index)
        {
            object[] args = new object[] { mvarIsUserData[index] };
            return Conversions.ToBoolean(args[0]);
        }

        /// <summary>
        /// Same case-insensitive first-match lookup, returning false when no name matches.
        /// </summary>
        public bool get_IsUserDataByInternalName(string Name)
        {
            int i;

            for (i = 0; i <= mvarLibraryName.Count - 1; i++)
            {
                if ((mvarLibraryName[i].ToString().ToUpper() ?? "") == (Name.ToUpper() ?? ""))
                {
                    object[] args = new object[] { mvarIsUserData[i] };
                    return Conversions.ToBoolean(args[0]);
                }
            }
            return false;
        }

        public bool get_IsSubSystem(int index)
        {
            object[] args = new object[] { mvarIsSubSystem[index] };
            return Conversions.ToBoolean(args[0]);
        }

        public bool get_IsDefaultData(int index)
        {
            object[] args = new object[] { mvarIsDefaultData[index] };
            return Conversions.ToBoolean(args[0]);
        }

        public string get_GetLibrary(int index)
        {
            object[] args = new object[] { mvarDataLibrary[index] };
            return Conversions.ToString(args[0]);
        }

        public int GetCount
        {
            get { return mvarCount; }
        }

        /// <summary>
        /// IDs are stored as strings, so the match uses Visual Basic object comparison, under which
        /// a stored "12" equals the int 12; returns an empty string when no ID matches.
        /// </summary>
        public string get_GetNameByLibraryID(int LibraryID)
        {
            int i;

            for (i = 0; i <= mvarLibraryId.Count - 1; i++)
            {
                object[] args = new object[] { mvarLibraryId[i] };
                if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(args[0], LibraryID, false)))
                {
                    object[] args2 = new object[] { mvarLibraryName[i] };
                    return Conversions.ToString(args2[0]);
                }
            }
            return string.Empty;
        }

        /// <summary>
        /// Returns the raw SymbolLibraryPath column value, not the built Symbols folder path.
        /// </summary>
        public string get_GetLibraryPathByLibraryID(int LibraryID)
        {
            int i;

            for (i = 0; i <= mvarLibraryId.Count - 1; i++)
            {
                object[] args = new object[] { mvarLibraryId[i] };
                if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(args[0], LibraryID, false)))
                {
                    object[] args2 = new object[] { mvarSymbolLibraryLocation[i] };
                    return Conversions.ToString(args2[0]);
                }
            }
            return string.Empty;
        }

        /// <summary>
        /// Returns the built menu-data file path for the first library with a matching ID.
        /// </summary>
        public string get_GetDatatPathByLibraryID(int LibraryID)
        {
            int i;

            for (i = 0; i <= mvarLibraryId.Count - 1; i++)
            {
                object[] args = new object[] { mvarLibraryId[i] };
                if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(args[0], LibraryID, false)))
                {
                    object[] args2 = new object[] { mvarDatabasePath[i] };
                    return Conversions.ToString(args2[0]);
                }
            }
            return string.Empty;
        }

        /// <summary>
        /// Unlike the InternalName lookups, this name comparison is case-sensitive; returns 0 when
        /// no name matches.
        /// </summary>
        public int get_GetLibraryIDByName(string Library)
        {
            int i;

            for (i = 0; i <= mvarLibraryName.Count - 1; i++)
            {
                object[] args = new object[] { mvarLibraryName[i] };
                if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(args[0], Library, false)))
                {
                    object[] args2 = new object[] { mvarLibraryId[i] };
                    return Conversions.ToInteger(args2[0]);
                }
            }
            return 0;
        }
    }
}
