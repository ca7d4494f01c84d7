// STAND-IN for the Microsoft Jet database engine with its OLE DB provider (System.Data.OleDb) and
// ADO (the ADODB COM library), neither of which exists under Mono. It hands the work to SQLite
// through Mono.Data.Sqlite: the Jet connection string's Data Source names the SQLite database
// file, the Access SQL of the callers runs as it is, and UCASE works as Access's does. Only the
// members that SolviNo calls are here.
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Microsoft.VisualBasic.CompilerServices;
using Mono.Data.Sqlite;

namespace JetOleDb
{
    /// <summary>Opens the SQLite file that a Jet connection string names.</summary>
    static class Jet
    {
        static Jet()
        {
            SqliteFunction.RegisterFunction(typeof(UCase));
        }

        public static SqliteConnection Connect(string jetConnectionString)
        {
            var builder = new System.Data.Common.DbConnectionStringBuilder { ConnectionString = jetConnectionString };
            string file = ((string)builder["Data Source"]).Replace('\\', '/');
            return new SqliteConnection("Data Source=" + file + ";Version=3");
        }

        [SqliteFunction(Name = "UCASE", Arguments = 1, FuncType = FunctionType.Scalar)]
        class UCase : SqliteFunction
        {
            public override object Invoke(object[] args)
            {
                return args[0] is string text ? text.ToUpper() : args[0];
            }
        }
    }
}

namespace ADODB
{
    public enum CursorTypeEnum { adOpenDynamic = 2 }

    public enum LockTypeEnum { adLockOptimistic = 3 }

    public class Connection
    {
        internal SqliteConnection Sqlite;

        public void Open(string ConnectionString)
        {
            Sqlite = JetOleDb.Jet.Connect(ConnectionString);
            Sqlite.Open();
        }

        public void Close()
        {
            Sqlite.Close();
        }
    }

    /// <summary>
    /// Open takes a SELECT (its rows are read), a table name (then AddNew, Fields().Value and
    /// Update insert one row) or any other statement (run at once; the recordset stays closed).
    /// </summary>
    public class Recordset
    {
        Connection connection;
        string table;
        DataTable rows;
        int position;
        Dictionary<string, object> newRow;

        public void Open(object Source, object ActiveConnection, CursorTypeEnum CursorType, LockTypeEnum LockType)
        {
            connection = (Connection)ActiveConnection;
            string sql = ((string)Source).Trim();
            if (sql.StartsWith("SELECT", StringComparison.OrdinalIgnoreCase))
            {
                rows = new DataTable();
                using (var adapter = new SqliteDataAdapter(sql, connection.Sqlite))
                    adapter.Fill(rows);
                position = 0;
            }
            else if (sql.Any(char.IsWhiteSpace))
            {
                using (var command = new SqliteCommand(sql, connection.Sqlite))
                    command.ExecuteNonQuery();
            }
            else
            {
                table = sql;
            }
        }

        public bool EOF
        {
            get { return rows == null || position >= rows.Rows.Count; }
        }

        public void MoveNext()
        {
            position++;
        }

        public void AddNew()
        {
            newRow = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
        }

        public void Update()
        {
            string columns = string.Join(",", newRow.Keys.Select(k => "[" + k + "]"));
            string marks = string.Join(",", newRow.Keys.Select(k => "?"));
            using (var command = new SqliteCommand("INSERT INTO [" + table + "] (" + columns + ") VALUES (" + marks + ")", connection.Sqlite))
            {
                foreach (object value in newRow.Values)
                    command.Parameters.Add(new SqliteParameter { Value = value ?? DBNull.Value });
                command.ExecuteNonQuery();
            }
            newRow = null;
        }

        public void Close()
        {
            rows = null;
            table = null;
        }

        public Fields Fields
        {
            get { return new Fields(this); }
        }

        internal object GetValue(string name)
        {
            if (newRow != null)
                return newRow.TryGetValue(name, out object value) ? value : DBNull.Value;
            return rows.Rows[position][name];
        }

        internal void SetValue(string name, object value)
        {
            newRow[name] = value;
        }
    }

    public class Fields
    {
        readonly Recordset recordset;

        internal Fields(Recordset recordset)
        {
            this.recordset = recordset;
        }

        public Field this[object Index]
        {
            get { return new Field(recordset, Index.ToString()); }
        }
    }

    public class Field
    {
        readonly Recordset recordset;
        readonly string name;

        internal Field(Recordset recordset, string name)
        {
            this.recordset = recordset;
            this.name = name;
        }

        public object Value
        {
            get { return recordset.GetValue(name); }
            set { recordset.SetValue(name, value); }
        }
    }
}

/// <summary>
/// The System.Data.OleDb types that SolviNo calls, as a Visual Basic module in the global
/// namespace: both "OleDb.OleDbConnection" and a plain "OleDbConnection" bind here before the
/// file's Imports of System.Data.OleDb.
/// </summary>
[StandardModule]
public static class OleDb
{
    public class OleDbConnection : IDisposable
    {
        internal readonly SqliteConnection Sqlite;

        public OleDbConnection(string connectionString)
        {
            Sqlite = JetOleDb.Jet.Connect(connectionString);
        }

        public void Open()
        {
            Sqlite.Open();
        }

        public void Dispose()
        {
            Sqlite.Dispose();
        }
    }

    public class OleDbParameterCollection
    {
        internal readonly List<object> Values = new List<object>();

        /// <summary>OLE DB binds the ? marks by position: the name is not used.</summary>
        public void AddWithValue(string parameterName, object value)
        {
            Values.Add(value);
        }
    }

    public class OleDbCommand : IDisposable
    {
        readonly string commandText;
        internal readonly OleDbConnection Connection;

        public OleDbCommand(string cmdText, OleDbConnection connection)
        {
            commandText = cmdText;
            Connection = connection;
        }

        public OleDbParameterCollection Parameters { get; } = new OleDbParameterCollection();

        internal SqliteCommand ToSqlite()
        {
            var command = new SqliteCommand(commandText, Connection.Sqlite);
            foreach (object value in Parameters.Values)
                command.Parameters.Add(new SqliteParameter { Value = value ?? DBNull.Value });
            return command;
        }

        public int ExecuteNonQuery()
        {
            using (SqliteCommand command = ToSqlite())
                return command.ExecuteNonQuery();
        }

        public void Dispose()
        {
        }
    }

    public class OleDbDataAdapter : IDisposable
    {
        public OleDbCommand SelectCommand { get; set; }

        /// <summary>Opens a closed connection itself and closes it again, as OleDb's does.</summary>
        public int Fill(DataSet dataSet)
        {
            using (SqliteCommand command = SelectCommand.ToSqlite())
            using (var adapter = new SqliteDataAdapter(command))
                return adapter.Fill(dataSet);
        }

        public void Dispose()
        {
        }
    }
}
