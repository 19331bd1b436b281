// Stand-in for Microsoft SQL Server: reads the typed parameter values of an RPC request and binds
// them to SQLite statements.
using System;
using System.Globalization;
using System.IO;
using System.Numerics;
using System.Text;
using SQLitePCL;

namespace SqlServer
{
    public static class Parameters
    {
        public static object Read(byte[] d, ref int pos)
        {
            byte type = d[pos++];
            int scale = 0;
            Encoding encoding = Encoding.Unicode;
            switch (type)
            {
                case 0x26: case 0x68: case 0x6D: case 0x6F: case 0x24: case 0x6E:
                    pos++;
                    break;
                case 0x6A: case 0x6C:
                    scale = d[pos + 2];
                    pos += 3;
                    break;
                case 0x28:
                    break;
                case 0x2A:
                    scale = d[pos++];
                    break;
                case 0xE7: case 0xEF: case 0xA7: case 0xAF: case 0xA5: case 0xAD:
                    bool max = BitConverter.ToUInt16(d, pos) == 0xFFFF;
                    pos += 2;
                    if (type == 0xA7 || type == 0xAF) encoding = Encoding.GetEncoding(1252);
                    if (type != 0xA5 && type != 0xAD) pos += 5;
                    byte[] bytes = max ? Plp(d, ref pos) : Var(d, ref pos, BitConverter.ToUInt16(d, pos), 2, 0xFFFF);
                    return bytes == null ? null : type == 0xA5 || type == 0xAD ? bytes : (object)encoding.GetString(bytes);
                case 0x63: case 0x23: case 0x22:
                    pos += 4;
                    if (type == 0x23) encoding = Encoding.GetEncoding(1252);
                    if (type != 0x22) pos += 5;
                    byte[] text = Var(d, ref pos, BitConverter.ToInt32(d, pos), 4, -1);
                    return text == null ? null : type == 0x22 ? text : (object)encoding.GetString(text);
                case 0xF1:
                    // A typed XML parameter is refused here, while SQL Server accepts XML bound to
                    // a schema collection.
                    if (d[pos++] != 0) throw new InvalidDataException("XML schema collections are not supported");
                    byte[] xml = Plp(d, ref pos);
                    return xml == null ? null : Encoding.Unicode.GetString(xml).TrimStart('\uFEFF');
                default:
                    // Any type code not listed above is rejected, even where SQL Server would
                    // accept the parameter.
                    throw new InvalidDataException("Unsupported parameter type 0x" + type.ToString("X2"));
            }
            int length = d[pos++];
            int at = pos;
            pos += length;
            if (length == 0) return null;
            switch (type)
            {
                case 0x26:
                    return length == 1 ? d[at] : length == 2 ? BitConverter.ToInt16(d, at) : length == 4 ? BitConverter.ToInt32(d, at) : BitConverter.ToInt64(d, at);
                case 0x68: return d[at] != 0;
                case 0x6D: return length == 4 ? BitConverter.ToSingle(d, at) : BitConverter.ToDouble(d, at);
                case 0x6F:
                    if (length == 4)
                        return new DateTime(1900, 1, 1).AddDays(BitConverter.ToUInt16(d, at)).AddMinutes(BitConverter.ToUInt16(d, at + 2));
                    return new DateTime(1900, 1, 1).AddDays(BitConverter.ToInt32(d, at)).AddTicks((long)Math.Round(BitConverter.ToUInt32(d, at + 4) * (TimeSpan.TicksPerSecond / 300.0)));
                case 0x24: return new Guid(new ReadOnlySpan<byte>(d, at, 16));
                case 0x6E:
                    long money = length == 4 ? BitConverter.ToInt32(d, at) : (long)BitConverter.ToInt32(d, at) << 32 | BitConverter.ToUInt32(d, at + 4);
                    return money / 10000m;
                case 0x6A: case 0x6C:
                    decimal value = (decimal)new BigInteger(new ReadOnlySpan<byte>(d, at + 1, length - 1), true) / (decimal)Math.Pow(10, scale);
                    return d[at] == 1 ? value : -value;
                case 0x28:
                    return Date(d, at);
                default:
                    int timeLength = length - 3;
                    long units = 0;
                    for (int i = timeLength - 1; i >= 0; i--) units = units << 8 | d[at + i];
                    return Date(d, at + timeLength).AddTicks(units * (long)Math.Pow(10, 7 - scale));
            }
        }

        private static DateTime Date(byte[] d, int at)
        {
            return new DateTime(1, 1, 1).AddDays(d[at] | d[at + 1] << 8 | d[at + 2] << 16);
        }

        private static byte[] Var(byte[] d, ref int pos, int length, int lengthSize, int nullLength)
        {
            pos += lengthSize;
            if (length == nullLength) return null;
            byte[] value = new byte[length];
            Array.Copy(d, pos, value, 0, length);
            pos += length;
            return value;
        }

        private static byte[] Plp(byte[] d, ref int pos)
        {
            ulong total = BitConverter.ToUInt64(d, pos);
            pos += 8;
            if (total == ulong.MaxValue) return null;
            MemoryStream value = new MemoryStream();
            int chunk;
            while ((chunk = BitConverter.ToInt32(d, pos)) != 0)
            {
                value.Write(d, pos + 4, chunk);
                pos += 4 + chunk;
            }
            pos += 4;
            return value.ToArray();
        }

        public static void Bind(sqlite3_stmt stmt, string name, object value)
        {
            int index = raw.sqlite3_bind_parameter_index(stmt, name);
            if (index == 0) return;
            switch (value)
            {
                case null: raw.sqlite3_bind_null(stmt, index); break;
                case bool b: raw.sqlite3_bind_int64(stmt, index, b ? 1 : 0); break;
                case byte or short or int or long: raw.sqlite3_bind_int64(stmt, index, Convert.ToInt64(value)); break;
                // Decimal and money values are bound as SQLite doubles, so digits beyond double
                // precision are lost, unlike SQL Server's exact decimal and money types.
                case float or double or decimal: raw.sqlite3_bind_double(stmt, index, Convert.ToDouble(value)); break;
                // Date and time values become text with at most milliseconds, so finer fractions
                // that SQL Server's datetime2 keeps are dropped.
                case DateTime t: raw.sqlite3_bind_text(stmt, index, t.ToString("yyyy-MM-dd HH:mm:ss.FFF", CultureInfo.InvariantCulture)); break;
                case Guid g: raw.sqlite3_bind_text(stmt, index, g.ToString("D").ToUpperInvariant()); break;
                case byte[] bytes: raw.sqlite3_bind_blob(stmt, index, bytes); break;
                default: raw.sqlite3_bind_text(stmt, index, (string)value); break;
            }
        }
    }
}
