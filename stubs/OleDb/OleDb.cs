// Stand-in for Microsoft Jet through System.Data.OleDb (not the real provider): only the members
// that BankDB.cs calls. The connection string's Data Source names a SQLite file, and the SQL with
// its positional ? parameters is handed to SQLite (Microsoft.Data.Sqlite).
using System.Collections.Generic;
using System.Data.Common;
using System.Text.RegularExpressions;
using Microsoft.Data.Sqlite;

namespace System.Data.OleDb
{
    public class OleDbConnection : IDisposable
    {
        internal readonly SqliteConnection Inner;

        public OleDbConnection(string connectionString)
        {
            var options = new DbConnectionStringBuilder { ConnectionString = connectionString };
            // Like Jet, a missing database file is an error, not a new empty database.
            Inner = new SqliteConnection(new SqliteConnectionStringBuilder
            {
                DataSource = IO.Path.GetFullPath((string)options["Data Source"]),
                Mode = SqliteOpenMode.ReadWrite
            }.ToString());
        }

        public void Open() => Inner.Open();
        public void Close() => Inner.Close();
        public void Dispose() => Close();
    }

    public class OleDbParameterCollection
    {
        // OleDb binds by position: the names are kept by the caller only.
        internal readonly List<object> Values = new List<object>();
        public void AddWithValue(string parameterName, object value) => Values.Add(value);
    }

    public class OleDbCommand
    {
        readonly string commandText;
        readonly OleDbConnection connection;
        public OleDbParameterCollection Parameters { get; } = new OleDbParameterCollection();

        public OleDbCommand(string cmdText, OleDbConnection connection)
        {
            commandText = cmdText;
            this.connection = connection;
        }

        public OleDbDataReader ExecuteReader()
        {
            SqliteCommand cmd = connection.Inner.CreateCommand();
            // Each ? outside quotes becomes ?1, ?2, ... in the order of the parameters.
            int position = 0;
            cmd.CommandText = Regex.Replace(commandText, @"'[^']*'|\?", m => m.Value == "?" ? "?" + ++position : m.Value);
            for (int i = 0; i < Parameters.Values.Count; i++)
                cmd.Parameters.Add(new SqliteParameter { ParameterName = "?" + (i + 1), Value = Parameters.Values[i] });
            return new OleDbDataReader(cmd.ExecuteReader());
        }
    }

    public class OleDbDataReader : IDisposable
    {
        readonly SqliteDataReader inner;
        internal OleDbDataReader(SqliteDataReader inner) => this.inner = inner;
        public bool Read() => inner.Read();
        public object this[string name] => inner[name];
        public void Close() => inner.Close();
        public void Dispose() => Close();
    }
}
