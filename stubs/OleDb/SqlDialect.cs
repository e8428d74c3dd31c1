// Stand-in for System.Data.OleDb (outside code): turns the program's Access SQL and T-SQL into SQLite so that each
// statement does here what it does on the real engine. Only the forms that the program's SQL uses are handled.
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace System.Data.OleDb
{
    internal static class SqlDialect
    {
        private enum Kind { Word, Number, Text, Bracket, Date, Symbol }

        private sealed class Token
        {
            public Kind Kind;
            public string Text;
            public string Lead; // the white space before the token
            public Token(Kind kind, string text, string lead) { Kind = kind; Text = text; Lead = lead; }
            public bool Is(string word) => Kind == Kind.Word && string.Equals(Text, word, StringComparison.OrdinalIgnoreCase);
            public override string ToString() => Text;
        }

        private static readonly Regex DateText = new Regex(@"^'\s*(\d{1,2}/\d{1,2}/\d{4}( \d{1,2}:\d{1,2}(:\d{1,2})?( [AP]M)?)?|\d{4}-\d{1,2}-\d{1,2}([ T]\d{1,2}:\d{1,2}:\d{1,2}(\.\d+)?)?)\s*'$");
        private static readonly string[] TextTypes = { "TEXT", "VARCHAR", "NVARCHAR", "CHAR", "NCHAR", "MEMO", "LONGTEXT", "STRING", "NTEXT" };
        private static readonly string[] Constraints = { "CONSTRAINT", "PRIMARY", "UNIQUE", "NOT", "NULL", "DEFAULT", "CHECK", "REFERENCES", "COLLATE" };

        /// <summary>The statement in SQLite, or null when SQLite has nothing to run for it.</summary>
        public static string Translate(string sql, OleDbConnection connection)
        {
            List<Token> words = Lex(sql, !connection.SqlServer);
            string Word(int i) => i < words.Count ? words[i].Text.ToUpperInvariant() : "";

            if (Word(0) == "IF" && Word(1) == "EXISTS" && Word(2) == "(")
            {
                int close = Matching(words, 2);
                string condition = Translate(Join(words, 3, close), connection);
                using (var probe = new SqliteCommand(condition, connection.Inner))
                using (var reader = probe.ExecuteReader())
                    return reader.Read() ? Translate(Join(words, close + 1, words.Count), connection) : null;
            }
            if (Word(0) == "CREATE" && Word(1) == "DATABASE" && connection.SqlServer)
            {
                // Only the name is read; any clause after it, such as ON, LOG ON or COLLATE, is
                // ignored in this stub, while SQL Server applies it. The new catalog is one empty
                // SQLite file, with no log file beside it.
                string file = connection.CatalogFile(Unquote(words[2].Text));
                if (File.Exists(file)) throw new OleDbException("Database '" + Unquote(words[2].Text) + "' already exists. Choose a different database name.");
                Directory.CreateDirectory(connection.ServerFolder);
                SqliteConnection.CreateFile(file);
                return null;
            }
            if (Word(0) == "DROP" && Word(1) == "DATABASE" && connection.SqlServer)
            {
                string file = connection.CatalogFile(Unquote(words[2].Text));
                if (!File.Exists(file)) throw new OleDbException("Cannot drop the database '" + Unquote(words[2].Text) + "', because it does not exist or you do not have permission.");
                // The file is removed even while a connection has it open; SQL Server refuses to
                // drop a database that is in use.
                File.Delete(file);
                return null;
            }
            if (Word(0) == "ALTER" && Word(1) == "DATABASE" && Word(3) == "MODIFY" && Word(4) == "NAME" && connection.SqlServer)
            {
                string file = connection.CatalogFile(Unquote(words[2].Text)), renamed = connection.CatalogFile(Unquote(words[6].Text));
                if (!File.Exists(file)) throw new OleDbException("Database '" + Unquote(words[2].Text) + "' does not exist.");
                if (File.Exists(renamed)) throw new OleDbException("The database '" + Unquote(words[6].Text) + "' already exists.");
                File.Move(file, renamed);
                return null;
            }
            int into = words.FindIndex(t => t.Is("INTO"));
            if (Word(0) == "SELECT" && into > 0)
            {
                SelectInto(connection, words, into);
                return null;
            }
            if (Word(0) == "ALTER" && Word(1) == "TABLE" && Word(3) == "ALTER" && Word(4) == "COLUMN")
            {
                AlterColumn(connection, Unquote(words[2].Text), Unquote(words[5].Text), Join(words, 6, words.Count));
                return null;
            }
            if (Word(0) == "ALTER" && Word(1) == "TABLE" && Word(3) == "ADD" && Word(4) == "CONSTRAINT" && Word(6) == "PRIMARY")
            {
                AddPrimaryKey(connection, Unquote(words[2].Text), Join(words, 4, words.Count));
                return null;
            }
            if (Word(0) == "ALTER" && Word(1) == "TABLE" && Word(3) == "ADD")
            {
                // Access and T-SQL add several columns in one statement; SQLite takes one a time.
                int start = Word(4) == "COLUMN" ? 5 : 4;
                List<List<Token>> columns = SplitTopLevel(words.Skip(start).Where(t => t.Text != ";").ToList());
                for (int i = 0; i < columns.Count - 1; i++)
                    Execute(connection, Translate("ALTER TABLE " + words[2].Text + " ADD " + Join(columns[i], 0, columns[i].Count), connection));
                return Rewrite(Lex("ALTER TABLE " + words[2].Text + " ADD " + Join(columns.Last(), 0, columns.Last().Count), !connection.SqlServer), connection);
            }
            if (Word(0) == "DELETE" && Word(1) != "FROM")
            {
                // Access takes "DELETE *" or a column list before FROM, and deletes whole rows.
                int from = words.FindIndex(t => t.Is("FROM"));
                if (from > 1) words.RemoveRange(1, from - 1);
            }
            return Rewrite(words, connection);
        }

        /// <summary>A parameter value as the engine stores it: Access keeps True as -1; dates as ISO text.</summary>
        public static object Value(object value, OleDbConnection connection)
        {
            if (value == null) return DBNull.Value;
            if (value is bool b) return b ? (connection.SqlServer ? 1 : -1) : 0;
            // Fractions of a second are dropped here; SQL Server's datetime keeps them in steps of
            // about three milliseconds.
            if (value is DateTime d) return d.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture);
            return value;
        }

        private static string Rewrite(List<Token> words, OleDbConnection connection)
        {
            bool ddl = words.Count > 1 && (words[0].Is("CREATE") || words[0].Is("ALTER")) && words[1].Is("TABLE");
            var sql = new StringBuilder();
            string limit = null;
            for (int i = 0; i < words.Count; i++)
            {
                Token token = words[i];
                Token previous = i > 0 ? words[i - 1] : null;
                Token next = i + 1 < words.Count ? words[i + 1] : null;
                string text = token.Text;
                sql.Append(token.Lead);
                if (token.Is("N") && next != null && next.Kind == Kind.Text && next.Lead.Length == 0) text = "";
                else if (token.Kind == Kind.Date) text = "'" + ParseDate(text.Trim('#')).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) + "'";
                else if (token.Kind == Kind.Text && DateText.IsMatch(text))
                    // Both engines read a date written as text into a date; SQLite keeps text, so it is kept in the one form.
                    text = "'" + ParseDate(text.Trim('\'')).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) + "'";
                else if (!connection.SqlServer && (token.Is("TRUE") || token.Is("FALSE"))) text = token.Is("TRUE") ? "-1" : "0";
                else if (token.Is("TOP") && next != null && next.Kind == Kind.Number && previous != null && (previous.Is("SELECT") || previous.Is("DISTINCT")))
                {
                    limit = next.Text;
                    i++;
                    continue;
                }
                else if (connection.SqlServer && (token.Is("dbo") || token.Text.Equals("[dbo]", StringComparison.OrdinalIgnoreCase)) && next != null && next.Text == ".")
                {
                    i++; // the catalog has one schema: dbo.X is X
                    continue;
                }
                else if (token.Is("sys") && next != null && next.Text == "." && i + 2 < words.Count)
                {
                    text = SystemView(words[i + 2].Text, connection);
                    i += 2;
                }
                else if (ddl && IsColumnType(words, i))
                {
                    string type = token.Text.ToUpperInvariant();
                    // COUNTER, AUTOINCREMENT and IDENTITY all become plain INTEGER, which SQLite
                    // fills by itself only when the column is the primary key; Access and SQL
                    // Server number such a column in any case.
                    if (type == "COUNTER" || type == "AUTOINCREMENT" || next != null && next.Is("IDENTITY")) text = "INTEGER";
                    if (next != null && next.Is("IDENTITY"))
                    {
                        i++;
                        // The seed and increment of IDENTITY(seed, increment) are skipped, so
                        // SQLite's own numbering adds one to the largest rowid; SQL Server starts
                        // at the seed and steps by the increment.
                        if (i + 1 < words.Count && words[i + 1].Text == "(") i = Matching(words, i + 1);
                    }
                    // Access keeps a Yes/No field as No until it is set; it is never Null.
                    if (type == "YESNO" || type == "LOGICAL" || type == "BIT") text += " NOT NULL DEFAULT 0";
                    if (TextTypes.Contains(type))
                    {
                        if (next != null && next.Text == "(")
                        {
                            // The length stays in the text, but SQLite does not enforce it; Access
                            // and SQL Server refuse text longer than the column.
                            int end = Matching(words, i + 1);
                            text = Join(words, i, end + 1).TrimStart();
                            i = end;
                        }
                        Token after = i + 1 < words.Count ? words[i + 1] : null;
                        if (after == null || !after.Is("COLLATE")) text += " COLLATE NOCASE";
                    }
                }
                sql.Append(text);
            }
            string statement = sql.ToString().Trim().TrimEnd(';');
            return limit == null ? statement : statement + " LIMIT " + limit;
        }

        /// <summary>A type word in a column definition: it follows the column name, which follows "(", "," or ADD/COLUMN.</summary>
        private static bool IsColumnType(List<Token> words, int i)
        {
            if (words[i].Kind != Kind.Word || i < 2) return false;
            if (Constraints.Contains(words[i].Text.ToUpperInvariant())) return false;
            Token name = words[i - 1], before = words[i - 2];
            if (name.Kind != Kind.Word && name.Kind != Kind.Bracket) return false;
            if (name.Kind == Kind.Word && Constraints.Contains(name.Text.ToUpperInvariant())) return false;
            return before.Text == "(" || before.Text == "," || before.Is("ADD") || before.Is("COLUMN");
        }

        /// <summary>The SQL Server catalog views that the program probes, read from what SQLite holds.</summary>
        private static string SystemView(string name, OleDbConnection connection)
        {
            switch (name.ToLowerInvariant())
            {
                case "objects":
                    // Only tables, views and triggers are listed, all in schema 1; SQL Server's
                    // sys.objects also lists keys, defaults, constraints and procedures.
                    return "(SELECT name, CASE type WHEN 'table' THEN 'U' WHEN 'view' THEN 'V' ELSE 'TR' END AS type, 1 AS schema_id FROM sqlite_master WHERE type IN ('table', 'view', 'trigger'))";
                case "schemas":
                    // This holds one schema only; SQL Server also has sys, guest and
                    // INFORMATION_SCHEMA, among others.
                    return "(SELECT 1 AS schema_id, 'dbo' AS name)";
                case "databases":
                    string[] catalogs = Directory.Exists(connection.ServerFolder) ? Directory.GetFiles(connection.ServerFolder, "*.mdf") : new string[0];
                    if (catalogs.Length == 0) return "(SELECT NULL AS database_id, NULL AS name WHERE 0)";
                    // Only the catalog files are listed, and an id follows the file's place in the
                    // listing; SQL Server's sys.databases also holds master, tempdb, model and
                    // msdb, and each database keeps its own id.
                    return "(" + string.Join(" UNION ALL ", catalogs.Select((f, i) => "SELECT " + (i + 5) + " AS database_id, '" + Path.GetFileNameWithoutExtension(f).Replace("'", "''") + "' AS name")) + ")";
            }
            throw new OleDbException("Invalid object name 'sys." + name + "'.");
        }

        /// <summary>
        /// SELECT * INTO target FROM source [WHERE ...]: a new table with the source's columns and the rows selected. In SQL
        /// Server mode either name may be [catalog].dbo.[table], and the catalog's file is attached for the statement.
        /// </summary>
        private static void SelectInto(OleDbConnection connection, List<Token> words, int into)
        {
            int from = words.FindIndex(into, t => t.Is("FROM"));
            if (Join(words, 1, into) != "*" || from < 0) throw new OleDbException("Only SELECT * INTO is supported here.");
            var attached = new List<string>();
            string Name(int start, int end)
            {
                if (end - start == 1) return "[" + Unquote(words[start].Text) + "]";
                string catalog = Unquote(words[start].Text), schema = "c" + attached.Count;
                string file = connection.CatalogFile(catalog);
                if (!connection.SqlServer || !File.Exists(file)) throw new OleDbException("Database '" + catalog + "' does not exist.");
                Execute(connection, "ATTACH DATABASE '" + file.Replace("'", "''") + "' AS " + schema);
                attached.Add(schema);
                return schema + ".[" + Unquote(words[end - 1].Text) + "]";
            }
            int sourceEnd = words.FindIndex(from, t => t.Is("WHERE"));
            if (sourceEnd < 0) sourceEnd = words.Count;
            try
            {
                string target = Name(into + 1, from), source = Name(from + 1, sourceEnd);
                string schemaOfSource = source.Contains(".") ? source.Substring(0, source.IndexOf('.')) + "." : "";
                string table = source.Substring(source.IndexOf('[') + 1).TrimEnd(']');
                string create = Convert.ToString(Scalar(connection, "SELECT sql FROM " + schemaOfSource + "sqlite_master WHERE type = 'table' AND name = '" + table.Replace("'", "''") + "' COLLATE NOCASE"));
                if (create.Length == 0) throw new OleDbException("Invalid object name '" + table + "'.");
                // The new table takes the source's whole definition, primary key and other
                // constraints included; SELECT INTO on Access and SQL Server gives the new table
                // no primary key or index.
                Execute(connection, "CREATE TABLE " + target + " " + create.Substring(create.IndexOf('(')));
                Execute(connection, "INSERT INTO " + target + " SELECT * FROM " + source + " " + Translate(Join(words, sourceEnd, words.Count), connection));
            }
            finally
            {
                foreach (string schema in attached) Execute(connection, "DETACH DATABASE " + schema);
            }
        }

        /// <summary>SQLite changes no column type, so the table is built anew with the column's new type and its rows copied.</summary>
        private static void AlterColumn(OleDbConnection connection, string table, string column, string type)
        {
            Rebuild(connection, table, columns =>
            {
                List<Token> definition = columns.FirstOrDefault(c => string.Equals(Unquote(c[0].Text), column, StringComparison.OrdinalIgnoreCase));
                if (definition == null) throw new OleDbException("Invalid field definition '" + column + "' in definition of index or relationship.");
                int constraint = definition.FindIndex(1, t => Constraints.Contains(t.Text.ToUpperInvariant()) && !t.Is("COLLATE"));
                string rest = constraint < 0 ? "" : Join(definition, constraint, definition.Count);
                return string.Join(", ", columns.Select(c => c == definition ? c[0].Text + " " + type + " " + rest : Join(c, 0, c.Count)));
            });
        }

        /// <summary>SQLite adds no constraint to a table, so the table is built anew with the primary key; a table has one at most.</summary>
        private static void AddPrimaryKey(OleDbConnection connection, string table, string constraint)
        {
            Rebuild(connection, table, columns =>
            {
                if (columns.Any(c => c.Any(t => t.Is("PRIMARY")))) throw new OleDbException("Table '" + table + "' already has a primary key defined on it.");
                return string.Join(", ", columns.Select(c => Join(c, 0, c.Count))) + ", " + constraint;
            });
        }

        /// <summary>Builds the table anew from its column definitions as changed, copies its rows and remakes its indexes.</summary>
        private static void Rebuild(OleDbConnection connection, string table, Func<List<List<Token>>, string> change)
        {
            string create = Convert.ToString(Scalar(connection, "SELECT sql FROM sqlite_master WHERE type = 'table' AND name = '" + table.Replace("'", "''") + "' COLLATE NOCASE"));
            if (create.Length == 0) throw new OleDbException("Cannot find table or constraint.");
            List<Token> words = Lex(create, false);
            int open = words.FindIndex(t => t.Text == "(");
            string changed = change(SplitTopLevel(words.GetRange(open + 1, Matching(words, open) - open - 1)));
            string newTable = Unquote(table) + "_altered";
            string[] indexes = Rows(connection, "SELECT sql FROM sqlite_master WHERE type = 'index' AND sql IS NOT NULL AND tbl_name = '" + table.Replace("'", "''") + "' COLLATE NOCASE");
            Execute(connection, Rewrite(Lex("CREATE TABLE [" + newTable + "] (" + changed + ")", !connection.SqlServer), connection));
            Execute(connection, "INSERT INTO [" + newTable + "] SELECT * FROM [" + Unquote(table) + "]");
            Execute(connection, "DROP TABLE [" + Unquote(table) + "]");
            Execute(connection, "ALTER TABLE [" + newTable + "] RENAME TO [" + Unquote(table) + "]");
            foreach (string index in indexes) Execute(connection, index);
        }

        private static void Execute(OleDbConnection connection, string sql)
        {
            using (var command = new SqliteCommand(sql, connection.Inner)) command.ExecuteNonQuery();
        }

        private static object Scalar(OleDbConnection connection, string sql)
        {
            using (var command = new SqliteCommand(sql, connection.Inner)) return command.ExecuteScalar();
        }

        private static string[] Rows(OleDbConnection connection, string sql)
        {
            var rows = new List<string>();
            using (var command = new SqliteCommand(sql, connection.Inner))
            using (var reader = command.ExecuteReader())
                while (reader.Read()) rows.Add(reader.GetString(0));
            return rows.ToArray();
        }

        private static DateTime ParseDate(string text)
        {
            string[] formats = { "M/d/yyyy H:m:s", "M/d/yyyy h:m:s tt", "M/d/yyyy H:m", "M/d/yyyy h:m tt", "M/d/yyyy", "yyyy-M-d H:m:s", "yyyy-M-d H:m:s.FFFFFFF", "yyyy-M-dTH:m:s", "yyyy-M-dTH:m:s.FFFFFFF", "yyyy-M-d" };
            return DateTime.ParseExact(text.Trim(), formats, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces);
        }

        private static List<Token> Lex(string sql, bool access)
        {
            var tokens = new List<Token>();
            int i = 0;
            while (i < sql.Length)
            {
                char c = sql[i];
                int start = i;
                Kind kind;
                if (char.IsWhiteSpace(c)) { i++; continue; }
                if (c == '\'')
                {
                    i++;
                    while (i < sql.Length && !(sql[i] == '\'' && (i + 1 >= sql.Length || sql[i + 1] != '\''))) i += sql[i] == '\'' ? 2 : 1;
                    i++;
                    kind = Kind.Text;
                }
                else if (c == '[') { i = sql.IndexOf(']', i) + 1; if (i == 0) i = sql.Length; kind = Kind.Bracket; }
                else if (c == '#' && access) { i = sql.IndexOf('#', i + 1) + 1; if (i == 0) i = sql.Length; kind = Kind.Date; }
                else if (char.IsLetter(c) || c == '_' || c == '@' || c == '$') { while (i < sql.Length && (char.IsLetterOrDigit(sql[i]) || sql[i] == '_' || sql[i] == '@' || sql[i] == '$')) i++; kind = Kind.Word; }
                else if (char.IsDigit(c)) { while (i < sql.Length && (char.IsDigit(sql[i]) || sql[i] == '.')) i++; kind = Kind.Number; }
                else { i += i + 1 < sql.Length && new[] { "<>", "<=", ">=", "!=", "||" }.Contains(sql.Substring(i, 2)) ? 2 : 1; kind = Kind.Symbol; }
                int lead = start;
                while (lead > 0 && char.IsWhiteSpace(sql[lead - 1])) lead--;
                tokens.Add(new Token(kind, sql.Substring(start, Math.Min(i, sql.Length) - start), sql.Substring(lead, start - lead)));
            }
            return tokens;
        }

        private static int Matching(List<Token> words, int open)
        {
            int depth = 0;
            for (int i = open; i < words.Count; i++)
            {
                if (words[i].Text == "(") depth++;
                else if (words[i].Text == ")" && --depth == 0) return i;
            }
            throw new OleDbException("Syntax error: missing ')'.");
        }

        private static List<List<Token>> SplitTopLevel(List<Token> words)
        {
            var parts = new List<List<Token>> { new List<Token>() };
            int depth = 0;
            foreach (Token token in words)
            {
                if (token.Text == "(") depth++;
                else if (token.Text == ")") depth--;
                if (token.Text == "," && depth == 0) parts.Add(new List<Token>());
                else parts.Last().Add(token);
            }
            return parts;
        }

        private static string Join(List<Token> words, int from, int to) => string.Concat(words.Skip(from).Take(to - from).Select(t => t.Lead + t.Text)).Trim();

        private static string Unquote(string name) => name.Trim('[', ']', '"');
    }
}
