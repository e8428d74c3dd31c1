// Stand-in for System.Data.OleDb (outside code): commands, parameters, readers and adapters, run by SQLite
// through Mono.Data.Sqlite after SqlDialect has turned the statement into SQLite. See OleDbConnection.cs.
using System.Collections.Generic;
using Mono.Data.Sqlite;

namespace System.Data.OleDb
{
    public sealed class OleDbCommand : IDisposable
    {
        public OleDbCommand() { }
        public OleDbCommand(string cmdText) { CommandText = cmdText; }
        public OleDbCommand(string cmdText, OleDbConnection connection) { CommandText = cmdText; Connection = connection; }
        public OleDbCommand(string cmdText, OleDbConnection connection, OleDbTransaction transaction) : this(cmdText, connection) { Transaction = transaction; }

        public string CommandText { get; set; }
        public OleDbConnection Connection { get; set; }
        public OleDbTransaction Transaction { get; set; }
        public OleDbParameterCollection Parameters { get; } = new OleDbParameterCollection();

        public int ExecuteNonQuery() => Run(c => c.ExecuteNonQuery(), 0);

        public object ExecuteScalar() => Run(c => c.ExecuteScalar(), null);

        public OleDbDataReader ExecuteReader() => Run(c => new OleDbDataReader(c.ExecuteReader()), new OleDbDataReader(null));

        /// <summary>
        /// Does nothing in this stub, since each run disposes its own SqliteCommand; the framework
        /// class releases its provider command here.
        /// </summary>
        public void Dispose() { }

        /// <summary>Translates the statement and runs it; a statement that SQLite has nothing to do for gives its answer.</summary>
        internal T Run<T>(Func<SqliteCommand, T> execute, T nothingToDo)
        {
            if (Connection == null || Connection.Inner == null)
                throw new InvalidOperationException("ExecuteNonQuery requires an open and available Connection. The connection's current state is closed.");
            if (Connection.PendingTransaction != null && Transaction == null)
                throw new InvalidOperationException("Execute requires the command to have a transaction object when the connection assigned to the command is in a pending local transaction.  The Transaction property of the command has not been initialized.");
            try
            {
                string sql = SqlDialect.Translate(CommandText, Connection);
                if (sql == null) return nothingToDo;
                using (var command = new SqliteCommand(sql, Connection.Inner))
                {
                    foreach (OleDbParameter parameter in Parameters.Items)
                        command.Parameters.Add(new SqliteParameter { Value = SqlDialect.Value(parameter.Value, Connection) });
                    return execute(command);
                }
            }
            catch (SqliteException ex)
            {
                throw new OleDbException(ex.Message, ex);
            }
        }
    }

    public sealed class OleDbParameter
    {
        public string ParameterName { get; set; }
        public object Value { get; set; }
    }

    /// <summary>OLE DB binds parameters by position: the names are kept but not used.</summary>
    public sealed class OleDbParameterCollection
    {
        internal readonly List<OleDbParameter> Items = new List<OleDbParameter>();

        public OleDbParameter AddWithValue(string parameterName, object value)
        {
            var parameter = new OleDbParameter { ParameterName = parameterName, Value = value };
            Items.Add(parameter);
            return parameter;
        }
    }

    public sealed class OleDbDataReader : IDisposable
    {
        private readonly SqliteDataReader inner;

        internal OleDbDataReader(SqliteDataReader inner) { this.inner = inner; }

        public bool Read() => inner != null && inner.Read();
        public object this[string name] => inner[name];
        public object this[int ordinal] => inner[ordinal];
        public object GetValue(int ordinal) => inner.GetValue(ordinal);
        public void Close() { if (inner != null) inner.Close(); }
        public void Dispose() => Close();
    }

    public sealed class OleDbDataAdapter : IDisposable
    {
        public OleDbDataAdapter(string selectCommandText, OleDbConnection selectConnection) { SelectCommand = new OleDbCommand(selectCommandText, selectConnection); }
        public OleDbDataAdapter(string selectCommandText, string selectConnectionString) : this(selectCommandText, new OleDbConnection(selectConnectionString)) { }
        public OleDbDataAdapter(OleDbCommand selectCommand) { SelectCommand = selectCommand; }

        public OleDbCommand SelectCommand { get; set; }

        public int Fill(DataTable dataTable) => Fill(adapter => Fill(adapter, dataTable));
        public int Fill(DataSet dataSet) => Fill(dataSet, "Table");
        public int Fill(DataSet dataSet, string srcTable) => Fill(adapter => Fill(adapter, dataSet.Tables.Contains(srcTable) ? dataSet.Tables[srcTable] : dataSet.Tables.Add(srcTable)));

        /// <summary>
        /// Access (Long, AutoNumber) and SQL Server (int) give their whole numbers as Int32, SQLite as Int64: a column
        /// the fill adds takes Int32 for them, as the providers give it, so the code may key and convert it as Int32.
        /// </summary>
        private static int Fill(SqliteDataAdapter adapter, DataTable dataTable)
        {
            var read = new DataTable();
            int rows = adapter.Fill(read);
            foreach (DataColumn column in read.Columns)
                if (!dataTable.Columns.Contains(column.ColumnName))
                    dataTable.Columns.Add(column.ColumnName, column.DataType == typeof(long) ? typeof(int) : column.DataType);
            foreach (DataRow row in read.Rows)
            {
                // Each row read is added as a new row, even when the table has a primary key; the
                // framework adapter instead overwrites the existing row with the same key.
                DataRow added = dataTable.NewRow();
                foreach (DataColumn column in read.Columns) added[column.ColumnName] = row[column];
                dataTable.Rows.Add(added);
                added.AcceptChanges();
            }
            return rows;
        }

        /// <summary>Like the framework adapter, opens a closed connection for the fill and closes it again.</summary>
        private int Fill(Func<SqliteDataAdapter, int> fill)
        {
            OleDbConnection connection = SelectCommand.Connection;
            bool wasClosed = connection.State == ConnectionState.Closed;
            if (wasClosed) connection.Open();
            try
            {
                return SelectCommand.Run(command => { using (var adapter = new SqliteDataAdapter(command)) return fill(adapter); }, 0);
            }
            finally
            {
                if (wasClosed) connection.Close();
            }
        }

        public void Dispose() { }
    }
}
