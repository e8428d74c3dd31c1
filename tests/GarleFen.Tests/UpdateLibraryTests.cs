/*
 * Tests of GarleFen's UpdateLibrary form, driven through reflection against real libraries and a
 * running service. LibraryAndService builds a local and a server library with make-library.sh,
 * points HYDRAW_LIBRARY at the local one, and starts OnlineService.exe answering from the server
 * copy. The form and its helpers pass data through static fields of PublicModule. Each test
 * therefore first writes the fields the method under test reads, using Set. It then invokes the
 * private method and reads the resulting fields back with Get, or queries the library directly.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Data.OleDb;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Imaging;
using System.Linq;
using System.IO;
using System.Reflection;
using System.Threading;
using FenroVel;
using GarleFen;
using Mono.Data.Sqlite;
using Xunit;

namespace GarleFen.Tests
{
    /// <summary>A library laid out by library/make-library.sh as the program's own (HYDRAW_LIBRARY), another as the
    /// server's copy, and the online service stand-in (stubs/OnlineService) answering from the server's copy at the
    /// address that the appsettings.json beside GarleFen names.</summary>
    public sealed class LibraryAndService : IDisposable
    {
        /// <summary>
        /// Each fixture instance gets its own folder under the temp path. Local and Server are
        /// derived from it, and Dispose deletes it whole.
        /// </summary>
        public readonly string Root = Path.Combine(Path.GetTempPath(), "GarleFenTests" + Guid.NewGuid().ToString("N"));
        public string Local => Path.Combine(Root, "local");
        public string Server => Path.Combine(Root, "server");
        /// <summary>
        /// Kept so that Dispose can end the service, which otherwise sleeps forever after opening
        /// its host.
        /// </summary>
        private readonly Process service;

        public LibraryAndService()
        {
            string dir = AppDomain.CurrentDomain.BaseDirectory;
            // Walks up from the test binaries until a folder holds library/make-library.sh. If
            // none does, GetDirectoryName eventually returns null and Path.Combine throws.
            while (!File.Exists(Path.Combine(dir, "library", "make-library.sh")))
                dir = Path.GetDirectoryName(dir);
            // Both libraries get the same layout. WaitForExit makes sure the Server folder exists
            // before the service is started on it.
            foreach (string library in new[] { Local, Server })
                Process.Start(new ProcessStartInfo("bash", "\"" + Path.Combine(dir, "library", "make-library.sh") + "\" \"" + library + "\"") { UseShellExecute = false }).WaitForExit();
            // A process-wide variable, so every UpdateLibrary and LibrariesData created later in
            // the run resolves its library to Local.
            Environment.SetEnvironmentVariable("HYDRAW_LIBRARY", Local);

            // OnlineService.exe and the appsettings.json it reads for its address are expected in
            // the same folder as the GarleFen assembly.
            string bin = Path.GetDirectoryName(typeof(UpdateLibrary).Assembly.Location);
            // Standard output is redirected only so that the service's first line can be read
            // below.
            service = Process.Start(new ProcessStartInfo("mono", "\"" + Path.Combine(bin, "OnlineService.exe") + "\" \"" + Path.Combine(bin, "appsettings.json") + "\" \"" + Server + "\"")
                { UseShellExecute = false, RedirectStandardOutput = true });
            // ReadLine blocks until the service prints, which it does only after host.Open. The
            // tests therefore never call the endpoint before it listens. If the process dies
            // first, ReadLine returns null and the assertion fails.
            Assert.StartsWith("Online service stand-in listening", service.StandardOutput.ReadLine());
        }

        public void Dispose()
        {
            service.Kill();
            service.WaitForExit();
            // Lets the pooled OLE DB connections to the library files be released before the
            // folder holding them is deleted.
            OleDbConnection.ReleaseObjectPool();
            Directory.Delete(Root, true);
        }
    }

    /// <summary>Web Update (004_GarleFen.UpdateLibrary): the check for updates against the server's page data, and the download into the local library.</summary>
    public class UpdateLibraryTests : IClassFixture<LibraryAndService>
    {
        /// <summary>
        /// Used both as the library's folder name and as the base name of its .mdb page-data file.
        /// </summary>
        private const string Library = "Miscellaneous Symbols";
        /// <summary>
        /// Column order of GN_PAGEDATA. The string rows built with Strings list their values in
        /// this order, matching the INSERT in AddSymbols.
        /// </summary>
        private static readonly string[] PageColumns = { "DrawingName", "NodeID", "Path", "ComponentTypeID", "ApplicationID", "IsStackable", "DateCreated", "DateModified", "DisplayOrder", "VESTModified", "ModifiedBy" };
        private readonly LibraryAndService fixture;

        public UpdateLibraryTests(LibraryAndService fixture)
        {
            this.fixture = fixture;
        }

        /// <summary>Writes the symbols (name, date modified) into a library's page data, each with a gif in Symbols/Valves.</summary>
        private static string AddSymbols(string root, params (string Name, string Modified)[] symbols)
        {
            // The .mdb file is opened with SQLite, so the library's page data is written directly
            // and not through the program.
            string database = Path.Combine(root, "Symbol Library", Library, "MenuData", Library + ".mdb");
            string gifs = Path.Combine(root, "Symbol Library", Library, "Symbols", "Valves", "Valvesgif");
            Directory.CreateDirectory(gifs);
            using (var connection = new SqliteConnection("Data Source=" + database))
            {
                connection.Open();
                // Adds the Valves menu node with NodeID 1, which every inserted page row refers
                // to. AddSymbols is called once per library.
                new SqliteCommand("INSERT INTO MenuData VALUES (1, 'Valves', 0, 0, 1, '" + G(1) + "')", connection).ExecuteNonQuery();
                foreach (var symbol in symbols)
                {
                    // Both DateModified and VESTModified take the symbol's date, while DateCreated
                    // is fixed. The modified date is what separates changed symbols from unchanged
                    // ones in the check below.
                    var insert = new SqliteCommand("INSERT INTO GN_PAGEDATA VALUES (@name, 1, 'Valves', 1, 1, 0, '2024-01-01 10:00:00', @modified, 1, @modified, 'VEST')", connection);
                    insert.Parameters.AddWithValue("@name", symbol.Name);
                    insert.Parameters.AddWithValue("@modified", symbol.Modified);
                    insert.ExecuteNonQuery();
                    // An 8×8 gif is saved per symbol, so each page-data row has an image file
                    // under Symbols/Valves/Valvesgif.
                    using (var image = new Bitmap(8, 8))
                        image.Save(Path.Combine(gifs, symbol.Name + ".gif"), ImageFormat.Gif);
                }
            }
            return database;
        }

        [Fact]
        public void CheckForUpdatesFindsTheNewAndTheChangedSymbols()
        {
            // The configurator names appsettings.json by a Windows path: the program runs under MONO_IOMAP=all (.ci/run).
            Assert.True(Environment.GetEnvironmentVariable("MONO_IOMAP") == "all", "run under MONO_IOMAP=all, as .ci/run does");
            // Local holds V1–V3 at the old date. The server has V2 at a later date, adds V4 and
            // V5, and leaves V1 and V3 unchanged. The expected result is therefore new = V4, V5;
            // modified = V2; V1 and V3 appear in neither.
            string old = "2024-01-01 10:00:00", later = "2025-03-01 09:30:00";
            string local = AddSymbols(fixture.Local, ("V1", old), ("V2", old), ("V3", old));
            AddSymbols(fixture.Server, ("V1", old), ("V2", later), ("V3", old), ("V4", later), ("V5", later));
            // The worker compares against oLibraryData, which here is opened on the local database
            // that AddSymbols returned.
            Set("oLibraryData", new LibrariesData(local, string.Empty, null, 0));

            // The check for updates (mode 1 of the form's worker) for the library, against the service.
            var form = new UpdateLibrary();
            // Set directly, so the worker runs for this library in mode 1 without the form being
            // shown.
            typeof(UpdateLibrary).GetField("ComLibraryName", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(form, Library);
            typeof(UpdateLibrary).GetField("ModeForbackgrndWorker", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(form, 1);
            // Off the thread that made the form, as the form's BackgroundWorker runs it: that thread holds the form's Windows Forms
            // synchronization context, where Mono's web request would post its continuations while that thread waits for them.
            var worker = new Thread(() => typeof(UpdateLibrary).GetMethod("backgrndWorker_DoWork", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(form, new object[] { null, new DoWorkEventArgs(null) }));
            worker.Start();
            // Join returns only after DoWork has finished, so the result fields read below are
            // complete.
            worker.Join();

            // Checked before the tables, so a non-null ServiceEx fails the test here rather than
            // as missing rows.
            Assert.Null(Get("ServiceEx"));
            // Rows come in the order V4, V5, and only DrawingName is compared.
            Assert.Equal(new[] { "V4", "V5" }, ((DataTable)Get("NewsymbolDT")).Rows.Cast<DataRow>().Select(r => r["DrawingName"]));
            Assert.Equal(new[] { "V2" }, ((DataTable)Get("ModifiedSymbolDT")).Rows.Cast<DataRow>().Select(r => r["DrawingName"]));
        }

        private static object Get(string field)
        {
            // Looks up PublicModule by its full name in the GarleFen assembly. A misspelt field
            // name gives null from GetField and a NullReferenceException.
            return typeof(UpdateLibrary).Assembly.GetType("GarleFen.PublicModule").GetField(field).GetValue(null);
        }

        private static void Set(string field, object value)
        {
            typeof(UpdateLibrary).Assembly.GetType("GarleFen.PublicModule").GetField(field).SetValue(null, value);
        }

        private static DataTable Strings(string name, string[] columns, params string[][] rows)
        {
            // All columns are strings, as in a service reply. Each row's values must follow the
            // order of columns.
            var table = new DataTable(name);
            foreach (string column in columns)
                table.Columns.Add(column, typeof(string));
            foreach (string[] row in rows)
                table.Rows.Add(row);
            return table;
        }

        /// <summary>
        /// A Guid whose first 32-bit field is n and the rest zero, e.g. G(1) gives
        /// 00000001-0000-0000-0000-000000000000. The same n gives the same FolderID in the local
        /// and the server menu.
        /// </summary>
        private static string G(int n) => new Guid(n, 0, 0, new byte[8]).ToString();

        /// <summary>A new local symbol library (the shipped schema) with the folders Valves (holding Check) and Pumps.</summary>
        private string NewLibrary()
        {
            string dir = AppDomain.CurrentDomain.BaseDirectory;
            // Walks up until library/SymbolLibrary.sql is found, as the fixture does for
            // make-library.sh.
            while (!File.Exists(Path.Combine(dir, "library", "SymbolLibrary.sql")))
                dir = Path.GetDirectoryName(dir);
            string file = Path.Combine(fixture.Root, "UpdateLibraryTests.mdb");
            using (var connection = new SqliteConnection("Data Source=" + file))
            {
                connection.Open();
                // The whole schema script runs as one command on a fresh file.
                new SqliteCommand(File.ReadAllText(Path.Combine(dir, "library", "SymbolLibrary.sql")), connection).ExecuteNonQuery();
                // Local IDs differ from the server's: Valves is 1 here but 3 on the server, and
                // Check has SortOrder 5. This is why the asserts below expect local values, not
                // the server's.
                new SqliteCommand("INSERT INTO MenuData VALUES (1, 'Valves', 0, 0, 1, '" + G(1) + "'), (2, 'Pumps', 0, 0, 2, '" + G(2) + "'), (4, 'Check', 1, 0, 5, '" + G(8) + "')", connection).ExecuteNonQuery();
            }
            return file;
        }

        [Fact]
        public void DownloadedSymbolGoesIntoItsServerFolderAddedToTheLocalMenu()
        {
            // Opens the fresh schema library rather than the fixture's Local one, so its menu
            // holds only the three nodes inserted above.
            var library = new LibrariesData(NewLibrary(), Path.Combine(fixture.Local, "Data"), null, 0);
            Set("oLibraryData", library);
            // The server's menu, with its own node IDs: the symbol sits in Shuttle (9), new, after Check (8) in Valves (3).
            Set("tempMenuDataTable", Strings("MenuData", new[] { "NodeID", "NodeName", "ParentID", "IsStackable", "SortOrder", "FolderID" },
                new[] { "3", "Valves", "0", "False", "1", G(1) }, new[] { "5", "Pumps", "0", "False", "2", G(2) },
                new[] { "8", "Check", "3", "False", "1", G(8) }, new[] { "9", "Shuttle", "3", "False", "2", G(9) }));
            Set("PageDataTableWithUpdates", Strings("GN_PAGEDATA", PageColumns,
                new[] { "Shuttle Valve", "9", "Valves", "1", "1", "False", "2025-02-01 10:00:00", "2025-02-01 10:00:00", "1", "2025-02-01 10:00:00", "VEST" }));
            // The library's page data before the update.
            Set("LocalPAGEDATA", library.GetNumberOfUpdates());
            UpdateLibrary.SetResourceManager(new VestLocalization.ResManager());
            var form = new UpdateLibrary();
            // The same names array is passed to both update methods.
            object[] names = { "Shuttle Valve", null };

            // The menu runs first, so the Shuttle node exists locally before the page data is
            // written. The symbol is then expected to carry Shuttle's new local NodeID (checked
            // below), not the server's 9.
            typeof(UpdateLibrary).GetMethod("Update1000MenuDataTable", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(form, new object[] { names });
            typeof(UpdateLibrary).GetMethod("Update1000PageDataTable", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(form, new object[] { library.GetNumberOfUpdates(), names });

            DataRow shuttle = library.FetchMenuData().Select().Single(r => r["NodeName"].ToString() == "Shuttle");
            // Server parent 3 is Valves, whose FolderID G(1) matches the local Valves, NodeID 1.
            Assert.Equal(1, Convert.ToInt32(shuttle["ParentID"]));
            // Shuttle comes after Check, which is 5 locally, giving 6. The server's SortOrder of 2
            // is not copied.
            Assert.Equal(6, Convert.ToInt32(shuttle["SortOrder"]));
            DataRow symbol = library.GetNumberOfUpdates().Select().Single(r => r["DrawingName"].ToString() == "Shuttle Valve");
            Assert.Equal(Convert.ToInt32(shuttle["NodeID"]), Convert.ToInt32(symbol["NodeID"]));
            // ModifiedBy is carried over from the server's row.
            Assert.Equal("VEST", symbol["ModifiedBy"]);
            library.Dispose();
        }

        [Fact]
        public void ServerComponentTypeBecomesTheLocalTypeOfTheSameName()
        {
            // The server's hydraulic types as its reply gives them (text); its "Cylinder" is 20, the library's is 3.
            Set("HydComponentTypes", Strings("ComponentTypes", new[] { "ComponentTypeID", "ComponentType" },
                new[] { "1", "Directional Valve" }, new[] { "2", "Pump" }, new[] { "4", "Motor Pump Adapter" }, new[] { "8", "Power Unit" }, new[] { "20", "Cylinder" }));
            DataTable rows = Strings("GN_PAGEDATA", PageColumns,
                new[] { "Double Acting", "9", "Cylinders", "20", "1", "False", "2025-02-01 10:00:00", "2025-02-01 10:00:00", "1", "2025-02-01 10:00:00", "VEST" });
            Set("PageDataTableWithUpdates", rows);

            var form = new UpdateLibrary();
            // The method rewrites rows in place: the server's Cylinder (20) becomes the library's
            // Cylinder, 3, matched by the name.
            Assert.True((bool)typeof(UpdateLibrary).GetMethod("CheckAndUpdateComponentTypes", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(form, null));
            Assert.Equal(3, Convert.ToInt32(rows.Rows[0]["ComponentTypeID"]));

            // A hydraulic and a pneumatic type that the library lacks: in the hydraulic library the user assigns the
            // hydraulic one, and the pneumatic row keeps its server ID.
            Set("PneumComponentTypes", Strings("ComponentTypes", new[] { "ComponentTypeID", "ComponentType" }, new[] { "30", "Rotary Actuator" }));
            Set("HydComponentTypes", Strings("ComponentTypes", new[] { "ComponentTypeID", "ComponentType" }, new[] { "21", "Ram" }));
            rows = Strings("GN_PAGEDATA", PageColumns,
                new[] { "Ram", "9", "Cylinders", "21", "1", "False", "2025-02-01 10:00:00", "2025-02-01 10:00:00", "1", "2025-02-01 10:00:00", "VEST" },
                new[] { "Actuator", "9", "Actuators", "30", "2", "False", "2025-02-01 10:00:00", "2025-02-01 10:00:00", "1", "2025-02-01 10:00:00", "VEST" });
            Set("PageDataTableWithUpdates", rows);
            // Only the hydraulic type is expected to be asked about in the hydraulic library;
            // Rotary Actuator is pneumatic.
            Set("LibraryName", "Hydraulic Symbols");
            UpdateLibrary.SetResourceManager(new VestLocalization.ResManager());
            // A Windows Forms timer ticks through the UI thread's message loop, so it keeps firing
            // while the modal AssignComponentType dialog is open. Every 100 ms it looks for the
            // dialog. It picks Cylinder for the first row and closes the dialog with OK. It stops
            // itself so that it acts once.
            var assign = new System.Windows.Forms.Timer { Interval = 100 };
            assign.Tick += (sender, e) =>
            {
                var dialog = System.Windows.Forms.Application.OpenForms.OfType<AssignComponentType>().FirstOrDefault();
                if (dialog == null)
                    return;
                assign.Stop();
                ((System.Windows.Forms.DataGridView)typeof(AssignComponentType).GetField("dgvComponentTypes", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(dialog)).Rows[0].Cells[1].Value = "Cylinder";
                dialog.DialogResult = System.Windows.Forms.DialogResult.OK;
            };
            assign.Start();
            // A fresh form, created after the timer has started, so the dialog it opens is
            // answered.
            form = new UpdateLibrary();
            // Load creates the assignments.
            foreach (string name in new[] { "AssignedComponnentTypesHyd", "AssignedComponnentTypesPneum" })
            {
                var assigned = typeof(UpdateLibrary).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance);
                // Each field gets a new instance of its own declared type, without that type being
                // named here.
                assigned.SetValue(form, Activator.CreateInstance(assigned.FieldType));
            }
            Assert.True((bool)typeof(UpdateLibrary).GetMethod("CheckAndUpdateComponentTypes", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(form, null));
            assign.Dispose();
            // Ram became 3 through the assignment, and Actuator kept its server ID of 30.
            Assert.Equal(new[] { 3, 30 }, rows.Rows.Cast<DataRow>().Select(r => Convert.ToInt32(r["ComponentTypeID"])));
        }

        /// <summary>The symbols to update leave out those replaced one by one, also after a replaced name that is not among them.</summary>
        [Fact]
        public void SymbolsReplacedOneByOneAreLeftOutOfTheUpdate()
        {
            Set("LocalPAGEDATA", null);
            // The collection holds the modified images V1, V2 and V3.
            Set("ModifiedImageDataCollection", new BindingList<HyDrawOnlineService.ImageData>(new[] { "V1", "V2", "V3" }.Select(name => new HyDrawOnlineService.ImageData { DrawingName = name }).ToList()));
            Set("RepCount", 1);
            // V9 is replaced but not among the images, and V2 follows it. V2 must still be left
            // out, giving V1 and V3.
            Set("RepDrNameColl", new System.Collections.Generic.List<string> { "V9", "V2" });
            // Read as IEnumerable, so the method's return type need not be named here.
            var names = (System.Collections.IEnumerable)typeof(UpdateLibrary).GetMethod("GetTotItemsTobeUpdated", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(new UpdateLibrary(), null);
            // Reset before the assertion, so a failure does not leave RepCount at 1 for later
            // tests.
            Set("RepCount", 0);
            Assert.Equal(new object[] { "V1", "V3" }, names.Cast<object>());
        }

        /// <summary>A symbol's image that cannot be written stops the replace before the library's last-update date.</summary>
        [Fact]
        public void ImageThatCannotBeWrittenStopsTheReplaceBeforeTheDate()
        {
            // Opened on the fixture's Local library, whose last-update date is compared before and
            // after.
            var library = new LibrariesData(Path.Combine(fixture.Local, "Symbol Library", Library, "MenuData", Library + ".mdb"), Path.Combine(fixture.Local, "Data"), null, 0);
            Set("oLibraryData", library);
            // Images are written under this path, in the symbol's Path folder and its gif
            // subfolder.
            Set("strSymbolLibraryPath", Path.Combine(fixture.Root, "Replace"));
            // The image's place is taken by a folder.
            Directory.CreateDirectory(Path.Combine(fixture.Root, "Replace", "Valves", "Valvesgif", "Gate.gif"));
            // An empty page table and an empty Visio collection, so the image is the only thing
            // written.
            Set("PageDataTableWithUpdates", Strings("GN_PAGEDATA", PageColumns));
            Set("VisioDataCollection", new BindingList<HyDrawOnlineService.VisioFilesData>());
            // Cleared so that a true value afterwards can only come from this call.
            Set("ExceptionOccurred", false);
            var images = new BindingList<HyDrawOnlineService.ImageData> { new HyDrawOnlineService.ImageData { DrawingName = "Gate", Path = "Valves", Image = new byte[] { 1 } } };
            // The date before the replace. It must be unchanged afterwards, because the failed
            // image write is expected to stop the replace before the date is set.
            DateTime before = library.GetLastUpdateDate(false);

            typeof(UpdateLibrary).Assembly.GetType("GarleFen.PublicModule").GetMethod("SaveFilesAndUpdateDatabaseModuleForSelected").Invoke(null, new object[] { new System.Collections.Generic.List<string> { "Gate" }, images });

            Assert.True((bool)Get("ExceptionOccurred"));
            // Reset so the flag does not carry into other tests through PublicModule.
            Set("ExceptionOccurred", false);
            Assert.Equal(before, library.GetLastUpdateDate(false));
            library.Dispose();
        }
    }
}
