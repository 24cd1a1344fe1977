// Stand-in for System.Data.OleDb (Mono has none; Jet is a Windows DLL): the OleDb types PTCalc's C# code uses, thin over JetSql, which runs the Jet SQL on a SQLite file.
namespace System.Data.OleDb
{
    internal sealed class OleDbConnection : JetSql.JetConnection
    {
        public OleDbConnection(string connectionString) : base(connectionString) { }

        public OleDbTransaction BeginTransaction()
        {
            return new OleDbTransaction(this);
        }
    }

    internal sealed class OleDbTransaction : JetSql.JetTransaction
    {
        internal OleDbTransaction(OleDbConnection connection) : base(connection) { }
    }

    internal sealed class OleDbCommand : JetSql.JetCommand
    {
        public OleDbCommand(string cmdText, OleDbConnection connection) : base(cmdText, connection) { }

        public OleDbDataReader ExecuteReader()
        {
            return new OleDbDataReader(this);
        }
    }

    internal sealed class OleDbDataReader : JetSql.JetDataReader
    {
        internal OleDbDataReader(OleDbCommand command) : base(command) { }
    }

    internal sealed class OleDbDataAdapter : JetSql.JetDataAdapter
    {
        public OleDbDataAdapter(string selectCommandText, OleDbConnection selectConnection) : base(selectCommandText, selectConnection) { }
    }
}
