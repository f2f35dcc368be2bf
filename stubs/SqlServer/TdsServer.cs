// Stand-in for SQL Server (not the real product): a small TDS server on 127.0.0.1 that takes the
// login, SQL batches and sp_executesql calls that System.Data.SqlClient sends, without encryption,
// and hands each statement to SQLite, one database file per database name (<dir>/<name>.db).
// Only the T-SQL that this project sends is translated; see Translate.
//   serve <port> <dir>              listen for clients
//   exec <dir> <database> <file>    run a T-SQL script (batches split on GO lines, "-" = stdin)
using System.Globalization;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.RegularExpressions;
using Microsoft.Data.Sqlite;

static class TdsServer
{
    static string dataDir;

    static int Main(string[] args)
    {
        if (args.Length == 4 && args[0] == "exec")
        {
            dataDir = args[1];
            Directory.CreateDirectory(dataDir);
            string script = args[3] == "-" ? Console.In.ReadToEnd() : File.ReadAllText(args[3]);
            using var db = Open(args[2]);
            foreach (string batch in Regex.Split(script, @"^\s*GO\s*$", RegexOptions.Multiline | RegexOptions.IgnoreCase))
            {
                if (batch.Trim() == "") continue;
                using var cmd = db.CreateCommand();
                cmd.CommandText = Translate(batch);
                cmd.ExecuteNonQuery();
            }
            return 0;
        }
        if (args.Length != 3 || args[0] != "serve")
        {
            Console.Error.WriteLine("usage: serve <port> <dir> | exec <dir> <database> <file.sql|->");
            return 2;
        }
        dataDir = args[2];
        Directory.CreateDirectory(dataDir);
        var listener = new TcpListener(IPAddress.Loopback, int.Parse(args[1]));
        listener.Start();
        Console.WriteLine("SQL Server stand-in listening on 127.0.0.1:" + args[1]);
        while (true)
        {
            TcpClient client = listener.AcceptTcpClient();
            new Thread(() => new Session(client).Run()) { IsBackground = true }.Start();
        }
    }

    // Opens the database's SQLite file.
    internal static SqliteConnection Open(string database)
    {
        var conn = new SqliteConnection("Pooling=False;Data Source=" + Path.Combine(dataDir, database + ".db"));
        conn.Open();
        conn.CreateFunction("right", (string s, int n) => s == null ? null : s.Length <= n ? s : s.Substring(s.Length - n));
        conn.CreateFunction("datediff_day", (string a, string b) =>
            a == null || b == null ? (long?)null : (long)(ParseDate(b).Date - ParseDate(a).Date).TotalDays);
        return conn;
    }

    // Attaches the other databases that the translated SQL names as [database].table.
    internal static void AttachNamed(SqliteConnection conn, string sql)
    {
        foreach (Match m in Regex.Matches(sql, @"\[(\w+)\]\.\w"))
        {
            string file = Path.Combine(dataDir, m.Groups[1].Value + ".db");
            using var attached = conn.CreateCommand();
            attached.CommandText = "SELECT COUNT(*) FROM pragma_database_list WHERE name = @n";
            attached.Parameters.AddWithValue("@n", m.Groups[1].Value);
            if (!File.Exists(file) || (long)attached.ExecuteScalar() > 0) continue;
            using var attach = conn.CreateCommand();
            attach.CommandText = "ATTACH DATABASE @f AS [" + m.Groups[1].Value + "]";
            attach.Parameters.AddWithValue("@f", file);
            attach.ExecuteNonQuery();
        }
    }

    internal static DateTime ParseDate(string s)
    {
        if (DateTime.TryParseExact(s, new[] { "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd" },
                CultureInfo.InvariantCulture, DateTimeStyles.None, out DateTime d)) return d;
        return DateTime.Parse(s, CultureInfo.InvariantCulture);
    }

    internal static string FormatDate(DateTime d) => d.ToString("yyyy-MM-dd HH:mm:ss.fff", CultureInfo.InvariantCulture);

    // The T-SQL the project sends, in SQLite's dialect.
    internal static string Translate(string sql)
    {
        sql = Regex.Replace(sql, @"(\[[^\]]+\]|\w+)\.(\w+)\.dbo\.(\w+)", "[$2].$3", RegexOptions.IgnoreCase);
        sql = Regex.Replace(sql, @"\b(\w+)\.dbo\.(\w+)", "[$1].$2", RegexOptions.IgnoreCase);
        sql = Regex.Replace(sql, @"\bdbo\.", "", RegexOptions.IgnoreCase);
        sql = Regex.Replace(sql, @"\bWITH\s*\(\s*NOLOCK\s*\)", "", RegexOptions.IgnoreCase);
        sql = Regex.Replace(sql, @"\bDATEDIFF\s*\(\s*day\s*,", "datediff_day(", RegexOptions.IgnoreCase);
        sql = Regex.Replace(sql, @"\bINT\s+IDENTITY\s*(\(\s*\d+\s*,\s*\d+\s*\))?(\s+NOT\s+NULL)?(\s+PRIMARY\s+KEY)?",
            "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase);
        return sql;
    }
}

class Session
{
    const byte TokenColMetadata = 0x81, TokenRow = 0xD1, TokenDone = 0xFD, TokenDoneProc = 0xFE, TokenDoneInProc = 0xFF;
    static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };
    readonly TcpClient client;
    readonly NetworkStream stream;
    SqliteConnection db;
    string database = "master";

    public Session(TcpClient client)
    {
        this.client = client;
        stream = client.GetStream();
    }

    public void Run()
    {
        try
        {
            while (true)
            {
                byte type;
                byte[] msg = ReadMessage(out type);
                if (msg == null) break;
                switch (type)
                {
                    case 0x12: Send(0x04, PreloginResponse()); break;
                    case 0x10: Send(0x04, Login(msg)); break;
                    case 0x01: Send(0x04, Batch(msg)); break;
                    case 0x03: Send(0x04, Rpc(msg)); break;
                    case 0x06: Send(0x04, Done(TokenDone, 0x20, 0)); break;
                    default: Send(0x04, Error("unsupported request " + type, TokenDone)); break;
                }
            }
        }
        catch (Exception e) { Console.Error.WriteLine(e.Message); }
        finally
        {
            db?.Dispose();
            client.Close();
        }
    }

    byte[] ReadMessage(out byte type)
    {
        var body = new MemoryStream();
        type = 0;
        while (true)
        {
            byte[] header = ReadExact(8);
            if (header == null) return null;
            type = header[0];
            int length = (header[2] << 8) | header[3];
            body.Write(ReadExact(length - 8));
            if ((header[1] & 0x01) != 0) return body.ToArray();
        }
    }

    byte[] ReadExact(int n)
    {
        var buf = new byte[n];
        int read = 0;
        while (read < n)
        {
            int r = stream.Read(buf, read, n - read);
            if (r == 0) return null;
            read += r;
        }
        return buf;
    }

    void Send(byte type, byte[] data)
    {
        const int max = 4096 - 8;
        int offset = 0, packet = 1;
        do
        {
            int len = Math.Min(max, data.Length - offset);
            bool last = offset + len >= data.Length;
            var p = new byte[len + 8];
            p[0] = type;
            p[1] = (byte)(last ? 0x01 : 0x00);
            p[2] = (byte)((len + 8) >> 8);
            p[3] = (byte)(len + 8);
            p[6] = (byte)packet++;
            Array.Copy(data, offset, p, 8, len);
            stream.Write(p);
            offset += len;
        } while (offset < data.Length);
    }

    static byte[] PreloginResponse()
    {
        // VERSION, ENCRYPTION (not supported), INSTOPT, THREADID, MARS, then the data.
        byte[] options = { 0x00, 0, 26, 0, 6, 0x01, 0, 32, 0, 1, 0x02, 0, 33, 0, 1, 0x03, 0, 34, 0, 4, 0x04, 0, 38, 0, 1, 0xFF };
        byte[] data = { 16, 0, 0, 0, 0, 0, 0x02, 0x00, 0, 0, 0, 0, 0x00 };
        return options.Concat(data).ToArray();
    }

    byte[] Login(byte[] msg)
    {
        // Any login is accepted, because the user name and password are never read, whereas SQL
        // Server refuses credentials it cannot authenticate. A database name with no file gets a
        // new empty SQLite file, because Open uses SQLite's default create mode, whereas SQL
        // Server refuses a login to a database that does not exist.
        int ib = BitConverter.ToUInt16(msg, 68), cch = BitConverter.ToUInt16(msg, 70);
        if (cch > 0) database = Encoding.Unicode.GetString(msg, ib, cch * 2);
        db = TdsServer.Open(database);
        var w = new Writer();
        w.EnvChange(1, database);
        w.Byte(0xE3); w.UShort(8); w.Byte(7); w.Byte(5); w.Bytes(Collation); w.Byte(0);
        // The packet size is always reported as 4096, and Send splits at that size whatever the
        // client asked for in its login, whereas SQL Server answers with the size the client
        // requested.
        w.EnvChange(4, "4096");
        var ack = new Writer();
        ack.Byte(1); ack.Bytes(new byte[] { 0x74, 0x00, 0x00, 0x04 }); ack.BVarChar("SQL Server stand-in"); ack.Bytes(new byte[] { 16, 0, 0, 0 });
        w.Byte(0xAD); w.UShort(ack.Length); w.Bytes(ack.ToArray());
        w.Bytes(Done(TokenDone, 0, 0));
        return w.ToArray();
    }

    static int SkipAllHeaders(byte[] msg) => (int)BitConverter.ToUInt32(msg, 0);

    byte[] Batch(byte[] msg)
    {
        int start = SkipAllHeaders(msg);
        string sql = Encoding.Unicode.GetString(msg, start, msg.Length - start);
        return Execute(sql, new List<SqliteParameter>(), TokenDone);
    }

    byte[] Rpc(byte[] msg)
    {
        var r = new Reader(msg, SkipAllHeaders(msg));
        int nameLen = r.UShort();
        // SQL Server runs the procedure that the request names or numbers. This stub skips that
        // name or id and always takes the first parameter as the SQL text, and the parameters from
        // the third on as its arguments, as sp_executesql would.
        if (nameLen == 0xFFFF) r.UShort(); else r.Skip(nameLen * 2);
        r.UShort();
        var values = new List<(string name, object value)>();
        while (r.Pos < msg.Length)
        {
            string name = r.BVarChar();
            r.Byte();
            values.Add((name, r.TypedValue()));
        }
        var ps = values.Skip(2).Select(v => new SqliteParameter(v.name, v.value ?? DBNull.Value)).ToList();
        var w = new Writer();
        w.Bytes(Execute((string)values[0].value, ps, TokenDoneInProc));
        w.Byte(0x79); w.Int(0);
        w.Bytes(Done(TokenDoneProc, 0, 0));
        return w.ToArray();
    }

    byte[] Execute(string sql, List<SqliteParameter> ps, byte doneToken)
    {
        var w = new Writer();
        try
        {
            using var cmd = db.CreateCommand();
            cmd.CommandText = TdsServer.Translate(sql);
            TdsServer.AttachNamed(db, cmd.CommandText);
            foreach (var p in ps)
                if (Regex.IsMatch(cmd.CommandText, Regex.Escape(p.ParameterName) + @"\b", RegexOptions.IgnoreCase))
                    cmd.Parameters.Add(p);
            using var reader = cmd.ExecuteReader();
            do
            {
                if (reader.FieldCount == 0) continue;
                var rows = new List<object[]>();
                var declared = Enumerable.Range(0, reader.FieldCount).Select(i => DeclaredType(reader, i)).ToArray();
                while (reader.Read())
                {
                    var row = new object[reader.FieldCount];
                    reader.GetValues(row);
                    rows.Add(row);
                }
                var cols = Enumerable.Range(0, reader.FieldCount)
                    .Select(i => new Column(reader.GetName(i), declared[i], rows.Select(x => x[i]))).ToArray();
                w.Byte(TokenColMetadata); w.UShort(cols.Length);
                foreach (var c in cols) c.WriteMetadata(w);
                foreach (var row in rows)
                {
                    w.Byte(TokenRow);
                    for (int i = 0; i < cols.Length; i++) cols[i].WriteValue(w, row[i]);
                }
                w.Bytes(Done(doneToken, 0x11, rows.Count, 0xC1));
            } while (reader.NextResult());
            int affected = reader.RecordsAffected;
            w.Bytes(affected >= 0 ? Done(doneToken, 0x10, affected) : Done(doneToken, 0, 0));
        }
        catch (Exception e) when (e is SqliteException || e is FormatException || e is InvalidCastException)
        {
            return Error(e.Message, doneToken);
        }
        return w.ToArray();
    }

    static string DeclaredType(SqliteDataReader reader, int i)
    {
        try { return reader.GetDataTypeName(i); } catch (InvalidOperationException) { return ""; }
    }

    // curcmd 0xC1 marks a SELECT's count; SqlClient adds only the others to the rows affected.
    static byte[] Done(byte token, int status, long count, int curcmd = 0xC3)
    {
        var w = new Writer();
        w.Byte(token); w.UShort(status); w.UShort(curcmd); w.Long(count);
        return w.ToArray();
    }

    static byte[] Error(string message, byte doneToken)
    {
        var e = new Writer();
        // Every error goes out as number 50000, state 1, class 16, whatever SQLite reported,
        // whereas SQL Server sends each error's own number, state and severity.
        e.Int(50000); e.Byte(1); e.Byte(16);
        e.UShort(message.Length); e.Bytes(Encoding.Unicode.GetBytes(message));
        e.BVarChar("stand-in"); e.BVarChar(""); e.Int(1);
        var w = new Writer();
        w.Byte(0xAA); w.UShort(e.Length); w.Bytes(e.ToArray());
        w.Bytes(Done(doneToken, 0x02, 0));
        return w.ToArray();
    }

    // A result column, reported with the SQL Server type its declared SQLite type names.
    class Column
    {
        readonly string name;
        readonly char kind; // i int, l bigint, f float, d datetime, b bit, s nvarchar

        public Column(string name, string declared, IEnumerable<object> values)
        {
            this.name = name;
            string t = (declared ?? "").ToUpperInvariant();
            char whole = values.Any(v => v is long n && (n > int.MaxValue || n < int.MinValue)) ? 'l' : 'i';
            if (t.Contains("BIGINT")) kind = 'l';
            else if (t.Contains("INT")) kind = whole;
            else if (t.Contains("BIT")) kind = 'b';
            else if (t.Contains("FLOAT") || t.Contains("REAL") || t.Contains("DOUB") || t.Contains("DEC") || t.Contains("NUM") || t.Contains("MONEY")) kind = 'f';
            else if (t.Contains("DATE") || t.Contains("TIME")) kind = 'd';
            else if (t == "" || t == "BLOB")
            {
                object first = values.FirstOrDefault(v => v != null && v != DBNull.Value);
                kind = first is long ? whole : first is double ? 'f' : 's';
            }
            else kind = 's';
        }

        public void WriteMetadata(Writer w)
        {
            w.Int(0); w.UShort(0x0009);
            switch (kind)
            {
                case 'i': w.Byte(0x26); w.Byte(4); break;
                case 'l': w.Byte(0x26); w.Byte(8); break;
                case 'f': w.Byte(0x6D); w.Byte(8); break;
                case 'd': w.Byte(0x6F); w.Byte(8); break;
                case 'b': w.Byte(0x68); w.Byte(1); break;
                default: w.Byte(0xE7); w.UShort(8000); w.Bytes(Collation); break;
            }
            w.BVarChar(name);
        }

        public void WriteValue(Writer w, object v)
        {
            bool isNull = v == null || v == DBNull.Value;
            try
            {
                switch (kind)
                {
                    case 'i': if (isNull) w.Byte(0); else { int n = Convert.ToInt32(v, CultureInfo.InvariantCulture); w.Byte(4); w.Int(n); } return;
                    case 'l': if (isNull) w.Byte(0); else { long n = Convert.ToInt64(v, CultureInfo.InvariantCulture); w.Byte(8); w.Long(n); } return;
                    case 'b': if (isNull) w.Byte(0); else { bool n = Convert.ToInt64(v, CultureInfo.InvariantCulture) != 0; w.Byte(1); w.Byte(n ? 1 : 0); } return;
                    case 'f': if (isNull) w.Byte(0); else { double n = Convert.ToDouble(v, CultureInfo.InvariantCulture); w.Byte(8); w.Bytes(BitConverter.GetBytes(n)); } return;
                    case 'd':
                        if (isNull) { w.Byte(0); return; }
                        DateTime d = TdsServer.ParseDate(Convert.ToString(v, CultureInfo.InvariantCulture));
                        w.Byte(8); w.Int((d.Date - new DateTime(1900, 1, 1)).Days);
                        w.Int((int)Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3));
                        return;
                }
            }
            catch (FormatException) { w.Byte(0); return; }
            catch (OverflowException) { w.Byte(0); return; }
            if (isNull) { w.UShort(0xFFFF); return; }
            byte[] s = Encoding.Unicode.GetBytes(Convert.ToString(v, CultureInfo.InvariantCulture));
            if (s.Length > 8000) s = s.Take(8000).ToArray();
            w.UShort(s.Length); w.Bytes(s);
        }
    }
}

class Writer
{
    readonly MemoryStream m = new MemoryStream();
    public int Length => (int)m.Length;
    public byte[] ToArray() => m.ToArray();
    public void Byte(int b) => m.WriteByte((byte)b);
    public void Bytes(byte[] b) => m.Write(b);
    public void UShort(int v) => Bytes(BitConverter.GetBytes((ushort)v));
    public void Int(int v) => Bytes(BitConverter.GetBytes(v));
    public void Long(long v) => Bytes(BitConverter.GetBytes(v));
    public void BVarChar(string s) { Byte(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
    public void EnvChange(int type, string value)
    {
        Byte(0xE3); UShort(3 + value.Length * 2); Byte(type); BVarChar(value); Byte(0);
    }
}

// Reads an RPC request: parameter names, TYPE_INFO and values as SqlClient sends them.
class Reader
{
    readonly byte[] b;
    public int Pos;
    public Reader(byte[] b, int pos) { this.b = b; Pos = pos; }
    public byte Byte() => b[Pos++];
    public int UShort() { int v = BitConverter.ToUInt16(b, Pos); Pos += 2; return v; }
    public int Int() { int v = BitConverter.ToInt32(b, Pos); Pos += 4; return v; }
    public void Skip(int n) => Pos += n;
    public string BVarChar() { int n = Byte(); string s = Encoding.Unicode.GetString(b, Pos, n * 2); Pos += n * 2; return s; }
    byte[] Take(int n) { var r = new byte[n]; Array.Copy(b, Pos, r, 0, n); Pos += n; return r; }

    // The parameter types that the programs' SqlClient calls send: int, float, datetime, nvarchar.
    public object TypedValue()
    {
        byte type = Byte();
        switch (type)
        {
            case 0x26: case 0x6D: case 0x6F:
                {
                    Byte();
                    int len = Byte();
                    if (len == 0) return null;
                    if (type == 0x6F) return DateTimeValue(len);
                    byte[] v = Take(len);
                    if (type == 0x6D) return len == 4 ? BitConverter.ToSingle(v) : BitConverter.ToDouble(v);
                    return len switch { 1 => (long)v[0], 2 => (long)BitConverter.ToInt16(v), 4 => (long)BitConverter.ToInt32(v), _ => BitConverter.ToInt64(v) };
                }
            case 0xE7:
                {
                    int max = UShort();
                    Skip(5);
                    byte[] data;
                    if (max == 0xFFFF)
                    {
                        long total = BitConverter.ToInt64(Take(8));
                        if (total == -1) return null;
                        var ms = new MemoryStream();
                        for (int chunk = Int(); chunk != 0; chunk = Int()) ms.Write(Take(chunk));
                        data = ms.ToArray();
                    }
                    else
                    {
                        int len = UShort();
                        if (len == 0xFFFF) return null;
                        data = Take(len);
                    }
                    return Encoding.Unicode.GetString(data);
                }
            default:
                // Any other parameter type throws here, outside Execute's catch, so Run ends the
                // whole connection, whereas SQL Server accepts these types.
                throw new InvalidDataException("unsupported parameter type 0x" + type.ToString("X2"));
        }
    }

    object DateTimeValue(int len)
    {
        if (len == 4)
        {
            int days = UShort(), minutes = UShort();
            return TdsServer.FormatDate(new DateTime(1900, 1, 1).AddDays(days).AddMinutes(minutes));
        }
        int d = Int();
        uint t = (uint)Int();
        return TdsServer.FormatDate(new DateTime(1900, 1, 1).AddDays(d).AddMilliseconds(Math.Round(t / 0.3)));
    }
}
