// Stand-in for Microsoft SQL Server: a plain TDS 7.4 server on a loopback port, enough for Mono's
// System.Data.SqlClient (PRELOGIN without encryption, SQL login, batches, RPC sp_executesql, typed
// result sets, row counts, errors). Each database is one SQLite file <name>.db in the data folder;
// the T-SQL the project sends is translated plainly where SQLite differs.
// Usage: SqlServer --port 14330 --data DIR [--script DB=FILE]...   (scripts run like sqlcmd, GO-separated)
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
using Microsoft.Data.Sqlite;
using SQLitePCL;

class SqlFail : Exception { public int Number; public SqlFail(int n, string m) : base(m) { Number = n; } }

class Col { public string Name, Type; public int Len; public bool NoDecl; }
class Result { public List<Col> Cols; public List<object[]> Rows; public ushort Cmd; public long Count = -1; }

static class Program
{
    public static string DataDir;
    static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

    static int Main(string[] args)
    {
        int port = 14330;
        var scripts = new List<string[]>();
        for (int i = 0; i + 1 < args.Length; i += 2)
            if (args[i] == "--port") port = int.Parse(args[i + 1]);
            else if (args[i] == "--data") DataDir = Path.GetFullPath(args[i + 1]);
            else if (args[i] == "--script") scripts.Add(args[i + 1].Split('=', 2));
        if (DataDir == null) { Console.Error.WriteLine("usage: SqlServer --port N --data DIR [--script DB=FILE]..."); return 2; }
        Directory.CreateDirectory(DataDir);
        foreach (var s in scripts)
            try
            {
                var session = new Session(null) { Database = s[0] };
                foreach (var batch in Regex.Split(File.ReadAllText(s[1]), @"^\s*GO\s*$", RegexOptions.Multiline | RegexOptions.IgnoreCase))
                    session.RunBatch(batch, null, r => { });
                session.Close();
            }
            catch (Exception e) { Console.Error.WriteLine($"{s[1]}: {e.Message}"); return 1; }
        var listener = new TcpListener(IPAddress.Loopback, port);
        listener.Start();
        Console.WriteLine($"SqlServer stand-in listening on 127.0.0.1:{port}, databases in {DataDir}");
        for (int spid = 51; ; spid++)
        {
            var session = new Session(listener.AcceptTcpClient()) { Spid = spid };
            new Thread(session.Run) { IsBackground = true }.Start();
        }
    }

    public static string DbPath(string name) => Path.Combine(DataDir, name + ".db");

    public static SqliteConnection Open(string path)
    {
        var c = new SqliteConnection(new SqliteConnectionStringBuilder { DataSource = path, Pooling = false }.ToString());
        c.Open();
        raw.sqlite3_busy_timeout(c.Handle, 30000);
        return c;
    }

    public static string DateText(DateTime d) => d.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv);
    public static string Text(object v) => Convert.ToString(v, Inv);
}

/// <summary>Token stream of one response (little-endian, as TDS wants).</summary>
class TdsWriter
{
    public readonly MemoryStream M = new MemoryStream();
    public readonly BinaryWriter W;
    /// <summary>
    /// Every nvarchar column in a result set is reported with this one fixed collation, whereas SQL
    /// Server reports each column's own.
    /// </summary>
    static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 }; // SQL_Latin1_General_CP1_CI_AS
    public TdsWriter() { W = new BinaryWriter(M, Encoding.Unicode); }

    public void BVarChar(string s) { W.Write((byte)s.Length); W.Write(Encoding.Unicode.GetBytes(s)); }
    public void EnvChange(byte type, string nv, string ov)
    {
        W.Write((byte)0xE3); W.Write((ushort)(3 + 2 * (nv.Length + ov.Length))); W.Write(type); BVarChar(nv); BVarChar(ov);
    }
    public void Collate() { W.Write((byte)0xE3); W.Write((ushort)8); W.Write((byte)7); W.Write((byte)5); W.Write(Collation); W.Write((byte)0); }
    public void LoginAck()
    {
        const string prog = "Microsoft SQL Server";
        W.Write((byte)0xAD); W.Write((ushort)(1 + 4 + 1 + 2 * prog.Length + 4)); W.Write((byte)1);
        W.Write(new byte[] { 0x74, 0, 0, 4 }); BVarChar(prog); W.Write(new byte[] { 15, 0, 0x07, 0xD0 });
    }
    public void Error(int number, string msg, byte cls)
    {
        if (msg.Length > 4000) msg = msg.Substring(0, 4000);
        const string srv = "SqlServerStandIn";
        W.Write((byte)0xAA); W.Write((ushort)(4 + 1 + 1 + 2 + 2 * msg.Length + 1 + 2 * srv.Length + 1 + 4));
        W.Write(number); W.Write((byte)1); W.Write(cls);
        W.Write((ushort)msg.Length); W.Write(Encoding.Unicode.GetBytes(msg)); BVarChar(srv); BVarChar(""); W.Write(1);
    }
    public void Done(byte token, int status, int cmd, long count) { W.Write(token); W.Write((ushort)status); W.Write((ushort)cmd); W.Write(count); }

    public void ResultSet(Result r)
    {
        W.Write((byte)0x81); W.Write((ushort)r.Cols.Count);
        foreach (var c in r.Cols)
        {
            // Every column is announced as nullable, NOT NULL ones included, unlike SQL Server,
            // which sends each column's real nullability.
            W.Write(0u); W.Write((ushort)1); // user type, flags: nullable
            switch (c.Type)
            {
                case "nvarchar": W.Write((byte)0xE7); W.Write((ushort)(c.Len * 2)); W.Write(Collation); break;
                case "bit": W.Write((byte)0x68); W.Write((byte)1); break;
                case "real": case "float": W.Write((byte)0x6D); W.Write((byte)c.Len); break;
                case "datetime": W.Write((byte)0x6F); W.Write((byte)8); break;
                case "guid": W.Write((byte)0x24); W.Write((byte)16); break;
                default: W.Write((byte)0x26); W.Write((byte)c.Len); break; // int, bigint
            }
            BVarChar(c.Name.Length > 128 ? c.Name.Substring(0, 128) : c.Name);
        }
        foreach (var row in r.Rows)
        {
            W.Write((byte)0xD1);
            for (int i = 0; i < r.Cols.Count; i++) Value(r.Cols[i], row[i]);
        }
    }

    void Value(Col c, object v)
    {
        if (c.Type == "nvarchar")
        {
            if (v == null) { W.Write((ushort)0xFFFF); return; }
            var b = Encoding.Unicode.GetBytes(Program.Text(v));
            W.Write((ushort)b.Length); W.Write(b); return;
        }
        if (v == null) { W.Write((byte)0); return; }
        W.Write((byte)c.Len);
        switch (c.Type)
        {
            case "int": W.Write(Convert.ToInt32(v, CultureInfo.InvariantCulture)); break;
            case "bigint": W.Write(Convert.ToInt64(v, CultureInfo.InvariantCulture)); break;
            case "bit": W.Write((byte)(Convert.ToInt64(v, CultureInfo.InvariantCulture) != 0 ? 1 : 0)); break;
            case "real": W.Write((float)Convert.ToDouble(v, CultureInfo.InvariantCulture)); break;
            case "float": W.Write(Convert.ToDouble(v, CultureInfo.InvariantCulture)); break;
            case "guid": W.Write((v is byte[] g ? new Guid(g) : Guid.Parse((string)v)).ToByteArray()); break;
            case "datetime":
                var d = DateTime.Parse(Program.Text(v), CultureInfo.InvariantCulture);
                int days = (d.Date - new DateTime(1900, 1, 1)).Days;
                long ticks = (long)Math.Round(d.TimeOfDay.Ticks * 300.0 / TimeSpan.TicksPerSecond);
                if (ticks >= 300L * 86400) { days++; ticks = 0; }
                W.Write(days); W.Write((uint)ticks); break;
        }
    }
}

/// <summary>Little-endian reader over one request message.</summary>
class Rd
{
    readonly byte[] b; public int P;
    public Rd(byte[] bytes, int pos) { b = bytes; P = pos; }
    public bool More => P < b.Length;
    public byte U8() => b[P++];
    public int U16() { P += 2; return b[P - 2] | b[P - 1] << 8; }
    public int I32() { P += 4; return BitConverter.ToInt32(b, P - 4); }
    public byte[] Take(int n) { var r = new byte[n]; Buffer.BlockCopy(b, P, r, 0, n); P += n; return r; }
    public string Str(int chars) => Encoding.Unicode.GetString(Take(chars * 2));

    /// <summary>One RPC parameter value (TYPE_INFO then data) as the SQLite value it is stored as.</summary>
    public object Param()
    {
        byte t = U8();
        if (t == 0x63) // ntext: Mono sends strings longer than 4000 characters so
        {
            I32(); Take(5);
            int len = I32();
            return len == -1 ? null : Encoding.Unicode.GetString(Take(len));
        }
        if (t == 0xE7 || t == 0xEF) // nvarchar / nchar, PLP when max
        {
            int max = U16(); Take(5);
            if (max != 0xFFFF) { int len = U16(); return len == 0xFFFF ? null : Encoding.Unicode.GetString(Take(len)); }
            if (BitConverter.ToInt64(Take(8), 0) == -1) return null;
            var ms = new MemoryStream();
            for (int c; (c = I32()) > 0;) ms.Write(Take(c));
            return Encoding.Unicode.GetString(ms.ToArray());
        }
        // Only integer, bit, float, datetime, uniqueidentifier and character parameters are read;
        // others, such as decimal or varbinary, fail the call with 8016 where SQL Server would
        // accept them.
        if (t != 0x26 && t != 0x68 && t != 0x6D && t != 0x6F && t != 0x24)
            throw new SqlFail(8016, $"The stand-in takes no parameters of TDS type 0x{t:X2}.");
        U8();
        int n = U8();
        if (n == 0) return null;
        var v = Take(n);
        switch (t)
        {
            case 0x26: return n == 1 ? v[0] : n == 2 ? BitConverter.ToInt16(v, 0) : n == 4 ? BitConverter.ToInt32(v, 0) : BitConverter.ToInt64(v, 0);
            case 0x68: return v[0] != 0 ? 1L : 0L;
            case 0x6D: return n == 4 ? BitConverter.ToSingle(v, 0) : BitConverter.ToDouble(v, 0);
            case 0x24: return new Guid(v).ToString();
            default:
                var d = new DateTime(1900, 1, 1);
                return Program.DateText(n == 4 ? d.AddDays(BitConverter.ToUInt16(v, 0)).AddMinutes(BitConverter.ToUInt16(v, 2))
                    : d.AddDays(BitConverter.ToInt32(v, 0)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(v, 4) * 10 / 3.0)));
        }
    }
}

/// <summary>One client connection (or a startup script run): its database and its SQLite handle.</summary>
class Session
{
    readonly TcpClient client;
    NetworkStream net;
    public int Spid = 50;
    public string Database;
    string loginDatabase, openDatabase;
    SqliteConnection conn;

    public Session(TcpClient c) { client = c; }

    SqliteConnection Db
    {
        get
        {
            if (conn != null && openDatabase == Database) return conn;
            conn?.Dispose();
            conn = Program.Open(Program.DbPath(Database));
            openDatabase = Database;
            return conn;
        }
    }

    public void Close() { conn?.Dispose(); conn = null; }

    public void Run()
    {
        try
        {
            net = client.GetStream();
            for (byte[] msg; (msg = Read(out byte type, out byte status)) != null;)
            {
                var w = new TdsWriter();
                // A reset restores only the login database; SQL Server also clears session state
                // such as temporary tables and SET options.
                if ((status & 0x18) != 0) Database = loginDatabase; // RESETCONNECTION / RESETCONNECTIONSKIPTRAN
                bool ok = true;
                switch (type)
                {
                    case 0x12: Prelogin(w); break;
                    case 0x10: ok = Login(msg, w); break;
                    case 0x01: Respond(Encoding.Unicode.GetString(msg, BitConverter.ToInt32(msg, 0), msg.Length - BitConverter.ToInt32(msg, 0)), null, w, false); break;
                    case 0x03: Rpc(msg, w); break;
                    // Nothing is cancelled, because each request has already run to completion
                    // before the next packet is read.
                    case 0x06: w.Done(0xFD, 0x20, 0, 0); break; // attention acknowledged
                    default: w.Error(50000, $"The stand-in does not handle TDS packets of type 0x{type:X2}.", 16); w.Done(0xFD, 2, 0, 0); break;
                }
                Send(w.M.ToArray());
                if (!ok) break;
            }
        }
        catch (IOException) { }
        catch (Exception e) { Console.Error.WriteLine(e); }
        finally { Close(); client.Close(); }
    }

    byte[] Read(out byte type, out byte status)
    {
        type = status = 0;
        var all = new MemoryStream();
        for (bool first = true; ; first = false)
        {
            var h = Exact(8);
            if (h == null) return null;
            if (first) { type = h[0]; status = h[1]; }
            all.Write(Exact(((h[2] << 8) | h[3]) - 8) ?? throw new IOException());
            if ((h[1] & 1) != 0) return all.ToArray();
        }
    }

    byte[] Exact(int n)
    {
        var b = new byte[n];
        for (int got = 0, k; got < n; got += k)
            if ((k = net.Read(b, got, n - got)) == 0) return null;
        return b;
    }

    void Send(byte[] data)
    {
        for (int off = 0, id = 1; off < data.Length; id++)
        {
            int n = Math.Min(4096 - 8, data.Length - off);
            var p = new byte[n + 8];
            p[0] = 0x04; p[1] = (byte)(off + n >= data.Length ? 1 : 0); p[2] = (byte)((n + 8) >> 8); p[3] = (byte)(n + 8);
            p[4] = (byte)(Spid >> 8); p[5] = (byte)Spid; p[6] = (byte)id;
            Buffer.BlockCopy(data, off, p, 8, n);
            net.Write(p, 0, p.Length);
            off += n;
        }
    }

    static void Prelogin(TdsWriter w)
    {
        // VERSION, ENCRYPTION = ENCRYPT_NOT_SUP, INSTOPT, MARS off; data follows the 4 option entries and terminator.
        byte[][] opts = { new byte[] { 15, 0, 0x07, 0xD0, 0, 0 }, new byte[] { 2 }, new byte[] { 0 }, new byte[] { 0 } };
        byte[] ids = { 0, 1, 2, 4 };
        int off = opts.Length * 5 + 1;
        for (int i = 0; i < opts.Length; i++)
        {
            w.W.Write(ids[i]); w.W.Write((byte)(off >> 8)); w.W.Write((byte)off); w.W.Write((byte)0); w.W.Write((byte)opts[i].Length);
            off += opts[i].Length;
        }
        w.W.Write((byte)0xFF);
        foreach (var o in opts) w.W.Write(o);
    }

    bool Login(byte[] m, TdsWriter w)
    {
        string Field(int at) => Encoding.Unicode.GetString(m, m[at] | m[at + 1] << 8, 2 * (m[at + 2] | m[at + 3] << 8));
        string user = Field(40), db = Field(68);
        if (db == "") db = "master";
        // No password is checked: any user gets in as long as the database file exists, unlike SQL
        // Server's authentication.
        if (db != "master" && !File.Exists(Program.DbPath(db)))
        {
            w.Error(4060, $"Cannot open database \"{db}\" requested by the login. The login failed.", 11);
            w.Error(18456, $"Login failed for user '{user}'.", 14);
            w.Done(0xFD, 2, 0, 0);
            return false;
        }
        Database = loginDatabase = db;
        int packetSize = BitConverter.ToInt32(m, 8);
        w.EnvChange(1, db, "master");
        w.Collate();
        w.EnvChange(2, "us_english", "");
        w.LoginAck();
        // The client's packet size is echoed back as agreed, but Send always splits replies into
        // 4096-byte packets.
        w.EnvChange(4, packetSize.ToString(CultureInfo.InvariantCulture), "4096");
        w.Done(0xFD, 0, 0, 0);
        return true;
    }

    void Rpc(byte[] m, TdsWriter w)
    {
        var r = new Rd(m, BitConverter.ToInt32(m, 0));
        int nameLen = r.U16();
        // Only sp_executesql is run; any other procedure, given by ID or by name, fails with 2812.
        string proc = nameLen == 0xFFFF ? (r.U16() == 10 ? "sp_executesql" : "#proc") : r.Str(nameLen);
        r.U16();
        var values = new List<object>();
        var pars = new Dictionary<string, object>();
        try
        {
            while (r.More)
            {
                string name = r.Str(r.U8());
                r.U8();
                object v = r.Param();
                // The first two values are the statement and its parameter declarations; the
                // declarations are not parsed, so declared types are never checked against the
                // values.
                if (values.Count >= 2) pars[name] = v;
                values.Add(v);
            }
            if (proc != "sp_executesql" || values.Count == 0) throw new SqlFail(2812, $"Could not find stored procedure '{proc}'.");
        }
        catch (SqlFail e) { w.Error(e.Number, e.Message, 16); w.Done(0xFE, 2, 0, 0); return; }
        Respond((string)values[0], pars, w, true);
    }

    /// <summary>Runs a batch and writes its tokens: each statement's result set and DONE (DONEINPROC inside
    /// sp_executesql, then RETURNSTATUS and DONEPROC); the first failure ends the batch with an ERROR token.</summary>
    void Respond(string sql, Dictionary<string, object> pars, TdsWriter w, bool rpc)
    {
        byte done = rpc ? (byte)0xFF : (byte)0xFD;
        Result pending = null;
        void Flush(bool more)
        {
            if (pending != null) w.Done(done, (pending.Count >= 0 ? 0x10 : 0) | (more ? 1 : 0), pending.Cmd, Math.Max(0, pending.Count));
            pending = null;
        }
        // The first failing statement ends the whole batch, whereas SQL Server carries on after
        // many statement-level errors.
        try
        {
            RunBatch(sql, pars, r =>
            {
                Flush(true);
                if (r.Cols != null)
                {
                    var tmp = new TdsWriter(); // a value that cannot be sent fails the statement before anything is written
                    tmp.ResultSet(r);
                    tmp.M.WriteTo(w.M);
                }
                pending = r;
            });
            if (rpc) { Flush(true); w.W.Write((byte)0x79); w.W.Write(0); w.Done(0xFE, 0, 0, 0); }
            else if (pending == null) w.Done(0xFD, 0, 0, 0);
            else Flush(false);
        }
        catch (Exception e)
        {
            var f = e as SqlFail;
            Console.Error.WriteLine($"error: {e.Message}\n  in: {sql.Trim()}");
            Flush(true);
            // Every error is sent at severity 16, and SQLite's own failures carry number 50000 and
            // SQLite's message rather than SQL Server's number and text.
            w.Error(f?.Number ?? 50000, e.Message, 16);
            w.Done(rpc ? (byte)0xFE : (byte)0xFD, 2, 0, 0);
        }
    }

    // ---- T-SQL → SQLite ----

    static bool Sig(string t) => !(char.IsWhiteSpace(t[0]) || t.StartsWith("--") || t.StartsWith("/*"));

    /// <summary>Tokens of a batch without blanks and comments; N'..' strings lose the N.</summary>
    static List<string> Lex(string s)
    {
        var t = new List<string>();
        for (int i = 0, j; i < s.Length; i = j)
        {
            char c = s[i];
            j = i + 1;
            if (char.IsWhiteSpace(c)) while (j < s.Length && char.IsWhiteSpace(s[j])) j++;
            else if (c == '-' && j < s.Length && s[j] == '-') while (j < s.Length && s[j] != '\n') j++;
            else if (c == '/' && j < s.Length && s[j] == '*') { j = s.IndexOf("*/", j + 1, StringComparison.Ordinal); j = j < 0 ? s.Length : j + 2; }
            else if (c == '\'' || c == '[' || c == '"' || ((c == 'N' || c == 'n') && j < s.Length && s[j] == '\''))
            {
                if (c == 'N' || c == 'n') { i++; j++; c = '\''; }
                char close = c == '[' ? ']' : c;
                while (j < s.Length)
                    if (s[j] != close) j++;
                    else if (j + 1 < s.Length && s[j + 1] == close) j += 2;
                    else { j++; break; }
            }
            else if (char.IsDigit(c)) while (j < s.Length && (char.IsLetterOrDigit(s[j]) || s[j] == '.')) j++;
            else if (char.IsLetter(c) || c == '_' || c == '@' || c == '#')
                while (j < s.Length && (char.IsLetterOrDigit(s[j]) || s[j] == '_' || s[j] == '@' || s[j] == '#' || s[j] == '$')) j++;
            else if (j < s.Length && "<>!=|".IndexOf(c) >= 0 && "=>|".IndexOf(s[j]) >= 0) j++;
            var tok = s.Substring(i, j - i);
            if (Sig(tok)) t.Add(tok);
        }
        return t;
    }

    static string U(List<string> s, int i) => i >= 0 && i < s.Count ? s[i].ToUpperInvariant() : "";
    static string Name(string t) => t.Length > 1 && (t[0] == '[' || t[0] == '"') ? t.Substring(1, t.Length - 2) : t;

    /// <summary>Runs each ';'-separated statement of a batch, handing each result on as it completes.</summary>
    public void RunBatch(string sql, Dictionary<string, object> pars, Action<Result> emit)
    {
        var cur = new List<string>();
        int depth = 0;
        // Statements are split only at ';', whereas T-SQL needs no separators, so two statements
        // with none between them reach SQLite as one.
        foreach (var t in Lex(sql).Append(";"))
        {
            if (t == "(") depth++;
            if (t == ")") depth--;
            if (t != ";" || depth != 0) { cur.Add(t); continue; }
            if (cur.Count > 0) emit(Statement(cur, pars ?? new Dictionary<string, object>()));
            cur = new List<string>();
        }
    }

    Result Statement(List<string> s, Dictionary<string, object> pars)
    {
        string Arg(int i) // a path given as @parameter or string literal
        {
            var t = i < s.Count ? s[i] : "";
            if (t.StartsWith("@") && pars.TryGetValue(t, out var v)) return Program.Text(v);
            if (t.StartsWith("'")) return t.Substring(1, t.Length - 2).Replace("''", "'");
            throw new SqlFail(137, $"Must declare the scalar variable \"{t}\".");
        }
        string Disk() => Arg(s.FindIndex(t => t.Equals("DISK", StringComparison.OrdinalIgnoreCase)) + 2);
        switch (U(s, 0))
        {
            // SET options are accepted and have no effect.
            case "SET": return new Result();
            case "TRUNCATE": // TRUNCATE TABLE x: empty it and restart its identity
                Sqlite("DELETE FROM " + s[2], null);
                if (Sqlite("SELECT 1 FROM sqlite_master WHERE name = 'sqlite_sequence'", null).Rows.Count > 0)
                    Sqlite("DELETE FROM sqlite_sequence WHERE name = @n", new Dictionary<string, object> { ["@n"] = Name(s[2]) });
                return new Result();
            case "BACKUP": // BACKUP DATABASE [x] TO DISK = @file: the backup is a copy of x.db that names x
                {
                    string db = Name(s[2]), file = Disk();
                    if (!File.Exists(Program.DbPath(db))) throw new SqlFail(911, $"Database '{db}' does not exist. Make sure that the name is entered correctly.");
                    try
                    {
                        File.Delete(file);
                        Copy(Program.DbPath(db), file);
                        // The backup is a SQLite copy with a marker table, not SQL Server's backup
                        // format, so only this stub can restore it.
                        using var b = Program.Open(file);
                        using var cmd = b.CreateCommand();
                        cmd.CommandText = "CREATE TABLE __BackupOf (Name TEXT); INSERT INTO __BackupOf VALUES (@n)";
                        cmd.Parameters.AddWithValue("@n", db);
                        cmd.ExecuteNonQuery();
                    }
                    catch (Exception e) when (e is not SqlFail) { throw new SqlFail(3201, $"Cannot open backup device '{file}'. {e.Message}"); }
                    return new Result();
                }
            case "RESTORE":
                {
                    string file = Disk(), source = BackupName(file);
                    // Only three columns are returned, where SQL Server's FILELISTONLY result has
                    // many more.
                    if (U(s, 1) == "FILELISTONLY")
                        return new Result
                        {
                            Cmd = 0xC1, Count = 2,
                            Cols = new[] { "LogicalName", "PhysicalName", "Type" }.Select(n => new Col { Name = n, Type = "nvarchar", Len = 260 }).ToList(),
                            Rows = new List<object[]> { new object[] { source, Program.DbPath(source), "D" }, new object[] { source + "_log", Path.Combine(Program.DataDir, source + "_log.ldf"), "L" } },
                        };
                    // RESTORE DATABASE [y] FROM DISK = @file WITH MOVE ..., REPLACE: y.db takes the backup's data; the MOVE paths are ignored
                    string db = Name(s[2]);
                    Copy(file, Program.DbPath(db));
                    using (var c = Program.Open(Program.DbPath(db))) using (var cmd = c.CreateCommand()) { cmd.CommandText = "DROP TABLE IF EXISTS __BackupOf"; cmd.ExecuteNonQuery(); }
                    return new Result();
                }
            case "IF": // IF OBJECT_ID(..) IS NULL CREATE TABLE / IF NOT EXISTS (..) CREATE INDEX → CREATE .. IF NOT EXISTS
                {
                    int d = 0, c = 0;
                    // The condition before CREATE is never evaluated; it is dropped and replaced
                    // by IF NOT EXISTS on the TABLE or INDEX.
                    for (; c < s.Count && !(d == 0 && U(s, c) == "CREATE"); c++) d += s[c] == "(" ? 1 : s[c] == ")" ? -1 : 0;
                    s = s.Skip(c).ToList();
                    s.InsertRange(s.FindIndex(t => t.ToUpperInvariant() is "TABLE" or "INDEX") + 1, new[] { "IF", "NOT", "EXISTS" });
                    break;
                }
        }
        for (int i = 0; i < s.Count; i++)
        {
            string u = U(s, i);
            if ((u == "GETDATE" || u == "SCOPE_IDENTITY") && s.Count > i + 2 && s[i + 1] == "(" && s[i + 2] == ")")
            {
                // SCOPE_IDENTITY becomes SQLite's last_insert_rowid, which is per connection
                // rather than limited to the current scope as in SQL Server.
                s[i] = u == "GETDATE" ? "strftime('%Y-%m-%d %H:%M:%f','now','localtime')" : "last_insert_rowid()";
                s.RemoveRange(i + 1, 2);
            }
            else if (u == "@@IDENTITY") s[i] = "last_insert_rowid()";
            else if (u == "IDENTITY" && s.Count > i + 1 && s[i + 1] == "(") // [c] int IDENTITY(1,1) ... → [c] INTEGER PRIMARY KEY AUTOINCREMENT
            {
                int start = i, end = s.IndexOf(")", i) + 1;
                while (s[start - 1] != "," && s[start - 1] != "(") start--;
                for (int d = 0; end < s.Count && !(d == 0 && (s[end] == "," || s[end] == ")")); end++) d += s[end] == "(" ? 1 : s[end] == ")" ? -1 : 0;
                // The seed and increment are dropped, along with any constraints up to the next
                // comma: the column always counts from 1 by 1 and becomes the primary key.
                s.RemoveRange(start + 1, end - start - 1);
                s.Insert(start + 1, "INTEGER PRIMARY KEY AUTOINCREMENT");
            }
            else if (u == "TOP" && i > 0 && (U(s, i - 1) == "SELECT" || U(s, i - 1) == "DISTINCT")) // SELECT TOP n ... → SELECT ... LIMIT n
            {
                int n = s[i + 1] == "(" ? s.IndexOf(")", i) - i + 1 : 2;
                var limit = s.GetRange(i + 1, n - 1);
                s.RemoveRange(i, n);
                int end = i;
                for (int d = 0; end < s.Count && !(s[end] == ")" && d == 0); end++) d += s[end] == "(" ? 1 : s[end] == ")" ? -1 : 0;
                s.Insert(end, "LIMIT " + string.Join(" ", limit));
            }
        }
        var r = Sqlite(string.Join(" ", s), pars);
        switch (U(s, 0))
        {
            case "SELECT": r.Cmd = 0xC1; r.Count = r.Rows?.Count ?? -1; DateAggregates(s, r); break;
            case "INSERT": r.Cmd = 0xC3; break;
            case "DELETE": r.Cmd = 0xC4; break;
            case "UPDATE": r.Cmd = 0xC5; break;
            default: r.Count = -1; break;
        }
        return r;
    }

    /// <summary>MIN/MAX over a datetime column has no declared type in SQLite: type it as the column is.</summary>
    void DateAggregates(List<string> s, Result r)
    {
        if (r.Cols == null || !r.Cols.Any(c => c.NoDecl)) return;
        var items = new List<List<string>> { new List<string>() };
        for (int i = U(s, 1) == "DISTINCT" ? 2 : 1, d = 0; i < s.Count && !(d == 0 && U(s, i) == "FROM"); i++)
        {
            d += s[i] == "(" ? 1 : s[i] == ")" ? -1 : 0;
            if (d == 0 && s[i] == ",") items.Add(new List<string>()); else items[^1].Add(s[i]);
        }
        if (items.Count != r.Cols.Count) return;
        var dateCols = Sqlite("SELECT p.name FROM sqlite_master m, pragma_table_info(m.name) p WHERE m.type = 'table' AND p.type LIKE 'date%'", null)
            .Rows.Select(x => ((string)x[0]).ToUpperInvariant()).ToHashSet();
        for (int i = 0; i < items.Count; i++)
        {
            var t = items[i];
            int close = t.IndexOf(")");
            if (r.Cols[i].NoDecl && close > 2 && (U(t, 0) == "MIN" || U(t, 0) == "MAX") && dateCols.Contains(Name(t[close - 1]).ToUpperInvariant()))
                r.Cols[i] = new Col { Name = r.Cols[i].Name, Type = "datetime", Len = 8 };
        }
    }

    static void Copy(string from, string to)
    {
        using var a = Program.Open(from);
        using var b = Program.Open(to);
        a.BackupDatabase(b);
    }

    static string BackupName(string file)
    {
        if (!File.Exists(file)) throw new SqlFail(3201, $"Cannot open backup device '{file}'. Operating system error 2(The system cannot find the file specified.).");
        try
        {
            using var c = Program.Open(file);
            using var cmd = c.CreateCommand();
            cmd.CommandText = "SELECT Name FROM __BackupOf";
            return (string)cmd.ExecuteScalar();
        }
        catch (SqliteException) { throw new SqlFail(3241, $"The media family on device '{file}' is incorrectly formed. SQL Server cannot process this media family."); }
    }

    /// <summary>Runs one SQLite statement; a result set takes each column's type from its declared type, else from its values.</summary>
    Result Sqlite(string sql, Dictionary<string, object> pars)
    {
        var h = Db.Handle;
        if (raw.sqlite3_prepare_v2(h, sql, out sqlite3_stmt st) != raw.SQLITE_OK) throw new SqlFail(50000, raw.sqlite3_errmsg(h).utf8_to_string());
        using (st)
        {
            for (int i = 1; i <= raw.sqlite3_bind_parameter_count(st); i++)
            {
                string n = raw.sqlite3_bind_parameter_name(st, i).utf8_to_string();
                if (pars == null || !pars.TryGetValue(n, out var v)) throw new SqlFail(137, $"Must declare the scalar variable \"{n}\".");
                if (v == null) raw.sqlite3_bind_null(st, i);
                else if (v is string str) raw.sqlite3_bind_text(st, i, str);
                else if (v is float || v is double) raw.sqlite3_bind_double(st, i, Convert.ToDouble(v));
                else raw.sqlite3_bind_int64(st, i, Convert.ToInt64(v));
            }
            int nc = raw.sqlite3_column_count(st), rc;
            var rows = new List<object[]>();
            while ((rc = raw.sqlite3_step(st)) == raw.SQLITE_ROW)
            {
                var row = new object[nc];
                for (int i = 0; i < nc; i++)
                    row[i] = raw.sqlite3_column_type(st, i) switch
                    {
                        raw.SQLITE_INTEGER => raw.sqlite3_column_int64(st, i),
                        raw.SQLITE_FLOAT => raw.sqlite3_column_double(st, i),
                        raw.SQLITE_TEXT => raw.sqlite3_column_text(st, i).utf8_to_string(),
                        raw.SQLITE_BLOB => raw.sqlite3_column_blob(st, i).ToArray(),
                        _ => null,
                    };
                rows.Add(row);
            }
            if (rc != raw.SQLITE_DONE) throw new SqlFail(50000, raw.sqlite3_errmsg(h).utf8_to_string());
            var r = new Result { Count = raw.sqlite3_changes(h) };
            if (nc == 0) return r;
            r.Rows = rows;
            r.Cols = new List<Col>();
            for (int i = 0; i < nc; i++)
            {
                string decl = raw.sqlite3_column_decltype(st, i).utf8_to_string();
                var c = new Col { Name = raw.sqlite3_column_name(st, i).utf8_to_string() ?? "", NoDecl = decl == null };
                (c.Type, c.Len) = TypeOf(decl, rows.Select(x => x[i]).Where(x => x != null).ToList());
                r.Cols.Add(c);
            }
            return r;
        }
    }

    static (string, int) TypeOf(string decl, List<object> values)
    {
        var d = (decl ?? "").ToLowerInvariant();
        if (d.StartsWith("bigint")) return ("bigint", 8);
        if (d.Contains("int")) return ("int", 4);
        if (d == "bit") return ("bit", 1);
        if (d == "real" || d == "float(24)") return ("real", 4);
        if (d.StartsWith("float") || d.StartsWith("double")) return ("float", 8);
        if (d.StartsWith("date") || d == "smalldatetime") return ("datetime", 8);
        if (d == "uniqueidentifier") return ("guid", 16);
        var len = Regex.Match(d, @"char\s*\(\s*(\d+)");
        // Declared lengths above 4000, and (max) columns through the next check, are sent as
        // nvarchar(4000), not as the large-value types SQL Server uses.
        if (len.Success) return ("nvarchar", Math.Min(4000, int.Parse(len.Groups[1].Value)));
        if (d.Contains("char") || d.Contains("text")) return ("nvarchar", 4000);
        // Declared types with no mapping above, such as decimal or money, are sent by their values
        // as int, bigint, float or nvarchar instead of as their own TDS types.
        if (values.All(v => v is long)) return values.All(v => (long)v >= int.MinValue && (long)v <= int.MaxValue) ? ("int", 4) : ("bigint", 8);
        if (values.All(v => v is long || v is double)) return ("float", 8);
        return ("nvarchar", 4000);
    }
}
