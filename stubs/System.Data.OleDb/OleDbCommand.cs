// Stand-in for the Access engine behind System.Data.OleDb (see OleDbConnection.cs): a command runs
// its Access SQL on SQLite. Parameters are positional, as in OleDb: each ? or @name in the text takes
// the next parameter of the collection.
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.Common;
using System.Text.RegularExpressions;
using Mono.Data.Sqlite;

namespace System.Data.OleDb
{
    public sealed class OleDbCommand : DbCommand, ICloneable
    {
        private OleDbConnection connection;
        private OleDbTransaction transaction;
        private readonly OleDbParameterCollection parameters = new OleDbParameterCollection();
        private string commandText = "";

        public OleDbCommand() { }
        public OleDbCommand(string cmdText) { CommandText = cmdText; }
        public OleDbCommand(string cmdText, OleDbConnection connection) { CommandText = cmdText; this.connection = connection; }
        public OleDbCommand(string cmdText, OleDbConnection connection, OleDbTransaction transaction)
        {
            CommandText = cmdText;
            this.connection = connection;
            this.transaction = transaction;
        }

        public override string CommandText { get { return commandText; } set { commandText = value ?? ""; } }
        /// <summary>
        /// CommandTimeout starts at 0, takes any value and is never read here; in System.Data.OleDb
        /// it starts at 30 and a negative value throws ArgumentException.
        /// </summary>
        public override int CommandTimeout { get; set; }
        public override CommandType CommandType { get; set; } = CommandType.Text;
        public override bool DesignTimeVisible { get; set; }
        public override UpdateRowSource UpdatedRowSource { get; set; } = UpdateRowSource.Both;

        public new OleDbConnection Connection { get { return connection; } set { connection = value; } }
        protected override DbConnection DbConnection { get { return connection; } set { connection = (OleDbConnection)value; } }

        public new OleDbTransaction Transaction { get { return transaction; } set { transaction = value; } }
        protected override DbTransaction DbTransaction { get { return transaction; } set { transaction = (OleDbTransaction)value; } }

        public new OleDbParameterCollection Parameters { get { return parameters; } }
        protected override DbParameterCollection DbParameterCollection { get { return parameters; } }

        public new OleDbParameter CreateParameter() { return new OleDbParameter(); }
        protected override DbParameter CreateDbParameter() { return CreateParameter(); }

        /// <summary>
        /// Cancel and Prepare do nothing in this stub; in System.Data.OleDb, Cancel asks the
        /// provider to stop a running command, and Prepare prepares the statement and throws
        /// InvalidOperationException when the connection is not open.
        /// </summary>
        public override void Cancel() { }
        public override void Prepare() { }

        public object Clone()
        {
            // Only the text, connection, transaction, command type and parameters are copied; the
            // Clone of System.Data.OleDb also copies CommandTimeout, DesignTimeVisible and
            // UpdatedRowSource.
            var copy = new OleDbCommand(commandText, connection, transaction);
            copy.CommandType = CommandType;
            foreach (OleDbParameter p in parameters)
                copy.Parameters.Add(p.Clone());
            return copy;
        }

        /// <summary>The SQLite commands (one per statement) for this command's text and parameters.</summary>
        private List<SqliteCommand> Build()
        {
            if (connection == null)
                throw new InvalidOperationException("ExecuteReader: Connection property has not been initialized.");
            var sqlite = connection.Inner;
            string text = CommandType == CommandType.TableDirect ? "SELECT * FROM [" + commandText + "]" : commandText;
            int parameterIndex = 0;
            var commands = new List<SqliteCommand>();
            foreach (string statement in AccessSql.Translate(connection.SpellNames(text), connection.DateColumns))
            {
                int count;
                string sql = AccessSql.NumberPlaceholders(statement, parameterIndex, out count);
                var cmd = new SqliteCommand(sql, sqlite);
                // No check is made that the command carries the connection's pending transaction;
                // System.Data.OleDb throws InvalidOperationException when Transaction is unset
                // while its connection has a pending local transaction.
                if (transaction != null)
                    cmd.Transaction = transaction.Inner;
                for (int i = parameterIndex; i < parameterIndex + count; i++)
                {
                    // A placeholder with no parameter left gets NULL here; Access instead fails
                    // the command with an OleDbException saying no value was given for one or more
                    // required parameters.
                    object value = i < parameters.Count ? AccessSql.ToSqliteValue(parameters[i].Value) : DBNull.Value;
                    cmd.Parameters.Add(new SqliteParameter("@p" + i, value));
                }
                parameterIndex += count;
                commands.Add(cmd);
            }
            return commands;
        }

        /// <summary>The OleDbException for a SQLite error, with the error code Access gives: a refused date
        /// (type mismatch), a broken constraint (E_FAIL, as for a duplicate key) or an error in the command.</summary>
        internal static OleDbException Wrap(SqliteException ex)
        {
            int code = ex.Message.Contains(AccessSql.TypeMismatch) ? -2147217913
                : ex.ErrorCode == SQLiteErrorCode.Constraint ? -2147467259 : -2147217900;
            return new OleDbException(ex.Message, code, ex);
        }

        /// <summary>Runs one statement that returns no rows; after a CREATE, ALTER or DROP the connection reads its date columns again.</summary>
        private int Execute(SqliteCommand cmd)
        {
            using (cmd)
            {
                try
                {
                    int count = cmd.ExecuteNonQuery();
                    if (Regex.IsMatch(cmd.CommandText, @"^\s*(CREATE|ALTER|DROP)\b", RegexOptions.IgnoreCase))
                        connection.ReadDateColumns();
                    return count;
                }
                catch (SqliteException ex) { throw Wrap(ex); }
            }
        }

        public override int ExecuteNonQuery()
        {
            int total = 0;
            foreach (SqliteCommand cmd in Build())
                total += Execute(cmd);
            return total;
        }

        public override object ExecuteScalar()
        {
            using (var reader = ExecuteReader())
            {
                return reader.Read() && reader.FieldCount > 0 ? reader.GetValue(0) : null;
            }
        }

        public new OleDbDataReader ExecuteReader()
        {
            return ExecuteReader(CommandBehavior.Default);
        }

        public new OleDbDataReader ExecuteReader(CommandBehavior behavior)
        {
            List<SqliteCommand> commands = Build();
            for (int i = 0; i < commands.Count - 1; i++)
                Execute(commands[i]);
            SqliteCommand last = commands[commands.Count - 1];
            try
            {
                return new OleDbDataReader(last.ExecuteReader(behavior & ~CommandBehavior.CloseConnection), behavior, connection, last);
            }
            catch (SqliteException ex)
            {
                last.Dispose();
                throw Wrap(ex);
            }
        }

        protected override DbDataReader ExecuteDbDataReader(CommandBehavior behavior)
        {
            return ExecuteReader(behavior);
        }
    }

    public sealed class OleDbParameter : DbParameter, ICloneable
    {
        private OleDbType oleDbType = OleDbType.VarWChar;
        private object value;

        public OleDbParameter() { }
        public OleDbParameter(string name, object value) { ParameterName = name; Value = value; }
        public OleDbParameter(string name, OleDbType dataType) { ParameterName = name; oleDbType = dataType; }
        public OleDbParameter(string name, OleDbType dataType, int size) { ParameterName = name; oleDbType = dataType; Size = size; }

        /// <summary>
        /// OleDbType and DbType are kept apart here, and neither follows Value; in
        /// System.Data.OleDb, setting one sets the other, and a type never set is inferred from
        /// Value.
        /// </summary>
        public OleDbType OleDbType { get { return oleDbType; } set { oleDbType = value; } }
        public override DbType DbType { get; set; } = DbType.String;
        public override ParameterDirection Direction { get; set; } = ParameterDirection.Input;
        public override bool IsNullable { get; set; }
        public override string ParameterName { get; set; } = "";
        public override int Size { get; set; }
        public override string SourceColumn { get; set; } = "";
        public override bool SourceColumnNullMapping { get; set; }
        public override DataRowVersion SourceVersion { get; set; } = DataRowVersion.Current;
        public override object Value { get { return value; } set { this.value = value; } }
        public override void ResetDbType() { DbType = DbType.String; }

        public OleDbParameter Clone()
        {
            var p = (OleDbParameter)MemberwiseClone();
            return p;
        }

        object ICloneable.Clone() { return Clone(); }
    }

    public sealed class OleDbParameterCollection : DbParameterCollection
    {
        private readonly List<OleDbParameter> items = new List<OleDbParameter>();

        public new OleDbParameter this[int index] { get { return items[index]; } set { items[index] = value; } }
        /// <summary>
        /// A name not in the collection makes IndexOf give -1, so List throws
        /// ArgumentOutOfRangeException; System.Data.OleDb throws IndexOutOfRangeException instead.
        /// </summary>
        public new OleDbParameter this[string name] { get { return items[IndexOf(name)]; } set { items[IndexOf(name)] = value; } }

        public OleDbParameter Add(OleDbParameter value) { items.Add(value); return value; }
        public override int Add(object value) { items.Add((OleDbParameter)value); return items.Count - 1; }
        public OleDbParameter Add(string name, OleDbType dataType) { return Add(new OleDbParameter(name, dataType)); }
        public OleDbParameter Add(string name, OleDbType dataType, int size) { return Add(new OleDbParameter(name, dataType, size)); }
        public OleDbParameter AddWithValue(string name, object value) { return Add(new OleDbParameter(name, value)); }

        public override void AddRange(Array values) { foreach (object v in values) Add(v); }
        public override void Clear() { items.Clear(); }
        public override bool Contains(object value) { return items.Contains(value as OleDbParameter); }
        public override bool Contains(string value) { return IndexOf(value) >= 0; }
        public override void CopyTo(Array array, int index) { ((ICollection)items).CopyTo(array, index); }
        public override int Count { get { return items.Count; } }
        public override IEnumerator GetEnumerator() { return items.GetEnumerator(); }
        public override int IndexOf(object value) { return items.IndexOf(value as OleDbParameter); }
        public override int IndexOf(string parameterName) { return items.FindIndex(p => string.Equals(p.ParameterName, parameterName, StringComparison.OrdinalIgnoreCase)); }
        public override void Insert(int index, object value) { items.Insert(index, (OleDbParameter)value); }
        public override bool IsFixedSize { get { return false; } }
        public override bool IsReadOnly { get { return false; } }
        public override bool IsSynchronized { get { return false; } }
        public override void Remove(object value) { items.Remove((OleDbParameter)value); }
        public override void RemoveAt(int index) { items.RemoveAt(index); }
        public override void RemoveAt(string parameterName) { items.RemoveAt(IndexOf(parameterName)); }
        public override object SyncRoot { get { return items; } }
        protected override DbParameter GetParameter(int index) { return items[index]; }
        protected override DbParameter GetParameter(string parameterName) { return items[IndexOf(parameterName)]; }
        protected override void SetParameter(int index, DbParameter value) { items[index] = (OleDbParameter)value; }
        protected override void SetParameter(string parameterName, DbParameter value) { items[IndexOf(parameterName)] = (OleDbParameter)value; }
    }

    public enum OleDbType
    {
        Empty = 0, SmallInt = 2, Integer = 3, Single = 4, Double = 5, Currency = 6, Date = 7, BSTR = 8,
        IDispatch = 9, Error = 10, Boolean = 11, Variant = 12, IUnknown = 13, Decimal = 14, TinyInt = 16,
        UnsignedTinyInt = 17, UnsignedSmallInt = 18, UnsignedInt = 19, BigInt = 20, UnsignedBigInt = 21,
        Filetime = 64, Guid = 72, Binary = 128, Char = 129, WChar = 130, Numeric = 131, DBDate = 133,
        DBTime = 134, DBTimeStamp = 135, PropVariant = 138, VarNumeric = 139, VarChar = 200,
        LongVarChar = 201, VarWChar = 202, LongVarWChar = 203, VarBinary = 204, LongVarBinary = 205
    }
}
