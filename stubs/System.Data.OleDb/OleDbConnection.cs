// Stand-in for the Access engine behind System.Data.OleDb, which Mono lacks. An OleDbConnection
// opens the SQLite file that its connection string's Data Source names (an .accdb/.mdb path) and
// hands every command on to Mono.Data.Sqlite, after AccessSql has turned the Access SQL into SQLite's.
// A connection to a spreadsheet (Extended Properties=Excel …) reads the workbook instead (Excel.cs).
using System.Collections.Generic;
using System.Data.Common;
using System.IO;
using System.Linq;
using Mono.Data.Sqlite;

namespace System.Data.OleDb
{
    public sealed class OleDbConnection : DbConnection, ICloneable
    {
        private string connectionString = "";
        private SqliteConnection inner;

        public OleDbConnection() { }

        public OleDbConnection(string connectionString)
        {
            ConnectionString = connectionString;
        }

        public override string ConnectionString
        {
            get { return connectionString; }
            // Any text is stored unchecked, even while open; System.Data.OleDb parses it on
            // assignment, throws ArgumentException for a malformed string and refuses a change
            // while the connection is open.
            set { connectionString = value ?? ""; }
        }

        /// <summary>The value of one key of the connection string ("" when absent).</summary>
        internal string Setting(string key)
        {
            // Splitting on every ; cuts a quoted value that contains one, which the
            // System.Data.OleDb parser keeps whole.
            foreach (string part in connectionString.Split(';'))
            {
                int eq = part.IndexOf('=');
                if (eq > 0 && string.Equals(part.Substring(0, eq).Trim(), key, StringComparison.OrdinalIgnoreCase))
                    return part.Substring(eq + 1).Trim().Trim('"');
            }
            return "";
        }

        public override string DataSource { get { return Setting("Data Source"); } }
        public override string Database { get { return Path.GetFileNameWithoutExtension(LocalPath(DataSource)); } }
        /// <summary>
        /// A closed connection gives an empty string here, where System.Data.OleDb throws
        /// InvalidOperationException.
        /// </summary>
        public override string ServerVersion { get { return inner == null ? "" : inner.ServerVersion; } }
        /// <summary>
        /// Always 15 here, whatever Connect Timeout the string names; 15 is also the
        /// System.Data.OleDb default when none is named.
        /// </summary>
        public override int ConnectionTimeout { get { return 15; } }

        public override ConnectionState State
        {
            get { return inner == null ? ConnectionState.Closed : inner.State; }
        }

        internal SqliteConnection Inner
        {
            get
            {
                if (inner == null || inner.State != ConnectionState.Open)
                    throw new InvalidOperationException("ExecuteReader requires an open and available Connection. The connection's current state is closed.");
                return inner;
            }
        }

        /// <summary>A Windows path (backslashes) as a path of this machine.</summary>
        internal static string LocalPath(string path)
        {
            return (path ?? "").Replace('\\', Path.DirectorySeparatorChar);
        }

        public override void Open()
        {
            if (State == ConnectionState.Open)
                throw new InvalidOperationException("The connection was not closed. The connection's current state is open.");
            string file = LocalPath(DataSource);
            if (file.Length == 0 || !File.Exists(file))
                throw new OleDbException("Could not find file '" + DataSource + "'.", -2147467259);
            AccessSql.RegisterFunctions();
            if (Excel.IsExcel(this))
            {
                inner = Excel.Open(file, !string.Equals(Setting("HDR"), "NO", StringComparison.OrdinalIgnoreCase));
                ReadDateColumns();
                return;
            }
            var builder = new SqliteConnectionStringBuilder();
            builder.DataSource = file;
            builder.FailIfMissing = true;
            builder.DateTimeFormat = SQLiteDateFormats.ISO8601;
            AccessSql.RegisterFunctions();
            inner = new SqliteConnection(builder.ConnectionString);
            inner.Open();
            ReadDateColumns();
        }

        /// <summary>The names of the date columns of the database's tables (case aside).</summary>
        internal HashSet<string> DateColumns = new HashSet<string>(StringComparer.OrdinalIgnoreCase);

        /// <summary>Notes the date columns of every table, and gives each table that has some the temporary
        /// triggers that store a date written as text as ISO text: an Access date field takes text in the
        /// current culture's format (as the program writes Now.ToShortDateString), and refuses text that is no date.</summary>
        internal void ReadDateColumns()
        {
            var dates = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            var triggers = new System.Text.StringBuilder();
            var tables = new List<string>();
            using (var cmd = new SqliteCommand("SELECT name FROM sqlite_master WHERE type = 'table' AND name NOT LIKE 'sqlite_%'", inner))
            using (var reader = cmd.ExecuteReader())
                while (reader.Read()) tables.Add(reader.GetString(0));
            foreach (string table in tables)
            {
                var columns = new List<string>();
                using (var cmd = new SqliteCommand("PRAGMA table_info(" + Quote(table) + ")", inner))
                using (var reader = cmd.ExecuteReader())
                    while (reader.Read())
                        if (AccessSql.OleDbTypeOf(reader.GetString(2)) == OleDbType.Date) columns.Add(reader.GetString(1));
                if (columns.Count == 0) continue;
                dates.UnionWith(columns);
                string refused = "", changed = "", set = "", names = "";
                foreach (string column in columns)
                {
                    string c = Quote(column);
                    refused += (refused.Length > 0 ? " OR " : "") + "(NEW." + c + " IS NOT NULL AND access_date(NEW." + c + ") IS NULL)";
                    changed += (changed.Length > 0 ? " OR " : "") + c + " IS NOT access_date(" + c + ")";
                    set += (set.Length > 0 ? ", " : "") + c + " = access_date(" + c + ")";
                    names += (names.Length > 0 ? ", " : "") + c;
                }
                string body = " ON main." + Quote(table) + " BEGIN SELECT RAISE(ABORT, '" + AccessSql.TypeMismatch + "') WHERE " + refused
                    + "; UPDATE " + Quote(table) + " SET " + set + " WHERE rowid = NEW.rowid AND (" + changed + "); END;";
                foreach (string when in new[] { "INSERT", "UPDATE OF " + names })
                {
                    string trigger = Quote("access_dates_" + when.Substring(0, 6) + "_" + table);
                    triggers.Append("DROP TRIGGER IF EXISTS temp.").Append(trigger).Append("; CREATE TEMP TRIGGER ").Append(trigger)
                            .Append(" AFTER ").Append(when).Append(body);
                }
            }
            if (triggers.Length > 0)
                using (var cmd = new SqliteCommand(triggers.ToString(), inner))
                    cmd.ExecuteNonQuery();
            DateColumns = dates;
            ReadAccentedNames(tables);
        }

        /// <summary>The spelling in the database of each table and column name with letters beyond ASCII,
        /// by its upper case: Access matches names whatever their case (CONTRASEÑA is Contraseña), SQLite
        /// only for ASCII letters.</summary>
        private Dictionary<string, string> accented = new Dictionary<string, string>();

        private void ReadAccentedNames(List<string> tables)
        {
            var names = new Dictionary<string, string>();
            foreach (string table in tables)
            {
                names[table.ToUpperInvariant()] = table;
                using (var cmd = new SqliteCommand("PRAGMA table_info(" + Quote(table) + ")", inner))
                using (var reader = cmd.ExecuteReader())
                    while (reader.Read()) names[reader.GetString(1).ToUpperInvariant()] = reader.GetString(1);
            }
            accented = new Dictionary<string, string>();
            foreach (var name in names)
                if (name.Value.Any(c => c > 127)) accented[name.Key] = name.Value;
        }

        /// <summary>The command text with each name that has letters beyond ASCII spelt as the database spells it.</summary>
        internal string SpellNames(string text)
        {
            if (accented.Count == 0 || !text.Any(c => c > 127)) return text;
            return System.Text.RegularExpressions.Regex.Replace(text, @"'[^']*'|[\w]+", m =>
            {
                string spelt;
                return m.Value[0] != '\'' && accented.TryGetValue(m.Value.ToUpperInvariant(), out spelt) ? spelt : m.Value;
            });
        }

        private static string Quote(string name)
        {
            return "\"" + name.Replace("\"", "\"\"") + "\"";
        }

        public override void Close()
        {
            if (inner != null)
            {
                inner.Close();
                inner.Dispose();
                inner = null;
            }
        }

        public override void ChangeDatabase(string databaseName)
        {
            throw new NotSupportedException();
        }

        public new OleDbTransaction BeginTransaction()
        {
            return new OleDbTransaction(this, Inner.BeginTransaction());
        }

        /// <summary>
        /// The isolation level is ignored here; System.Data.OleDb passes it on to the provider.
        /// </summary>
        public new OleDbTransaction BeginTransaction(IsolationLevel isolationLevel)
        {
            return new OleDbTransaction(this, Inner.BeginTransaction());
        }

        protected override DbTransaction BeginDbTransaction(IsolationLevel isolationLevel)
        {
            return BeginTransaction(isolationLevel);
        }

        public new OleDbCommand CreateCommand()
        {
            return new OleDbCommand("", this);
        }

        protected override DbCommand CreateDbCommand()
        {
            return CreateCommand();
        }

        public object Clone()
        {
            return new OleDbConnection(connectionString);
        }

        /// <summary>The schema rows OleDb gives for tables (TABLE_NAME, TABLE_TYPE);
        /// restrictions follow OleDb's order: catalog, schema, table name, table type.</summary>
        public DataTable GetOleDbSchemaTable(Guid schema, object[] restrictions)
        {
            // The schema Guid is never read, so every Guid gives this table list;
            // System.Data.OleDb returns a different rowset for each Guid, and its Tables rowset
            // also has TABLE_GUID, DESCRIPTION, TABLE_PROPID, DATE_CREATED and DATE_MODIFIED.
            string tableRestriction = Restriction(restrictions, 2);
            string fourth = Restriction(restrictions, 3);
            var result = new DataTable("Schema");
            result.Columns.Add("TABLE_CATALOG", typeof(string));
            result.Columns.Add("TABLE_SCHEMA", typeof(string));
            result.Columns.Add("TABLE_NAME", typeof(string));
            var tables = new List<string[]>();
            using (var cmd = new SqliteCommand("SELECT name, type FROM sqlite_master WHERE type IN ('table','view') AND name NOT LIKE 'sqlite_%' ORDER BY name", Inner))
            using (var reader = cmd.ExecuteReader())
            {
                while (reader.Read())
                    tables.Add(new[] { reader.GetString(0), reader.GetString(1) == "view" ? "VIEW" : "TABLE" });
            }
            result.Columns.Add("TABLE_TYPE", typeof(string));
            foreach (string[] table in tables)
            {
                if (tableRestriction != null && !string.Equals(table[0], tableRestriction, StringComparison.OrdinalIgnoreCase))
                    continue;
                if (fourth != null && !string.Equals(table[1], fourth, StringComparison.OrdinalIgnoreCase))
                    continue;
                result.Rows.Add(null, null, table[0], table[1]);
            }
            return result;
        }

        /// <summary>DataSourceInformation, which the command builder reads: parameters are positional (?), not named.</summary>
        public override DataTable GetSchema(string collectionName)
        {
            if (!string.Equals(collectionName, DbMetaDataCollectionNames.DataSourceInformation, StringComparison.OrdinalIgnoreCase))
                return base.GetSchema(collectionName);
            // Only the three parameter columns are filled here; the System.Data.OleDb collection
            // has many more, such as DataSourceProductName.
            var result = new DataTable(collectionName);
            result.Columns.Add(DbMetaDataColumnNames.ParameterMarkerFormat, typeof(string));
            result.Columns.Add(DbMetaDataColumnNames.ParameterNamePattern, typeof(string));
            result.Columns.Add(DbMetaDataColumnNames.ParameterNameMaxLength, typeof(int));
            result.Rows.Add("?", "", 0);
            return result;
        }

        private static string Restriction(object[] restrictions, int index)
        {
            if (restrictions == null || restrictions.Length <= index || restrictions[index] == null || restrictions[index] is DBNull)
                return null;
            return Convert.ToString(restrictions[index]);
        }

        protected override void Dispose(bool disposing)
        {
            if (disposing)
                Close();
            base.Dispose(disposing);
        }
    }

    public sealed class OleDbTransaction : DbTransaction
    {
        private readonly OleDbConnection connection;
        internal readonly SqliteTransaction Inner;

        internal OleDbTransaction(OleDbConnection connection, SqliteTransaction inner)
        {
            this.connection = connection;
            Inner = inner;
        }

        public new OleDbConnection Connection { get { return connection; } }
        protected override DbConnection DbConnection { get { return connection; } }
        public override IsolationLevel IsolationLevel { get { return Inner.IsolationLevel; } }
        public override void Commit() { Inner.Commit(); }
        public override void Rollback() { Inner.Rollback(); }
    }

    public static class OleDbSchemaGuid
    {
        /// <summary>
        /// Only the Tables rowset is declared here, of the many that the OleDbSchemaGuid of
        /// System.Data.OleDb lists.
        /// </summary>
        public static readonly Guid Tables = new Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d");
    }

    [Serializable]
    public sealed class OleDbException : DbException
    {
        /// <summary>
        /// System.Data.OleDb gives OleDbException no public constructor and fills its Errors
        /// collection, which this stub lacks.
        /// </summary>
        public OleDbException(string message, int errorCode) : base(message, errorCode) { }
        internal OleDbException(string message, int errorCode, Exception inner) : base(message, inner) { HResult = errorCode; }
    }
}
