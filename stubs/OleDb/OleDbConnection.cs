// Stand-in for System.Data.OleDb (outside code). Neither the Access (ACE/Jet) nor the SQL Server (MSOLEDBSQL)
// OLE DB provider exists here, and Mono's own OleDb is not implemented, so these types hand the work to SQLite
// through Mono.Data.Sqlite. An Access file (Data Source=...\X.mdb) is one SQLite database file; a SQL Server
// catalog (Data Source=<server>; Initial Catalog=<db>) is the SQLite file <db>.mdf in the folder that the
// environment variable HYDRAW_SQLSERVER_FOLDER names (default: "SQL Server" in the library folder, $HYDRAW_LIBRARY or
// ~/HyDraw Library, as library/make-library.sh lays it out), whatever the server's name. SqlDialect turns the
// Access SQL / T-SQL of the program into SQLite. Only the members that the program calls are here.
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Mono.Data.Sqlite;

namespace System.Data.OleDb
{
    public sealed class OleDbConnection : IDisposable
    {
        internal SqliteConnection Inner;
        internal OleDbTransaction PendingTransaction;
        internal bool SqlServer;
        internal string ServerFolder;

        public OleDbConnection() { }
        public OleDbConnection(string connectionString) { ConnectionString = connectionString; }

        public string ConnectionString { get; set; }

        public ConnectionState State => Inner == null ? ConnectionState.Closed : ConnectionState.Open;

        public void Open()
        {
            if (Inner != null) throw new InvalidOperationException("The connection is already open.");
            var settings = new OleDbConnectionStringBuilder { ConnectionString = ConnectionString };
            string provider = settings.Provider;
            string file;
            if (provider.StartsWith("MSOLEDBSQL", StringComparison.OrdinalIgnoreCase) || provider.StartsWith("SQLOLEDB", StringComparison.OrdinalIgnoreCase))
            {
                SqlServer = true;
                ServerFolder = Environment.GetEnvironmentVariable("HYDRAW_SQLSERVER_FOLDER");
                if (string.IsNullOrEmpty(ServerFolder))
                {
                    string library = Environment.GetEnvironmentVariable("HYDRAW_LIBRARY");
                    if (string.IsNullOrEmpty(library)) library = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "HyDraw Library");
                    ServerFolder = Path.Combine(library, "SQL Server");
                }
                string catalog = settings.Get("Initial Catalog");
                if (string.IsNullOrEmpty(catalog)) file = ":memory:";
                else
                {
                    file = CatalogFile(catalog);
                    if (!File.Exists(file))
                        throw new OleDbException("Cannot open database \"" + catalog + "\" requested by the login. The login failed.");
                }
            }
            else if (provider.StartsWith("Microsoft.ACE.OLEDB", StringComparison.OrdinalIgnoreCase) || provider.StartsWith("Microsoft.Jet.OLEDB", StringComparison.OrdinalIgnoreCase))
            {
                if (settings.Get("Extended Properties").Length > 0)
                    throw new OleDbException("External table is not in the expected format.");
                file = MapPath(settings.DataSource);
                if (!File.Exists(file))
                    throw new OleDbException("Could not find file '" + settings.DataSource + "'.");
            }
            else throw new InvalidOperationException("The '" + provider + "' provider is not registered on the local machine.");
            var connection = new SqliteConnection("Data Source=" + file + ";Version=3;");
            connection.Open();
            Inner = connection;
        }

        public void Close()
        {
            if (PendingTransaction != null) PendingTransaction.Rollback();
            if (Inner != null) Inner.Dispose();
            Inner = null;
        }

        public void Dispose() => Close();

        public OleDbTransaction BeginTransaction()
        {
            if (Inner == null) throw new InvalidOperationException("BeginTransaction requires an open and available Connection.");
            if (PendingTransaction != null) throw new InvalidOperationException("OleDbConnection does not support parallel transactions.");
            PendingTransaction = new OleDbTransaction(this, Inner.BeginTransaction());
            return PendingTransaction;
        }

        /// <summary>The "Tables" collection; restrictions are catalog, schema, table name and table type.</summary>
        public DataTable GetSchema(string collectionName, string[] restrictionValues)
        {
            if (Inner == null) throw new InvalidOperationException("Invalid operation. The connection is closed.");
            // Only the Tables collection exists in this stub; the framework connection also gives
            // others, such as Columns, Indexes and Procedures.
            if (!string.Equals(collectionName, "Tables", StringComparison.OrdinalIgnoreCase))
                throw new ArgumentException("The requested collection (" + collectionName + ") is not defined.");
            // This table has only four columns; the provider's Tables rowset also has TABLE_GUID,
            // DESCRIPTION, TABLE_PROPID, DATE_CREATED and DATE_MODIFIED.
            var table = new DataTable("Tables");
            foreach (string column in new[] { "TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME", "TABLE_TYPE" })
                table.Columns.Add(column, typeof(string));
            // The catalog and schema restrictions are ignored here, while the provider filters on
            // them too; only the table name and type narrow the rows.
            string name = restrictionValues != null && restrictionValues.Length > 2 ? restrictionValues[2] : null;
            string type = restrictionValues != null && restrictionValues.Length > 3 ? restrictionValues[3] : null;
            using (var command = new SqliteCommand("SELECT name, type FROM sqlite_master WHERE type IN ('table', 'view') AND name NOT LIKE 'sqlite%' AND (@name IS NULL OR name = @name COLLATE NOCASE) ORDER BY name", Inner))
            {
                command.Parameters.AddWithValue("@name", (object)name ?? DBNull.Value);
                using (var reader = command.ExecuteReader())
                    while (reader.Read())
                    {
                        // Only TABLE and VIEW appear here; the Access provider also reports types
                        // such as SYSTEM TABLE and LINK.
                        string tableType = reader.GetString(1) == "view" ? "VIEW" : "TABLE";
                        if (type == null || string.Equals(type, tableType, StringComparison.OrdinalIgnoreCase))
                            table.Rows.Add(null, SqlServer ? "dbo" : null, reader.GetString(0), tableType);
                    }
            }
            return table;
        }

        /// <summary>
        /// Does nothing in this stub, which keeps no pool; the framework method releases the
        /// provider's pooled connections.
        /// </summary>
        public static void ReleaseObjectPool() { }

        internal string CatalogFile(string catalog) => Path.Combine(ServerFolder, catalog + ".mdf");

        /// <summary>A Windows path as Mono's MONO_IOMAP=all reads it: '\' as '/', no drive letter, any case.</summary>
        internal static string MapPath(string path)
        {
            path = path.Trim().Replace('\\', '/');
            if (path.Length > 1 && path[1] == ':') path = path.Substring(2);
            if (File.Exists(path) || Directory.Exists(path)) return path;
            string found = path.StartsWith("/") ? "/" : ".";
            foreach (string part in path.Split(new[] { '/' }, StringSplitOptions.RemoveEmptyEntries))
            {
                string exact = Path.Combine(found, part);
                if (!Directory.Exists(found) || File.Exists(exact) || Directory.Exists(exact)) { found = exact; continue; }
                found = Directory.EnumerateFileSystemEntries(found).FirstOrDefault(e => string.Equals(Path.GetFileName(e), part, StringComparison.OrdinalIgnoreCase)) ?? exact;
            }
            return found;
        }
    }

    public sealed class OleDbTransaction : IDisposable
    {
        internal readonly OleDbConnection Connection;
        internal SqliteTransaction Inner;

        internal OleDbTransaction(OleDbConnection connection, SqliteTransaction inner) { Connection = connection; Inner = inner; }

        public void Commit() { Finish().Commit(); }
        public void Rollback() { Finish().Rollback(); }
        public void Dispose() { if (Inner != null) Rollback(); }

        private SqliteTransaction Finish()
        {
            if (Inner == null) throw new InvalidOperationException("This OleDbTransaction has completed; it is no longer usable.");
            var inner = Inner;
            Inner = null;
            Connection.PendingTransaction = null;
            return inner;
        }
    }

    public class OleDbException : Runtime.InteropServices.ExternalException
    {
        /// <summary>
        /// Every error carries this one HRESULT in this stub, and there is no Errors collection;
        /// the framework exception holds the provider's own code and the list of its errors.
        /// </summary>
        internal OleDbException(string message, Exception inner = null) : base(message, inner) { HResult = unchecked((int)0x80040E14); }
    }

    public sealed class OleDbConnectionStringBuilder
    {
        private readonly Dictionary<string, string> values = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        private readonly List<string> order = new List<string>();

        public object this[string keyword]
        {
            get => Get(keyword);
            set
            {
                if (!values.ContainsKey(keyword)) order.Add(keyword);
                values[keyword] = Convert.ToString(value);
            }
        }

        public string Provider { get => Get("Provider"); set => this["Provider"] = value; }
        public string DataSource { get => Get("Data Source"); set => this["Data Source"] = value; }

        public string ConnectionString
        {
            get => string.Join(";", order.Select(k => k + "=" + (values[k].IndexOf(';') >= 0 ? "\"" + values[k] + "\"" : values[k])));
            set
            {
                values.Clear();
                order.Clear();
                foreach (string part in (value ?? "").Split(';'))
                {
                    int equals = part.IndexOf('=');
                    if (equals > 0) this[part.Substring(0, equals).Trim()] = part.Substring(equals + 1).Trim().Trim('"');
                }
            }
        }

        internal string Get(string keyword) => values.TryGetValue(keyword, out string value) ? value : "";
    }
}
