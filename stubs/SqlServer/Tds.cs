// SQL Server stand-in: TDS token writing and the mapping of values between TDS and MariaDB.
using System.Data.SqlTypes;
using System.Text;
using MySqlConnector;

namespace SqlServerStandIn;

sealed class TdsWriter
{
    // Latin1_General_CI_AS
    internal static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };
    readonly MemoryStream ms = new();
    public int Length => (int)ms.Length;
    public byte[] ToArray() => ms.ToArray();
    public void U8(byte v) => ms.WriteByte(v);
    public void Bytes(byte[] b) => ms.Write(b, 0, b.Length);
    public void U16(ushort v) => Bytes(BitConverter.GetBytes(v));
    public void U16BE(ushort v) { U8((byte)(v >> 8)); U8((byte)v); }
    public void I32(int v) => Bytes(BitConverter.GetBytes(v));
    public void U32(uint v) => Bytes(BitConverter.GetBytes(v));
    public void I64(long v) => Bytes(BitConverter.GetBytes(v));
    public void BVarChar(string s) { U8((byte)s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }
    public void UsVarChar(string s) { U16((ushort)s.Length); Bytes(Encoding.Unicode.GetBytes(s)); }

    public void EnvChange(byte type, string value, string old)
    {
        U8(0xE3); U16((ushort)(3 + 2 * (value.Length + old.Length)));
        U8(type); BVarChar(value); BVarChar(old);
    }

    public void EnvChangeBytes(byte type, byte[] value, byte[] old)
    {
        U8(0xE3); U16((ushort)(3 + value.Length + old.Length));
        U8(type); U8((byte)value.Length); Bytes(value); U8((byte)old.Length); Bytes(old);
    }

    public void Error(int number, string message, byte severity)
    {
        if (message.Length > 4000) message = message.Substring(0, 4000);
        const string server = "RALVELIX";
        U8(0xAA); U16((ushort)(4 + 1 + 1 + 2 + 2 * message.Length + 1 + 2 * server.Length + 1 + 4));
        I32(number); U8(1); U8(severity); UsVarChar(message); BVarChar(server); BVarChar(""); I32(1);
    }

    public void Done(ushort status, ushort curCmd, long count, byte token = 0xFD)
    {
        U8(token); U16(status); U16(curCmd); I64(count);
    }
}

static class TdsValues
{
    static readonly DateTime Epoch1900 = new(1900, 1, 1);

    enum Kind { Bit, TinyInt, SmallInt, Int, BigInt, Real, Float, Decimal, DateTime, NVarChar, NVarCharMax, VarBinary, VarBinaryMax, Guid }

    /// <summary>Writes COLMETADATA and ROW tokens for the reader's current result; returns the row count.</summary>
    public static long WriteResult(TdsWriter w, MySqlDataReader reader, bool bigIntWanted)
    {
        var schema = reader.GetColumnSchema();
        int n = reader.FieldCount;
        var rows = new List<object[]>();
        while (reader.Read())
        {
            var row = new object[n];
            for (int i = 0; i < n; i++) row[i] = reader.IsDBNull(i) ? null : reader.GetValue(i);
            rows.Add(row);
        }
        var kinds = new Kind[n];
        var sizes = new int[n];
        var scales = new byte[n];
        var precisions = new byte[n];
        for (int i = 0; i < n; i++)
        {
            var c = schema[i];
            var t = reader.GetFieldType(i);
            sizes[i] = c.ColumnSize ?? 0;
            if (t == typeof(bool)) kinds[i] = Kind.Bit;
            else if (t == typeof(byte) || t == typeof(sbyte)) kinds[i] = Kind.TinyInt;
            else if (t == typeof(short)) kinds[i] = Kind.SmallInt;
            else if (t == typeof(int) || t == typeof(ushort)) kinds[i] = Kind.Int;
            else if (t == typeof(long) || t == typeof(uint) || t == typeof(ulong))
            {
                // T-SQL expressions (COUNT, CONVERT(Int, ...)) are int; MariaDB makes them BIGINT
                bool computed = string.IsNullOrEmpty(c.BaseTableName);
                bool fits = rows.All(r => r[i] == null || Convert.ToDecimal(r[i]) is >= int.MinValue and <= int.MaxValue);
                kinds[i] = computed && !bigIntWanted && fits ? Kind.Int : Kind.BigInt;
            }
            else if (t == typeof(float)) kinds[i] = Kind.Real;
            else if (t == typeof(double)) kinds[i] = Kind.Float;
            else if (t == typeof(decimal))
            {
                kinds[i] = Kind.Decimal;
                scales[i] = (byte)Math.Min(38, c.NumericScale ?? 4);
                precisions[i] = (byte)Math.Max(scales[i], Math.Min(38, c.NumericPrecision ?? 38));
            }
            else if (t == typeof(DateTime) || t == typeof(DateTimeOffset)) kinds[i] = Kind.DateTime;
            else if (t == typeof(Guid)) kinds[i] = Kind.Guid;
            else if (t == typeof(byte[])) kinds[i] = sizes[i] > 0 && sizes[i] <= 8000 ? Kind.VarBinary : Kind.VarBinaryMax;
            else kinds[i] = sizes[i] > 0 && sizes[i] <= 4000 ? Kind.NVarChar : Kind.NVarCharMax;
        }

        w.U8(0x81); w.U16((ushort)n);
        for (int i = 0; i < n; i++)
        {
            // Every column is marked nullable here, whatever the source column allows, while SQL
            // Server sets these flags for each column from its definition.
            w.U32(0); w.U16(0x0009); // user type; flags: nullable, updatable
            switch (kinds[i])
            {
                case Kind.Bit: w.U8(0x68); w.U8(1); break;
                case Kind.TinyInt: w.U8(0x26); w.U8(1); break;
                case Kind.SmallInt: w.U8(0x26); w.U8(2); break;
                case Kind.Int: w.U8(0x26); w.U8(4); break;
                case Kind.BigInt: w.U8(0x26); w.U8(8); break;
                case Kind.Real: w.U8(0x6D); w.U8(4); break;
                case Kind.Float: w.U8(0x6D); w.U8(8); break;
                case Kind.Decimal: w.U8(0x6A); w.U8(17); w.U8(precisions[i]); w.U8(scales[i]); break;
                case Kind.DateTime: w.U8(0x6F); w.U8(8); break;
                case Kind.Guid: w.U8(0x24); w.U8(16); break;
                // Every string column is sent with the same fixed collation, unlike SQL Server,
                // which sends the collation of each column.
                case Kind.NVarChar: w.U8(0xE7); w.U16((ushort)(sizes[i] * 2)); w.Bytes(TdsWriter.Collation); break;
                case Kind.NVarCharMax: w.U8(0xE7); w.U16(0xFFFF); w.Bytes(TdsWriter.Collation); break;
                case Kind.VarBinary: w.U8(0xA5); w.U16((ushort)sizes[i]); break;
                case Kind.VarBinaryMax: w.U8(0xA5); w.U16(0xFFFF); break;
            }
            w.BVarChar(schema[i].ColumnName ?? "");
        }

        foreach (var row in rows)
        {
            w.U8(0xD1);
            for (int i = 0; i < n; i++) WriteValue(w, kinds[i], scales[i], row[i]);
        }
        return rows.Count;
    }

    static void WriteValue(TdsWriter w, Kind kind, byte scale, object v)
    {
        switch (kind)
        {
            case Kind.NVarCharMax:
            case Kind.VarBinaryMax:
                if (v == null) { w.I64(-1); return; }
                var plp = kind == Kind.VarBinaryMax ? (byte[])v : Encoding.Unicode.GetBytes(Text(v));
                w.I64(plp.Length);
                if (plp.Length > 0) { w.I32(plp.Length); w.Bytes(plp); }
                w.I32(0);
                return;
            case Kind.NVarChar:
            case Kind.VarBinary:
                if (v == null) { w.U16(0xFFFF); return; }
                var b = kind == Kind.VarBinary ? (byte[])v : Encoding.Unicode.GetBytes(Text(v));
                w.U16((ushort)b.Length); w.Bytes(b);
                return;
        }
        if (v == null) { w.U8(0); return; }
        switch (kind)
        {
            case Kind.Bit: w.U8(1); w.U8((byte)(Convert.ToBoolean(v) ? 1 : 0)); break;
            case Kind.TinyInt: w.U8(1); w.U8(unchecked((byte)Convert.ToInt32(v))); break;
            case Kind.SmallInt: w.U8(2); w.U16(unchecked((ushort)Convert.ToInt16(v))); break;
            case Kind.Int: w.U8(4); w.I32(Convert.ToInt32(v)); break;
            case Kind.BigInt: w.U8(8); w.I64(Convert.ToInt64(v)); break;
            case Kind.Real: w.U8(4); w.Bytes(BitConverter.GetBytes(Convert.ToSingle(v))); break;
            case Kind.Float: w.U8(8); w.Bytes(BitConverter.GetBytes(Convert.ToDouble(v))); break;
            case Kind.Decimal:
                var d = SqlDecimal.AdjustScale(new SqlDecimal((decimal)v), scale - new SqlDecimal((decimal)v).Scale, true);
                w.U8(17); w.U8((byte)(d.IsPositive ? 1 : 0));
                foreach (var part in d.Data) w.I32(part);
                break;
            case Kind.DateTime:
                var t = v is DateTimeOffset o ? o.DateTime : (DateTime)v;
                if (t < Epoch1900.AddYears(-147)) t = Epoch1900.AddYears(-147);
                w.U8(8);
                w.I32((int)Math.Floor((t - Epoch1900).TotalDays));
                w.U32((uint)Math.Round((t.TimeOfDay.Ticks) / (TimeSpan.TicksPerSecond / 300.0)));
                break;
            case Kind.Guid: w.U8(16); w.Bytes(((Guid)v).ToByteArray()); break;
        }
    }

    static string Text(object v) => v switch
    {
        string s => s,
        TimeSpan ts => ts.ToString(),
        IFormattable f => f.ToString(null, System.Globalization.CultureInfo.InvariantCulture),
        _ => v.ToString()
    };

    /// <summary>Reads one RPC parameter (TYPE_INFO and value) as a CLR value.</summary>
    public static object ReadParameter(BinaryReader r)
    {
        byte type = r.ReadByte();
        switch (type)
        {
            case 0x1F: return null;
            case 0x30: return r.ReadByte();
            case 0x32: return r.ReadByte() != 0;
            case 0x34: return r.ReadInt16();
            case 0x38: return r.ReadInt32();
            case 0x7F: return r.ReadInt64();
            case 0x3B: return r.ReadSingle();
            case 0x3E: return r.ReadDouble();
            case 0x3D: return ReadDateTime(r, 8);
            case 0x3A: return ReadDateTime(r, 4);
            case 0x3C: return ReadMoney(r, 8);
            case 0x7A: return ReadMoney(r, 4);
            case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F: case 0x24:
            {
                r.ReadByte();
                int len = r.ReadByte();
                if (len == 0) return null;
                switch (type)
                {
                    case 0x26: return len switch { 1 => (object)r.ReadByte(), 2 => r.ReadInt16(), 4 => r.ReadInt32(), _ => r.ReadInt64() };
                    case 0x68: return r.ReadByte() != 0;
                    case 0x6D: return len == 4 ? (object)r.ReadSingle() : r.ReadDouble();
                    case 0x6E: return ReadMoney(r, len);
                    case 0x6F: return ReadDateTime(r, len);
                    default: return new Guid(r.ReadBytes(16));
                }
            }
            case 0x6A: case 0x6C: case 0x37: case 0x3F:
            {
                r.ReadByte(); byte precision = r.ReadByte(), scale = r.ReadByte();
                int len = r.ReadByte();
                if (len == 0) return null;
                bool positive = r.ReadByte() == 1;
                var bytes = new byte[16];
                r.Read(bytes, 0, len - 1);
                var data = new int[4];
                for (int i = 0; i < 4; i++) data[i] = BitConverter.ToInt32(bytes, i * 4);
                return new SqlDecimal(precision, scale, positive, data).Value;
            }
            case 0x28:
            {
                int len = r.ReadByte();
                return len == 0 ? null : (object)DateTime.MinValue.AddDays(ReadUInt(r, 3));
            }
            case 0x29: case 0x2A: case 0x2B:
            {
                byte scale = r.ReadByte();
                int len = r.ReadByte();
                if (len == 0) return null;
                int timeLen = scale <= 2 ? 3 : scale <= 4 ? 4 : 5;
                long ticks = (long)ReadUInt(r, timeLen) * (long)Math.Pow(10, 7 - scale);
                if (type == 0x29) return new TimeSpan(ticks);
                var value = DateTime.MinValue.AddDays(ReadUInt(r, 3)).AddTicks(ticks);
                // A datetimeoffset comes back as a plain DateTime with the offset minutes added to
                // the stored UTC time, so the offset itself is dropped, whereas SqlClient exposes
                // such a value as a DateTimeOffset.
                if (type == 0x2B) value = value.AddMinutes(r.ReadInt16());
                return value;
            }
            case 0xA7: case 0xAF: case 0xE7: case 0xEF: case 0xA5: case 0xAD:
            {
                int max = r.ReadUInt16();
                bool binary = type == 0xA5 || type == 0xAD;
                if (!binary) r.ReadBytes(5);
                byte[] b;
                if (max == 0xFFFF) b = ReadPlp(r);
                else { int len = r.ReadUInt16(); b = len == 0xFFFF ? null : r.ReadBytes(len); }
                if (b == null) return null;
                if (binary) return b;
                // Single-byte strings are always decoded as Latin-1, and the five collation bytes
                // skipped above are never used; SQL Server decodes them with the code page of the
                // sent collation.
                return type == 0xE7 || type == 0xEF ? Encoding.Unicode.GetString(b) : Encoding.Latin1.GetString(b);
            }
            case 0x63: case 0x23: case 0x22:
            {
                r.ReadInt32();
                if (type != 0x22) r.ReadBytes(5);
                int len = r.ReadInt32();
                if (len == -1) return null;
                var b = r.ReadBytes(len);
                return type == 0x22 ? b : type == 0x63 ? Encoding.Unicode.GetString(b) : Encoding.Latin1.GetString(b);
            }
            case 0xF1:
            {
                if (r.ReadByte() != 0) { r.ReadBytes(r.ReadByte() * 2); r.ReadBytes(r.ReadByte() * 2); r.ReadBytes(r.ReadUInt16() * 2); }
                var b = ReadPlp(r);
                return b == null ? null : Encoding.Unicode.GetString(b);
            }
            default: throw new NotSupportedException($"TDS parameter type 0x{type:X2} not supported");
        }
    }

    static long ReadUInt(BinaryReader r, int len)
    {
        long v = 0;
        for (int i = 0; i < len; i++) v |= (long)r.ReadByte() << (8 * i);
        return v;
    }

    static byte[] ReadPlp(BinaryReader r)
    {
        ulong total = r.ReadUInt64();
        if (total == ulong.MaxValue) return null;
        var ms = new MemoryStream();
        for (int chunk; (chunk = r.ReadInt32()) != 0;) ms.Write(r.ReadBytes(chunk));
        return ms.ToArray();
    }

    static decimal ReadMoney(BinaryReader r, int len)
    {
        long v = len == 4 ? r.ReadInt32() : ((long)r.ReadInt32() << 32) | r.ReadUInt32();
        return v / 10000m;
    }

    static DateTime ReadDateTime(BinaryReader r, int len)
    {
        if (len == 4) return Epoch1900.AddDays(r.ReadUInt16()).AddMinutes(r.ReadUInt16());
        int days = r.ReadInt32();
        uint ticks = r.ReadUInt32();
        // to whole milliseconds, as the DATETIME(3) columns keep them, so a value read back compares equal
        return Epoch1900.AddDays(days).AddMilliseconds(Math.Round(ticks * 10 / 3.0));
    }
}
