// Stand-in for SQL Server (see README "SQL Server stand-in"): TDS packet and token encoding.
using System.Buffers.Binary;
using System.Net.Sockets;
using System.Text;

namespace SqlServerStandIn;

/// <summary>The SQL types a result column or an output parameter is sent as.</summary>
enum Kind { TinyInt, SmallInt, Int, BigInt, Bit, Real, Float, Decimal, DateTime, NVarChar, NVarCharMax, VarBinary, VarBinaryMax, Guid, Date, DateTime2 }

sealed class Column
{
    public string Name;
    public Kind Kind;
    public byte Precision = 38, Scale;
    public Column(string name, Kind kind) { Name = name; Kind = kind; }
}

/// <summary>Reads one TDS message (all its packets) from the socket.</summary>
sealed class PacketIO
{
    readonly NetworkStream _s;
    public PacketIO(NetworkStream s) { _s = s; }

    public (byte type, byte status, byte[] data)? ReadMessage()
    {
        var ms = new MemoryStream();
        byte type = 0, firstStatus = 0; bool first = true;
        var hdr = new byte[8];
        while (true)
        {
            if (!ReadFull(hdr, 8)) return null;
            if (first) { firstStatus = hdr[1]; first = false; }
            type = hdr[0];
            int len = (hdr[2] << 8) | hdr[3];
            var body = new byte[len - 8];
            if (!ReadFull(body, body.Length)) return null;
            ms.Write(body);
            if ((hdr[1] & 0x01) != 0) break;
        }
        return (type, firstStatus, ms.ToArray());
    }

    bool ReadFull(byte[] b, int n)
    {
        int off = 0;
        while (off < n)
        {
            int r = _s.Read(b, off, n - off);
            if (r <= 0) return false;
            off += r;
        }
        return true;
    }

    public void WriteMessage(byte type, byte[] data, int packetSize)
    {
        int max = Math.Max(512, packetSize) - 8, off = 0; byte id = 1;
        do
        {
            int n = Math.Min(max, data.Length - off);
            var p = new byte[n + 8];
            p[0] = type; p[1] = (byte)(off + n >= data.Length ? 1 : 0);
            p[2] = (byte)((n + 8) >> 8); p[3] = (byte)(n + 8);
            // Bytes 4 and 5 stay zero in every packet, where SQL Server sends the session's SPID.
            p[6] = id++;
            Buffer.BlockCopy(data, off, p, 8, n);
            _s.Write(p);
            off += n;
        } while (off < data.Length);
        _s.Flush();
    }
}

/// <summary>Little-endian reader over a request payload.</summary>
sealed class TdsReader
{
    readonly byte[] _b; public int Pos;
    public TdsReader(byte[] b, int pos = 0) { _b = b; Pos = pos; }
    public bool Eof => Pos >= _b.Length;
    public byte Byte() => _b[Pos++];
    public ushort UShort() { var v = BinaryPrimitives.ReadUInt16LittleEndian(_b.AsSpan(Pos)); Pos += 2; return v; }
    public int Int() { var v = BinaryPrimitives.ReadInt32LittleEndian(_b.AsSpan(Pos)); Pos += 4; return v; }
    public uint UInt() { var v = BinaryPrimitives.ReadUInt32LittleEndian(_b.AsSpan(Pos)); Pos += 4; return v; }
    public long Long() { var v = BinaryPrimitives.ReadInt64LittleEndian(_b.AsSpan(Pos)); Pos += 8; return v; }
    public byte[] Bytes(int n) { var v = _b.AsSpan(Pos, n).ToArray(); Pos += n; return v; }
    public string Unicode(int chars) { var s = Encoding.Unicode.GetString(_b, Pos, chars * 2); Pos += chars * 2; return s; }
    public string BVarChar() => Unicode(Byte());
    public string UsVarChar() => Unicode(UShort());
    public void SkipAllHeaders() { int total = BinaryPrimitives.ReadInt32LittleEndian(_b.AsSpan(Pos)); Pos += total; }
}

/// <summary>Builds a response: tokens in a buffer, DONE tokens patched so only the last one is final.</summary>
sealed class TdsWriter
{
    public static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };
    readonly MemoryStream _m = new();
    int _lastDone = -1;

    public void Byte(byte v) => _m.WriteByte(v);
    public void UShort(int v) { Span<byte> b = stackalloc byte[2]; BinaryPrimitives.WriteUInt16LittleEndian(b, (ushort)v); _m.Write(b); }
    public void Int(int v) { Span<byte> b = stackalloc byte[4]; BinaryPrimitives.WriteInt32LittleEndian(b, v); _m.Write(b); }
    public void Long(long v) { Span<byte> b = stackalloc byte[8]; BinaryPrimitives.WriteInt64LittleEndian(b, v); _m.Write(b); }
    public void Bytes(byte[] b) => _m.Write(b);
    public void BVarChar(string s) { s ??= ""; Byte((byte)s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
    public void UsVarChar(string s) { s ??= ""; UShort(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
    public int Length => (int)_m.Length;

    public void Append(TdsWriter o)
    {
        int at = Length;
        _m.Write(o._m.ToArray());
        if (o._lastDone >= 0) _lastDone = at + o._lastDone;
    }

    public byte[] ToArray()
    {
        var a = _m.ToArray();
        if (_lastDone >= 0) a[_lastDone] &= 0xFE;   // clear DONE_MORE on the last DONE token
        return a;
    }

    // ---- tokens ----
    public void EnvChange(byte type, string newV, string oldV)
    {
        var n = Encoding.Unicode.GetBytes(newV); var o = Encoding.Unicode.GetBytes(oldV);
        Byte(0xE3); UShort(3 + n.Length + o.Length); Byte(type);
        Byte((byte)newV.Length); Bytes(n); Byte((byte)oldV.Length); Bytes(o);
    }

    public void EnvChangeBin(byte type, byte[] newV, byte[] oldV)
    {
        Byte(0xE3); UShort(3 + newV.Length + oldV.Length); Byte(type);
        Byte((byte)newV.Length); Bytes(newV); Byte((byte)oldV.Length); Bytes(oldV);
    }

    public void Done(byte token, int status, int curCmd, long count)
    {
        Byte(token); _lastDone = Length; UShort(status | 0x01); UShort(curCmd); Long(count);
    }

    public void Error(int number, byte cls, string msg, string proc, int line)
    {
        var w = new TdsWriter();
        // The error state is always 1 and the server name is fixed, whereas SQL Server sends the
        // actual state and the name of the instance that raised the error.
        w.Int(number); w.Byte(1); w.Byte(cls); w.UsVarChar(msg); w.BVarChar("SQLSTANDIN"); w.BVarChar(proc ?? ""); w.Int(line);
        var body = w._m.ToArray();
        Byte(0xAA); UShort(body.Length); Bytes(body);
    }

    public void ReturnStatus(int v) { Byte(0x79); Int(v); }

    public void ColMetadata(IList<Column> cols)
    {
        Byte(0x81); UShort(cols.Count);
        foreach (var c in cols)
        {
            // Every column goes out with user type 0 and the same flags whatever its source, where
            // SQL Server reports each column's own nullability and updateability.
            Int(0); UShort(0x0009); // nullable, updateable
            TypeInfo(c);
            BVarChar(c.Name);
        }
    }

    public void TypeInfo(Column c)
    {
        switch (c.Kind)
        {
            case Kind.TinyInt: Byte(0x26); Byte(1); break;
            case Kind.SmallInt: Byte(0x26); Byte(2); break;
            case Kind.Int: Byte(0x26); Byte(4); break;
            case Kind.BigInt: Byte(0x26); Byte(8); break;
            case Kind.Bit: Byte(0x68); Byte(1); break;
            case Kind.Real: Byte(0x6D); Byte(4); break;
            case Kind.Float: Byte(0x6D); Byte(8); break;
            case Kind.Decimal: Byte(0x6A); Byte(17); Byte(c.Precision); Byte(c.Scale); break;
            case Kind.DateTime: Byte(0x6F); Byte(8); break;
            case Kind.Date: Byte(0x28); break;
            case Kind.DateTime2: Byte(0x2A); Byte(7); break;
            // Every nvarchar and varbinary column is announced with the full 8000-byte limit,
            // where SQL Server sends the column's declared length.
            case Kind.NVarChar: Byte(0xE7); UShort(8000); Bytes(Collation); break;
            case Kind.NVarCharMax: Byte(0xE7); UShort(0xFFFF); Bytes(Collation); break;
            case Kind.VarBinary: Byte(0xA5); UShort(8000); break;
            case Kind.VarBinaryMax: Byte(0xA5); UShort(0xFFFF); break;
            case Kind.Guid: Byte(0x24); Byte(16); break;
        }
    }

    public void Row(IList<Column> cols, object[] vals)
    {
        Byte(0xD1);
        for (int i = 0; i < cols.Count; i++) Value(cols[i], vals[i]);
    }

    static readonly DateTime Base1900 = new(1900, 1, 1);

    public void Value(Column c, object v)
    {
        bool nul = v == null || v is DBNull;
        switch (c.Kind)
        {
            case Kind.TinyInt: if (nul) Byte(0); else { Byte(1); Byte((byte)Conv.ToLong(v)); } break;
            case Kind.SmallInt: if (nul) Byte(0); else { Byte(2); UShort((ushort)(short)Conv.ToLong(v)); } break;
            case Kind.Int: if (nul) Byte(0); else { Byte(4); Int((int)Conv.ToLong(v)); } break;
            case Kind.BigInt: if (nul) Byte(0); else { Byte(8); Long(Conv.ToLong(v)); } break;
            case Kind.Bit: if (nul) Byte(0); else { Byte(1); Byte((byte)(Conv.ToLong(v) != 0 ? 1 : 0)); } break;
            case Kind.Real: if (nul) Byte(0); else { Byte(4); Int(BitConverter.SingleToInt32Bits((float)Conv.ToDouble(v))); } break;
            case Kind.Float: if (nul) Byte(0); else { Byte(8); Long(BitConverter.DoubleToInt64Bits(Conv.ToDouble(v))); } break;
            case Kind.Decimal:
                if (nul) { Byte(0); break; }
                {
                    decimal d = Math.Round(Conv.ToDecimal(v), c.Scale);
                    var bits = decimal.GetBits(d);
                    var mag = new System.Numerics.BigInteger(new decimal(bits[0], bits[1], bits[2], false, 0));
                    int sc = (bits[3] >> 16) & 0xFF;
                    for (int i = sc; i < c.Scale; i++) mag *= 10;
                    Byte(17); Byte((byte)(d < 0 ? 0 : 1));
                    var mb = mag.ToByteArray(); var m16 = new byte[16];
                    Array.Copy(mb, m16, Math.Min(16, mb.Length)); Bytes(m16);
                }
                break;
            case Kind.DateTime:
                if (nul) { Byte(0); break; }
                {
                    var dt = Conv.ToDateTime(v);
                    // Earlier values are raised to 1 January 1753 and sent anyway, whereas SQL
                    // Server rejects a datetime before that date.
                    if (dt < new DateTime(1753, 1, 1)) dt = new DateTime(1753, 1, 1);
                    int days = (int)(dt.Date - Base1900).TotalDays;
                    long ticks = (long)Math.Round((dt - dt.Date).Ticks * 300.0 / TimeSpan.TicksPerSecond);
                    if (ticks >= 300L * 86400) ticks = 300L * 86400 - 1;
                    Byte(8); Int(days); Int((int)(uint)ticks);
                }
                break;
            case Kind.Date:
                if (nul) { Byte(0); break; }
                { int days = (int)(Conv.ToDateTime(v).Date - DateTime.MinValue).TotalDays; Byte(3); Byte((byte)days); Byte((byte)(days >> 8)); Byte((byte)(days >> 16)); }
                break;
            case Kind.DateTime2:
                if (nul) { Byte(0); break; }
                {
                    var dt = Conv.ToDateTime(v); long t = (dt - dt.Date).Ticks; int days = (int)(dt.Date - DateTime.MinValue).TotalDays;
                    Byte(8); for (int i = 0; i < 5; i++) Byte((byte)(t >> (8 * i)));
                    Byte((byte)days); Byte((byte)(days >> 8)); Byte((byte)(days >> 16));
                }
                break;
            case Kind.NVarChar:
                if (nul) { UShort(0xFFFF); break; }
                { var b = Encoding.Unicode.GetBytes(Conv.ToText(v)); UShort(b.Length); Bytes(b); }
                break;
            case Kind.VarBinary:
                if (nul) { UShort(0xFFFF); break; }
                { var b = Conv.ToBytes(v); UShort(b.Length); Bytes(b); }
                break;
            case Kind.NVarCharMax:
            case Kind.VarBinaryMax:
                if (nul) { Long(-1); break; }
                {
                    var b = c.Kind == Kind.NVarCharMax ? Encoding.Unicode.GetBytes(Conv.ToText(v)) : Conv.ToBytes(v);
                    Long(b.Length);
                    if (b.Length > 0) { Int(b.Length); Bytes(b); }
                    Int(0);
                }
                break;
            case Kind.Guid:
                if (nul) { Byte(0); break; }
                Byte(16); Bytes(Conv.ToGuid(v).ToByteArray());
                break;
        }
    }
}
