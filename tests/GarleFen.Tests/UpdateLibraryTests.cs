using System;
using System.Data;
using System.Linq;
using System.IO;
using System.Reflection;
using FenroVel;
using GarleFen;
using Mono.Data.Sqlite;
using Xunit;

namespace GarleFen.Tests
{
    /// <summary>Web Update (004_GarleFen.UpdateLibrary): the check for updates against the server's page data, and the download into the local library.</summary>
    public class UpdateLibraryTests
    {
        private static readonly string[] PageColumns = { "DrawingName", "NodeID", "Path", "ComponentTypeID", "ApplicationID", "IsStackable", "DateCreated", "DateModified", "DisplayOrder", "VESTModified", "ModifiedBy" };

        /// <summary>The local GN_PAGEDATA rows as the library database gives them.</summary>
        private static DataTable LocalPage(params object[][] rows)
        {
            var table = new DataTable("tempTable");
            Type[] types = { typeof(string), typeof(int), typeof(string), typeof(int), typeof(int), typeof(bool), typeof(DateTime), typeof(DateTime), typeof(int), typeof(DateTime), typeof(string) };
            for (int i = 0; i < PageColumns.Length; i++)
                table.Columns.Add(PageColumns[i], types[i]);
            foreach (object[] row in rows)
                table.Rows.Add(row);
            return table;
        }

        /// <summary>The server's rows as the service reply gives them: every value as text.</summary>
        private static DataTable ServerPage(DataTable local)
        {
            var table = new DataTable("GN_PAGEDATA");
            foreach (string column in PageColumns)
                table.Columns.Add(column, typeof(string));
            foreach (DataRow row in local.Rows)
                table.Rows.Add(row.ItemArray.Select(v => (object)Convert.ToString(v)).ToArray());
            return table;
        }

        private static object[] Symbol(string name, int node, DateTime modified)
        {
            var created = new DateTime(2024, 1, 1, 10, 0, 0);
            return new object[] { name, node, "Valves", 1, 1, false, created, modified, 1, modified, "VEST" };
        }

        [Fact]
        public void CheckForUpdatesFindsTheNewAndTheChangedSymbols()
        {
            var old = new DateTime(2024, 1, 1, 10, 0, 0);
            var later = new DateTime(2025, 3, 1, 9, 30, 0);
            DataTable local = LocalPage(Symbol("V1", 1, old), Symbol("V2", 1, old), Symbol("V3", 1, old));
            DataTable server = ServerPage(LocalPage(Symbol("V1", 1, old), Symbol("V2", 1, later), Symbol("V3", 1, old), Symbol("V4", 1, later), Symbol("V5", 2, later)));

            // The same steps as the check for updates (mode 1 of the form's worker).
            Type module = typeof(UpdateLibrary).Assembly.GetType("GarleFen.PublicModule");
            module.GetField("LocalPAGEDATA").SetValue(null, local);
            var form = new UpdateLibrary();
            DataTable newAndModified = form.FetchNewAndModifiedSymbolsFromServer(server, local);
            DataTable newSymbols = form.FetchNewSymbolsFromServer(server.Copy(), local.Copy());
            DataTable modified = form.FetchModifiedSymbolsFromServer(newAndModified, newSymbols);
            modified = (DataTable)typeof(UpdateLibrary).GetMethod("RemoveUpdatedRow", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(form, new object[] { modified });

            Assert.Equal(new[] { "V4", "V5" }, newSymbols.Rows.Cast<DataRow>().Select(r => r["DrawingName"]));
            Assert.Equal(new[] { "V2" }, modified.Rows.Cast<DataRow>().Select(r => r["DrawingName"]));
        }
        private static void Set(string field, object value)
        {
            typeof(UpdateLibrary).Assembly.GetType("GarleFen.PublicModule").GetField(field).SetValue(null, value);
        }

        private static DataTable Strings(string name, string[] columns, params string[][] rows)
        {
            var table = new DataTable(name);
            foreach (string column in columns)
                table.Columns.Add(column, typeof(string));
            foreach (string[] row in rows)
                table.Rows.Add(row);
            return table;
        }

        private static string G(int n) => new Guid(n, 0, 0, new byte[8]).ToString();

        /// <summary>A new local symbol library (the shipped schema) with the folders Valves (holding Check) and Pumps.</summary>
        private static string NewLibrary()
        {
            string dir = AppDomain.CurrentDomain.BaseDirectory;
            while (!File.Exists(Path.Combine(dir, "library", "SymbolLibrary.sql")))
                dir = Path.GetDirectoryName(dir);
            string file = Path.Combine(Path.GetTempPath(), "UpdateLibraryTests-" + Guid.NewGuid().ToString("N") + ".mdb");
            using (var connection = new SqliteConnection("Data Source=" + file))
            {
                connection.Open();
                new SqliteCommand(File.ReadAllText(Path.Combine(dir, "library", "SymbolLibrary.sql")), connection).ExecuteNonQuery();
                new SqliteCommand("INSERT INTO MenuData VALUES (1, 'Valves', 0, 0, 1, '" + G(1) + "'), (2, 'Pumps', 0, 0, 2, '" + G(2) + "'), (4, 'Check', 1, 0, 5, '" + G(8) + "')", connection).ExecuteNonQuery();
            }
            return file;
        }

        [Fact]
        public void DownloadedSymbolGoesIntoItsServerFolderAddedToTheLocalMenu()
        {
            var library = new LibrariesData(NewLibrary(), string.Empty, null, 0);
            Set("oLibraryData", library);
            // The server's menu, with its own node IDs: the symbol sits in Shuttle (9), new, after Check (8) in Valves (3).
            Set("tempMenuDataTable", Strings("MenuData", new[] { "NodeID", "NodeName", "ParentID", "IsStackable", "SortOrder", "FolderID" },
                new[] { "3", "Valves", "0", "False", "1", G(1) }, new[] { "5", "Pumps", "0", "False", "2", G(2) },
                new[] { "8", "Check", "3", "False", "1", G(8) }, new[] { "9", "Shuttle", "3", "False", "2", G(9) }));
            Set("PageDataTableWithUpdates", Strings("GN_PAGEDATA", PageColumns,
                new[] { "Shuttle Valve", "9", "Valves", "1", "1", "False", "2025-02-01 10:00:00", "2025-02-01 10:00:00", "1", "2025-02-01 10:00:00", "VEST" }));
            Set("LocalPAGEDATA", library.GetNumberOfUpdates());
            UpdateLibrary.SetResourceManager(new VestLocalization.ResManager());
            var form = new UpdateLibrary();
            object[] names = { "Shuttle Valve", null };

            typeof(UpdateLibrary).GetMethod("Update1000MenuDataTable", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(form, new object[] { names });
            typeof(UpdateLibrary).GetMethod("Update1000PageDataTable", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(form, new object[] { library.GetNumberOfUpdates(), names });

            DataRow shuttle = library.FetchMenuData().Select().Single(r => r["NodeName"].ToString() == "Shuttle");
            Assert.Equal(1, Convert.ToInt32(shuttle["ParentID"]));
            Assert.Equal(6, Convert.ToInt32(shuttle["SortOrder"]));
            DataRow symbol = library.GetNumberOfUpdates().Select().Single(r => r["DrawingName"].ToString() == "Shuttle Valve");
            Assert.Equal(Convert.ToInt32(shuttle["NodeID"]), Convert.ToInt32(symbol["NodeID"]));
            Assert.Equal("VEST", symbol["ModifiedBy"]);
            library.Dispose();
        }
    }
}
