// Stand-in for Microsoft SQL Server (part of stubs/SqlServer): the TDS 7.4 wire encoding of tokens,
// TYPE_INFO and values that System.Data.SqlClient sends and reads.
using System.Globalization;
using System.Numerics;
using System.Text;

namespace SqlServerStandIn;

/// <summary>A growing byte buffer with the little-endian writers TDS tokens need.</summary>
sealed class Buf
{
    public readonly MemoryStream S = new();
    public void U8(int v) => S.WriteByte((byte)v);
    public void U16(int v) { U8(v); U8(v >> 8); }
    public void I32(int v) => S.Write(BitConverter.GetBytes(v));
    public void U32(uint v) => S.Write(BitConverter.GetBytes(v));
    public void I64(long v) => S.Write(BitConverter.GetBytes(v));
    public void Bytes(byte[] b) => S.Write(b);
    public void BVarChar(string s) { s ??= ""; U8(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
    public void UsVarChar(string s) { s ??= ""; U16(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
    public void Append(Buf b) => b.S.WriteTo(S);
    public byte[] ToArray() => S.ToArray();

    /// <summary>Writes a token with a u16 length prefix: type, length, body.</summary>
    public void Token(byte type, Action<Buf> body)
    {
        var b = new Buf();
        body(b);
        U8(type); U16((int)b.S.Length); Append(b);
    }

    public void Done(byte token, int status, int curCmd, long rows)
    {
        U8(token); U16(status); U16(curCmd); I64(rows);
    }
}

/// <summary>Reads little-endian values from a request payload.</summary>
sealed class Rd
{
    public readonly byte[] B; public int P;
    public Rd(byte[] b, int p = 0) { B = b; P = p; }
    public bool More => P < B.Length;
    public int U8() => B[P++];
    public int U16() { int v = B[P] | B[P + 1] << 8; P += 2; return v; }
    public uint U32() { uint v = BitConverter.ToUInt32(B, P); P += 4; return v; }
    public long I64() { long v = BitConverter.ToInt64(B, P); P += 8; return v; }
    public byte[] Bytes(int n) { var r = B.AsSpan(P, n).ToArray(); P += n; return r; }
    public string Chars(int n) { var s = Encoding.Unicode.GetString(B, P, n * 2); P += n * 2; return s; }
    public string BVarChar() => Chars(U8());
}

/// <summary>One TDS TYPE_INFO (the nullable types SqlClient sends and reads) with its value codec.</summary>
sealed class TypeInfo
{
    public const byte INTN = 0x26, BITN = 0x68, FLTN = 0x6D, MONEYN = 0x6E, DATETIMN = 0x6F, GUID = 0x24,
        DECIMALN = 0x6A, NUMERICN = 0x6C, DATEN = 0x28, TIMEN = 0x29, DATETIME2N = 0x2A, DATETIMEOFFSETN = 0x2B,
        BIGVARBIN = 0xA5, BIGBINARY = 0xAD, BIGVARCHR = 0xA7, BIGCHAR = 0xAF, NVARCHAR = 0xE7, NCHAR = 0xEF,
        TEXT = 0x23, NTEXT = 0x63, IMAGE = 0x22, XML = 0xF1;
    public static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };
    static readonly DateTime Base1900 = new(1900, 1, 1);

    public byte Type; public int Len; public byte Prec, Scale; public byte[] Coll = Collation;

    bool IsChars => Type is NVARCHAR or NCHAR or BIGVARCHR or BIGCHAR;
    bool IsBin => Type is BIGVARBIN or BIGBINARY;
    bool Plp => (IsChars || IsBin) && Len == 0xFFFF || Type == XML;

    public static TypeInfo Read(Rd r)
    {
        var t = new TypeInfo { Type = (byte)r.U8() };
        switch (t.Type)
        {
            case INTN: case BITN: case FLTN: case MONEYN: case DATETIMN: case GUID: t.Len = r.U8(); break;
            case DECIMALN: case NUMERICN: t.Len = r.U8(); t.Prec = (byte)r.U8(); t.Scale = (byte)r.U8(); break;
            case DATEN: break;
            case TIMEN: case DATETIME2N: case DATETIMEOFFSETN: t.Scale = (byte)r.U8(); break;
            case BIGVARBIN: case BIGBINARY: t.Len = r.U16(); break;
            case BIGVARCHR: case BIGCHAR: case NVARCHAR: case NCHAR: t.Len = r.U16(); t.Coll = r.Bytes(5); break;
            case TEXT: case NTEXT: t.Len = (int)r.U32(); t.Coll = r.Bytes(5); break;
            case IMAGE: t.Len = (int)r.U32(); break;
            case XML: if (r.U8() != 0) { r.BVarChar(); r.BVarChar(); r.Chars(r.U16()); } break;
            // Types outside this switch, such as sql_variant, user-defined types and table-valued
            // parameters, throw here, whereas SQL Server accepts them as parameters.
            default: throw new NotSupportedException($"TDS type 0x{t.Type:X2} is not supported");
        }
        return t;
    }

    public void Write(Buf w)
    {
        w.U8(Type);
        switch (Type)
        {
            case DECIMALN: case NUMERICN: w.U8(Len); w.U8(Prec); w.U8(Scale); break;
            case DATEN: break;
            case TIMEN: case DATETIME2N: case DATETIMEOFFSETN: w.U8(Scale); break;
            case BIGVARBIN: case BIGBINARY: w.U16(Len); break;
            case BIGVARCHR: case BIGCHAR: case NVARCHAR: case NCHAR: w.U16(Len); w.Bytes(Coll); break;
            default: w.U8(Len); break;
        }
    }

    static int TimeBytes(int scale) => scale <= 2 ? 3 : scale <= 4 ? 4 : 5;
    static long Pow10(int n) { long v = 1; while (n-- > 0) v *= 10; return v; }

    byte[] ReadPlp(Rd r)
    {
        ulong total = (ulong)r.I64();
        if (total == ulong.MaxValue) return null;
        var ms = new MemoryStream();
        for (uint n; (n = r.U32()) != 0;) ms.Write(r.Bytes((int)n));
        return ms.ToArray();
    }

    /// <summary>Reads a parameter value as a .NET value (null for NULL).</summary>
    public object ReadValue(Rd r)
    {
        byte[] raw;
        switch (Type)
        {
            case DATEN: case TIMEN: case DATETIME2N: case DATETIMEOFFSETN:
            {
                int n = r.U8(); if (n == 0) return null;
                var b = r.Bytes(n); int p = 0;
                long ticks = 0;
                if (Type != DATEN) { int tb = TimeBytes(Scale); for (int i = tb - 1; i >= 0; i--) ticks = ticks << 8 | b[i]; ticks *= Pow10(7 - Scale); p = tb; }
                if (Type == TIMEN) return new TimeSpan(ticks);
                int days = b[p] | b[p + 1] << 8 | b[p + 2] << 16;
                var dt = new DateTime(days * TimeSpan.TicksPerDay + ticks);
                if (Type == DATETIMEOFFSETN) { var off = TimeSpan.FromMinutes(BitConverter.ToInt16(b, p + 3)); return new DateTimeOffset(dt + off, off); }
                return dt;
            }
            case BIGVARBIN: case BIGBINARY: case BIGVARCHR: case BIGCHAR: case NVARCHAR: case NCHAR: case XML:
                if (Plp) raw = ReadPlp(r);
                else { int n = r.U16(); raw = n == 0xFFFF ? null : r.Bytes(n); }
                break;
            case TEXT: case NTEXT: case IMAGE:
            {
                uint n = r.U32(); raw = n == uint.MaxValue ? null : r.Bytes((int)n); break;
            }
            default:
            {
                int n = r.U8(); if (n == 0) return null;
                var b = r.Bytes(n);
                switch (Type)
                {
                    case INTN: return n switch { 1 => (int)b[0], 2 => BitConverter.ToInt16(b), 4 => BitConverter.ToInt32(b), _ => BitConverter.ToInt64(b) };
                    case BITN: return b[0] != 0;
                    case FLTN: return n == 4 ? BitConverter.ToSingle(b) : BitConverter.ToDouble(b);
                    case MONEYN: return (n == 4 ? BitConverter.ToInt32(b) : (long)BitConverter.ToInt32(b) << 32 | BitConverter.ToUInt32(b, 4)) / 10000m;
                    case GUID: return new Guid(b);
                    case DATETIMN:
                        return n == 4 ? Base1900.AddDays(BitConverter.ToUInt16(b)).AddMinutes(BitConverter.ToUInt16(b, 2))
                                      : Base1900.AddDays(BitConverter.ToInt32(b)).AddMilliseconds(Math.Round(BitConverter.ToUInt32(b, 4) * 10 / 3.0));
                    default: // DECIMALN / NUMERICN: sign byte, then the magnitude
                        var mag = new BigInteger(b.AsSpan(1), isUnsigned: true).ToString().PadLeft(Scale + 1, '0');
                        var s = (b[0] == 0 ? "-" : "") + (Scale == 0 ? mag : mag[..^Scale] + "." + mag[^Scale..]);
                        return decimal.TryParse(s, NumberStyles.Number, CultureInfo.InvariantCulture, out var d) ? d : s;
                }
            }
        }
        if (raw == null) return null;
        if (IsBin || Type == IMAGE) return raw;
        // char, varchar and text bytes are read as Latin-1 whatever collation came with the type,
        // whereas SQL Server encodes them in the code page of that collation.
        return Type is BIGVARCHR or BIGCHAR or TEXT ? Encoding.Latin1.GetString(raw) : Encoding.Unicode.GetString(raw);
    }

    /// <summary>The TYPE_INFO a result column of this PostgreSQL type is sent with (values already normalized).</summary>
    public static TypeInfo ForColumn(string pgType, Type clr, IEnumerable<object> values)
    {
        if (clr == typeof(short) || clr == typeof(byte)) return new TypeInfo { Type = INTN, Len = 2 };
        if (clr == typeof(int)) return new TypeInfo { Type = INTN, Len = 4 };
        if (clr == typeof(long)) return new TypeInfo { Type = INTN, Len = 8 };
        if (clr == typeof(float)) return new TypeInfo { Type = FLTN, Len = 4 };
        if (clr == typeof(double)) return new TypeInfo { Type = FLTN, Len = 8 };
        if (clr == typeof(bool)) return new TypeInfo { Type = BITN, Len = 1 };
        if (clr == typeof(Guid)) return new TypeInfo { Type = GUID, Len = 16 };
        // Every DateTime column goes out as datetime with its 1/300-second ticks, even where SQL
        // Server would report date or datetime2 for the column.
        if (clr == typeof(DateTime)) return new TypeInfo { Type = DATETIMN, Len = 8 };
        // Precision is always 38 and the scale is the largest scale among the values, where SQL
        // Server reports the precision and scale the column was declared with.
        if (clr == typeof(decimal))
            return pgType == "money" ? new TypeInfo { Type = MONEYN, Len = 8 }
                : new TypeInfo { Type = DECIMALN, Len = 17, Prec = 38, Scale = (byte)values.Select(v => v == null ? 0 : (int)((decimal)v).Scale).DefaultIfEmpty(0).Max() };
        if (clr == typeof(byte[]))
            return new TypeInfo { Type = BIGVARBIN, Len = values.Any(v => v != null && ((byte[])v).Length > 8000) ? 0xFFFF : 8000 };
        // Any other CLR type is sent as nvarchar, so varchar, char and xml columns all reach the
        // client as nvarchar here, unlike SQL Server, which reports each column's declared type.
        return new TypeInfo { Type = NVARCHAR, Len = values.Any(v => v != null && ((string)v).Length > 4000) ? 0xFFFF : 8000 };
    }

    /// <summary>Writes a value in this type (a result column, or a RETURNVALUE in the client's own type).</summary>
    public void WriteValue(Buf w, object v)
    {
        var ic = CultureInfo.InvariantCulture;
        if (IsChars || IsBin || Type == XML)
        {
            byte[] data = v == null ? null : IsBin ? (byte[])v
                : (Type is BIGVARCHR or BIGCHAR ? Encoding.Latin1 : Encoding.Unicode).GetBytes(Convert.ToString(v, ic));
            if (!Plp) { w.U16(data == null ? 0xFFFF : data.Length); if (data != null) w.Bytes(data); return; }
            if (data == null) { w.I64(-1); return; }
            w.I64(data.Length);
            if (data.Length > 0) { w.U32((uint)data.Length); w.Bytes(data); }
            w.U32(0);
            return;
        }
        if (v == null) { w.U8(0); return; }
        switch (Type)
        {
            case INTN:
                w.U8(Len); w.Bytes(BitConverter.GetBytes(Convert.ToInt64(v, ic)).AsSpan(0, Len).ToArray()); break;
            case BITN: w.U8(1); w.U8(Convert.ToBoolean(v, ic) ? 1 : 0); break;
            case FLTN:
                w.U8(Len);
                if (Len == 4) w.Bytes(BitConverter.GetBytes(Convert.ToSingle(v, ic))); else w.Bytes(BitConverter.GetBytes(Convert.ToDouble(v, ic)));
                break;
            case MONEYN:
            {
                long m = (long)Math.Round(Convert.ToDecimal(v, ic) * 10000m);
                w.U8(Len);
                if (Len == 4) w.I32((int)m); else { w.I32((int)(m >> 32)); w.U32((uint)m); }
                break;
            }
            case GUID: w.U8(16); w.Bytes(v is Guid g ? g.ToByteArray() : Guid.Parse(v.ToString()).ToByteArray()); break;
            case DATETIMN:
            {
                var d = Convert.ToDateTime(v, ic) - Base1900;
                int days = (int)Math.Floor(d.TotalDays);
                long t = (long)Math.Round((d - TimeSpan.FromDays(days)).Ticks * 300.0 / TimeSpan.TicksPerSecond);
                if (t >= 300L * 86400) { days++; t = 0; }
                w.U8(Len);
                if (Len == 4) { w.U16(days); w.U16((int)(t / 300 / 60)); } else { w.I32(days); w.U32((uint)t); }
                break;
            }
            case DATEN: case TIMEN: case DATETIME2N: case DATETIMEOFFSETN:
            {
                var dto = v is DateTimeOffset o ? o : new DateTimeOffset(v is TimeSpan ts ? new DateTime(ts.Ticks) : Convert.ToDateTime(v, ic), TimeSpan.Zero);
                var dt = dto.UtcDateTime; int tb = Type == DATEN ? 0 : TimeBytes(Scale);
                w.U8(tb + (Type == TIMEN ? 0 : 3) + (Type == DATETIMEOFFSETN ? 2 : 0));
                if (tb > 0) w.Bytes(BitConverter.GetBytes(dt.TimeOfDay.Ticks / Pow10(7 - Scale)).AsSpan(0, tb).ToArray());
                if (Type != TIMEN) w.Bytes(BitConverter.GetBytes((int)(dt.Ticks / TimeSpan.TicksPerDay)).AsSpan(0, 3).ToArray());
                if (Type == DATETIMEOFFSETN) w.Bytes(BitConverter.GetBytes((short)dto.Offset.TotalMinutes));
                break;
            }
            default: // DECIMALN / NUMERICN
            {
                var dec = Math.Round(Convert.ToDecimal(v, ic), Math.Min((int)Scale, 28), MidpointRounding.AwayFromZero);
                var bits = decimal.GetBits(dec);
                var mag = new BigInteger(new[] { bits[0], bits[1], bits[2] }.SelectMany(BitConverter.GetBytes).ToArray(), isUnsigned: true)
                          * BigInteger.Pow(10, Scale - dec.Scale);
                int len = Len > 0 ? Len : Prec <= 9 ? 5 : Prec <= 19 ? 9 : Prec <= 28 ? 13 : 17;
                var mb = mag.ToByteArray(isUnsigned: true);
                w.U8(len); w.U8(dec < 0 ? 0 : 1);
                w.Bytes(mb.Concat(new byte[len - 1]).Take(len - 1).ToArray());
                break;
            }
        }
    }
}
