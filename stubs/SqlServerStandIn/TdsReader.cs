// Stands in for Microsoft SQL Server's reading of RPC parameters and bulk load rows in a TDS request (TYPE_INFO and values).
using System;
using System.Text;

namespace SqlServerStandIn
{
    internal sealed class RpcParameter
    {
        public string Name;
        public bool Output;
        public byte Type;
        public object Value;
    }

    /// <summary>A TDS type and what its TYPE_INFO says: the (maximum) length, 0xFFFF for a (max) type; the scale.</summary>
    internal sealed class TdsType
    {
        public byte Type;
        public int Length;
        public int Scale;
    }

    internal sealed class TdsReader
    {
        private readonly byte[] _message;
        public int Position;

        public TdsReader(byte[] message, int position)
        {
            _message = message;
            Position = position;
        }

        public byte Byte() { return _message[Position++]; }
        public int UInt16() { int value = BitConverter.ToUInt16(_message, Position); Position += 2; return value; }
        public int Int32() { int value = BitConverter.ToInt32(_message, Position); Position += 4; return value; }
        public byte[] Bytes(int count) { var bytes = new byte[count]; Buffer.BlockCopy(_message, Position, bytes, 0, count); Position += count; return bytes; }
        public string Unicode(int chars) { string text = Encoding.Unicode.GetString(_message, Position, chars * 2); Position += chars * 2; return text; }

        public RpcParameter Parameter()
        {
            var parameter = new RpcParameter();
            parameter.Name = Unicode(Byte());
            parameter.Output = (Byte() & 0x01) != 0;
            parameter.Type = Byte();
            parameter.Value = Value(TypeInfo(parameter.Type), false);
            return parameter;
        }

        /// <summary>The TYPE_INFO that follows a type's byte (the collation of text is skipped).</summary>
        public TdsType TypeInfo(byte type)
        {
            var info = new TdsType { Type = type };
            switch (type)
            {
                case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F: case 0x24: // INTN, BITN, FLTN, MONEYN, DATETIMN, GUID
                    info.Length = Byte(); break;
                case 0x6A: case 0x6C: info.Length = Byte(); Byte(); info.Scale = Byte(); break; // DECIMALN, NUMERICN: length, precision, scale
                case 0x28: break; // DATEN
                case 0x2A: info.Scale = Byte(); break; // DATETIME2N
                case 0xE7: case 0xEF: case 0xA7: case 0xAF: info.Length = UInt16(); Bytes(5); break; // NVARCHAR, NCHAR, VARCHAR, CHAR
                case 0xA5: case 0xAD: info.Length = UInt16(); break; // VARBINARY, BINARY
                case 0x63: case 0x23: case 0x22: info.Length = Int32(); if (type != 0x22) Bytes(5); break; // NTEXT, TEXT, IMAGE
                default: throw new NotSupportedException("TDS type 0x" + type.ToString("X2") + " is not supported.");
            }
            return info;
        }

        /// <summary>A value of the type: as an RPC parameter's, or in a ROW token (where text, ntext and image come after a text pointer).</summary>
        public object Value(TdsType info, bool inRow)
        {
            byte type = info.Type;
            switch (type)
            {
                case 0x26: // INTN
                {
                    int len = Byte();
                    if (len == 0) return DBNull.Value;
                    if (len == 1) return (long)Byte();
                    if (len == 2) { long shortValue = BitConverter.ToInt16(_message, Position); Position += 2; return shortValue; }
                    if (len == 4) return (long)Int32();
                    long longValue = BitConverter.ToInt64(_message, Position); Position += 8; return longValue;
                }
                case 0x68: // BITN
                {
                    int len = Byte();
                    return len == 0 ? (object)DBNull.Value : (long)(Byte() != 0 ? 1 : 0);
                }
                case 0x6D: // FLTN
                {
                    int len = Byte();
                    if (len == 0) return DBNull.Value;
                    if (len == 4) { double singleValue = BitConverter.ToSingle(_message, Position); Position += 4; return singleValue; }
                    double doubleValue = BitConverter.ToDouble(_message, Position); Position += 8; return doubleValue;
                }
                case 0x6E: // MONEYN
                {
                    int len = Byte();
                    if (len == 0) return DBNull.Value;
                    if (len == 4) return (double)(Int32() / 10000m);
                    long hi = Int32(); long lo = (uint)Int32();
                    return (double)(((hi << 32) | lo) / 10000m);
                }
                case 0x6F: // DATETIMN
                {
                    int len = Byte();
                    if (len == 0) return DBNull.Value;
                    if (len == 4)
                    {
                        int days = UInt16(), minutes = UInt16();
                        return SqlValues.FormatDate(new DateTime(1900, 1, 1).AddDays(days).AddMinutes(minutes));
                    }
                    int daysSince1900 = Int32(); uint ticks = (uint)Int32();
                    return SqlValues.FormatDate(new DateTime(1900, 1, 1).AddDays(daysSince1900).AddMilliseconds(Math.Round(ticks * 10 / 3.0)));
                }
                case 0x6A: case 0x6C: // DECIMALN, NUMERICN
                {
                    int len = Byte();
                    if (len == 0) return DBNull.Value;
                    bool positive = Byte() == 1;
                    var mag = new byte[17];
                    Buffer.BlockCopy(_message, Position, mag, 0, len - 1); Position += len - 1;
                    var big = new System.Numerics.BigInteger(mag);
                    decimal value = (decimal)big;
                    for (int i = 0; i < info.Scale; i++) value /= 10;
                    return (double)(positive ? value : -value);
                }
                case 0x24: // GUID
                {
                    int len = Byte();
                    return len == 0 ? (object)DBNull.Value : new Guid(Bytes(16)).ToString();
                }
                case 0x28: // DATEN
                {
                    int len = Byte();
                    if (len == 0) return DBNull.Value;
                    int days = _message[Position] | (_message[Position + 1] << 8) | (_message[Position + 2] << 16); Position += 3;
                    return SqlValues.FormatDate(new DateTime(1, 1, 1).AddDays(days));
                }
                case 0x2A: // DATETIME2N
                {
                    int len = Byte();
                    if (len == 0) return DBNull.Value;
                    int timeLen = len - 3;
                    long time = 0;
                    for (int i = 0; i < timeLen; i++) time |= (long)_message[Position + i] << (8 * i);
                    Position += timeLen;
                    int days = _message[Position] | (_message[Position + 1] << 8) | (_message[Position + 2] << 16); Position += 3;
                    for (int i = info.Scale; i < 7; i++) time *= 10;
                    return SqlValues.FormatDate(new DateTime(1, 1, 1).AddDays(days).AddTicks(time));
                }
                case 0xE7: case 0xEF: case 0xA7: case 0xAF: // NVARCHAR, NCHAR, VARCHAR, CHAR
                {
                    bool unicode = type == 0xE7 || type == 0xEF;
                    byte[] data = info.Length == 0xFFFF ? Plp() : Short();
                    if (data == null) return DBNull.Value;
                    return unicode ? Encoding.Unicode.GetString(data) : Encoding.GetEncoding(1252).GetString(data);
                }
                case 0xA5: case 0xAD: // VARBINARY, BINARY
                {
                    byte[] data = info.Length == 0xFFFF ? Plp() : Short();
                    return data == null ? (object)DBNull.Value : data;
                }
                default: // NTEXT, TEXT, IMAGE
                {
                    if (inRow)
                    {
                        int pointer = Byte();
                        if (pointer == 0) return DBNull.Value;
                        Bytes(pointer + 8); // the text pointer and its timestamp
                    }
                    int len = Int32();
                    if (len == -1) return DBNull.Value;
                    byte[] data = Bytes(len);
                    if (type == 0x22) return data;
                    return type == 0x63 ? Encoding.Unicode.GetString(data) : Encoding.GetEncoding(1252).GetString(data);
                }
            }
        }

        private byte[] Short()
        {
            int len = UInt16();
            return len == 0xFFFF ? null : Bytes(len);
        }

        private byte[] Plp()
        {
            long total = BitConverter.ToInt64(_message, Position); Position += 8;
            if (total == -1) return null;
            var ms = new System.IO.MemoryStream();
            while (true)
            {
                int chunk = Int32();
                if (chunk == 0) break;
                ms.Write(_message, Position, chunk); Position += chunk;
            }
            return ms.ToArray();
        }
    }
}
