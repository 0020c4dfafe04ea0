// Stand-in for SQL Server (see README "SQL Server stand-in"): value conversions and RPC parameter decoding.
using System.Globalization;
using System.Text;

namespace SqlServerStandIn;

static class Conv
{
    public const string DateFormat = "yyyy-MM-dd HH:mm:ss.fff";
    static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

    public static long ToLong(object v) => v switch
    {
        long l => l,
        int i => i,
        short s => s,
        byte b => b,
        bool b => b ? 1 : 0,
        double d => (long)d,
        decimal m => (long)m,
        string s => s.Equals("true", StringComparison.OrdinalIgnoreCase) ? 1 : s.Equals("false", StringComparison.OrdinalIgnoreCase) ? 0
            : long.TryParse(s.Trim(), NumberStyles.Integer, Inv, out var l) ? l : (long)double.Parse(s.Trim(), Inv),
        _ => Convert.ToInt64(v, Inv)
    };

    public static double ToDouble(object v) => v switch
    {
        double d => d,
        long l => l,
        string s => double.Parse(s.Trim(), Inv),
        _ => Convert.ToDouble(v, Inv)
    };

    public static decimal ToDecimal(object v) => v switch
    {
        decimal m => m,
        long l => l,
        double d => (decimal)d,
        string s => decimal.Parse(s.Trim(), NumberStyles.Float, Inv),
        _ => Convert.ToDecimal(v, Inv)
    };

    public static DateTime ToDateTime(object v) => v switch
    {
        DateTime d => d,
        string s => ParseDate(s) ?? throw new SqlError(241, "Conversion failed when converting date and/or time from character string."),
        long l => new DateTime(1900, 1, 1).AddDays(l),
        double d => new DateTime(1900, 1, 1).AddDays(d),
        _ => Convert.ToDateTime(v, Inv)
    };

    public static DateTime? ParseDate(string s)
    {
        if (s == null) return null;
        s = s.Trim();
        if (s.Length < 8 || !char.IsDigit(s[0])) return null;
        string[] fmts = { "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "yyyy-MM-dd", "yyyyMMdd", "yyyyMMdd HH:mm:ss.FFFFFFF", "yyyy-MM-dd HH:mm", "yyyy-MM-ddTHH:mm" };
        if (DateTime.TryParseExact(s, fmts, Inv, DateTimeStyles.None, out var d)) return d;
        if (DateTime.TryParse(s, Inv, DateTimeStyles.None, out d)) return d;
        return null;
    }

    public static bool LooksLikeDate(string s) =>
        s.Length >= 19 && s.Length <= 27 && s[4] == '-' && s[7] == '-' && (s[10] == ' ' || s[10] == 'T') && s[13] == ':' && ParseDate(s) != null;

    public static string ToText(object v) => v switch
    {
        string s => s,
        double d => d.ToString("R", Inv),
        DateTime d => d.ToString(DateFormat, Inv),
        byte[] b => Encoding.UTF8.GetString(b),
        bool b => b ? "1" : "0",
        Guid g => g.ToString("D").ToUpperInvariant(),
        IFormattable f => f.ToString(null, Inv),
        _ => v.ToString()
    };

    public static byte[] ToBytes(object v) => v switch
    {
        byte[] b => b,
        string s => Encoding.UTF8.GetBytes(s),
        long l => BitConverter.GetBytes(l),
        _ => Encoding.UTF8.GetBytes(ToText(v))
    };

    public static Guid ToGuid(object v) => v switch
    {
        Guid g => g,
        byte[] b when b.Length == 16 => new Guid(b),
        _ => Guid.Parse(ToText(v))
    };

    /// <summary>A client value as SQLite stores it: dates as sortable text, booleans as 0/1, decimals as REAL.</summary>
    public static object ToSqlite(object v) => v switch
    {
        null => DBNull.Value,
        DBNull => DBNull.Value,
        DateTime d => d.ToString(DateFormat, Inv),
        DateTimeOffset d => d.UtcDateTime.ToString(DateFormat, Inv),
        TimeSpan t => t.ToString("c", Inv),
        bool b => b ? 1L : 0L,
        decimal m => m == decimal.Truncate(m) && Math.Abs(m) < long.MaxValue ? (object)(long)m : (double)m,
        Guid g => g.ToString("D").ToUpperInvariant(),
        int i => (long)i,
        short s => (long)s,
        byte b => (long)b,
        float f => (double)f,
        _ => v
    };
}

sealed class SqlError : Exception
{
    public int Number;
    public SqlError(int number, string msg) : base(msg) { Number = number; }
}

/// <summary>A parameter of an RPC request, with the type the client declared.</summary>
sealed class Param
{
    public string Name;
    public bool Output;
    public byte Type;
    public int MaxLen;
    public byte Precision, Scale;
    public object Value;  // .NET value (null for NULL)

    /// <summary>The kind the value goes back as in RETURNVALUE.</summary>
    public Column AsColumn()
    {
        Kind k = Type switch
        {
            0x30 => Kind.TinyInt, 0x34 => Kind.SmallInt, 0x38 => Kind.Int, 0x7F => Kind.BigInt,
            0x26 => MaxLen switch { 1 => Kind.TinyInt, 2 => Kind.SmallInt, 8 => Kind.BigInt, _ => Kind.Int },
            0x32 or 0x68 => Kind.Bit,
            0x3B => Kind.Real, 0x3E => Kind.Float, 0x6D => MaxLen == 4 ? Kind.Real : Kind.Float,
            0x3C or 0x7A or 0x6E or 0x6A or 0x6C or 0x37 or 0x3F => Kind.Decimal,
            0x3D or 0x3A or 0x6F => Kind.DateTime,
            0x28 => Kind.Date, 0x2A or 0x2B or 0x29 => Kind.DateTime2,
            0x24 => Kind.Guid,
            0xA5 or 0xAD or 0x22 => MaxLen == 0xFFFF ? Kind.VarBinaryMax : Kind.VarBinary,
            _ => MaxLen == 0xFFFF ? Kind.NVarCharMax : Kind.NVarChar
        };
        return new Column(Name, k) { Precision = Precision == 0 ? (byte)38 : Precision, Scale = Scale };
    }

    static readonly DateTime Base1900 = new(1900, 1, 1);

    public static Param Read(TdsReader r)
    {
        var p = new Param { Name = r.BVarChar() };
        byte status = r.Byte();
        p.Output = (status & 1) != 0;
        p.Type = r.Byte();
        byte t = p.Type;
        int fixedLen = t switch { 0x1F => 0, 0x30 => 1, 0x32 => 1, 0x34 => 2, 0x38 => 4, 0x3A => 4, 0x3B => 4, 0x3C => 8, 0x3D => 8, 0x3E => 8, 0x7A => 4, 0x7F => 8, _ => -1 };
        if (fixedLen >= 0)
        {
            p.MaxLen = fixedLen;
            p.Value = fixedLen == 0 ? null : Decode(t, r.Bytes(fixedLen), 0);
            return p;
        }
        switch (t)
        {
            case 0x24: case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F:
                p.MaxLen = r.Byte();
                { int n = r.Byte(); p.Value = n == 0 ? null : Decode(t, r.Bytes(n), 0); }
                break;
            case 0x6A: case 0x6C: case 0x37: case 0x3F:
                p.MaxLen = r.Byte(); p.Precision = r.Byte(); p.Scale = r.Byte();
                { int n = r.Byte(); p.Value = n == 0 ? null : Decode(t, r.Bytes(n), p.Scale); }
                break;
            case 0x28:
                { int n = r.Byte(); p.Value = n == 0 ? null : Decode(t, r.Bytes(n), 0); }
                break;
            case 0x29: case 0x2A: case 0x2B:
                p.Scale = r.Byte();
                { int n = r.Byte(); p.Value = n == 0 ? null : Decode(t, r.Bytes(n), p.Scale); }
                break;
            case 0xA5: case 0xAD: case 0xA7: case 0xAF: case 0xE7: case 0xEF:
                {
                    p.MaxLen = r.UShort();
                    if (t is 0xA7 or 0xAF or 0xE7 or 0xEF) r.Bytes(5);
                    byte[] data;
                    if (p.MaxLen == 0xFFFF)
                    {
                        long total = r.Long();
                        if (total == -1) data = null;
                        else
                        {
                            var ms = new MemoryStream();
                            while (true) { int n = r.Int(); if (n == 0) break; ms.Write(r.Bytes(n)); }
                            data = ms.ToArray();
                        }
                    }
                    else
                    {
                        int n = r.UShort();
                        data = n == 0xFFFF ? null : r.Bytes(n);
                    }
                    p.Value = data == null ? null : Decode(t, data, 0);
                }
                break;
            case 0x22: case 0x23: case 0x63:
                {
                    p.MaxLen = r.Int();
                    if (t != 0x22) r.Bytes(5);
                    int n = r.Int();
                    p.Value = n == -1 ? null : Decode(t, r.Bytes(n), 0);
                }
                break;
            // Type codes not listed above end the read with error 8016 here, including types such
            // as xml or sql_variant that SQL Server itself accepts as parameters.
            default:
                throw new SqlError(8016, $"The stand-in does not support parameter type 0x{t:X2} ({p.Name}).");
        }
        return p;
    }

    static object Decode(byte t, byte[] b, int scale)
    {
        switch (t)
        {
            case 0x30: return (long)b[0];
            case 0x34: return (long)BitConverter.ToInt16(b);
            case 0x38: return (long)BitConverter.ToInt32(b);
            case 0x7F: return BitConverter.ToInt64(b);
            case 0x26: return b.Length switch { 1 => (long)b[0], 2 => (long)BitConverter.ToInt16(b), 4 => (long)BitConverter.ToInt32(b), _ => BitConverter.ToInt64(b) };
            case 0x32: case 0x68: return b[0] != 0;
            case 0x3B: return (double)BitConverter.ToSingle(b);
            case 0x3E: return BitConverter.ToDouble(b);
            case 0x6D: return b.Length == 4 ? BitConverter.ToSingle(b) : BitConverter.ToDouble(b);
            case 0x7A: return BitConverter.ToInt32(b) / 10000m;
            case 0x3C: return ((long)BitConverter.ToInt32(b, 0) << 32 | BitConverter.ToUInt32(b, 4)) / 10000m;
            case 0x6E: return b.Length == 4 ? Decode(0x7A, b, 0) : Decode(0x3C, b, 0);
            case 0x3D: return Base1900.AddDays(BitConverter.ToInt32(b, 0)).AddTicks((long)Math.Round(BitConverter.ToUInt32(b, 4) * (TimeSpan.TicksPerSecond / 300.0)));
            case 0x3A: return Base1900.AddDays(BitConverter.ToUInt16(b, 0)).AddMinutes(BitConverter.ToUInt16(b, 2));
            case 0x6F: return b.Length == 4 ? Decode(0x3A, b, 0) : Decode(0x3D, b, 0);
            case 0x24: return new Guid(b);
            case 0x6A: case 0x6C: case 0x37: case 0x3F:
                {
                    var mag = new System.Numerics.BigInteger(b.AsSpan(1), isUnsigned: true);
                    var d = (decimal)mag / (decimal)System.Numerics.BigInteger.Pow(10, scale);
                    return b[0] == 0 ? -d : d;
                }
            case 0x28: return DateTime.MinValue.AddDays(b[0] | b[1] << 8 | b[2] << 16);
            case 0x29: return TimeSpan.FromTicks(Time(b, b.Length, scale));
            case 0x2A:
                {
                    int tl = b.Length - 3;
                    return DateTime.MinValue.AddDays(b[tl] | b[tl + 1] << 8 | b[tl + 2] << 16).AddTicks(Time(b, tl, scale));
                }
            // SQL Server's datetimeoffset keeps its offset, but here the value comes back as a
            // plain DateTime: the offset minutes are added to the stored UTC time and the offset
            // itself is dropped.
            case 0x2B:
                {
                    int tl = b.Length - 5;
                    var utc = DateTime.MinValue.AddDays(b[tl] | b[tl + 1] << 8 | b[tl + 2] << 16).AddTicks(Time(b, tl, scale));
                    short off = BitConverter.ToInt16(b, tl + 3);
                    return utc.AddMinutes(off);
                }
            case 0xA5: case 0xAD: case 0x22: return b;
            case 0xA7: case 0xAF: case 0x23: return Encoding.Latin1.GetString(b);
            default: return Encoding.Unicode.GetString(b);
        }
    }

    static long Time(byte[] b, int len, int scale)
    {
        long v = 0;
        for (int i = len - 1; i >= 0; i--) v = v << 8 | b[i];
        for (int i = scale; i < 7; i++) v *= 10;
        return v;
    }
}
