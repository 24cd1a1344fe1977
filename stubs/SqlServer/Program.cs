// Stand-in for SQL Server: a small TDS 7.4 server on 127.0.0.1 that hands each statement to SQLite (Mono.Data.Sqlite), one database per script <name>.sql.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using Mono.Data.Sqlite;

namespace SqlServer
{
    /// <summary>
    /// Plays SQL Server over TDS for local clients. Main builds one SQLite file per script and
    /// gives each accepted TCP connection its own thread and Session, which reads whole messages
    /// and answers each with a token stream. All SQL is run by SQLite, so statements are read in
    /// SQLite's dialect, and T-SQL-only syntax is not understood.
    /// </summary>
    static class Program
    {
        // Usage: SqlServer.exe <port> <folder of *.sql scripts> <folder for the database files>
        static void Main(string[] args)
        {
            int port = int.Parse(args[0]);
            Directory.CreateDirectory(args[2]);
            var databases = new Dictionary<string, Database>(StringComparer.OrdinalIgnoreCase);
            foreach (var script in Directory.GetFiles(args[1], "*.sql"))
            {
                var db = new Database(script, args[2]);
                databases[db.Name] = db;
            }
            var listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            Console.WriteLine("listening on 127.0.0.1:" + port + ", databases: " + string.Join(", ", databases.Keys));
            while (true)
            {
                var client = listener.AcceptTcpClient();
                new Thread(() => new Session(client, databases).Run()) { IsBackground = true }.Start();
            }
        }
    }

    /// <summary>A database made from its script: SQL parts run on a new SQLite file, CREATE PROCEDURE parts are kept for exec.</summary>
    class Database
    {
        public readonly string Name, File;
        public readonly Dictionary<string, Procedure> Procedures = new Dictionary<string, Procedure>(StringComparer.OrdinalIgnoreCase);

        public Database(string script, string folder)
        {
            Name = Path.GetFileNameWithoutExtension(script);
            File = Path.Combine(folder, Name + ".sqlite");
            // The file is deleted and rebuilt from its script at every start, so changes made in a
            // session last only until the program restarts, unlike a SQL Server database.
            System.IO.File.Delete(File);
            using (var conn = Open())
                foreach (var part in Regex.Split(System.IO.File.ReadAllText(script), @"^\s*GO\s*$", RegexOptions.Multiline | RegexOptions.IgnoreCase))
                {
                    var m = Regex.Match(part, @"^(?:\s*--[^\n]*\n)*\s*CREATE\s+PROC(?:EDURE)?\s+\[?(\w+)\]?(.*?)\bAS\b(.*)$", RegexOptions.Singleline | RegexOptions.IgnoreCase);
                    if (m.Success)
                        Procedures[m.Groups[1].Value] = new Procedure
                        {
                            Parameters = Regex.Matches(m.Groups[2].Value, @"@\w+").Cast<Match>().Select(p => p.Value).ToArray(),
                            Body = m.Groups[3].Value
                        };
                    else if (part.Trim() != "")
                        using (var cmd = new SqliteCommand(part, conn)) cmd.ExecuteNonQuery();
                }
        }

        public SqliteConnection Open()
        {
            var conn = new SqliteConnection("Data Source=" + File + ";Version=3");
            conn.Open();
            return conn;
        }
    }

    class Procedure
    {
        public string[] Parameters;
        public string Body;
    }

    /// <summary>One client connection: PRELOGIN, LOGIN7, then SQL batches and RPCs, each answered with TDS tokens.</summary>
    class Session
    {
        readonly TcpClient client;
        readonly Stream stream;
        readonly Dictionary<string, Database> databases;
        Database db;
        SqliteConnection conn;
        int packetSize = 4096;

        public Session(TcpClient client, Dictionary<string, Database> databases)
        {
            this.client = client;
            stream = client.GetStream();
            this.databases = databases;
        }

        public void Run()
        {
            try
            {
                byte type;
                byte[] msg;
                while ((msg = ReadMessage(out type)) != null)
                {
                    var w = new Tokens();
                    switch (type)
                    {
                        case 0x12: Prelogin(w); break;
                        case 0x10: Login(msg, w); break;
                        case 0x01: Batch(msg, w); break;
                        case 0x03: Rpc(msg, w); break;
                        case 0x06: w.Done(0xFD, 0x20, 0); break;
                        // Other message types, such as transaction manager requests, get an error
                        // token here, while SQL Server handles them.
                        default: w.Error("Unsupported TDS message type " + type); break;
                    }
                    Send(w.ToArray());
                }
            }
            catch (Exception e)
            {
                if (!(e is IOException)) Console.Error.WriteLine(e);
            }
            finally
            {
                if (conn != null) conn.Dispose();
                client.Close();
            }
        }

        byte[] ReadMessage(out byte type)
        {
            var msg = new MemoryStream();
            var header = new byte[8];
            type = 0;
            while (true)
            {
                if (!ReadFully(header)) return null;
                type = header[0];
                var body = new byte[(header[2] << 8 | header[3]) - 8];
                if (!ReadFully(body)) return null;
                msg.Write(body, 0, body.Length);
                if ((header[1] & 0x01) != 0) return msg.ToArray();
            }
        }

        bool ReadFully(byte[] buf)
        {
            for (int n = 0, r; n < buf.Length; n += r)
                if ((r = stream.Read(buf, n, buf.Length - n)) == 0) return false;
            return true;
        }

        void Send(byte[] data)
        {
            byte id = 1;
            int max = packetSize - 8, pos = 0;
            do
            {
                int len = Math.Min(max, data.Length - pos);
                bool last = pos + len == data.Length;
                var packet = new byte[len + 8];
                packet[0] = 0x04;
                packet[1] = (byte)(last ? 0x01 : 0x00);
                packet[2] = (byte)((len + 8) >> 8);
                packet[3] = (byte)(len + 8);
                packet[6] = id++;
                Array.Copy(data, pos, packet, 8, len);
                stream.Write(packet, 0, packet.Length);
                pos += len;
            } while (pos < data.Length);
        }

        static void Prelogin(Tokens w)
        {
            // Options VERSION, ENCRYPTION (0x02: not supported, so the login comes in clear), INSTOPT, THREADID (empty), MARS.
            w.Bytes(0x00, 0, 26, 0, 6, 0x01, 0, 32, 0, 1, 0x02, 0, 33, 0, 1, 0x03, 0, 34, 0, 0, 0x04, 0, 34, 0, 1, 0xFF);
            w.Bytes(12, 0, 0, 0, 0, 0, 0x02, 0x00, 0x00);
        }

        void Login(byte[] msg, Tokens w)
        {
            int size = BitConverter.ToInt32(msg, 8);
            string name = Encoding.Unicode.GetString(msg, BitConverter.ToUInt16(msg, 68), BitConverter.ToUInt16(msg, 70) * 2);
            // The login selects only the database it names; user name and password are not
            // checked, whereas SQL Server authenticates the login.
            if (!databases.TryGetValue(name, out db))
            {
                w.Error("Cannot open database \"" + name + "\" requested by the login. The login failed.", 4060);
                return;
            }
            conn = db.Open();
            if (size >= 512) packetSize = size;
            w.EnvChange(1, db.Name, "master");
            w.Bytes(0xE3, 8, 0, 7, 5, 0x09, 0x04, 0xD0, 0x00, 0x34, 0);
            var ack = new Tokens();
            ack.Bytes(1, 0x74, 0x00, 0x00, 0x04);
            ack.BVarChar("SQL Server stand-in");
            ack.Bytes(12, 0, 0, 0);
            w.Bytes(0xAD);
            w.UShort(ack.Length);
            w.Bytes(ack.ToArray());
            w.EnvChange(4, packetSize.ToString(CultureInfo.InvariantCulture), "4096");
            w.Done(0xFD, 0, 0);
        }

        void Batch(byte[] msg, Tokens w)
        {
            int pos = BitConverter.ToInt32(msg, 0);
            var text = Encoding.Unicode.GetString(msg, pos, msg.Length - pos);
            var parameters = new Dictionary<string, object>();
            var m = Regex.Match(text, @"^\s*EXEC(?:UTE)?\s+\[?(\w+)\]?(.*)$", RegexOptions.Singleline | RegexOptions.IgnoreCase);
            if (m.Success)
            {
                Procedure proc;
                if (!db.Procedures.TryGetValue(m.Groups[1].Value, out proc))
                {
                    w.Error("Could not find stored procedure '" + m.Groups[1].Value + "'.", 2812);
                    return;
                }
                // Arguments are matched to parameters by position only; SQL Server also takes
                // @name = value arguments, which this parsing does not read as such.
                var values = Regex.Matches(m.Groups[2].Value, @"'(?:[^']|'')*'|[^,\s]+").Cast<Match>().Select(a => Literal(a.Value)).ToArray();
                for (int i = 0; i < proc.Parameters.Length; i++)
                    parameters[proc.Parameters[i]] = i < values.Length ? values[i] : DBNull.Value;
                text = proc.Body;
            }
            Execute(text, parameters, w, false);
        }

        static object Literal(string s)
        {
            long l;
            double d;
            if (s.StartsWith("'")) return s.Substring(1, s.Length - 2).Replace("''", "'");
            if (s.Equals("NULL", StringComparison.OrdinalIgnoreCase)) return DBNull.Value;
            if (long.TryParse(s, NumberStyles.Integer, CultureInfo.InvariantCulture, out l)) return l;
            if (double.TryParse(s, NumberStyles.Float, CultureInfo.InvariantCulture, out d)) return d;
            return s;
        }

        void Rpc(byte[] msg, Tokens w)
        {
            var r = new BinaryReader(new MemoryStream(msg), Encoding.Unicode);
            r.ReadBytes(r.ReadInt32() - 4);
            int nameLength = r.ReadUInt16();
            string proc = nameLength == 0xFFFF ? (r.ReadUInt16() == 10 ? "sp_executesql" : "") : new string(r.ReadChars(nameLength));
            r.ReadUInt16();
            var values = new List<KeyValuePair<string, object>>();
            try
            {
                while (r.BaseStream.Position < msg.Length)
                {
                    string name = new string(r.ReadChars(r.ReadByte()));
                    r.ReadByte();
                    values.Add(new KeyValuePair<string, object>(name, ReadValue(r)));
                }
            }
            catch (NotSupportedException e)
            {
                w.Error(e.Message);
                return;
            }
            // Only sp_executesql is run by RPC; SQL Server also runs stored procedures called by
            // name this way, while the procedures kept from the scripts are reached here only
            // through an EXEC batch.
            if (proc != "sp_executesql")
            {
                w.Error("Could not find stored procedure '" + proc + "'.", 2812);
                return;
            }
            var parameters = values.Skip(2).ToDictionary(v => v.Key, v => v.Value);
            Execute((string)values[0].Value, parameters, w, true);
        }

        /// <summary>
        /// Only INTN and NVARCHAR parameters are read; any other type ends the request with an
        /// error, whereas SQL Server accepts the other TDS data types.
        /// </summary>
        static object ReadValue(BinaryReader r)
        {
            byte type = r.ReadByte();
            switch (type)
            {
                case 0x26: // INTN
                    r.ReadByte();
                    switch (r.ReadByte())
                    {
                        case 0: return DBNull.Value;
                        case 1: return (long)r.ReadByte();
                        case 2: return (long)r.ReadInt16();
                        case 4: return (long)r.ReadInt32();
                        default: return r.ReadInt64();
                    }
                case 0xE7: // NVARCHAR
                    int max = r.ReadUInt16();
                    r.ReadBytes(5);
                    if (max != 0xFFFF)
                    {
                        int len = r.ReadUInt16();
                        return len == 0xFFFF ? (object)DBNull.Value : Encoding.Unicode.GetString(r.ReadBytes(len));
                    }
                    if (r.ReadUInt64() == ulong.MaxValue) return DBNull.Value;
                    var text = new MemoryStream();
                    for (int chunk; (chunk = r.ReadInt32()) != 0;)
                        text.Write(r.ReadBytes(chunk), 0, chunk);
                    return Encoding.Unicode.GetString(text.ToArray());
                default:
                    throw new NotSupportedException("Unsupported parameter type 0x" + type.ToString("X2"));
            }
        }

        /// <summary>Runs the SQL on SQLite and writes each result set (COLMETADATA, ROWs, DONE); a failure becomes an ERROR token.</summary>
        void Execute(string sql, Dictionary<string, object> parameters, Tokens w, bool rpc)
        {
            var results = new List<KeyValuePair<string[], List<object[]>>>();
            int affected;
            try
            {
                using (var cmd = new SqliteCommand(sql, conn))
                {
                    foreach (var p in parameters) cmd.Parameters.Add(new SqliteParameter(p.Key, p.Value));
                    using (var reader = cmd.ExecuteReader())
                    {
                        do
                        {
                            if (reader.FieldCount == 0) continue;
                            var names = Enumerable.Range(0, reader.FieldCount).Select(reader.GetName).ToArray();
                            var rows = new List<object[]>();
                            while (reader.Read())
                            {
                                var row = new object[reader.FieldCount];
                                reader.GetValues(row);
                                rows.Add(row);
                            }
                            results.Add(new KeyValuePair<string[], List<object[]>>(names, rows));
                        } while (reader.NextResult());
                        affected = reader.RecordsAffected;
                    }
                }
            }
            catch (SqliteException e)
            {
                // Every SQLite error is sent with number 50000, severity 16 and SQLite's own
                // message, not with SQL Server's error numbers and texts.
                w.Error(e.Message);
                return;
            }
            byte done = rpc ? (byte)0xFF : (byte)0xFD;
            for (int i = 0; i < results.Count; i++)
            {
                w.Result(results[i].Key, results[i].Value);
                w.Done(done, (ushort)(rpc || i < results.Count - 1 ? 0x11 : 0x10), results[i].Value.Count);
            }
            if (results.Count == 0) w.Done(done, (ushort)(rpc ? 0x11 : 0x10), Math.Max(affected, 0));
            if (rpc)
            {
                w.Bytes(0x79, 0, 0, 0, 0);
                w.Done(0xFE, 0, 0);
            }
        }
    }

    /// <summary>A TDS token stream being written.</summary>
    class Tokens
    {
        readonly MemoryStream buf = new MemoryStream();
        readonly BinaryWriter w;

        public Tokens() { w = new BinaryWriter(buf, Encoding.Unicode); }

        public int Length { get { return (int)buf.Length; } }
        public byte[] ToArray() { return buf.ToArray(); }
        public void Bytes(params byte[] b) { w.Write(b); }
        public void UShort(int v) { w.Write((ushort)v); }
        public void BVarChar(string s) { w.Write((byte)s.Length); w.Write(Encoding.Unicode.GetBytes(s)); }
        public void USVarChar(string s) { w.Write((ushort)s.Length); w.Write(Encoding.Unicode.GetBytes(s)); }

        public void EnvChange(byte type, string value, string old)
        {
            w.Write((byte)0xE3);
            w.Write((ushort)(3 + 2 * (value.Length + old.Length)));
            w.Write(type);
            BVarChar(value);
            BVarChar(old);
        }

        public void Done(byte token, ushort status, long rows)
        {
            w.Write(token);
            w.Write(status);
            w.Write((ushort)0xC1);
            w.Write(rows);
        }

        public void Error(string message, int number = 50000)
        {
            var e = new Tokens();
            e.w.Write(number);
            e.Bytes(1, 16);
            e.USVarChar(message);
            e.BVarChar("127.0.0.1");
            e.BVarChar("");
            e.w.Write(1);
            w.Write((byte)0xAA);
            w.Write((ushort)e.Length);
            w.Write(e.ToArray());
            Done(0xFD, 0x02, 0);
        }

        enum Kind { Null, Int, Long, Bit, Float, Text }

        static Kind KindOf(object v)
        {
            if (v is DBNull || v == null) return Kind.Null;
            if (v is bool) return Kind.Bit;
            if (v is long || v is int || v is short || v is byte || v is sbyte)
                return Convert.ToInt64(v) >= int.MinValue && Convert.ToInt64(v) <= int.MaxValue ? Kind.Int : Kind.Long;
            if (v is double || v is float || v is decimal) return Kind.Float;
            return Kind.Text;
        }

        /// <summary>COLMETADATA and ROW tokens; each column's type (INTN, BITN, FLTN or NVARCHAR) follows its values.</summary>
        public void Result(string[] names, List<object[]> rows)
        {
            // Column types come from the returned values, not from declared types as in SQL
            // Server: a column holding only nulls, or mixed kinds such as numbers and text, is
            // sent as NVARCHAR, and dates arrive as text.
            var kinds = new Kind[names.Length];
            for (int c = 0; c < names.Length; c++)
                foreach (var row in rows)
                {
                    var k = KindOf(row[c]);
                    if (k == Kind.Null || k == kinds[c]) continue;
                    if (kinds[c] == Kind.Null || kinds[c] == Kind.Int && k == Kind.Long) kinds[c] = k;
                    else if (!(kinds[c] == Kind.Long && k == Kind.Int)) kinds[c] = Kind.Text;
                }
            w.Write((byte)0x81);
            w.Write((ushort)names.Length);
            for (int c = 0; c < names.Length; c++)
            {
                w.Write(0u);
                w.Write((ushort)0x0001);
                switch (kinds[c])
                {
                    case Kind.Int: Bytes(0x26, 4); break;
                    case Kind.Long: Bytes(0x26, 8); break;
                    case Kind.Bit: Bytes(0x68, 1); break;
                    case Kind.Float: Bytes(0x6D, 8); break;
                    default: Bytes(0xE7, 0x40, 0x1F, 0x09, 0x04, 0xD0, 0x00, 0x34); break;
                }
                BVarChar(names[c]);
            }
            foreach (var row in rows)
            {
                w.Write((byte)0xD1);
                for (int c = 0; c < names.Length; c++)
                {
                    var v = row[c];
                    bool isNull = v is DBNull || v == null;
                    switch (kinds[c])
                    {
                        case Kind.Int: if (isNull) Bytes(0); else { Bytes(4); w.Write(Convert.ToInt32(v)); } break;
                        case Kind.Long: if (isNull) Bytes(0); else { Bytes(8); w.Write(Convert.ToInt64(v)); } break;
                        case Kind.Bit: if (isNull) Bytes(0); else { Bytes(1); w.Write((bool)v); } break;
                        case Kind.Float: if (isNull) Bytes(0); else { Bytes(8); w.Write(Convert.ToDouble(v)); } break;
                        default:
                            if (isNull) { w.Write((ushort)0xFFFF); break; }
                            var s = Encoding.Unicode.GetBytes(Convert.ToString(v, CultureInfo.InvariantCulture));
                            w.Write((ushort)s.Length);
                            w.Write(s);
                            break;
                    }
                }
            }
        }
    }
}
