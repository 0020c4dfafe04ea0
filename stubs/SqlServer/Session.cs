// Stand-in for SQL Server (see README "SQL Server stand-in"): one client connection speaking TDS 7.4
// (pre-login without encryption, login, SQL batches, RPC, transaction manager requests, attention).
using System.Net.Sockets;
using System.Text;

namespace SqlServerStandIn;

sealed class Session
{
    readonly TcpClient _client;
    readonly Settings _set;
    PacketIO _io;
    int _packetSize = 4096;
    Executor _exec;

    public Session(TcpClient client, Settings set) { _client = client; _set = set; }

    public void Run()
    {
        using var _ = _client;
        _io = new PacketIO(_client.GetStream());
        try
        {
            while (true)
            {
                var m = _io.ReadMessage();
                if (m == null) break;
                var (type, status, data) = m.Value;
                switch (type)
                {
                    case 0x12: PreLogin(); break;
                    case 0x10: if (!Login(data)) return; break;
                    case 0x01: Request(w => _exec.Batch(ReadBatch(data), w), (status & 0x08) != 0); break;
                    case 0x03: Request(w => Rpc(data, w), (status & 0x08) != 0); break;
                    case 0x0E: Request(w => Tm(data, w), (status & 0x08) != 0); break;
                    // Answers an attention with a DONE carrying the attention flag but stops
                    // nothing, because each request has already been answered in full before the
                    // next message is read; SQL Server first cancels the running request.
                    case 0x06: { var w = new TdsWriter(); w.Done(0xFD, 0x20, 0, 0); Send(w); } break;
                    default: Log($"unsupported packet type 0x{type:X2}"); return;
                }
            }
        }
        catch (IOException) { }
        catch (Exception ex) { Log("session ended: " + ex); }
        finally { _exec?.Dispose(); }
    }

    static void Log(string s) => Console.Error.WriteLine($"[sqlstandin] {s}");

    void Send(TdsWriter w) => _io.WriteMessage(0x04, w.ToArray(), _packetSize);

    void Request(Action<TdsWriter> body, bool reset)
    {
        var w = new TdsWriter();
        if (reset) _exec.ResetConnection();
        try { body(w); }
        catch (Exception ex)
        {
            var (num, msg) = ex is SqlError se ? (se.Number, se.Message) : (50000, ex.Message);
            if (_set.Verbose) Log("error: " + msg);
            w.Error(num, 16, msg, "", 1);
            w.Done(0xFD, 0x02, 0, 0);
        }
        Send(w);
    }

    void PreLogin()
    {
        // options: VERSION, ENCRYPTION (2 = not supported), INSTOPT, THREADID, MARS
        var opts = new (byte tok, byte[] val)[]
        {
            (0, new byte[] { 16, 0, 0x0F, 0xA0, 0, 0 }),
            (1, new byte[] { 2 }),
            (2, new byte[] { 0 }),
            (3, Array.Empty<byte>()),
            (4, new byte[] { 0 }),
        };
        var w = new TdsWriter();
        int off = opts.Length * 5 + 1;
        foreach (var (tok, val) in opts)
        {
            w.Byte(tok); w.Byte((byte)(off >> 8)); w.Byte((byte)off); w.Byte((byte)(val.Length >> 8)); w.Byte((byte)val.Length);
            off += val.Length;
        }
        w.Byte(0xFF);
        foreach (var (_, val) in opts) w.Bytes(val);
        _io.WriteMessage(0x04, w.ToArray(), _packetSize);
    }

    bool Login(byte[] d)
    {
        var r = new TdsReader(d);
        string Str(int at)
        {
            r.Pos = at; int off = r.UShort(), len = r.UShort();
            return Encoding.Unicode.GetString(d, off, len * 2);
        }
        r.Pos = 8; int pkt = r.Int();
        string user = Str(40);
        r.Pos = 44; int poff = r.UShort(), plen = r.UShort();
        var pw = new byte[plen * 2];
        for (int i = 0; i < pw.Length; i++) { byte b = (byte)(d[poff + i] ^ 0xA5); pw[i] = (byte)((b << 4) | (b >> 4)); }
        string password = Encoding.Unicode.GetString(pw);
        string db = Str(68);
        if (string.IsNullOrEmpty(db)) db = _set.DefaultDatabase;
        var w = new TdsWriter();
        if (!string.Equals(user, _set.User, StringComparison.OrdinalIgnoreCase) || password != _set.Password)
        {
            w.Error(18456, 14, $"Login failed for user '{user}'.", "", 1);
            w.Done(0xFD, 0x02, 0, 0);
            Send(w);
            return false;
        }
        if (pkt >= 512 && pkt <= 32767) _packetSize = pkt;
        try { _exec = new Executor(_set, db); }
        catch (Exception ex)
        {
            w.Error(4060, 11, $"Cannot open database \"{db}\" requested by the login. {ex.Message}", "", 1);
            w.Done(0xFD, 0x02, 0, 0);
            Send(w);
            return false;
        }
        w.EnvChange(1, _exec.Database, "master");
        w.EnvChangeBin(7, TdsWriter.Collation, Array.Empty<byte>());
        w.EnvChange(2, "us_english", "");
        // LOGINACK
        var prog = "Microsoft SQL Server";
        w.Byte(0xAD); w.UShort(1 + 4 + 1 + prog.Length * 2 + 4);
        w.Byte(1); w.Bytes(new byte[] { 0x74, 0x00, 0x00, 0x04 });
        w.BVarChar(prog); w.Bytes(new byte[] { 16, 0, 0x0F, 0xA0 });
        w.EnvChange(4, _packetSize.ToString(), "4096");
        w.Done(0xFD, 0, 0, 0);
        Send(w);
        return true;
    }

    static string ReadBatch(byte[] d)
    {
        var r = new TdsReader(d);
        r.SkipAllHeaders();
        return Encoding.Unicode.GetString(d, r.Pos, d.Length - r.Pos);
    }

    void Rpc(byte[] d, TdsWriter w)
    {
        var r = new TdsReader(d);
        r.SkipAllHeaders();
        while (!r.Eof)
        {
            int nameLen = r.UShort();
            string name = nameLen == 0xFFFF ? ProcIdName(r.UShort()) : r.Unicode(nameLen);
            r.UShort(); // option flags
            var ps = new List<Param>();
            while (!r.Eof)
            {
                byte next = r.Byte(); r.Pos--;
                if (next == 0xFF || next == 0x80 || next == 0xFE) { r.Pos++; break; }
                ps.Add(Param.Read(r));
            }
            _exec.Rpc(name, ps, w);
        }
    }

    /// <summary>
    /// Only these five procedure ids get a name; any other id, including the cursor procedures that
    /// SQL Server accepts by id, fails here with error 2812.
    /// </summary>
    static string ProcIdName(int id) => id switch
    {
        10 => "sp_executesql",
        11 => "sp_prepare",
        12 => "sp_execute",
        13 => "sp_prepexec",
        15 => "sp_unprepare",
        _ => throw new SqlError(2812, $"Could not find stored procedure with id {id}.")
    };

    void Tm(byte[] d, TdsWriter w)
    {
        var r = new TdsReader(d);
        r.SkipAllHeaders();
        // Only the request type is read: the isolation level and transaction name after a begin
        // request, and the name after a commit or rollback, are ignored, whereas SQL Server
        // applies them.
        int req = r.UShort();
        switch (req)
        {
            case 5: // begin
                {
                    var id = _exec.BeginTran();
                    w.EnvChangeBin(8, BitConverter.GetBytes(id), Array.Empty<byte>());
                }
                break;
            case 7: // commit
            case 8: // rollback
                {
                    var id = req == 7 ? _exec.CommitTran() : _exec.RollbackTran();
                    w.EnvChangeBin((byte)(req == 7 ? 9 : 10), Array.Empty<byte>(), BitConverter.GetBytes(id));
                }
                break;
            case 9: break; // save point: not used by the clients here
            default: throw new SqlError(8500, $"Transaction request {req} is not supported.");
        }
        w.Done(0xFD, 0, 0, 0);
    }
}
