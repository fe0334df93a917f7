// Stand-in for System.Data.OleDb (the Access engine is not to be had under Mono): placeholder, filled in by the stand-in's own work.
namespace System.Data.OleDb
{
    public sealed class OleDbConnection : System.Data.Common.DbConnection
    {
        public OleDbConnection() { }
        public OleDbConnection(string connectionString) { ConnectionString = connectionString; }
        public override string ConnectionString { get; set; }
        public override string Database { get { return ""; } }
        public override string DataSource { get { return ""; } }
        public override string ServerVersion { get { return ""; } }
        public override ConnectionState State { get { return ConnectionState.Closed; } }
        public override void ChangeDatabase(string databaseName) { }
        public override void Close() { }
        public override void Open() { throw new InvalidOperationException("not yet"); }
        protected override System.Data.Common.DbTransaction BeginDbTransaction(IsolationLevel isolationLevel) { throw new NotSupportedException(); }
        protected override System.Data.Common.DbCommand CreateDbCommand() { throw new NotSupportedException(); }
    }
}
