// TDS 7.4 as Mono's System.Data.SqlClient needs it: writing tokens, reading RPC parameters, and turning SQLite
// rows into a typed result set.
using System.Buffers.Binary;
using System.Globalization;
using System.Numerics;
using System.Text;

/// <summary>An error to hand the client as SQL Server would: number, message.</summary>
sealed class SqlError(int number, string message) : Exception(message)
{
    public int Number => number;
}

sealed class TdsWriter
{
    // LCID 0x0404 (Chinese, Taiwan), code page 950: the client then sends VarChar parameters in Big5
    public static readonly byte[] Collation = { 0x04, 0x04, 0xD0, 0x00, 0x00 };
    public const byte Done = 0xFD, DoneProc = 0xFE, DoneInProc = 0xFF;

    readonly MemoryStream m = new();
    readonly byte[] b8 = new byte[8];

    public void U8(int v) => m.WriteByte((byte)v);
    public void U16(int v) { U8(v); U8(v >> 8); }
    public void I32(int v) { BinaryPrimitives.WriteInt32LittleEndian(b8, v); m.Write(b8, 0, 4); }
    public void I64(long v) { BinaryPrimitives.WriteInt64LittleEndian(b8, v); m.Write(b8, 0, 8); }
    public void F64(double v) { BinaryPrimitives.WriteDoubleLittleEndian(b8, v); m.Write(b8, 0, 8); }
    public void Bytes(byte[] b) => m.Write(b, 0, b.Length);
    public void BVar(string s) { U8(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
    public void UsVar(string s) { U16(s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
    public byte[] ToArray() => m.ToArray();

    /// <summary>A token whose body starts with its length (2 bytes).</summary>
    public void Token(byte token, Action<TdsWriter> body)
    {
        var w = new TdsWriter();
        body(w);
        var b = w.ToArray();
        U8(token); U16(b.Length); Bytes(b);
    }

    public void DoneToken(byte token, int status, int command, long count) { U8(token); U16(status); U16(command); I64(count); }

    public void EnvChange(int type, string now, string was) => Token(0xE3, w => { w.U8(type); w.BVar(now); w.BVar(was); });

    public void Error(int number, string message, string proc = "") => Token(0xAA, w =>
    {
        w.I32(number); w.U8(1); w.U8(16);
        w.UsVar(message); w.BVar("SqlServer stand-in"); w.BVar(proc); w.I32(1);
    });

    public void ReturnStatus(int v) { U8(0x79); I32(v); }

    /// <summary>A PLP (MAX) value: total length, one chunk, terminator.</summary>
    public void Plp(byte[] b) { I64(b.Length); if (b.Length > 0) { I32(b.Length); Bytes(b); } I32(0); }
}

sealed class TdsReader(byte[] b, int p = 0)
{
    public int Pos = p;
    public bool More => Pos < b.Length;
    public int Peek => b[Pos];
    public int U8() => b[Pos++];
    public int U16() { int v = b[Pos] | b[Pos + 1] << 8; Pos += 2; return v; }
    public uint U32() { uint v = BinaryPrimitives.ReadUInt32LittleEndian(b.AsSpan(Pos)); Pos += 4; return v; }
    public byte[] Bytes(int n) { var r = b.AsSpan(Pos, n).ToArray(); Pos += n; return r; }
    public string Chars(int n) => Encoding.Unicode.GetString(Bytes(2 * n));
    public string BVar() => Chars(U8());
    public void SkipAllHeaders() => Pos += (int)BinaryPrimitives.ReadUInt32LittleEndian(b.AsSpan(Pos));

    /// <summary>A PLP value (MAX types): total length (or all ones for NULL), chunks, a zero terminator.</summary>
    public byte[] Plp()
    {
        if (BinaryPrimitives.ReadUInt64LittleEndian(b.AsSpan(Pos)) == ulong.MaxValue) { Pos += 8; return null; }
        Pos += 8;
        var r = new MemoryStream();
        for (int n; (n = (int)U32()) != 0;) r.Write(Bytes(n));
        return r.ToArray();
    }
}

/// <summary>Reads RPC parameters into SQLite values: long, double, string (dates as 'yyyy-MM-dd HH:mm:ss'), byte[] or DBNull.</summary>
static class Params
{
    static readonly Encoding Big5 = Encoding.GetEncoding(950);
    static readonly DateTime Base1900 = new(1900, 1, 1);

    public static (string name, object value) Read(TdsReader r)
    {
        string name = r.BVar();
        r.U8();                     // status flags (output parameters are not given back)
        int t = r.U8();
        switch (t)
        {
            case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F:   // INTN BITN FLTN MONEYN DATETIMN
            {
                r.U8();
                int n = r.U8();
                return (name, n == 0 ? DBNull.Value : Scalar(t, r.Bytes(n)));
            }
            case 0x6A: case 0x6C:   // DECIMALN NUMERICN
            {
                r.U8(); r.U8();
                int scale = r.U8(), n = r.U8();
                if (n == 0) return (name, DBNull.Value);
                var b = r.Bytes(n);
                var v = (decimal)new BigInteger(b.AsSpan(1), isUnsigned: true) / (decimal)Math.Pow(10, scale);
                return (name, (double)(b[0] == 0 ? -v : v));
            }
            case 0xA7: case 0xAF: case 0xE7: case 0xEF: case 0xA5: case 0xAD:   // (N)VARCHAR, (N)CHAR, VARBINARY, BINARY
            {
                int max = r.U16();
                if (t != 0xA5 && t != 0xAD) r.Bytes(5);
                byte[] b;
                if (max == 0xFFFF) b = r.Plp();
                else { int n = r.U16(); b = n == 0xFFFF ? null : r.Bytes(n); }
                return (name, b == null ? DBNull.Value : t is 0xA5 or 0xAD ? b : t is 0xE7 or 0xEF ? Encoding.Unicode.GetString(b) : Ansi(b));
            }
            default:
                throw new SqlError(8016, $"The incoming RPC parameter {name} has a data type (0x{t:X2}) the SQL stand-in does not take.");
        }
    }

    static object Scalar(int t, byte[] b)
    {
        switch (t)
        {
            case 0x68: return b[0] != 0 ? 1L : 0L;
            case 0x6D: return b.Length == 4 ? BinaryPrimitives.ReadSingleLittleEndian(b) : BinaryPrimitives.ReadDoubleLittleEndian(b);
            case 0x6E:
                long money = b.Length == 4 ? BinaryPrimitives.ReadInt32LittleEndian(b)
                    : (long)BinaryPrimitives.ReadInt32LittleEndian(b) << 32 | BinaryPrimitives.ReadUInt32LittleEndian(b.AsSpan(4));
                return (double)(money / 10000m);
            case 0x6F:
                var d = b.Length == 4
                    ? Base1900.AddDays(BinaryPrimitives.ReadUInt16LittleEndian(b)).AddMinutes(BinaryPrimitives.ReadUInt16LittleEndian(b.AsSpan(2)))
                    : Base1900.AddDays(BinaryPrimitives.ReadInt32LittleEndian(b)).AddMilliseconds(Math.Round(BinaryPrimitives.ReadUInt32LittleEndian(b.AsSpan(4)) * 10 / 3.0));
                return Dates.Text(d);
            default:   // INTN
                return b.Length switch { 1 => (long)b[0], 2 => (long)BinaryPrimitives.ReadInt16LittleEndian(b), 4 => (long)BinaryPrimitives.ReadInt32LittleEndian(b), _ => BinaryPrimitives.ReadInt64LittleEndian(b) };
        }
    }

    /// <summary>
    /// VarChar/Char/Text bytes, in code page 950 as the collation we announce asks. The program's code searches use
    /// `value & Chr(255)` as an open upper bound; Mono's Big5 encoder passes U+00FF through as the byte 0xFF, which is
    /// no Big5 character (decoded as is it would become a replacement character). So a byte 0xFF, which never occurs in
    /// Big5 text, is read as U+FFFF: it sorts above every character, so the bound stays open as the code means it.
    /// </summary>
    static string Ansi(byte[] b)
    {
        var s = new StringBuilder();
        for (int start = 0, i = 0; i <= b.Length; i++)
            if (i == b.Length || b[i] == 0xFF)
            {
                s.Append(Big5.GetString(b, start, i - start));
                if (i < b.Length) s.Append('\uFFFF');
                start = i + 1;
            }
        return s.ToString();
    }
}

/// <summary>A result set: columns typed from the SQLite declared type or, for expressions, from the values.</summary>
sealed class ResultSet
{
    enum K { Int4, Int8, Bit, Float, Date, Dec, Text, Bin }

    sealed class Col
    {
        public string Name; public K Kind; public bool Nullable, Max; public byte Prec = 18, Scale;
    }

    static readonly CultureInfo Inv = CultureInfo.InvariantCulture;
    static readonly DateTime Base1900 = new(1900, 1, 1);
    static readonly System.Text.RegularExpressions.Regex StoredDate = new(@"^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d$");
    readonly List<Col> cols = new();
    readonly List<object[]> rows;

    /// <param name="columns">name, declared type (null for expressions), whether it can be NULL</param>
    public ResultSet(List<(string name, string decl, bool nullable)> columns, List<object[]> rows)
    {
        this.rows = rows;
        for (int i = 0; i < columns.Count; i++)
        {
            var c = new Col { Name = columns[i].name, Nullable = columns[i].nullable };
            cols.Add(c);
            string d = columns[i].decl?.ToLowerInvariant();
            if (d == null || !FromDecl(d, c)) Infer(c, i);
            for (int r = 0; r < rows.Count; r++) rows[r][i] = Convert(rows[r][i], c);
            if (rows.Any(r => r[i] is DBNull)) c.Nullable = true;   // e.g. a NOT NULL column on the far side of a LEFT JOIN
            if (c.Kind == K.Text) c.Max = rows.Any(r => r[i] is string s && s.Length > 4000);
            if (c.Kind == K.Bin) c.Max = d == "image" || d == "varbinary" || rows.Any(r => r[i] is byte[] b && b.Length > 8000);
        }
    }

    static bool FromDecl(string d, Col c)
    {
        if (TSql.IsChar(d)) c.Kind = K.Text;
        else if (d.StartsWith("bigint")) c.Kind = K.Int8;
        else if (d.Contains("int")) c.Kind = K.Int4;   // int, smallint, tinyint, integer (identity)
        else if (d == "bit") c.Kind = K.Bit;
        else if (TSql.IsDate(d)) c.Kind = K.Date;
        else if (d.StartsWith("decimal") || d.StartsWith("numeric"))
        {
            c.Kind = K.Dec;
            var a = d.Split('(', ',', ')');
            if (a.Length > 1 && byte.TryParse(a[1], out byte p)) c.Prec = Math.Min(p, (byte)38);
            c.Scale = a.Length > 2 && byte.TryParse(a[2], out byte s) ? s : (byte)0;
        }
        else if (d.Contains("money")) { c.Kind = K.Dec; c.Prec = 19; c.Scale = 4; }
        else if (d is "float" or "real" or "double") c.Kind = K.Float;
        else if (d.Contains("binary") || d == "image" || d == "blob") c.Kind = K.Bin;
        else return false;
        return true;
    }

    void Infer(Col c, int i)
    {
        var types = rows.Select(r => r[i]).Where(v => v is not DBNull).Select(v => v.GetType()).Distinct().ToList();
        c.Kind = types.Count == 0 ? K.Text
            : types.All(t => t == typeof(long)) ? (rows.All(r => r[i] is not long l || l is >= int.MinValue and <= int.MaxValue) ? K.Int4 : K.Int8)
            : types.All(t => t == typeof(long) || t == typeof(double)) ? K.Float
            : types.All(t => t == typeof(byte[])) ? K.Bin
            // an expression giving stored dates (GETDATE(), MAX(a date column), DATEADD...) is a datetime
            : rows.All(r => r[i] is DBNull || (r[i] is string s && StoredDate.IsMatch(s))) ? K.Date : K.Text;
        c.Nullable = true;
    }

    static object Convert(object v, Col c)
    {
        if (v is DBNull) return v;
        try
        {
            switch (c.Kind)
            {
                case K.Int4: return checked((int)Long(v));
                case K.Int8: return Long(v);
                case K.Bit: return Long(v) != 0;
                case K.Float: return v is string s ? double.Parse(s, Inv) : System.Convert.ToDouble(v, Inv);
                case K.Dec: return Math.Round(v is string ds ? decimal.Parse(ds, NumberStyles.Float, Inv) : System.Convert.ToDecimal(v, Inv), c.Scale);
                case K.Date: return Dates.TryParse(v, out var d) ? d : throw new FormatException();
                case K.Bin: return v as byte[] ?? Encoding.UTF8.GetBytes(System.Convert.ToString(v, Inv));
                default: return v is byte[] b ? System.Convert.ToHexString(b) : v is double f ? f.ToString("R", Inv) : System.Convert.ToString(v, Inv);
            }
        }
        catch (Exception e) when (e is FormatException or OverflowException or InvalidCastException)
        {
            throw new SqlError(245, $"Conversion failed when converting the value '{v}' of column '{c.Name}' to {c.Kind}.");
        }
    }

    static long Long(object v) => v switch
    {
        long l => l,
        double d => (long)Math.Truncate(d),
        string s => long.TryParse(s.Trim(), NumberStyles.Integer, Inv, out long l) ? l : (long)Math.Truncate(double.Parse(s, Inv)),
        _ => throw new InvalidCastException(),
    };

    static int DecLen(int prec) => prec <= 9 ? 5 : prec <= 19 ? 9 : prec <= 28 ? 13 : 17;

    /// <summary>COLMETADATA, then one ROW token a row.</summary>
    public void Write(TdsWriter w)
    {
        w.U8(0x81); w.U16(cols.Count);
        foreach (var c in cols)
        {
            w.I32(0); w.U16(c.Nullable ? 1 : 0);
            // NOT NULL columns of fixed size go as the fixed types (INT4, INT8, BIT, FLT8, DATETIME), as SQL Server
            // sends them: the client reads a non-nullable INTN & co. without their length byte
            if (Fixed(c)) w.U8(c.Kind switch { K.Int4 => 0x38, K.Int8 => 0x7F, K.Bit => 0x32, K.Float => 0x3E, _ => 0x3D });
            else switch (c.Kind)
            {
                case K.Int4: w.U8(0x26); w.U8(4); break;
                case K.Int8: w.U8(0x26); w.U8(8); break;
                case K.Bit: w.U8(0x68); w.U8(1); break;
                case K.Float: w.U8(0x6D); w.U8(8); break;
                case K.Date: w.U8(0x6F); w.U8(8); break;
                case K.Dec: w.U8(0x6A); w.U8(DecLen(c.Prec)); w.U8(c.Prec); w.U8(c.Scale); break;
                case K.Text: w.U8(0xE7); w.U16(c.Max ? 0xFFFF : 8000); w.Bytes(TdsWriter.Collation); break;
                case K.Bin: w.U8(0xA5); w.U16(c.Max ? 0xFFFF : 8000); break;
            }
            w.BVar(c.Name);
        }
        foreach (var row in rows)
        {
            w.U8(0xD1);
            for (int i = 0; i < cols.Count; i++) Value(w, cols[i], row[i]);
        }
    }

    static bool Fixed(Col c) => !c.Nullable && c.Kind is K.Int4 or K.Int8 or K.Bit or K.Float or K.Date;

    static void Value(TdsWriter w, Col c, object v)
    {
        bool sized = !Fixed(c);   // nullable types carry a length byte
        if (v is DBNull)
        {
            if (c.Kind is K.Text or K.Bin) { if (c.Max) w.I64(-1); else w.U16(0xFFFF); }
            else w.U8(0);
            return;
        }
        switch (c.Kind)
        {
            case K.Int4: if (sized) w.U8(4); w.I32((int)v); break;
            case K.Int8: if (sized) w.U8(8); w.I64((long)v); break;
            case K.Bit: if (sized) w.U8(1); w.U8((bool)v ? 1 : 0); break;
            case K.Float: if (sized) w.U8(8); w.F64((double)v); break;
            case K.Date:
                var d = (DateTime)v;
                long ticks = (long)Math.Round(d.TimeOfDay.Ticks / (TimeSpan.TicksPerSecond / 300.0));
                if (sized) w.U8(8);
                w.I32((d.Date - Base1900).Days); w.I32((int)ticks);
                break;
            case K.Dec:
                var m = (decimal)v;
                var bits = decimal.GetBits(decimal.Truncate(Math.Abs(m) * (decimal)Math.Pow(10, c.Scale)));
                int len = DecLen(c.Prec);
                w.U8(len); w.U8(m < 0 ? 0 : 1);
                for (int k = 0; k < (len - 1) / 4; k++) w.I32(k < 3 ? bits[k] : 0);
                break;
            case K.Text:
            case K.Bin:
                var b = v as byte[] ?? Encoding.Unicode.GetBytes((string)v);
                if (c.Max) w.Plp(b); else { w.U16(b.Length); w.Bytes(b); }
                break;
        }
    }
}
