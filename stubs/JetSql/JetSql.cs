// Stand-in for the Jet 4.0 OLE DB engine: connection, command, reader, adapter and transaction over a SQLite file (Mono.Data.Sqlite) in place of the Access database.
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.IO;
using Mono.Data.Sqlite;

namespace JetSql
{
    /// <summary>
    /// A connection to the database named by "Data Source=" in a Jet connection string. The file is
    /// a SQLite database; when it is missing it is made from the SQL script of the same name with
    /// the extension .sql in the same folder.
    /// </summary>
    public class JetConnection
    {
        static JetConnection()
        {
            JetFunctions.Register();
        }

        readonly string file;
        internal SqliteConnection Sqlite;
        internal Dictionary<string, List<JetTranslator.Token>> Views;

        protected JetConnection(string connectionString)
        {
            file = DataSource(connectionString);
        }

        public ConnectionState State
        {
            get { return Sqlite == null ? ConnectionState.Closed : ConnectionState.Open; }
        }

        public void Open()
        {
            if (Sqlite != null)
                throw new InvalidOperationException("The connection was not closed. The connection's current state is open.");
            // Jet's Open fails when the database file does not exist; this stub instead builds the
            // file from the matching .sql script. Create runs the script into a temporary file
            // inside one transaction and only then moves it into place, so a partly built database
            // does not appear under the real name.
            if (!File.Exists(file))
                Create(file);
            var c = new SqliteConnection("Data Source=" + file + ";Version=3;Default Timeout=30");
            c.Open();
            Sqlite = c;
            Views = ReadViews(c);
        }

        public void Close()
        {
            if (Sqlite == null)
                return;
            Sqlite.Dispose();
            Sqlite = null;
        }

        static string DataSource(string connectionString)
        {
            foreach (string part in connectionString.Split(';'))
            {
                int eq = part.IndexOf('=');
                if (eq > 0 && part.Substring(0, eq).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase))
                {
                    string path = part.Substring(eq + 1).Trim();
                    return Path.DirectorySeparatorChar == '/' ? path.Replace('\\', '/') : path;
                }
            }
            throw new ArgumentException("The connection string names no Data Source.");
        }

        static void Create(string file)
        {
            string script = File.ReadAllText(Path.Combine(Path.GetDirectoryName(file), Path.GetFileNameWithoutExtension(file) + ".sql"));
            string tmp = file + "." + Guid.NewGuid().ToString("N") + ".tmp";
            using (var c = new SqliteConnection("Data Source=" + tmp + ";Version=3"))
            {
                c.Open();
                using (var t = c.BeginTransaction())
                using (var cmd = c.CreateCommand())
                {
                    cmd.Transaction = t;
                    cmd.CommandText = script;
                    cmd.ExecuteNonQuery();
                    t.Commit();
                }
            }
            try
            {
                File.Move(tmp, file);
            }
            catch (IOException) when (File.Exists(file))
            {
                // Another connection made the file first.
                File.Delete(tmp);
            }
        }

        // Saved queries: the FROM part of each view, so that a query may name the view's tables.
        static Dictionary<string, List<JetTranslator.Token>> ReadViews(SqliteConnection c)
        {
            var views = new Dictionary<string, List<JetTranslator.Token>>(StringComparer.OrdinalIgnoreCase);
            using (var cmd = c.CreateCommand())
            {
                cmd.CommandText = "select name, sql from sqlite_master where type = 'view'";
                using (var r = cmd.ExecuteReader())
                    while (r.Read())
                        views[r.GetString(0)] = JetTranslator.FromClause(r.GetString(1));
            }
            return views;
        }
    }

    public class JetTransaction
    {
        internal readonly SqliteTransaction Sqlite;

        protected JetTransaction(JetConnection connection)
        {
            if (connection.Sqlite == null)
                throw new InvalidOperationException("BeginTransaction requires an open connection.");
            Sqlite = connection.Sqlite.BeginTransaction();
        }

        public void Commit()
        {
            Sqlite.Commit();
        }

        public void Rollback()
        {
            Sqlite.Rollback();
        }
    }

    /// <summary>Values for the positional ? markers, in the order they are added; the names are not used.</summary>
    public class JetParameterCollection
    {
        internal readonly List<object> Values = new List<object>();

        public void AddWithValue(string parameterName, object value)
        {
            Values.Add(value);
        }
    }

    public class JetCommand
    {
        readonly string text;
        readonly JetConnection connection;

        protected internal JetCommand(string commandText, JetConnection connection)
        {
            text = commandText;
            this.connection = connection;
            Parameters = new JetParameterCollection();
        }

        public JetParameterCollection Parameters { get; private set; }

        public JetTransaction Transaction { get; set; }

        public int ExecuteNonQuery()
        {
            using (var c = Prepare())
                return c.ExecuteNonQuery();
        }

        SqliteCommand Prepare()
        {
            if (connection.Sqlite == null)
                throw new InvalidOperationException("The command requires an open connection. The connection's current state is closed.");
            int markers;
            var c = connection.Sqlite.CreateCommand();
            c.CommandText = JetTranslator.Translate(text, connection.Views, out markers);
            // OleDb refuses to run a command whose Transaction is unset while its connection has a
            // pending transaction; this stub makes no such check.
            if (Transaction != null)
                c.Transaction = Transaction.Sqlite;
            if (markers > Parameters.Values.Count)
                throw new InvalidOperationException("No value given for one or more required parameters.");
            for (int i = 0; i < markers; i++)
                c.Parameters.Add(new SqliteParameter("@p" + i, Bind(Parameters.Values[i])));
            return c;
        }

        // A whole double goes in as an integer, so that it equals the same number kept as text
        // (SQLite would turn 112.0 into '112.0').
        static object Bind(object value)
        {
            if (value == null)
                return DBNull.Value;
            if (value is double || value is float || value is decimal)
            {
                double d = Convert.ToDouble(value, CultureInfo.InvariantCulture);
                if (d == Math.Floor(d) && Math.Abs(d) < 1e15)
                    return (long)d;
                return d;
            }
            return value;
        }

        /// <summary>Runs the query and reads the whole result, typing each column from its values.</summary>
        internal void Run(out string[] names, out Type[] types, out List<object[]> rows)
        {
            rows = new List<object[]>();
            using (var c = Prepare())
            using (var r = c.ExecuteReader())
            {
                int n = r.FieldCount;
                names = new string[n];
                types = new Type[n];
                for (int i = 0; i < n; i++)
                    names[i] = r.GetName(i);
                while (r.Read())
                {
                    var row = new object[n];
                    for (int i = 0; i < n; i++)
                        row[i] = r.GetValue(i);
                    rows.Add(row);
                }
                // Column types come from the values read, not from the declared column types that
                // OleDb reports. Values 3 and 112 give Int32, and a mix of 1.5 and 'x' gives
                // String, with every value converted to that type.
                for (int i = 0; i < n; i++)
                    types[i] = ColumnType(r.GetFieldType(i), rows, i);
            }
        }

        // Whole numbers give Int32 (Int64 if one does not fit), numbers Double, text and numbers mixed
        // give String; with no values the declared type is used.
        static Type ColumnType(Type declared, List<object[]> rows, int i)
        {
            bool any = false, text = false, real = false, wide = false, other = false;
            foreach (object[] row in rows)
            {
                object v = row[i];
                if (v == null || v is DBNull)
                    continue;
                any = true;
                if (v is string) text = true;
                else if (v is double || v is float) real = true;
                else if (v is long) wide |= (long)v > int.MaxValue || (long)v < int.MinValue;
                else if (!(v is int)) other = true;
            }
            Type t;
            if (!any)
                t = declared == typeof(long) ? typeof(int) : declared == typeof(object) ? typeof(string) : declared;
            else if (other)
                return declared;
            else if (text)
                t = typeof(string);
            else if (real)
                t = typeof(double);
            else
                t = wide ? typeof(long) : typeof(int);
            foreach (object[] row in rows)
                if (row[i] != null && !(row[i] is DBNull) && row[i].GetType() != t)
                    row[i] = Convert.ChangeType(row[i], t, CultureInfo.InvariantCulture);
            return t;
        }
    }

    public class JetDataReader
    {
        readonly string[] names;
        readonly List<object[]> rows;
        int index = -1;

        /// <summary>
        /// The whole result is read and typed here, when the reader is made, whereas an
        /// OleDbDataReader fetches rows as Read moves on; errors in the query therefore surface at
        /// construction.
        /// </summary>
        protected JetDataReader(JetCommand command)
        {
            Type[] types;
            command.Run(out names, out types, out rows);
        }

        public bool HasRows
        {
            get { return rows.Count > 0; }
        }

        public bool Read()
        {
            if (index < rows.Count)
                index++;
            return index < rows.Count;
        }

        public object this[string name]
        {
            get
            {
                if (index < 0 || index >= rows.Count)
                    throw new InvalidOperationException("No data exists for the row/column.");
                object v = rows[index][Ordinal(names, name)];
                return v ?? DBNull.Value;
            }
        }

        public void Close()
        {
            // Close only moves past the last row, so Read then returns false and HasRows still
            // answers, whereas a closed OleDbDataReader throws InvalidOperationException on Read.
            index = rows.Count;
        }

        internal static int Ordinal(string[] names, string name)
        {
            int i = Array.IndexOf(names, name);
            if (i < 0)
                i = Array.FindIndex(names, n => string.Equals(n, name, StringComparison.OrdinalIgnoreCase));
            if (i < 0)
                throw new IndexOutOfRangeException(name);
            return i;
        }
    }

    public class JetDataAdapter
    {
        readonly JetConnection connection;
        readonly JetCommand command;

        protected JetDataAdapter(string selectCommandText, JetConnection selectConnection)
        {
            connection = selectConnection;
            command = new JetCommand(selectCommandText, selectConnection);
        }

        /// <summary>The select statement, whose "?" parameters take their values from it.</summary>
        public JetCommand SelectCommand
        {
            get { return command; }
        }

        /// <summary>Loads the result into the table "Table" of the data set; a closed connection is opened for it and closed again.</summary>
        public int Fill(DataSet dataSet)
        {
            bool wasClosed = connection.State == ConnectionState.Closed;
            if (wasClosed)
                connection.Open();
            try
            {
                string[] names;
                Type[] types;
                List<object[]> rows;
                command.Run(out names, out types, out rows);
                DataTable table = dataSet.Tables.Contains("Table") ? dataSet.Tables["Table"] : dataSet.Tables.Add("Table");
                var ordinals = new int[names.Length];
                for (int i = 0; i < names.Length; i++)
                {
                    string name = names[i];
                    if (!table.Columns.Contains(name))
                        table.Columns.Add(name, types[i]);
                    else if (Array.FindIndex(names, 0, i, n => string.Equals(n, name, StringComparison.OrdinalIgnoreCase)) >= 0)
                        table.Columns.Add(name = name + i.ToString(CultureInfo.InvariantCulture), types[i]);
                    ordinals[i] = table.Columns.IndexOf(name);
                }
                table.BeginLoadData();
                foreach (object[] row in rows)
                {
                    var values = new object[table.Columns.Count];
                    for (int i = 0; i < row.Length; i++)
                        values[ordinals[i]] = row[i] ?? DBNull.Value;
                    table.LoadDataRow(values, true);
                }
                table.EndLoadData();
                return rows.Count;
            }
            finally
            {
                if (wasClosed)
                    connection.Close();
            }
        }
    }
}
