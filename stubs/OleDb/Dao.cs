// Stand-in for Access's DAO engine (Microsoft.Office.Interop.Access.Dao, outside code; there is no COM here).
// The program opens an Access file with it only to give Yes/No fields the property DisplayControl (how Access's own
// table view shows them). The file is a SQLite database here (see OleDbConnection.cs): tables and fields are looked
// up in it, and the appended properties are kept with the field object, as SQLite has no place for them.
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;
using Mono.Data.Sqlite;

namespace Microsoft.Office.Interop.Access.Dao
{
    public enum DataTypeEnum { dbInteger = 3 }

    public class DBEngine
    {
        public Workspaces Workspaces { get; } = new Workspaces();
    }

    public class Workspaces
    {
        public Workspace this[object index] => new Workspace();
    }

    public class Workspace
    {
        public Database OpenDatabase(string name)
        {
            string file = System.Data.OleDb.OleDbConnection.MapPath(name ?? "");
            if (!File.Exists(file)) throw new COMException("Could not find file '" + name + "'.");
            return new Database(file);
        }
    }

    public class Database
    {
        internal readonly string File;
        internal Database(string file) { File = file; TableDefs = new TableDefs(this); }
        public TableDefs TableDefs { get; }

        /// <summary>The column names of a table, read from the file as it is now (empty if there is no such table).</summary>
        internal List<string> Columns(string table)
        {
            var columns = new List<string>();
            using (var connection = new SqliteConnection("Data Source=" + File + ";Version=3;"))
            {
                connection.Open();
                using (var command = new SqliteCommand("PRAGMA table_info([" + table.Replace("]", "]]") + "])", connection))
                using (var reader = command.ExecuteReader())
                    while (reader.Read()) columns.Add(reader.GetString(1));
            }
            return columns;
        }
    }

    public class TableDefs
    {
        private readonly Database database;
        internal TableDefs(Database database) { this.database = database; }

        public TableDef this[object index]
        {
            get
            {
                string name = Convert.ToString(index);
                if (database.Columns(name).Count == 0) throw new COMException("Item not found in this collection.");
                return new TableDef(database, name);
            }
        }
    }

    public class TableDef
    {
        internal TableDef(Database database, string name) { Fields = new Fields(database, name); }
        public Fields Fields { get; }
    }

    public class Fields
    {
        private readonly Database database;
        private readonly string table;
        internal Fields(Database database, string table) { this.database = database; this.table = table; }

        public Field this[object index]
        {
            get
            {
                string name = database.Columns(table).Find(c => string.Equals(c, Convert.ToString(index), StringComparison.OrdinalIgnoreCase));
                if (name == null) throw new COMException("Item not found in this collection.");
                return new Field();
            }
        }
    }

    public class Field
    {
        public Properties Properties { get; } = new Properties();
        public Property CreateProperty(object Name, object Type, object Value) => new Property { Name = Convert.ToString(Name), Type = Convert.ToInt16(Type), Value = Value };
    }

    public class Property
    {
        public string Name { get; set; }
        public short Type { get; set; }
        public object Value { get; set; }
    }

    public class Properties
    {
        private readonly List<Property> items = new List<Property>();
        public void Append(object Object) => items.Add((Property)Object);
    }
}
