// Stand-in for the online symbol data service: answers each operation from a server-side library folder.
// The folder is a library folder in the program's own layout (as library/make-library.sh lays it out), holding
// the server's copy of each library:
//   <root>/Symbol Library/<LibraryName>/MenuData/<database>   (SQLite; tables GN_PAGEDATA and MenuData)
//   <root>/Symbol Library/<LibraryName>/Symbols/<Path>/<Path>gif/<DrawingName>.gif, .../<Path>dwg/<DrawingName>.dwg,
//     .../<Path>vss/<DrawingName>.vss
//   <root>/Data/ComponentData.mdb                              (SQLite; table ComponentTypes)
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.ServiceModel;
using Mono.Data.Sqlite;

namespace OnlineService
{
    /// <summary>
    /// One service object answers every call (single instance), and fault details go back to the
    /// caller. Each operation finds the library's database as the alphabetically first .mdb file in
    /// its MenuData folder, runs a read-only SQLite query and returns the rows as a DataTable. The
    /// image and drawing operations first select the GN_PAGEDATA rows for the requested drawing
    /// names. They then read each row's file bytes from the
    /// Symbols/&lt;Path&gt;/&lt;Path&gt;&lt;kind&gt; folder. A missing library, database or symbol
    /// file ends the call with a FaultException instead of returning partial results.
    /// </summary>
    [ServiceBehavior(InstanceContextMode = InstanceContextMode.Single, IncludeExceptionDetailInFaults = true)]
    public class HyDrawDataService : IHyDrawDataService
    {
        private readonly string root;

        public HyDrawDataService(string libraryRoot)
        {
            root = libraryRoot;
        }

        public GetNumberOfUpdates_newByLibraryNameResponse GetNumberOfUpdates_newByLibraryName(GetNumberOfUpdates_newByLibraryNameRequest request)
        {
            string LibraryName = request.LibraryName;
            return new GetNumberOfUpdates_newByLibraryNameResponse { GetNumberOfUpdates_newByLibraryNameResult = Query(LibraryDatabase(LibraryName), "GN_PAGEDATA", "SELECT * FROM GN_PAGEDATA") };
        }

        public FetchMenuDataTableResponse FetchMenuDataTable(FetchMenuDataTableRequest request)
        {
            string LibraryName = request.LibraryName;
            return new FetchMenuDataTableResponse { FetchMenuDataTableResult = Query(LibraryDatabase(LibraryName), "MenuData", "SELECT * FROM MenuData ORDER BY SortOrder") };
        }

        public FetchImages_2025Response FetchImages_2025(FetchImages_2025Request request)
        {
            string LibraryName = request.LibraryName;
            DTOMenuData[] NewSymbols = request.NewSymbols, ModifiedSymbols = request.ModifiedSymbols;
            var images = new List<ImageData>();
            foreach (var symbols in new[] { new { List = NewSymbols, IsNew = true }, new { List = ModifiedSymbols, IsNew = false } })
            {
                DataTable rows = PageRows(LibraryName, (symbols.List ?? new DTOMenuData[0]).Select(s => (object)s.DrawingName));
                foreach (DataRow row in rows.Rows)
                {
                    string name = row["DrawingName"].ToString();
                    string path = row["Path"].ToString();
                    images.Add(new ImageData
                    {
                        DrawingName = name,
                        Path = path,
                        NodeID = Convert.ToInt32(row["NodeID"]),
                        Image = ReadSymbolFile(LibraryName, path, "gif", name),
                        IsNewSymbols = symbols.IsNew
                    });
                }
            }
            return new FetchImages_2025Response { FetchImages_2025Result = images.ToArray() };
        }

        public GetComponentTypesWithSymbol_UNIResponse GetComponentTypesWithSymbol_UNI(GetComponentTypesWithSymbol_UNIRequest request)
        {
            int ApplicationID = request.ApplicationID;
            return new GetComponentTypesWithSymbol_UNIResponse { GetComponentTypesWithSymbol_UNIResult = Query(Path.Combine(root, "Data", "ComponentData.mdb"), "ComponentTypes",
                "SELECT ComponentTypeID, ComponentType FROM ComponentTypes WHERE ApplicationID = @p0 ORDER BY ComponentTypeID", ApplicationID) };
        }

        public FetchNewVisioFiles_2025Response FetchNewVisioFiles_2025(FetchNewVisioFiles_2025Request request)
        {
            var r = request;
            return new FetchNewVisioFiles_2025Response { FetchNewVisioFiles_2025Result = DrawingFiles(r.LibraryName, r.IsWholeLibUpdated ? r.NewSymbols.Select(s => (object)s.DrawingName) : r.DrawingNames, r.IsVisioFile) };
        }

        public FetchUpdatedVisioFiles_2025Response FetchUpdatedVisioFiles_2025(FetchUpdatedVisioFiles_2025Request request)
        {
            var r = request;
            return new FetchUpdatedVisioFiles_2025Response { FetchUpdatedVisioFiles_2025Result = DrawingFiles(r.LibraryName, r.IsWholeLibUpdated ? r.ModifiedSymbols.Select(s => (object)s.DrawingName) : r.DrawingNames, r.IsVisioFile) };
        }

        public FetchDatabaseForModifiedSymbolsAndServerDate_2025Response FetchDatabaseForModifiedSymbolsAndServerDate_2025(FetchDatabaseForModifiedSymbolsAndServerDate_2025Request request)
        {
            var r = request;
            return new FetchDatabaseForModifiedSymbolsAndServerDate_2025Response { FetchDatabaseForModifiedSymbolsAndServerDate_2025Result = PageRows(r.LibraryName, r.IsWholeLibUpdated ? r.ModifiedSymbols.Select(s => (object)s.DrawingName) : r.DrawingNames) };
        }

        private VisioFilesData[] DrawingFiles(string libraryName, IEnumerable<object> names, bool isVisio)
        {
            var files = new List<VisioFilesData>();
            foreach (DataRow row in PageRows(libraryName, names).Rows)
            {
                string name = row["DrawingName"].ToString();
                string path = row["Path"].ToString();
                files.Add(new VisioFilesData { Drawingname = name, Path = path, VisioFile = ReadSymbolFile(libraryName, path, isVisio ? "vss" : "dwg", name) });
            }
            return files.ToArray();
        }

        /// <summary>The server's page rows of the named symbols (names that are null or unknown are skipped).</summary>
        private DataTable PageRows(string libraryName, IEnumerable<object> names)
        {
            // Duplicates collapse, so asking for A, A and null gives one parameter, @p0 = "A". An
            // empty list still runs a query that matches nothing, so the caller gets GN_PAGEDATA's
            // columns with no rows.
            object[] wanted = (names ?? new object[0]).Where(n => n != null).Select(n => n.ToString()).Distinct().Cast<object>().ToArray();
            if (wanted.Length == 0)
                return Query(LibraryDatabase(libraryName), "GN_PAGEDATA", "SELECT * FROM GN_PAGEDATA WHERE 0 = 1");
            string marks = string.Join(", ", wanted.Select((n, i) => "@p" + i));
            return Query(LibraryDatabase(libraryName), "GN_PAGEDATA", "SELECT * FROM GN_PAGEDATA WHERE DrawingName IN (" + marks + ")", wanted);
        }

        private byte[] ReadSymbolFile(string libraryName, string path, string kind, string name)
        {
            string file = Path.Combine(root, "Symbol Library", libraryName, "Symbols", path, path + kind, name + "." + kind);
            if (!File.Exists(file))
                throw new FaultException("Symbol file not found on the server: " + file);
            return File.ReadAllBytes(file);
        }

        private string LibraryDatabase(string libraryName)
        {
            string folder = Path.Combine(root, "Symbol Library", libraryName ?? "", "MenuData");
            string database = Directory.Exists(folder) ? Directory.GetFiles(folder, "*.mdb").OrderBy(f => f).FirstOrDefault() : null;
            if (database == null)
                throw new FaultException("No library '" + libraryName + "' on the server.");
            return database;
        }

        private static DataTable Query(string database, string tableName, string sql, params object[] values)
        {
            if (!File.Exists(database))
                throw new FaultException("No database on the server: " + database);
            using (var connection = new SqliteConnection("Data Source=" + database + ";Read Only=True"))
            using (var command = new SqliteCommand(sql, connection))
            {
                for (int i = 0; i < values.Length; i++)
                    command.Parameters.AddWithValue("@p" + i, values[i]);
                var table = new DataTable(tableName);
                connection.Open();
                using (var reader = command.ExecuteReader())
                    table.Load(reader);
                return table;
            }
        }
    }
}
