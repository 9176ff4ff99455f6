// SQL Server stand-in: one TDS session (login, batches, sp_executesql, transactions) carried out on one MariaDB session.
using System.Buffers.Binary;
using System.Diagnostics;
using System.Globalization;
using System.Numerics;
using System.Text;
using MySqlConnector;

/// <summary>A number already written as a SQL literal.</summary>
record Raw(string Text);

class Session
{
    public static string MariaDb;
    public static readonly bool Trace = Environment.GetEnvironmentVariable("SQLSERVER_TRACE") == "1";
    public string LastError;

    // Japanese_CI_AS: the code page (932) in which SqlClient sends varchar parameters.
    static readonly byte[] Collation = { 0x11, 0x04, 0xD0, 0x00, 0x00 };
    static readonly Encoding Ansi = CodePagesEncodingProvider.Instance.GetEncoding(932);
    static readonly DateTime Epoch = new(1900, 1, 1);
    static long transactions;
    static readonly HashSet<string> Options = new(StringComparer.OrdinalIgnoreCase)
    {
        "IDENTITY_INSERT", "ANSI_NULLS", "ANSI_PADDING", "ANSI_WARNINGS", "ANSI_NULL_DFLT_ON", "QUOTED_IDENTIFIER", "ARITHABORT",
        "CONCAT_NULL_YIELDS_NULL", "NUMERIC_ROUNDABORT", "XACT_ABORT", "FMTONLY", "NO_BROWSETABLE", "TEXTSIZE", "LANGUAGE",
        "DATEFORMAT", "DATEFIRST", "LOCK_TIMEOUT", "DEADLOCK_PRIORITY", "IMPLICIT_TRANSACTIONS", "CURSOR_CLOSE_ON_COMMIT",
    };

    readonly Stream net;
    MySqlConnection my;
    MemoryStream response = new();
    int packetSize = 4096, lastDone = -1;
    uint tdsVersion = 0x74000004;
    string database = "", loginDb = "master";
    long tx;
    bool noCount;
    (string, HashSet<string>) dateColumns;
    readonly List<string> afterCommit = new();

    public Session(Stream stream) => net = stream;

    /// <summary>A session for --script: its own MariaDB session, no client.</summary>
    public static Session ForScripts()
    {
        var s = new Session(null);
        s.Open();
        return s;
    }

    void Open()
    {
        my = new MySqlConnection(MariaDb);
        my.Open();
        Exec("SET SESSION sql_mode = 'MSSQL,NO_BACKSLASH_ESCAPES,PAD_CHAR_TO_FULL_LENGTH'");
        Exec("SET SESSION TRANSACTION ISOLATION LEVEL READ COMMITTED");
    }

    public void Serve()
    {
        try
        {
            while (true)
            {
                var (type, status, data) = Read();
                if (data == null) break;
                response = new MemoryStream();
                lastDone = -1;
                LastError = null;
                // A reset only rolls back on a full reset, sends NOCOUNT back to off and returns
                // to the login database; temporary tables, variables and the other SET options
                // stay on the MariaDB session, whereas SQL Server's connection reset clears them.
                if ((status & 0x18) != 0 && my != null) Reset((status & 0x08) != 0);
                switch (type)
                {
                    case 18: Prelogin(); break;
                    case 16: if (!Login(data)) { Send(); return; } break;
                    case 1: Batch(Encoding.Unicode.GetString(data, Headers(data), data.Length - Headers(data)), null, false); break;
                    case 3: Rpc(data); break;
                    case 14: Transaction(data); break;
                    // An attention is only acknowledged: a batch has always run to its end before
                    // the next message is read, so nothing is cancelled, whereas SQL Server stops
                    // the running request.
                    case 6: Done(0x20, 0, 0, false); break;
                    // Messages other than prelogin, login, SQL batch, RPC, transaction manager and
                    // attention get an error, so bulk load, which SQL Server accepts, is refused
                    // here.
                    default: Error($"TDS message type {type} is not supported.", 50000); Done(2, 0, 0, false); break;
                }
                if (lastDone < 0 && type != 18) Done(0, 0, 0, false);
                Send();
            }
        }
        catch (IOException) { }
        catch (Exception e) { Console.Error.WriteLine(e); }
        finally
        {
            my?.Dispose();
            net.Dispose();
        }
    }

    // ---- Messages ----

    (byte, byte, byte[]) Read()
    {
        var body = new MemoryStream();
        var h = new byte[8];
        byte type = 0, status = 0;
        do
        {
            if (!Fill(h)) return (0, 0, null);
            type = h[0];
            status |= h[1];
            var part = new byte[BinaryPrimitives.ReadUInt16BigEndian(h.AsSpan(2)) - 8];
            if (!Fill(part)) return (0, 0, null);
            body.Write(part);
        } while ((h[1] & 1) == 0);
        return (type, status, body.ToArray());
    }

    bool Fill(byte[] b)
    {
        for (int n = 0, r; n < b.Length; n += r)
            if ((r = net.Read(b, n, b.Length - n)) == 0) return false;
        return true;
    }

    // Sends what is built in response as tabular-result packets; the last DONE says no more follows.
    void Send()
    {
        var data = response.ToArray();
        if (lastDone >= 0) data[lastDone] &= 0xFE;
        int max = packetSize - 8, n = 0;
        byte id = 1;
        do
        {
            int len = Math.Min(max, data.Length - n);
            var h = new byte[] { 4, (byte)(n + len >= data.Length ? 1 : 0), 0, 0, 0, 0, id++, 0 };
            BinaryPrimitives.WriteUInt16BigEndian(h.AsSpan(2), (ushort)(len + 8));
            net.Write(h);
            net.Write(data, n, len);
            n += len;
        } while (n < data.Length);
        net.Flush();
    }

    static int Headers(byte[] d) => d.Length >= 4 ? (int)BitConverter.ToUInt32(d, 0) : 0;

    void Prelogin()
    {
        var options = new (byte, byte[])[] { (0, new byte[] { 11, 0, 0, 0, 0, 0 }), (1, new byte[] { 2 }), (2, new byte[] { 0 }), (3, Array.Empty<byte>()), (4, new byte[] { 0 }) };
        int off = options.Length * 5 + 1;
        foreach (var (token, value) in options)
        {
            U8(token);
            U8((byte)(off >> 8)); U8((byte)off);
            U8(0); U8((byte)value.Length);
            off += value.Length;
        }
        U8(0xFF);
        foreach (var (_, value) in options) response.Write(value);
    }

    /// <summary>
    /// The user name and password in the login are never read, so any login is accepted as long as
    /// its database opens on MariaDB, whereas SQL Server authenticates it.
    /// </summary>
    bool Login(byte[] d)
    {
        tdsVersion = BitConverter.ToUInt32(d, 4);
        int size = BitConverter.ToInt32(d, 8);
        if (size >= 512 && size <= 32767) packetSize = size;
        string db = Encoding.Unicode.GetString(d, BitConverter.ToUInt16(d, 68), BitConverter.ToUInt16(d, 70) * 2);
        loginDb = db == "" ? "master" : db;
        try
        {
            Open();
            Exec("USE " + TSql.QName(loginDb));
        }
        catch (MySqlException e)
        {
            Error($"Cannot open database \"{loginDb}\" requested by the login. The login failed. {e.Message}", 4060, 11);
            Done(2, 0, 0, false);
            return false;
        }
        database = loginDb;
        EnvChange(1, loginDb, "master");
        EnvBytes(7, Collation, Array.Empty<byte>());
        int at = Begin(0xAD);
        U8(1);
        U8((byte)(tdsVersion >> 24)); U8((byte)(tdsVersion >> 16)); U8((byte)(tdsVersion >> 8)); U8((byte)tdsVersion);
        BVarchar("Microsoft SQL Server");
        response.Write(new byte[] { 11, 0, 0, 0 });
        End(at);
        EnvChange(4, packetSize.ToString(CultureInfo.InvariantCulture), "4096");
        Done(0, 0, 0, false);
        return true;
    }

    void Reset(bool rollback)
    {
        if (tx != 0 && rollback) { Exec("ROLLBACK"); tx = 0; afterCommit.Clear(); }
        noCount = false;
        if (!string.Equals(database, loginDb, StringComparison.OrdinalIgnoreCase)) Exec("USE " + TSql.QName(loginDb));
        database = loginDb;
        EnvBytes(18, Array.Empty<byte>(), Array.Empty<byte>());
    }

    void Transaction(byte[] d)
    {
        int p = Headers(d);
        int request = BitConverter.ToUInt16(d, p);
        p += 2;
        try
        {
            if (request == 5) StartTransaction(d[p]);
            else if (request == 7 || request == 8)
            {
                // The transaction name is skipped, so a rollback to a save point undoes the whole
                // transaction, and a save request (9) makes no save point; SQL Server rolls back
                // only to the named point.
                p += 1 + d[p] * 2;
                int flags = p < d.Length ? d[p++] : 0;
                EndTransaction(request == 7);
                if ((flags & 1) != 0) StartTransaction(d[p]);
            }
            else if (request != 9) throw new NotSupportedException("Distributed transactions are not supported.");
            Done(0, 0, 0, false);
        }
        catch (Exception e) { Fail(e, false); }
    }

    void StartTransaction(byte isolation)
    {
        // MariaDB has no snapshot isolation, so a snapshot request (5) runs as REPEATABLE READ.
        string level = isolation switch { 1 => "READ UNCOMMITTED", 3 or 5 => "REPEATABLE READ", 4 => "SERIALIZABLE", _ => "READ COMMITTED" };
        Exec("SET TRANSACTION ISOLATION LEVEL " + level);
        Exec("START TRANSACTION");
        tx = Interlocked.Increment(ref transactions);
        EnvBytes(8, BitConverter.GetBytes(tx), Array.Empty<byte>());
    }

    void EndTransaction(bool commit)
    {
        Exec(commit ? "COMMIT" : "ROLLBACK");
        if (commit) foreach (var sql in afterCommit) Exec(sql);
        afterCommit.Clear();
        EnvBytes((byte)(commit ? 9 : 10), Array.Empty<byte>(), BitConverter.GetBytes(tx));
        tx = 0;
    }

    void Rpc(byte[] d)
    {
        int p = Headers(d);
        int nameLength = BitConverter.ToUInt16(d, p);
        p += 2;
        string proc;
        if (nameLength == 0xFFFF) { proc = BitConverter.ToUInt16(d, p) == 10 ? "sp_executesql" : "#" + BitConverter.ToUInt16(d, p); p += 2; }
        else { proc = Encoding.Unicode.GetString(d, p, nameLength * 2); p += nameLength * 2; }
        p += 2;
        var values = new List<(string, object)>();
        try
        {
            while (p < d.Length && d[p] != 0x80 && d[p] != 0xFF)
            {
                string name = Encoding.Unicode.GetString(d, p + 1, d[p] * 2);
                p += 1 + d[p] * 2 + 1;
                values.Add((name, Value(d, ref p)));
            }
            // Only sp_executesql, by name or by its procedure id, can be called; SQL Server runs
            // any stored procedure.
            if (!proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase) && !proc.Equals("dbo.sp_executesql", StringComparison.OrdinalIgnoreCase))
                throw new NotSupportedException($"Could not find stored procedure '{proc}'.");
            var prms = new Dictionary<string, Param>(StringComparer.OrdinalIgnoreCase);
            // The first two values, the statement and its parameter declarations, are skipped
            // here; each remaining value goes into the SQL as a literal rather than being bound,
            // so declared types and OUTPUT parameters have no effect and nothing is returned for
            // them, unlike SQL Server.
            foreach (var (name, value) in values.Skip(2)) prms[name] = new Param(Literal(value), value is string);
            Batch((string)values[0].Item2, prms, true);
        }
        catch (Exception e) { Fail(e, true); }
        U8(0x79);
        I32(LastError == null ? 0 : 1);
        Done(LastError == null ? 0 : 2, 0, 0, false, 0xFE);
    }

    // ---- Statements ----

    bool Batch(string sql, IDictionary<string, Param> prms, bool inProc)
    {
        foreach (var st in TSql.Split(TSql.Lex(sql)))
            if (!Statement(st, prms, inProc)) return false;
        return true;
    }

    /// <summary>Runs a script file's GO-separated batches; false with LastError on the first error.</summary>
    public bool Script(string path)
    {
        foreach (var batch in TSql.Batches(File.ReadAllText(path)))
            if (!Batch(batch, null, false)) return false;
        return true;
    }

    bool Statement(List<Tok> st, IDictionary<string, Param> prms, bool inProc)
    {
        string w0 = st[0].Upper;
        var words = st.Where(x => x.Kind != TokenKind.Space).ToList();
        string w1 = words.Count > 1 ? words[1].Upper : "";
        long mark = response.Length;
        try
        {
            switch (w0)
            {
                case "USE":
                    string old = database;
                    Exec("USE " + TSql.QName(words[1].Text));
                    database = words[1].Text;
                    EnvChange(1, database, old);
                    break;
                // The file written is a mariadb-dump SQL script, not a SQL Server backup, and WITH
                // options such as INIT or DIFFERENTIAL have no effect.
                case "BACKUP" when w1 == "DATABASE":
                    Tool("mariadb-dump", null, "--single-transaction", "--result-file=" + Disk(words), words[2].Text);
                    break;
                // The named database is always dropped and then filled again from such a dump,
                // whatever WITH options the statement gives.
                case "RESTORE":
                    string file = Disk(words);
                    if (!File.Exists(file)) throw new IOException($"Cannot open backup device '{file}'. Operating system error 2(The system cannot find the file specified.).");
                    Exec("DROP DATABASE IF EXISTS " + TSql.QName(words[2].Text));
                    Exec("CREATE DATABASE " + TSql.QName(words[2].Text));
                    Tool("mariadb", file, words[2].Text);
                    break;
                case "DBCC" when w1 == "CHECKIDENT" && words.Count >= 8 && words[5].Is("RESEED"):
                    string reseed = $"ALTER TABLE {TSql.QName(words[3].Text)} AUTO_INCREMENT = {long.Parse(words[7].Text, CultureInfo.InvariantCulture) + 1}";
                    if (tx != 0) afterCommit.Add(reseed); else Exec(reseed);
                    break;
                case "SET" when w1 == "TRANSACTION":
                    Exec("SET SESSION " + new Rewriter(st.GetRange(2, st.Count - 2), null).Sql());
                    break;
                case "SET" when w1 == "NOCOUNT":
                    noCount = words[2].Is("ON");
                    break;
                // These are accepted and do nothing: PRINT returns no message, SET XACT_ABORT ON
                // does not roll back on an error, SET FMTONLY ON does not stop later statements
                // from running, and SET IDENTITY_INSERT changes nothing, since MariaDB accepts
                // explicit AUTO_INCREMENT values anyway. Other BACKUP and DBCC forms are skipped
                // in the same way.
                case "BACKUP" or "DBCC" or "PRINT":
                case "SET" when Options.Contains(w1):
                    break;
                case "IF":
                    int g = TSql.Guarded(st);
                    if (g < 0) throw new NotSupportedException("IF without a statement is not supported.");
                    string cond = new Rewriter(st.GetRange(1, g - 1), prms).Sql();
                    using (var cmd = new MySqlCommand($"SELECT CASE WHEN {cond} THEN 1 ELSE 0 END", my))
                        if (Convert.ToInt32(cmd.ExecuteScalar()) == 1) return Statement(st.GetRange(g, st.Count - g), prms, inProc);
                    break;
                case "EXEC" or "EXECUTE" when words.Count > 1 && words.Skip(1).FirstOrDefault(x => !x.Is("(")).Kind == TokenKind.Str:
                    return Batch(words.Skip(1).First(x => x.Kind == TokenKind.Str).Text, prms, inProc);
                default:
                    Query(st, prms, inProc);
                    return true;
            }
            Done(0, 0, 0, inProc);
            return true;
        }
        catch (Exception e)
        {
            response.SetLength(mark); // drops a result set cut short
            if (lastDone >= mark) lastDone = -1;
            Fail(e, inProc);
            return false;
        }
    }

    // The path after DISK =, with the program's backslashes made into slashes.
    static string Disk(List<Tok> words) => words.SkipWhile(x => !x.Is("DISK")).First(x => x.Kind == TokenKind.Str).Text.Replace('\\', '/');

    void Query(List<Tok> st, IDictionary<string, Param> prms, bool inProc)
    {
        var rw = new Rewriter(st, prms, IsDateColumn);
        string sql = rw.Sql();
        if (rw.UpdLock && tx != 0) sql += " FOR UPDATE";
        if (rw.NoLock && tx == 0) Exec("SET TRANSACTION ISOLATION LEVEL READ UNCOMMITTED");
        if (Trace) Console.WriteLine(sql);
        using var cmd = new MySqlCommand(sql, my);
        using var r = cmd.ExecuteReader();
        bool rows = false;
        do
        {
            if (r.FieldCount > 0) { Rows(r, inProc); rows = true; }
        } while (r.NextResult());
        if (!rows)
        {
            bool dml = st[0].Upper is "INSERT" or "UPDATE" or "DELETE" or "MERGE";
            Done(dml && !noCount ? 0x10 : 0, 0xC3, Math.Max(0, r.RecordsAffected), inProc);
        }
    }

    // The current database's date and time column names, read when a query first needs them.
    bool IsDateColumn(string name)
    {
        if (dateColumns.Item1 != database)
        {
            var names = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            using var cmd = new MySqlCommand("SELECT COLUMN_NAME FROM information_schema.COLUMNS WHERE TABLE_SCHEMA = DATABASE() AND DATA_TYPE IN ('datetime', 'date', 'timestamp')", my);
            using (var r = cmd.ExecuteReader()) while (r.Read()) names.Add(r.GetString(0));
            dateColumns = (database, names);
        }
        return dateColumns.Item2.Contains(name);
    }

    public string Query1(string sql)
    {
        using var cmd = new MySqlCommand(sql, my);
        return Convert.ToString(cmd.ExecuteScalar(), CultureInfo.InvariantCulture);
    }

    void Exec(string sql)
    {
        using var cmd = new MySqlCommand(sql, my);
        cmd.ExecuteNonQuery();
    }

    void Fail(Exception e, bool inProc)
    {
        Error(e.Message, e is MySqlException m ? m.Number : 50000);
        Done(2, 0, 0, inProc);
    }

    // Runs a MariaDB client tool on the same server, with stdin from a file when given.
    static void Tool(string tool, string stdin, params string[] args)
    {
        var b = new MySqlConnectionStringBuilder(MariaDb);
        var psi = new ProcessStartInfo(tool) { RedirectStandardError = true, RedirectStandardInput = stdin != null, UseShellExecute = false };
        if (b.ConnectionProtocol == MySqlConnectionProtocol.UnixSocket) psi.ArgumentList.Add("--socket=" + b.Server);
        else { psi.ArgumentList.Add("--host=" + b.Server); psi.ArgumentList.Add("--port=" + b.Port); }
        psi.ArgumentList.Add("--user=" + b.UserID);
        psi.ArgumentList.Add("--default-character-set=utf8mb4");
        if (!string.IsNullOrEmpty(b.Password)) psi.Environment["MYSQL_PWD"] = b.Password;
        foreach (var a in args) psi.ArgumentList.Add(a);
        using var p = Process.Start(psi);
        if (stdin != null)
        {
            using (var f = File.OpenRead(stdin)) f.CopyTo(p.StandardInput.BaseStream);
            p.StandardInput.Close();
        }
        string err = p.StandardError.ReadToEnd();
        p.WaitForExit();
        if (p.ExitCode != 0) throw new IOException(err.Trim());
    }

    // ---- Results ----

    enum ColumnType { Int4, Int8, Bit, Flt4, Flt8, Dec, Date, NVar, NMax, BMax }

    void Rows(MySqlDataReader r, bool inProc)
    {
        var schema = r.GetColumnSchema();
        var rows = new List<object[]>();
        while (r.Read())
        {
            var v = new object[r.FieldCount];
            r.GetValues(v);
            rows.Add(v);
        }
        int n = r.FieldCount;
        var types = new ColumnType[n];
        var sizes = new int[n];
        U8(0x81);
        U16(n);
        for (int i = 0; i < n; i++)
        {
            var c = (MySqlDbColumn)schema[i];
            var ft = r.GetFieldType(i);
            int col = i;
            bool computed = string.IsNullOrEmpty(c.BaseTableName);
            // MariaDB types computed integers such as COUNT(*) as BIGINT, where SQL Server gives
            // int, so a computed column whose values all fit in 32 bits is sent as int; columns of
            // a table keep their width.
            types[i] = c.ProviderType == MySqlDbType.Bit ? (c.ColumnSize == 1 ? ColumnType.Bit : ColumnType.Int8)
                : ft == typeof(bool) ? ColumnType.Bit
                : ft == typeof(int) || ft == typeof(short) || ft == typeof(ushort) || ft == typeof(sbyte) || ft == typeof(byte) ? ColumnType.Int4
                : ft == typeof(long) || ft == typeof(uint) || ft == typeof(ulong) ? (computed && rows.All(x => x[col] is DBNull || Convert.ToDecimal(x[col]) is >= int.MinValue and <= int.MaxValue) ? ColumnType.Int4 : ColumnType.Int8)
                : ft == typeof(double) ? ColumnType.Flt8
                : ft == typeof(float) ? ColumnType.Flt4
                : ft == typeof(decimal) ? ColumnType.Dec
                : ft == typeof(DateTime) ? ColumnType.Date
                : ft == typeof(byte[]) ? ColumnType.BMax
                : ColumnType.NVar;
            // Every text column, varchar included, is sent as nvarchar with the one fixed
            // collation, sized to the larger of its declared length and its longest value, and as
            // nvarchar(max) above 4000 characters; SQL Server would send a varchar column as
            // varchar.
            if (types[i] == ColumnType.NVar)
            {
                sizes[i] = Math.Max(c.ColumnSize ?? 1, rows.Select(x => Text(x[col])?.Length ?? 1).DefaultIfEmpty(1).Max());
                if (sizes[i] > 4000) types[i] = ColumnType.NMax;
            }
            int precision = Math.Clamp(c.NumericPrecision ?? 18, 1, 38);
            if (types[i] == ColumnType.Dec) sizes[i] = precision << 8 | Math.Min(c.NumericScale ?? 0, precision);
            I32(0);
            U16(1); // nullable: SqlClient reads a NOT NULL column's value as its fixed-length type
            switch (types[i])
            {
                case ColumnType.Int4: U8(0x26); U8(4); break;
                case ColumnType.Int8: U8(0x26); U8(8); break;
                case ColumnType.Bit: U8(0x68); U8(1); break;
                case ColumnType.Flt4: U8(0x6D); U8(4); break;
                case ColumnType.Flt8: U8(0x6D); U8(8); break;
                case ColumnType.Dec: U8(0x6A); U8(17); U8((byte)(sizes[i] >> 8)); U8((byte)sizes[i]); break;
                case ColumnType.Date: U8(0x6F); U8(8); break;
                case ColumnType.NVar: U8(0xE7); U16(sizes[i] * 2); response.Write(Collation); break;
                case ColumnType.NMax: U8(0xE7); U16(0xFFFF); response.Write(Collation); break;
                case ColumnType.BMax: U8(0xA5); U16(0xFFFF); break;
            }
            string name = c.ColumnName ?? "";
            BVarchar(name.Length > 128 ? name[..128] : name);
        }
        foreach (var row in rows)
        {
            U8(0xD1);
            for (int i = 0; i < n; i++) Cell(types[i], sizes[i], row[i]);
        }
        Done(noCount ? 0 : 0x10, 0xC1, rows.Count, inProc);
    }

    static string Text(object v) => v is DBNull ? null : v is string s ? s : Convert.ToString(v, CultureInfo.InvariantCulture);

    void Cell(ColumnType type, int size, object v)
    {
        bool nul = v is DBNull;
        switch (type)
        {
            case ColumnType.Int4: U8(nul ? 0 : 4); if (!nul) I32(Convert.ToInt32(v)); break;
            case ColumnType.Int8: U8(nul ? 0 : 8); if (!nul) response.Write(BitConverter.GetBytes(v is ulong u ? unchecked((long)u) : Convert.ToInt64(v))); break;
            case ColumnType.Bit: U8(nul ? 0 : 1); if (!nul) U8(Convert.ToBoolean(v) ? 1 : 0); break;
            case ColumnType.Flt4: U8(nul ? 0 : 4); if (!nul) response.Write(BitConverter.GetBytes(Convert.ToSingle(v))); break;
            case ColumnType.Flt8: U8(nul ? 0 : 8); if (!nul) response.Write(BitConverter.GetBytes(Convert.ToDouble(v))); break;
            case ColumnType.Dec:
                U8(nul ? 0 : 17);
                if (nul) break;
                var (negative, magnitude) = Scaled((decimal)v, size & 0xFF);
                U8(negative ? 0 : 1);
                var bytes = magnitude.ToByteArray(true, false);
                response.Write(bytes);
                response.Write(new byte[16 - bytes.Length]);
                break;
            // Every date or time column goes out as the legacy datetime type, whereas SQL Server
            // keeps date and datetime2 as their own types. Years before 1753 become 1900-01-01,
            // and the time is rounded to 1/300 s: 23:59:59.999 gives 25920000 ticks, which carry
            // over as 0 on the next day.
            case ColumnType.Date:
                U8(nul ? 0 : 8);
                if (nul) break;
                var d = (DateTime)v;
                if (d.Year < 1753) d = Epoch;
                long ticks = (long)Math.Round(d.TimeOfDay.Ticks * 300.0 / TimeSpan.TicksPerSecond);
                int days = (d.Date - Epoch).Days;
                if (ticks >= 300L * 86400) { ticks -= 300L * 86400; days++; }
                I32(days);
                I32((int)ticks);
                break;
            case ColumnType.NVar:
                if (nul) { U16(0xFFFF); break; }
                var s = Encoding.Unicode.GetBytes(Text(v));
                U16(s.Length);
                response.Write(s);
                break;
            default:
                if (nul) { response.Write(BitConverter.GetBytes(ulong.MaxValue)); break; }
                var b = v as byte[] ?? Encoding.Unicode.GetBytes(Text(v));
                response.Write(BitConverter.GetBytes((ulong)b.Length));
                if (b.Length > 0) { I32(b.Length); response.Write(b); }
                I32(0);
                break;
        }
    }

    static (bool, BigInteger) Scaled(decimal v, int scale)
    {
        int[] bits = decimal.GetBits(v);
        int e = (bits[3] >> 16) & 0xFF;
        var m = new BigInteger((uint)bits[0]) | new BigInteger((uint)bits[1]) << 32 | new BigInteger((uint)bits[2]) << 64;
        if (scale >= e) m *= BigInteger.Pow(10, scale - e);
        else m = (m + 5 * BigInteger.Pow(10, e - scale - 1)) / BigInteger.Pow(10, e - scale);
        return (bits[3] < 0 && !m.IsZero, m);
    }

    // ---- Parameter values ----

    static object Value(byte[] d, ref int p)
    {
        byte type = d[p++];
        int len, scale = 0;
        switch (type)
        {
            case 0x1F: return null;
            case 0x30: len = 1; break;
            case 0x32: len = 1; break;
            case 0x34: len = 2; break;
            case 0x38 or 0x3A or 0x3B or 0x7A: len = 4; break;
            case 0x3C or 0x3D or 0x3E or 0x7F: len = 8; break;
            case 0x24 or 0x26 or 0x68 or 0x6D or 0x6E or 0x6F: p++; len = d[p++]; break;
            case 0x37 or 0x3F or 0x6A or 0x6C:
                p++;
                scale = d[p + 1];
                p += 2;
                len = d[p++];
                if (len == 0) return null;
                var m = new BigInteger(d.AsSpan(p + 1, len - 1), true, false);
                bool neg = d[p] == 0;
                p += len;
                string digits = m.ToString(CultureInfo.InvariantCulture).PadLeft(scale + 1, '0');
                return new Raw((neg ? "-" : "") + (scale == 0 ? digits : digits[..^scale] + "." + digits[^scale..]));
            case 0x28: len = d[p++]; break;
            case 0x29 or 0x2A or 0x2B: scale = d[p++]; len = d[p++]; break;
            case 0xA5 or 0xAD or 0xA7 or 0xAF or 0xE7 or 0xEF:
                int max = BitConverter.ToUInt16(d, p);
                p += 2;
                if (type is 0xA7 or 0xAF or 0xE7 or 0xEF) p += 5;
                byte[] raw;
                if (max == 0xFFFF) raw = Plp(d, ref p);
                else
                {
                    len = BitConverter.ToUInt16(d, p);
                    p += 2;
                    if (len == 0xFFFF) return null;
                    raw = d.AsSpan(p, len).ToArray();
                    p += len;
                }
                if (raw == null) return null;
                return type is 0xE7 or 0xEF ? Encoding.Unicode.GetString(raw) : type is 0xA7 or 0xAF ? Ansi.GetString(raw) : raw;
            case 0x23 or 0x63 or 0x22:
                p += 4 + (type == 0x22 ? 0 : 5);
                len = BitConverter.ToInt32(d, p);
                p += 4;
                if (len < 0) return null;
                var text = d.AsSpan(p, len).ToArray();
                p += len;
                return type == 0x63 ? Encoding.Unicode.GetString(text) : type == 0x23 ? Ansi.GetString(text) : text;
            // Types outside this switch, such as xml, sql_variant or table-valued parameters, are
            // refused, while SQL Server accepts them.
            default: throw new NotSupportedException($"Parameter type 0x{type:X2} is not supported.");
        }
        if (len == 0 && type is not (0x30 or 0x32)) return null;
        var s = d.AsSpan(p, len);
        p += len;
        switch (type)
        {
            case 0x32 or 0x68: return s[0] != 0;
            case 0x3B: return (double)BitConverter.ToSingle(s);
            case 0x3E: return BitConverter.ToDouble(s);
            case 0x6D: return len == 4 ? BitConverter.ToSingle(s) : BitConverter.ToDouble(s);
            case 0x3C or 0x7A or 0x6E:
                long money = len == 4 ? BitConverter.ToInt32(s) : (long)BitConverter.ToInt32(s) << 32 | BitConverter.ToUInt32(s[4..]);
                return money / 10000m;
            case 0x3D or 0x3A or 0x6F:
                if (len == 4) return Epoch.AddDays(BitConverter.ToUInt16(s)).AddMinutes(BitConverter.ToUInt16(s[2..]));
                return Epoch.AddDays(BitConverter.ToInt32(s)).AddTicks((long)Math.Round(BitConverter.ToUInt32(s[4..]) * (TimeSpan.TicksPerSecond / 300.0)));
            case 0x24: return new Guid(s);
            case 0x28: return DateTime.MinValue.AddDays(Int(s));
            case 0x29: return new TimeSpan(Int(s) * (long)Math.Pow(10, 7 - scale));
            case 0x2A or 0x2B:
                int date = type == 0x2A ? len - 3 : len - 5;
                return DateTime.MinValue.AddDays(Int(s.Slice(date, 3))).AddTicks(Int(s[..date]) * (long)Math.Pow(10, 7 - scale));
            default:
                return len switch { 1 => (long)s[0], 2 => BitConverter.ToInt16(s), 4 => BitConverter.ToInt32(s), _ => BitConverter.ToInt64(s) };
        }
    }

    static long Int(ReadOnlySpan<byte> s)
    {
        long v = 0;
        for (int i = s.Length - 1; i >= 0; i--) v = v << 8 | s[i];
        return v;
    }

    static byte[] Plp(byte[] d, ref int p)
    {
        ulong total = BitConverter.ToUInt64(d, p);
        p += 8;
        if (total == ulong.MaxValue) return null;
        var b = new MemoryStream();
        for (int n; (n = BitConverter.ToInt32(d, p)) != 0; p += n)
        {
            p += 4;
            b.Write(d, p, n);
        }
        p += 4;
        return b.ToArray();
    }

    static string Literal(object v) => v switch
    {
        null => "NULL",
        string s => TSql.Lit(s),
        bool b => b ? "1" : "0",
        DateTime t => $"TIMESTAMP'{t:yyyy-MM-dd HH:mm:ss.ffffff}'",
        TimeSpan t => $"'{t:hh\\:mm\\:ss\\.ffffff}'",
        byte[] b => b.Length == 0 ? "''" : "0x" + Convert.ToHexString(b),
        Guid g => TSql.Lit(g.ToString()),
        Raw r => r.Text,
        double f => double.IsFinite(f) ? f.ToString("E17", CultureInfo.InvariantCulture) : "NULL",
        float f => ((double)f).ToString("E17", CultureInfo.InvariantCulture),
        IFormattable f => f.ToString(null, CultureInfo.InvariantCulture),
        _ => TSql.Lit(v.ToString()),
    };

    // ---- Tokens ----

    void U8(int v) => response.WriteByte((byte)v);
    void U16(int v) { U8(v); U8(v >> 8); }
    void I32(int v) => response.Write(BitConverter.GetBytes(v));

    void BVarchar(string s)
    {
        U8(s.Length);
        response.Write(Encoding.Unicode.GetBytes(s));
    }

    int Begin(byte token)
    {
        U8(token);
        U16(0);
        return (int)response.Position;
    }

    void End(int at)
    {
        var buf = response.GetBuffer();
        int len = (int)response.Position - at;
        buf[at - 2] = (byte)len;
        buf[at - 1] = (byte)(len >> 8);
    }

    void EnvChange(byte type, string value, string old)
    {
        int at = Begin(0xE3);
        U8(type);
        BVarchar(value);
        BVarchar(old);
        End(at);
    }

    void EnvBytes(byte type, byte[] value, byte[] old)
    {
        int at = Begin(0xE3);
        U8(type);
        U8(value.Length); response.Write(value);
        U8(old.Length); response.Write(old);
        End(at);
    }

    void Error(string message, int number, byte severity = 16)
    {
        LastError = message;
        if (net == null) return;
        int at = Begin(0xAA);
        I32(number);
        U8(1);
        U8(severity);
        U16(message.Length);
        response.Write(Encoding.Unicode.GetBytes(message));
        BVarchar("localhost");
        BVarchar("");
        I32(1);
        End(at);
    }

    // DONE (or DONEINPROC inside sp_executesql); each says more follows until Send clears the last one.
    void Done(int status, int command, long count, bool inProc, byte token = 0)
    {
        U8(token != 0 ? token : inProc ? 0xFF : 0xFD);
        lastDone = (int)response.Position;
        U16(status | 1);
        U16(command);
        response.Write(BitConverter.GetBytes(count));
    }
}
