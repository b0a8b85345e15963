// Stand-in for Microsoft SQL Server (the host's store, headquarters and POS 2009 database server).
// The suite reaches its databases only through System.Data.SqlClient and LINQ to SQL, which speak
// SQL Server's TDS protocol. This program listens on 127.0.0.1 (port from appsettings.json), answers
// TDS 7.4 (pre-login without encryption, login, SQL batches, RPC sp_executesql with typed
// parameters, transaction manager requests, result sets, row counts, errors) and hands every
// statement, rewritten from T-SQL where needed (SqlRewriter.cs), to MariaDB through MySqlConnector.
// Every answer is computed by MariaDB.
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Text.Json;
using MySqlConnector;

namespace SqlServerStandIn;

static class Program
{
    internal static string Password, MariaDb;
    // SQLSTUB_TRACE=1 prints each statement as received and as handed to MariaDB
    internal static readonly bool Trace = Environment.GetEnvironmentVariable("SQLSTUB_TRACE") == "1";

    static void Main()
    {
        var settings = JsonDocument.Parse(File.ReadAllText(Path.Combine(AppContext.BaseDirectory, "appsettings.json"))).RootElement;
        int port = settings.GetProperty("Port").GetInt32();
        Password = settings.GetProperty("Password").GetString();
        MariaDb = settings.GetProperty("MariaDb").GetString();
        var listener = new TcpListener(IPAddress.Loopback, port);
        listener.Start();
        Console.WriteLine($"SQL Server stand-in listening on 127.0.0.1:{port}");
        while (true)
        {
            var client = listener.AcceptTcpClient();
            new Thread(() => new Session(client).Run()) { IsBackground = true }.Start();
        }
    }
}

/// <summary>One client connection: the TDS conversation and its MariaDB connection.</summary>
sealed class Session
{
    readonly TcpClient client;
    readonly NetworkStream net;
    int packetSize = 4096;
    MySqlConnection db;
    MySqlTransaction tx;
    long txId;
    internal long? LastIdentity;
    internal long RowCount;
    internal bool InTransaction => tx != null;

    public Session(TcpClient client) { this.client = client; net = client.GetStream(); }

    public void Run()
    {
        try
        {
            while (true)
            {
                var (type, data, reset) = ReadMessage();
                if (reset) ResetConnection();
                switch (type)
                {
                    case 0x12: PreLogin(); break;
                    case 0x10: if (!Login(data)) return; break;
                    case 0x01: Batch(data); break;
                    case 0x03: Rpc(data); break;
                    case 0x0E: TransactionManager(data); break;
                    case 0x06: var w = new TdsWriter(); w.Done(0x0020, 0, 0); Send(w); break;
                    default: throw new InvalidDataException($"TDS packet type 0x{type:X2} not supported");
                }
            }
        }
        catch (EndOfStreamException) { }
        catch (IOException) { }
        catch (Exception e) { Console.WriteLine(e); }
        finally { tx?.Dispose(); db?.Dispose(); client.Dispose(); }
    }

    (byte type, byte[] data, bool reset) ReadMessage()
    {
        var ms = new MemoryStream();
        byte type, status; bool reset = false;
        do
        {
            var h = ReadExact(8);
            type = h[0]; status = h[1];
            if ((status & 0x08) != 0) reset = true;
            ms.Write(ReadExact(((h[2] << 8) | h[3]) - 8));
        } while ((status & 0x01) == 0);
        return (type, ms.ToArray(), reset);
    }

    byte[] ReadExact(int n)
    {
        var b = new byte[n];
        for (int o = 0; o < n;)
        {
            int r = net.Read(b, o, n - o);
            if (r <= 0) throw new EndOfStreamException();
            o += r;
        }
        return b;
    }

    void Send(TdsWriter w, byte type = 0x04)
    {
        var payload = w.ToArray();
        int max = packetSize - 8, id = 1, off = 0;
        do
        {
            int n = Math.Min(max, payload.Length - off);
            bool last = off + n >= payload.Length;
            var p = new byte[n + 8];
            p[0] = type; p[1] = (byte)(last ? 1 : 0); p[2] = (byte)((n + 8) >> 8); p[3] = (byte)(n + 8);
            p[4] = 0; p[5] = 0x33; p[6] = (byte)id++; p[7] = 0;
            Buffer.BlockCopy(payload, off, p, 8, n);
            net.Write(p, 0, p.Length);
            off += n;
        } while (off < payload.Length);
        net.Flush();
    }

    void PreLogin()
    {
        // options: VERSION, ENCRYPTION (2 = not supported), INSTOPT, THREADID, MARS; then their data
        byte[][] values = { new byte[] { 10, 50, 0x06, 0x40, 0, 0 }, new byte[] { 2 }, new byte[] { 0 }, new byte[0], new byte[] { 0 } };
        var w = new TdsWriter();
        int offset = values.Length * 5 + 1;
        for (int i = 0; i < values.Length; i++)
        {
            w.U8((byte)i); w.U16BE((ushort)offset); w.U16BE((ushort)values[i].Length);
            offset += values[i].Length;
        }
        w.U8(0xFF);
        foreach (var v in values) w.Bytes(v);
        Send(w);
    }

    bool Login(byte[] d)
    {
        string Str(int at) => Encoding.Unicode.GetString(d, BitConverter.ToUInt16(d, at), BitConverter.ToUInt16(d, at + 2) * 2);
        int requested = BitConverter.ToInt32(d, 8);
        bool featureExt = (d[27] & 0x10) != 0;
        string user = Str(40), database = Str(68);
        var pw = new byte[BitConverter.ToUInt16(d, 46) * 2];
        Buffer.BlockCopy(d, BitConverter.ToUInt16(d, 44), pw, 0, pw.Length);
        for (int i = 0; i < pw.Length; i++) { byte b = (byte)(pw[i] ^ 0xA5); pw[i] = (byte)((b << 4) | (b >> 4)); }
        if (Program.Trace) Console.WriteLine($"[login] TDS {d[7]:X2}{d[6]:X2}{d[5]:X2}{d[4]:X2}, packet size {requested}, feature extension {featureExt}, user {user}, database {database}");
        var w = new TdsWriter();
        if (!string.Equals(user, "sa", StringComparison.OrdinalIgnoreCase) || Encoding.Unicode.GetString(pw) != Program.Password)
        {
            w.Error(18456, $"Login failed for user '{user}'.", 14);
            w.Done(0x0002, 0, 0);
            Send(w);
            return false;
        }
        if (database.Length == 0) database = "rmsstore";
        try
        {
            db = new MySqlConnection(Program.MariaDb + ";Database=" + database.ToLowerInvariant() +
                ";GuidFormat=Char36;AllowUserVariables=true;ConvertZeroDateTime=true;IgnoreCommandTransaction=true;Pooling=false");
            db.Open();
            new MySqlCommand("SET SESSION sql_mode = 'MSSQL,STRICT_TRANS_TABLES'", db).ExecuteNonQuery();
        }
        catch (MySqlException e)
        {
            w.Error(4060, $"Cannot open database \"{database}\" requested by the login. The login failed. ({e.Message})", 11);
            w.Done(0x0002, 0, 0);
            Send(w);
            return false;
        }
        packetSize = requested >= 512 && requested <= 32767 ? requested : 4096;
        w.EnvChange(1, database, "master");
        w.EnvChangeBytes(7, TdsWriter.Collation, new byte[0]);
        w.EnvChange(2, "us_english", "");
        w.EnvChange(4, packetSize.ToString(), "4096");
        var ack = new TdsWriter();
        ack.U8(1); ack.Bytes(new byte[] { 0x74, 0, 0, 4 }); ack.BVarChar("Microsoft SQL Server"); ack.Bytes(new byte[] { 10, 50, 0x06, 0x40 });
        w.U8(0xAD); w.U16((ushort)ack.Length); w.Bytes(ack.ToArray());
        if (featureExt) { w.U8(0xAE); w.U8(0xFF); }
        w.Done(0, 0, 0);
        Send(w);
        return true;
    }

    static int SkipAllHeaders(byte[] d) => BitConverter.ToInt32(d, 0);

    void ResetConnection()
    {
        if (tx != null) { try { tx.Rollback(); } catch (MySqlException) { } tx.Dispose(); tx = null; }
    }

    void Batch(byte[] d)
    {
        int at = SkipAllHeaders(d);
        string sql = Encoding.Unicode.GetString(d, at, d.Length - at);
        var w = new TdsWriter();
        Execute(w, sql, new List<(string, object)>(), false);
        Send(w);
    }

    void Rpc(byte[] d)
    {
        var r = new BinaryReader(new MemoryStream(d));
        r.BaseStream.Position = SkipAllHeaders(d);
        int nameLen = r.ReadUInt16();
        string proc = nameLen == 0xFFFF ? "#" + r.ReadUInt16() : Encoding.Unicode.GetString(r.ReadBytes(nameLen * 2));
        r.ReadUInt16(); // option flags
        var args = new List<(string name, object value)>();
        while (r.BaseStream.Position < r.BaseStream.Length)
        {
            string name = Encoding.Unicode.GetString(r.ReadBytes(r.ReadByte() * 2));
            r.ReadByte(); // status
            args.Add((name, TdsValues.ReadParameter(r)));
        }
        var w = new TdsWriter();
        if (proc == "#10" || proc.Equals("sp_executesql", StringComparison.OrdinalIgnoreCase))
            Execute(w, (string)args[0].value, args.Skip(2).ToList(), true);
        else
        {
            w.Error(2812, $"Could not find stored procedure '{proc}'.", 16);
            w.Done(0x0002, 0, 0);
        }
        Send(w);
    }

    void TransactionManager(byte[] d)
    {
        int at = SkipAllHeaders(d);
        int request = BitConverter.ToUInt16(d, at);
        var w = new TdsWriter();
        var descriptor = BitConverter.GetBytes(txId);
        switch (request)
        {
            case 5: // begin
                if (Program.Trace) Console.WriteLine("[tm] begin transaction");
                ResetConnection();
                tx = db.BeginTransaction();
                descriptor = BitConverter.GetBytes(++txId);
                w.EnvChangeBytes(8, descriptor, new byte[0]);
                break;
            case 7: // commit
            case 8: // rollback
                if (request == 7) tx?.Commit(); else tx?.Rollback();
                tx?.Dispose(); tx = null;
                w.EnvChangeBytes((byte)(request == 7 ? 9 : 10), new byte[0], descriptor);
                break;
            case 9: // save point: nothing to do for the suite's callers
                break;
            default:
                w.Error(3902, $"Transaction request {request} not supported.", 16);
                w.Done(0x0002, 0, 0); Send(w); return;
        }
        w.Done(0, 0, 0);
        Send(w);
    }

    /// <summary>Runs each statement of a T-SQL batch on MariaDB and writes its results as TDS tokens.</summary>
    void Execute(TdsWriter w, string sql, List<(string name, object value)> parameters, bool rpc)
    {
        bool error = false;
        foreach (var statement in SqlRewriter.Split(sql))
        {
            try
            {
                ExecuteStatement(w, statement, parameters, rpc);
            }
            catch (MySqlException e)
            {
                int number = e.ErrorCode switch { MySqlErrorCode.DuplicateKeyEntry => 2627, MySqlErrorCode.NoReferencedRow2 => 547, MySqlErrorCode.RowIsReferenced2 => 547, MySqlErrorCode.NoSuchTable => 208, MySqlErrorCode.BadFieldError => 207, MySqlErrorCode.ParseError => 102, _ => 50000 };
                w.Error(number, e.Message, 16);
                error = true;
                break;
            }
            catch (Exception e) when (e is not IOException)
            {
                w.Error(50000, e.Message, 16);
                error = true;
                break;
            }
        }
        if (rpc)
        {
            w.U8(0x79); w.I32(0);
            w.Done((ushort)(error ? 0x0002 : 0), 0, 0, 0xFE);
        }
        else w.Done((ushort)(error ? 0x0002 : 0), 0, 0);
    }

    void ExecuteStatement(TdsWriter w, List<Token> statement, List<(string name, object value)> parameters, bool rpc)
    {
        byte done = rpc ? (byte)0xFF : (byte)0xFD;
        var rewritten = SqlRewriter.Rewrite(statement, this, parameters.Where(p => p.value is string).Select(p => p.name).ToHashSet(StringComparer.OrdinalIgnoreCase));
        if (Program.Trace) Console.WriteLine($"[{(rpc ? "rpc" : "batch")}] {string.Concat(statement.Select(t => t.Text))}\n  => {rewritten.Kind} {rewritten.Text}\n  params: {string.Join(", ", parameters.Select(p => p.name + "=" + (p.value is byte[] b ? Convert.ToHexString(b) : p.value)))}");
        if (rewritten.Kind == StatementKind.Ignore) return;
        if (rewritten.Kind != StatementKind.Sql)
        {
            switch (rewritten.Kind)
            {
                case StatementKind.Begin: ResetConnection(); tx = db.BeginTransaction(); break;
                case StatementKind.Commit: tx?.Commit(); tx?.Dispose(); tx = null; break;
                case StatementKind.Rollback: tx?.Rollback(); tx?.Dispose(); tx = null; break;
            }
            w.Done(0x0001, 0, 0, done);
            return;
        }
        using var cmd = new MySqlCommand(rewritten.Text, db, tx);
        foreach (var (name, value) in parameters)
            cmd.Parameters.AddWithValue(name, value ?? DBNull.Value);
        long affected;
        using (var reader = cmd.ExecuteReader())
        {
            do
            {
                if (reader.FieldCount > 0)
                {
                    RowCount = TdsValues.WriteResult(w, reader, rewritten.BigIntWanted);
                    w.Done(0x0011, 0xC1, RowCount, done);
                }
            } while (reader.NextResult());
            reader.Close();
            affected = reader.RecordsAffected;
        }
        if (Program.Trace) Console.WriteLine($"  affected: {affected}, last insert id: {cmd.LastInsertedId}");
        if (affected >= 0 && !rewritten.IsSelect)
        {
            RowCount = affected;
            if (cmd.LastInsertedId > 0) LastIdentity = cmd.LastInsertedId;
            w.Done(0x0011, rewritten.CurCmd, affected, done);
        }
    }
}
