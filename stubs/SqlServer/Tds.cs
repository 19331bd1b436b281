// Stand-in for Microsoft SQL Server: TDS packets, tokens and the column types the stand-in returns.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Numerics;
using System.Text;

namespace SqlServer
{
    public class TdsWriter
    {
        private MemoryStream mBuffer = new MemoryStream();

        public static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };

        public void Byte(int value) { mBuffer.WriteByte((byte)value); }
        public void Bytes(byte[] value) { mBuffer.Write(value, 0, value.Length); }
        public void UShort(int value) { Bytes(BitConverter.GetBytes((ushort)value)); }
        public void Int(int value) { Bytes(BitConverter.GetBytes(value)); }
        public void Long(long value) { Bytes(BitConverter.GetBytes(value)); }
        public void BVarChar(string value) { Byte(value.Length); Bytes(Encoding.Unicode.GetBytes(value)); }
        public void UsVarChar(string value) { UShort(value.Length); Bytes(Encoding.Unicode.GetBytes(value)); }
        public byte[] ToArray() { return mBuffer.ToArray(); }

        public void EnvChange(int type, string newValue, string oldValue)
        {
            Byte(0xE3); UShort(3 + 2 * (newValue.Length + oldValue.Length));
            Byte(type); BVarChar(newValue); BVarChar(oldValue);
        }

        public void EnvChange(int type, byte[] newValue, byte[] oldValue)
        {
            Byte(0xE3); UShort(3 + newValue.Length + oldValue.Length);
            Byte(type); Byte(newValue.Length); Bytes(newValue); Byte(oldValue.Length); Bytes(oldValue);
        }

        public void Done(int token, int status, int command, long count)
        {
            Byte(token); UShort(status); UShort(command); Long(count);
        }

        public void Error(int number, string message)
        {
            Byte(0xAA); UShort(4 + 1 + 1 + 2 + 2 * message.Length + 1 + 2 * "StandIn".Length + 1 + 4);
            // Severity, state, server name, procedure and line are fixed values here; SQL Server
            // reports the real ones for each error.
            Int(number); Byte(1); Byte(16); UsVarChar(message); BVarChar("StandIn"); BVarChar(""); Int(1);
        }

        public void Plp(byte[] value)
        {
            if (value == null) { Long(-1); return; }
            Long(value.Length);
            if (value.Length > 0) { Int(value.Length); Bytes(value); }
            Int(0);
        }

        public static byte[] ReadMessage(Stream stream, out byte type, out byte status)
        {
            MemoryStream message = new MemoryStream();
            byte[] header = new byte[8];
            do
            {
                stream.ReadExactly(header, 0, 8);
                byte[] body = new byte[(header[2] << 8 | header[3]) - 8];
                stream.ReadExactly(body, 0, body.Length);
                message.Write(body, 0, body.Length);
            } while ((header[1] & 0x01) == 0);
            type = header[0];
            status = header[1];
            return message.ToArray();
        }

        public void Send(Stream stream, int packetSize)
        {
            byte[] data = ToArray();
            int offset = 0, packetId = 1;
            do
            {
                int length = Math.Min(packetSize - 8, data.Length - offset);
                bool last = offset + length == data.Length;
                byte[] packet = new byte[length + 8];
                packet[0] = 4; packet[1] = (byte)(last ? 1 : 0);
                packet[2] = (byte)((length + 8) >> 8); packet[3] = (byte)(length + 8);
                // The session id in header bytes 4 and 5 stays zero, whereas SQL Server's replies
                // carry the session's id there.
                packet[6] = (byte)packetId++;
                Array.Copy(data, offset, packet, 8, length);
                stream.Write(packet, 0, packet.Length);
                offset += length;
            } while (offset < data.Length);
            stream.Flush();
        }
    }

    public enum Kind { Int, Bit, Decimal, Float, DateTime, Guid, String, Xml, Binary }

    /// <summary>
    /// A result column: its SQL Server type is taken from the column's declared type in SQLite,
    /// or from the values where the column is an expression.
    /// </summary>
    public class Column
    {
        public string Name;
        public Kind Kind;
        public int Size;
        public int Precision = 38;
        public int Scale;

        public static Column FromDeclared(string name, string declared, List<object[]> rows, int index)
        {
            Column col = new Column { Name = name };
            string type = (declared ?? "").Trim().ToUpperInvariant();
            string[] args = new string[0];
            int paren = type.IndexOf('(');
            if (paren >= 0)
            {
                args = type.Substring(paren + 1).TrimEnd(')', ' ').Split(',');
                type = type.Substring(0, paren).Trim();
            }
            switch (type)
            {
                case "TINYINT": col.Kind = Kind.Int; col.Size = 1; break;
                case "SMALLINT": col.Kind = Kind.Int; col.Size = 2; break;
                case "INT": case "INTEGER": col.Kind = Kind.Int; col.Size = 4; break;
                case "BIGINT": col.Kind = Kind.Int; col.Size = 8; break;
                case "BIT": col.Kind = Kind.Bit; break;
                case "DECIMAL": case "NUMERIC":
                    col.Kind = Kind.Decimal;
                    col.Precision = args.Length > 0 ? int.Parse(args[0]) : 18;
                    col.Scale = args.Length > 1 ? int.Parse(args[1]) : 0;
                    break;
                // MONEY and SMALLMONEY are sent as decimal(19,4) rather than as SQL Server's money
                // types.
                case "MONEY": case "SMALLMONEY": col.Kind = Kind.Decimal; col.Precision = 19; col.Scale = 4; break;
                // REAL is sent as an 8-byte float, where SQL Server returns it as a 4-byte real.
                case "FLOAT": case "REAL": case "DOUBLE": col.Kind = Kind.Float; break;
                // Every date and time type is sent as the 8-byte datetime type, so DATE and
                // DATETIME2 columns come back with datetime's type and 1/300-second precision
                // instead of their own.
                case "DATETIME": case "SMALLDATETIME": case "DATETIME2": case "DATE": col.Kind = Kind.DateTime; break;
                case "UNIQUEIDENTIFIER": col.Kind = Kind.Guid; break;
                case "XML": col.Kind = Kind.Xml; break;
                case "VARBINARY": case "BINARY": case "IMAGE": case "BLOB": col.Kind = Kind.Binary; break;
                // VARCHAR, CHAR and TEXT are sent as Unicode nvarchar, and lengths above 4000 or
                // MAX as nvarchar(max), unlike SQL Server, which returns single-byte types as
                // such.
                case "NVARCHAR": case "VARCHAR": case "NCHAR": case "CHAR": case "NTEXT": case "TEXT":
                    col.Kind = Kind.String;
                    int length;
                    if (args.Length == 1 && int.TryParse(args[0], out length) && length > 0 && length <= 4000)
                        col.Size = length;
                    break;
                default:
                    // Columns without a recognised declared type, such as expressions, get a type
                    // guessed from the returned values, whereas SQL Server types them from the
                    // expression.
                    col.FromValues(rows, index);
                    break;
            }
            if (col.Kind == Kind.String && col.Size > 0 && rows.Exists(r => r[index] != null && Convert.ToString(r[index], CultureInfo.InvariantCulture).Length > col.Size))
                col.Size = 0;
            return col;
        }

        private void FromValues(List<object[]> rows, int index)
        {
            object sample = rows.Find(r => r[index] != null)?[index];
            if (sample is long)
            {
                Kind = Kind.Int;
                Size = rows.TrueForAll(r => !(r[index] is long) || (long)r[index] == (int)(long)r[index]) ? 4 : 8;
            }
            else if (sample is double)
                Kind = Kind.Float;
            else if (sample is byte[])
                Kind = Kind.Binary;
            else
                Kind = Kind.String;
        }

        public void WriteMetaData(TdsWriter w)
        {
            w.Int(0);
            w.UShort(0x0009);
            switch (Kind)
            {
                case Kind.Int: w.Byte(0x26); w.Byte(Size); break;
                case Kind.Bit: w.Byte(0x68); w.Byte(1); break;
                case Kind.Decimal: w.Byte(0x6A); w.Byte(17); w.Byte(Precision); w.Byte(Scale); break;
                case Kind.Float: w.Byte(0x6D); w.Byte(8); break;
                case Kind.DateTime: w.Byte(0x6F); w.Byte(8); break;
                case Kind.Guid: w.Byte(0x24); w.Byte(16); break;
                case Kind.String: w.Byte(0xE7); w.UShort(Size > 0 ? Size * 2 : 0xFFFF); w.Bytes(TdsWriter.Collation); break;
                case Kind.Xml: w.Byte(0xF1); w.Byte(0); break;
                case Kind.Binary: w.Byte(0xA5); w.UShort(0xFFFF); break;
            }
            w.BVarChar(Name);
        }

        public void WriteValue(TdsWriter w, object value)
        {
            CultureInfo inv = CultureInfo.InvariantCulture;
            if (value == null)
            {
                if (Kind == Kind.String && Size > 0) w.UShort(0xFFFF);
                else if (Kind == Kind.String || Kind == Kind.Xml || Kind == Kind.Binary) w.Plp(null);
                else w.Byte(0);
                return;
            }
            switch (Kind)
            {
                case Kind.Int:
                    w.Byte(Size);
                    byte[] bytes = BitConverter.GetBytes(Convert.ToInt64(value, inv));
                    for (int i = 0; i < Size; i++) w.Byte(bytes[i]);
                    break;
                case Kind.Bit:
                    w.Byte(1); w.Byte(Convert.ToInt64(value, inv) != 0 ? 1 : 0);
                    break;
                case Kind.Decimal:
                    decimal d = Math.Round(Convert.ToDecimal(value, inv), Scale);
                    BigInteger scaled = new BigInteger(d * (decimal)Math.Pow(10, Scale));
                    w.Byte(17); w.Byte(d < 0 ? 0 : 1);
                    byte[] mantissa = BigInteger.Abs(scaled).ToByteArray();
                    for (int i = 0; i < 16; i++) w.Byte(i < mantissa.Length ? mantissa[i] : 0);
                    break;
                case Kind.Float:
                    w.Byte(8); w.Bytes(BitConverter.GetBytes(Convert.ToDouble(value, inv)));
                    break;
                case Kind.DateTime:
                    DateTime t = DateTime.Parse(Convert.ToString(value, inv), inv);
                    w.Byte(8); w.Int((t.Date - new DateTime(1900, 1, 1)).Days);
                    w.Int((int)Math.Round(t.TimeOfDay.Ticks * 300.0 / TimeSpan.TicksPerSecond));
                    break;
                case Kind.Guid:
                    w.Byte(16);
                    w.Bytes(value is byte[] raw ? raw : Guid.Parse((string)value).ToByteArray());
                    break;
                case Kind.String:
                    byte[] text = Encoding.Unicode.GetBytes(Convert.ToString(value, inv));
                    if (Size > 0) { w.UShort(text.Length); w.Bytes(text); }
                    else w.Plp(text);
                    break;
                case Kind.Xml:
                    w.Plp(Encoding.Unicode.GetBytes(Convert.ToString(value, inv)));
                    break;
                case Kind.Binary:
                    w.Plp(value as byte[] ?? Encoding.UTF8.GetBytes(Convert.ToString(value, inv)));
                    break;
            }
        }
    }
}
