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
        private readonly byte[] _m;
        public int Position;

        public TdsReader(byte[] message, int position)
        {
            _m = message;
            Position = position;
        }

        public byte Byte() { return _m[Position++]; }
        public int UInt16() { int v = BitConverter.ToUInt16(_m, Position); Position += 2; return v; }
        public int Int32() { int v = BitConverter.ToInt32(_m, Position); Position += 4; return v; }
        public byte[] Bytes(int n) { var b = new byte[n]; Buffer.BlockCopy(_m, Position, b, 0, n); Position += n; return b; }
        public string Unicode(int chars) { string s = Encoding.Unicode.GetString(_m, Position, chars * 2); Position += chars * 2; return s; }

        public RpcParameter Parameter()
        {
            var p = new RpcParameter();
            p.Name = Unicode(Byte());
            p.Output = (Byte() & 0x01) != 0;
            p.Type = Byte();
            p.Value = Value(TypeInfo(p.Type), false);
            return p;
        }

        /// <summary>The TYPE_INFO that follows a type's byte (the collation of text is skipped).</summary>
        public TdsType TypeInfo(byte type)
        {
            var t = new TdsType { Type = type };
            switch (type)
            {
                case 0x26: case 0x68: case 0x6D: case 0x6E: case 0x6F: case 0x24: // INTN, BITN, FLTN, MONEYN, DATETIMN, GUID
                    t.Length = Byte(); break;
                case 0x6A: case 0x6C: t.Length = Byte(); Byte(); t.Scale = Byte(); break; // DECIMALN, NUMERICN: length, precision, scale
                case 0x28: break; // DATEN
                case 0x2A: t.Scale = Byte(); break; // DATETIME2N
                case 0xE7: case 0xEF: case 0xA7: case 0xAF: t.Length = UInt16(); Bytes(5); break; // NVARCHAR, NCHAR, VARCHAR, CHAR
                case 0xA5: case 0xAD: t.Length = UInt16(); break; // VARBINARY, BINARY
                case 0x63: case 0x23: case 0x22: t.Length = Int32(); if (type != 0x22) Bytes(5); break; // NTEXT, TEXT, IMAGE
                default: throw new NotSupportedException("TDS type 0x" + type.ToString("X2") + " is not supported.");
            }
            return t;
        }

        /// <summary>A value of the type: as an RPC parameter's, or in a ROW token (where text, ntext and image come after a text pointer).</summary>
        public object Value(TdsType t, bool inRow)
        {
            byte type = t.Type;
            switch (type)
            {
                case 0x26: // INTN
                {
                    int len = Byte();
                    if (len == 0) return DBNull.Value;
                    if (len == 1) return (long)Byte();
                    if (len == 2) { long v = BitConverter.ToInt16(_m, Position); Position += 2; return v; }
                    if (len == 4) return (long)Int32();
                    long l = BitConverter.ToInt64(_m, Position); Position += 8; return l;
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
                    if (len == 4) { double f = BitConverter.ToSingle(_m, Position); Position += 4; return f; }
                    double d = BitConverter.ToDouble(_m, Position); Position += 8; return d;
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
                    int d = Int32(); uint ticks = (uint)Int32();
                    return SqlValues.FormatDate(new DateTime(1900, 1, 1).AddDays(d).AddMilliseconds(Math.Round(ticks * 10 / 3.0)));
                }
                case 0x6A: case 0x6C: // DECIMALN, NUMERICN
                {
                    int len = Byte();
                    if (len == 0) return DBNull.Value;
                    bool positive = Byte() == 1;
                    var mag = new byte[17];
                    Buffer.BlockCopy(_m, Position, mag, 0, len - 1); Position += len - 1;
                    var big = new System.Numerics.BigInteger(mag);
                    decimal v = (decimal)big;
                    for (int i = 0; i < t.Scale; i++) v /= 10;
                    return (double)(positive ? v : -v);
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
                    int days = _m[Position] | (_m[Position + 1] << 8) | (_m[Position + 2] << 16); Position += 3;
                    return SqlValues.FormatDate(new DateTime(1, 1, 1).AddDays(days));
                }
                case 0x2A: // DATETIME2N
                {
                    int len = Byte();
                    if (len == 0) return DBNull.Value;
                    int timeLen = len - 3;
                    long time = 0;
                    for (int i = 0; i < timeLen; i++) time |= (long)_m[Position + i] << (8 * i);
                    Position += timeLen;
                    int days = _m[Position] | (_m[Position + 1] << 8) | (_m[Position + 2] << 16); Position += 3;
                    for (int i = t.Scale; i < 7; i++) time *= 10;
                    return SqlValues.FormatDate(new DateTime(1, 1, 1).AddDays(days).AddTicks(time));
                }
                case 0xE7: case 0xEF: case 0xA7: case 0xAF: // NVARCHAR, NCHAR, VARCHAR, CHAR
                {
                    bool unicode = type == 0xE7 || type == 0xEF;
                    byte[] data = t.Length == 0xFFFF ? Plp() : Short();
                    if (data == null) return DBNull.Value;
                    return unicode ? Encoding.Unicode.GetString(data) : Encoding.GetEncoding(1252).GetString(data);
                }
                case 0xA5: case 0xAD: // VARBINARY, BINARY
                {
                    byte[] data = t.Length == 0xFFFF ? Plp() : Short();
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
            long total = BitConverter.ToInt64(_m, Position); Position += 8;
            if (total == -1) return null;
            var ms = new System.IO.MemoryStream();
            while (true)
            {
                int chunk = Int32();
                if (chunk == 0) break;
                ms.Write(_m, Position, chunk); Position += chunk;
            }
            return ms.ToArray();
        }
    }
}
