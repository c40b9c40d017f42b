// Stand-in for Microsoft SQL Server: a small TDS 7.4 server (no encryption, no authentication) on 127.0.0.1
// for System.Data.SqlClient, handing every request on to PostgreSQL through Npgsql. The LOGIN7 database
// (Initial Catalog) names the PostgreSQL database. Stored procedures are PostgreSQL functions called as
// SELECT * FROM name(param => $1, ...); OUTPUT parameters are INOUT arguments.
// Usage: SqlServer [port=1433] [PostgreSQL connection string, or $SQLSERVER_PG]
using System.Globalization;
using System.Net;
using System.Net.Sockets;
using Npgsql;
using NpgsqlTypes;

namespace SqlServerStandIn;

static class Program
{
    static void Main(string[] args)
    {
        int port = args.Length > 0 ? int.Parse(args[0]) : 1433;
        string pg = args.Length > 1 ? args[1] : Environment.GetEnvironmentVariable("SQLSERVER_PG") ?? "Host=127.0.0.1;Port=55432;Username=postgres";
        var listener = new TcpListener(IPAddress.Loopback, port);
        listener.Start();
        Console.WriteLine($"SQL Server stand-in on 127.0.0.1:{port} -> {pg}");
        while (true)
        {
            var client = listener.AcceptTcpClient();
            new Thread(() => new Session(client, pg).Run()) { IsBackground = true }.Start();
        }
    }
}

sealed class Param
{
    public string Name; public bool Output; public TypeInfo Type; public object Value; public int Ordinal;
}

sealed class Session
{
    const byte DONE = 0xFD, DONEPROC = 0xFE, DONEINPROC = 0xFF;
    const int MORE = 0x01, ERROR = 0x02, INXACT = 0x04, COUNT = 0x10;

    readonly TcpClient client; readonly NetworkStream net; readonly string pgBase;
    NpgsqlConnection pg;
    bool inTx; long txId;
    Dictionary<string, string> dbNames;

    public Session(TcpClient c, string pg) { client = c; net = c.GetStream(); pgBase = pg; }

    public void Run()
    {
        try
        {
            while (ReadMessage() is var (type, status, data))
            {
                var w = new Buf();
                try
                {
                    // A connection reset only rolls back any open transaction and drops temporary
                    // tables here, whereas SQL Server's reset also restores session options and
                    // other per-connection state.
                    if ((status & 0x08) != 0 && pg != null) Reset(w);
                    switch (type)
                    {
                        case 0x12: Send(PreloginReply(), 0x04); continue;
                        case 0x10: if (!Login(data, w)) { Send(w.ToArray(), 0x04); return; } break;
                        case 0x01: Batch(data, w); break;
                        case 0x03: Rpc(data, w); break;
                        case 0x0E: Transaction(data, w); break;
                        // Attention is only acknowledged here and cancels nothing, whereas SQL
                        // Server stops the running request when it receives attention.
                        case 0x06: w.Done(DONE, 0x20, 0, 0); break; // attention: acknowledge
                        default: throw new NotSupportedException($"TDS packet type 0x{type:X2} is not supported");
                    }
                }
                catch (Exception e) when (e is not IOException)
                {
                    w = new Buf(); Error(w, e); w.Done(DONE, ERROR, 0, 0);
                }
                Send(w.ToArray(), 0x04);
            }
        }
        catch (Exception e) when (e is IOException or SocketException or ObjectDisposedException) { }
        catch (Exception e) { Console.Error.WriteLine(e); }
        finally { pg?.Dispose(); client.Dispose(); }
    }

    // ---- packets ----

    (int type, int status, byte[] data)? ReadMessage()
    {
        var ms = new MemoryStream(); var h = new byte[8]; int type = 0, status = -1;
        while (true)
        {
            if (!ReadFull(h)) return null;
            var body = new byte[(h[2] << 8 | h[3]) - 8];
            if (!ReadFull(body)) return null;
            ms.Write(body);
            type = h[0];
            if (status < 0) status = h[1];
            if ((h[1] & 0x01) != 0) return (type, status, ms.ToArray());
        }
    }

    bool ReadFull(byte[] b)
    {
        for (int n = 0, r; n < b.Length; n += r)
            if ((r = net.Read(b, n, b.Length - n)) == 0) return false;
        return true;
    }

    void Send(byte[] data, byte type)
    {
        const int size = 4096; int id = 1;
        for (int off = 0; off < data.Length || off == 0; off += size - 8)
        {
            int n = Math.Min(size - 8, data.Length - off);
            bool last = off + n >= data.Length;
            var h = new byte[] { type, (byte)(last ? 1 : 0), (byte)((n + 8) >> 8), (byte)(n + 8), 0, 0, (byte)id++, 0 };
            net.Write(h); net.Write(data, off, n);
            if (last) break;
        }
    }

    /// <summary>
    /// Encryption is always answered as not supported, so a client that requires encryption cannot
    /// connect, unlike SQL Server, which can negotiate TLS.
    /// </summary>
    static byte[] PreloginReply()
    {
        // VERSION (16.0.1000) and ENCRYPTION = NOT_SUP; option headers are big-endian offset/length
        return new byte[] { 0x00, 0, 11, 0, 6, 0x01, 0, 17, 0, 1, 0xFF, 16, 0, 0x03, 0xE8, 0, 0, 0x02 };
    }

    // ---- login, reset, transactions ----

    bool Login(byte[] d, Buf w)
    {
        // No user name or password is checked: any login whose database PostgreSQL can open
        // succeeds, whereas SQL Server authenticates the login.
        var r = new Rd(d, 68);
        int off = r.U16(), len = r.U16();
        string db = new Rd(d, off).Chars(len);
        try
        {
            var cs = new NpgsqlConnectionStringBuilder(pgBase) { Pooling = false };
            if (db != "") cs.Database = db;
            pg = new NpgsqlConnection(cs.ConnectionString);
            pg.Open();
        }
        catch (Exception e)
        {
            Error(w, 4060, $"Cannot open database \"{db}\" requested by the login. {e.Message}");
            w.Done(DONE, ERROR, 0, 0);
            return false;
        }
        w.Token(0xE3, b => { b.U8(1); b.BVarChar(db); b.BVarChar("master"); });
        w.Token(0xE3, b => { b.U8(7); b.U8(5); b.Bytes(TypeInfo.Collation); b.U8(0); });
        w.Token(0xAD, b => { b.U8(1); b.Bytes(new byte[] { 0x74, 0, 0, 4 }); b.BVarChar("Microsoft SQL Server"); b.Bytes(new byte[] { 16, 0, 3, 0xE8 }); });
        w.Done(DONE, 0, 0, 0);
        return true;
    }

    void Reset(Buf w)
    {
        if (inTx) { Exec("ROLLBACK"); inTx = false; }
        Exec("DISCARD TEMP");
        w.Token(0xE3, b => { b.U8(18); b.U8(0); b.U8(0); });
    }

    void Exec(string sql) { Ensure(); using var c = new NpgsqlCommand(sql, pg); c.ExecuteNonQuery(); }

    /// <summary>Reopens a PostgreSQL connection that was broken (e.g. by db.sh reload); its transaction is gone.</summary>
    void Ensure()
    {
        if (pg.State != System.Data.ConnectionState.Open) { pg.Close(); pg.Open(); inTx = false; }
    }

    void Transaction(byte[] d, Buf w)
    {
        var r = new Rd(d, (int)BitConverter.ToUInt32(d, 0));
        int req = r.U16();
        try
        {
            if (req == 5)
            {
                // PostgreSQL runs READ UNCOMMITTED as READ COMMITTED, so the dirty reads SQL
                // Server allows at that level never happen here.
                string iso = r.U8() switch { 1 => "READ UNCOMMITTED", 3 => "REPEATABLE READ", 4 => "SERIALIZABLE", 5 => "REPEATABLE READ", _ => "READ COMMITTED" };
                Exec("BEGIN ISOLATION LEVEL " + iso);
                inTx = true; txId++;
                w.Token(0xE3, b => { b.U8(8); b.U8(8); b.I64(txId); b.U8(0); });
            }
            else if (req is 7 or 8)
            {
                Exec(req == 7 ? "COMMIT" : "ROLLBACK");
                inTx = false;
                w.Token(0xE3, b => { b.U8(req == 7 ? 9 : 10); b.U8(0); b.U8(8); b.I64(txId); });
            }
            else throw new NotSupportedException($"Transaction manager request {req} is not supported");
            w.Done(DONE, inTx ? INXACT : 0, 0, 0);
        }
        catch (Exception e) { Error(w, e); w.Done(DONE, ERROR | (inTx ? INXACT : 0), 0, 0); }
    }

    // ---- errors ----

    void Error(Buf w, Exception e)
    {
        var pe = e as PostgresException;
        int number = pe?.SqlState switch
        {
            "23505" => 2627, "23503" => 547, "23502" => 515, "42P01" => 208, "42703" => 207, "42883" => 2812,
            "22012" => 8134, "40P01" => 1205, "42601" => 102, _ => 50000
        };
        Error(w, number, pe?.MessageText ?? e.Message);
    }

    static void Error(Buf w, int number, string msg)
    {
        w.Token(0xAA, b => { b.I32(number); b.U8(1); b.U8(16); b.UsVarChar(msg); b.BVarChar("127.0.0.1"); b.BVarChar(""); b.I32(1); });
    }

    // ---- execution ----

    /// <summary>Runs one PostgreSQL statement (inside a transaction behind a savepoint, so an error keeps the transaction).</summary>
    T Run<T>(string sql, IEnumerable<object> args, Func<NpgsqlDataReader, T> read)
    {
        Ensure();
        if (inTx) Exec("SAVEPOINT tds_stmt");
        try
        {
            using var c = new NpgsqlCommand(sql, pg);
            foreach (var a in args)
                c.Parameters.Add(new NpgsqlParameter { NpgsqlDbType = NpgsqlDbType.Unknown, Value = (object)PgText(a) ?? DBNull.Value });
            T res;
            using (var rd = c.ExecuteReader()) res = read(rd);
            if (inTx) Exec("RELEASE SAVEPOINT tds_stmt");
            return res;
        }
        catch when (inTx && pg.State == System.Data.ConnectionState.Open)
        {
            Exec("ROLLBACK TO SAVEPOINT tds_stmt");
            throw;
        }
    }

    /// <summary>A value as PostgreSQL text input, typed by the function's or the statement's context.</summary>
    static string PgText(object v)
    {
        var ic = CultureInfo.InvariantCulture;
        return v switch
        {
            null => null,
            string s => s,
            bool b => b ? "1" : "0",
            DateTime d => d.ToString("yyyy-MM-dd HH:mm:ss.FFFFFFF", ic),
            DateTimeOffset o => o.ToString("yyyy-MM-dd HH:mm:ss.FFFFFFFzzz", ic),
            byte[] b => "\\x" + Convert.ToHexString(b),
            double f => f.ToString("R", ic),
            float f => f.ToString("R", ic),
            IFormattable f => f.ToString(null, ic),
            _ => v.ToString()
        };
    }

    /// <summary>A buffered result set: column names, PostgreSQL types and normalized row values.</summary>
    sealed class Result
    {
        public string[] Names; public string[] PgTypes; public Type[] Types; public List<object[]> Rows = new();
        public int RecordsAffected;
        public bool Void => Names.Length == 1 && PgTypes[0] == "void";
    }

    static Result Buffer(NpgsqlDataReader r)
    {
        var res = new Result { Names = new string[r.FieldCount], PgTypes = new string[r.FieldCount], Types = new Type[r.FieldCount] };
        for (int i = 0; i < r.FieldCount; i++) { res.Names[i] = r.GetName(i); res.PgTypes[i] = r.GetDataTypeName(i); res.Types[i] = Clr(r.GetFieldType(i)); }
        if (r.FieldCount > 0 && !res.Void)
            while (r.Read())
            {
                var row = new object[r.FieldCount];
                for (int i = 0; i < row.Length; i++) row[i] = r.IsDBNull(i) ? null : Normalize(r.GetValue(i));
                res.Rows.Add(row);
            }
        while (r.NextResult()) { }
        res.RecordsAffected = (int)r.Statements.Sum(st => (long)st.Rows); // SELECT INTO too, where RecordsAffected is -1
        return res;
    }

    /// <summary>The .NET type a column is sent as: dates as DateTime, the types TDS lacks as text.</summary>
    static Type Clr(Type t) =>
        t == typeof(DateOnly) || t == typeof(DateTimeOffset) ? typeof(DateTime) : t == typeof(byte) ? typeof(short)
        : new[] { typeof(short), typeof(int), typeof(long), typeof(float), typeof(double), typeof(decimal), typeof(bool),
                  typeof(Guid), typeof(byte[]), typeof(DateTime) }.Contains(t) ? t : typeof(string);

    static object Normalize(object v) => v switch
    {
        DateOnly d => d.ToDateTime(TimeOnly.MinValue),
        DateTime d => d.Kind == DateTimeKind.Utc ? d.ToLocalTime() : d,
        DateTimeOffset o => o.LocalDateTime,
        short or int or long or float or double or decimal or bool or Guid or byte[] => v,
        byte b => (short)b,
        TimeOnly tm => tm.ToString("HH:mm:ss.FFFFFFF", CultureInfo.InvariantCulture),
        _ => Convert.ToString(v, CultureInfo.InvariantCulture)
    };

    void WriteResult(Buf w, Result res, Dictionary<string, string> names)
    {
        var types = new TypeInfo[res.Names.Length];
        for (int i = 0; i < types.Length; i++) types[i] = TypeInfo.ForColumn(res.PgTypes[i], res.Types[i], res.Rows.Select(row => row[i]));
        w.U8(0x81); w.U16(types.Length);
        for (int i = 0; i < types.Length; i++)
        {
            string name = res.Names[i] == "?column?" ? "" : res.Names[i];
            if (name == name.ToLowerInvariant() && (names.TryGetValue(name, out var mixed) || DbNames().TryGetValue(name, out mixed))) name = mixed;
            w.U32(0); w.U16(0x0009); types[i].Write(w); w.BVarChar(name);
        }
        foreach (var row in res.Rows)
        {
            w.U8(0xD1);
            for (int i = 0; i < types.Length; i++) types[i].WriteValue(w, row[i]);
        }
    }

    static int CurCmd(string verb) => verb switch { "SELECT" => 0xC1, "INSERT" => 0xC3, "DELETE" => 0xC4, "UPDATE" => 0xC5, _ => 0 };

    /// <summary>Runs a T-SQL text (a batch, or sp_executesql's statement with its parameters).</summary>
    bool RunText(Buf w, string tsql, List<Param> prms, byte doneToken)
    {
        var names = new Dictionary<string, string>();
        TSql.CaseMap(tsql, names);
        foreach (var st in TSql.Map(tsql, prms != null))
        {
            var res = new Buf();
            try
            {
                var args = st.Params.Select(n => (prms.Find(p => p.Name.Equals(n, StringComparison.OrdinalIgnoreCase))
                                                   ?? throw new InvalidOperationException($"Must declare the scalar variable \"{n}\".")).Value);
                var r = Run(st.Sql.ToString(), args.ToList(), Buffer);
                int status = MORE | (inTx ? INXACT : 0);
                if (r.Names.Length > 0 && !r.Void) { WriteResult(res, r, names); res.Done(doneToken, status | COUNT, 0xC1, r.Rows.Count); }
                else if (r.RecordsAffected >= 0 && CurCmd(st.Verb) != 0) // SELECT INTO counts its rows, as there
                    res.Done(doneToken, status | COUNT, st.Verb == "SELECT" ? 0 : CurCmd(st.Verb), r.RecordsAffected);
                else res.Done(doneToken, status, CurCmd(st.Verb), 0);
            }
            catch (Exception e) when (e is not IOException)
            {
                Error(w, e);
                return false;
            }
            w.Append(res);
        }
        return true;
    }

    void Batch(byte[] d, Buf w)
    {
        var r = new Rd(d, (int)BitConverter.ToUInt32(d, 0));
        string text = r.Chars((d.Length - r.P) / 2);
        bool ok = RunText(w, text, null, DONE);
        w.Done(DONE, (ok ? 0 : ERROR) | (inTx ? INXACT : 0), 0, 0);
    }

    void Rpc(byte[] d, Buf w)
    {
        var r = new Rd(d, (int)BitConverter.ToUInt32(d, 0));
        int nameLen = r.U16();
        // Of the well-known procedure IDs, only sp_executesql is recognized; the others, such as
        // sp_prepexec, become "?", which SQL Server would accept.
        string proc = nameLen == 0xFFFF ? (r.U16() == 10 ? "sp_executesql" : "?") : r.Chars(nameLen);
        r.U16(); // option flags
        var prms = new List<Param>();
        while (r.More && r.B[r.P] is not (0x80 or 0xFF))
        {
            var p = new Param { Ordinal = prms.Count, Name = r.BVarChar() };
            p.Output = (r.U8() & 0x01) != 0;
            p.Type = TypeInfo.Read(r);
            p.Value = p.Type.ReadValue(r);
            prms.Add(p);
        }
        proc = string.Join(".", proc.Replace("[", "").Replace("]", "").Split('.').Where(s => !s.Equals("dbo", StringComparison.OrdinalIgnoreCase)));
        bool ok;
        if (proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
            ok = RunText(w, prms[0].Value as string ?? "", prms.Skip(2).ToList(), DONEINPROC);
        else ok = CallProc(w, proc, prms);
        // The return status is always 0 here, whereas SQL Server sends the value given by the
        // procedure's RETURN statement.
        if (ok) { w.U8(0x79); w.I32(0); } // RETURNSTATUS
        if (ok)
            foreach (var p in prms.Where(p => p.Output))
            {
                w.U8(0xAC); w.U16(p.Ordinal); w.BVarChar(p.Name); w.U8(0x01); w.U32(0); w.U16(0);
                p.Type.Write(w); p.Type.WriteValue(w, p.Value);
            }
        w.Done(DONEPROC, (ok ? 0 : ERROR) | (inTx ? INXACT : 0), 0, 0);
    }

    /// <summary>A stored procedure: SELECT * FROM name(p => $1, ...). Output parameters take the one-row result's
    /// columns of the same name; a result of only those columns, or a void one, is not sent.</summary>
    bool CallProc(Buf w, string proc, List<Param> prms)
    {
        string Arg(Param p, int i) => p.Name == "" ? $"${i + 1}" : $"\"{p.Name.TrimStart('@').ToLowerInvariant()}\" => ${i + 1}";
        var sql = $"SELECT * FROM {proc}({string.Join(", ", prms.Select(Arg))})";
        try
        {
            var r = Run(sql, prms.Select(p => p.Value).ToList(), Buffer);
            var outs = prms.Where(p => p.Output).ToList();
            bool onlyOutputs = outs.Count > 0 && r.Names.All(n => outs.Any(p => p.Name.TrimStart('@').Equals(n, StringComparison.OrdinalIgnoreCase)));
            foreach (var p in outs)
            {
                int i = Array.FindIndex(r.Names, n => p.Name.TrimStart('@').Equals(n, StringComparison.OrdinalIgnoreCase));
                if (i >= 0 && r.Rows.Count > 0) p.Value = r.Rows[0][i];
            }
            if (r.Names.Length > 0 && !r.Void && !onlyOutputs)
            {
                WriteResult(w, r, new());
                w.Done(DONEINPROC, MORE | COUNT | (inTx ? INXACT : 0), 0xC1, r.Rows.Count);
            }
            return true;
        }
        catch (Exception e) when (e is not IOException)
        {
            Error(w, e);
            return false;
        }
    }

    /// <summary>Mixed-case spellings of the names in the database's own functions (PostgreSQL keeps names in
    /// lower case), for result column names that the statement itself does not spell.</summary>
    Dictionary<string, string> DbNames()
    {
        if (dbNames != null) return dbNames;
        dbNames = new Dictionary<string, string>();
        using var c = new NpgsqlCommand("SELECT prosrc FROM pg_proc WHERE pronamespace = 'public'::regnamespace", pg);
        using var rd = c.ExecuteReader();
        while (rd.Read()) TSql.CaseMap(rd.GetString(0), dbNames);
        return dbNames;
    }
}
