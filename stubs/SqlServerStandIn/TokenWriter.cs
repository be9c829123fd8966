// Stands in for Microsoft SQL Server's TDS response tokens: LOGINACK, ENVCHANGE, COLMETADATA, ROW, DONE,
// ERROR, RETURNSTATUS and RETURNVALUE, with the column types this stand-in answers in.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;

namespace SqlServerStandIn
{
    internal enum ColumnKind { Int, Bit, Float, Decimal, DateTime, NVarChar, VarBinary }

    internal sealed class Column
    {
        public string Name;
        public ColumnKind Kind;
        public int Length = 4;      // Int: 1, 2, 4 or 8 bytes
        public int Scale;           // Decimal
        public bool Max;            // NVarChar, VarBinary: (max)
        public bool Identity;
        public string BaseTable, BaseColumn; // browse information (SET NO_BROWSETABLE ON)
        public bool Key;
        public string Declared;     // the column's declared type, answered as SQL Server types it (SET FMTONLY ON)
    }

    internal sealed class TokenWriter
    {
        internal static readonly byte[] Collation = { 0x09, 0x04, 0xD0, 0x00, 0x34 };
        private readonly MemoryStream _ms = new MemoryStream();

        public byte[] ToArray() { return _ms.ToArray(); }

        private void B(int v) { _ms.WriteByte((byte)v); }
        private void U16(int v) { B(v); B(v >> 8); }
        private void I32(int v) { U16(v); U16(v >> 16); }
        private void I64(long v) { I32((int)v); I32((int)(v >> 32)); }
        private void Raw(byte[] b) { _ms.Write(b, 0, b.Length); }
        private void BVarChar(string s) { B(s.Length); Raw(Encoding.Unicode.GetBytes(s)); }
        private void UsVarChar(string s) { U16(s.Length); Raw(Encoding.Unicode.GetBytes(s)); }

        private void Token(byte token, Action<TokenWriter> body)
        {
            var inner = new TokenWriter();
            body(inner);
            byte[] data = inner.ToArray();
            B(token); U16(data.Length); Raw(data);
        }

        public void LoginAck()
        {
            Token(0xAD, w =>
            {
                w.B(1);
                w.B(0x74); w.B(0x00); w.B(0x00); w.B(0x04);
                w.BVarChar("Microsoft SQL Server");
                w.B(14); w.B(0); w.B(0x0C); w.B(0x1C);
            });
        }

        public void EnvChange(int type, string newValue, string oldValue)
        {
            Token(0xE3, w => { w.B(type); w.BVarChar(newValue); w.BVarChar(oldValue); });
        }

        public void EnvChangeBytes(int type, byte[] newValue, byte[] oldValue)
        {
            Token(0xE3, w => { w.B(type); w.B(newValue.Length); w.Raw(newValue); w.B(oldValue.Length); w.Raw(oldValue); });
        }

        public void Error(int number, string message, int severity, int state = 1)
        {
            Token(0xAA, w =>
            {
                w.I32(number); w.B(state); w.B(severity);
                w.UsVarChar(message); w.BVarChar("SqlServerStandIn"); w.BVarChar(""); w.I32(1);
            });
        }

        /// <summary>DONE (0xFD), DONEPROC (0xFE) or DONEINPROC (0xFF). Status: 0x01 more, 0x02 error, 0x10 count, 0x20 attention.</summary>
        public void Done(int status, int command, long rows, byte token = 0xFD)
        {
            B(token); U16(status); U16(command); I64(rows);
        }

        public void ReturnStatus(int value) { B(0x79); I32(value); }

        public void ReturnValue(int ordinal, RpcParameter p, object value)
        {
            var column = SqlValues.ColumnFor(p.Name, value, p.Type);
            B(0xAC); U16(ordinal); BVarChar(p.Name); B(0x01); I32(0); U16(0x0009);
            TypeInfo(column);
            Value(column, value);
        }

        public void ColMetadata(IList<Column> columns)
        {
            B(0x81); U16(columns.Count);
            foreach (var c in columns)
            {
                I32(0); U16(0x0009 | (c.Identity ? 0x0010 : 0));
                TypeInfo(c);
                // SQL Server answers an expression with no alias with no name; SQLite names it by its text, which can outrun
                // the name's one-byte length (a SQL Server name has at most 128 characters).
                BVarChar(c.Name == null || c.Name.Length > 128 ? "" : c.Name);
            }
        }

        /// <summary>TABNAME and COLINFO: the base table and column of each column, and which are keys.</summary>
        public void BrowseInfo(IList<Column> columns)
        {
            var tables = columns.Where(c => c.BaseTable != null).Select(c => c.BaseTable).Distinct(StringComparer.OrdinalIgnoreCase).ToList();
            Token(0xA4, w =>
            {
                foreach (var t in tables) { w.B(2); w.UsVarChar("dbo"); w.UsVarChar(t); }
            });
            Token(0xA5, w =>
            {
                for (int i = 0; i < columns.Count; i++)
                {
                    var c = columns[i];
                    int table = c.BaseTable == null ? 0 : tables.FindIndex(t => t.Equals(c.BaseTable, StringComparison.OrdinalIgnoreCase)) + 1;
                    bool renamed = table > 0 && !string.Equals(c.BaseColumn, c.Name, StringComparison.Ordinal);
                    w.B(i + 1); w.B(table); w.B((table == 0 ? 0x04 : 0) | (c.Key ? 0x08 : 0) | (renamed ? 0x20 : 0));
                    if (renamed) w.BVarChar(c.BaseColumn);
                }
            });
        }

        private void TypeInfo(Column c)
        {
            if (c.Declared != null && DeclaredTypeInfo(c)) return;
            switch (c.Kind)
            {
                case ColumnKind.Int: B(0x26); B(c.Length); break;
                case ColumnKind.Bit: B(0x68); B(1); break;
                case ColumnKind.Float: B(0x6D); B(8); break;
                case ColumnKind.Decimal: B(0x6A); B(17); B(38); B(c.Scale); break;
                case ColumnKind.DateTime: B(0x6F); B(8); break;
                case ColumnKind.NVarChar: B(0xE7); U16(c.Max ? 0xFFFF : 8000); Raw(Collation); break;
                case ColumnKind.VarBinary: B(0xA5); U16(c.Max ? 0xFFFF : 8000); break;
            }
        }

        /// <summary>The TYPE_INFO SQL Server gives a column of the declared type (as a SqlBulkCopy reads it to send its rows in); false for a
        /// type it doesn't name.</summary>
        private bool DeclaredTypeInfo(Column c)
        {
            var m = Regex.Match(c.Declared, @"^\s*(\w+)\s*(?:\(\s*(\w+)\s*(?:,\s*(\d+)\s*)?\))?");
            string type = m.Groups[1].Value.ToUpperInvariant().Replace("_REAL", ""); // NUMERIC_REAL: a numeric with REAL affinity in SQLite
            // CREATE TABLE leaves the (MAX) of VARCHAR(MAX), NVARCHAR(MAX) and VARBINARY(MAX) out.
            bool max = !m.Groups[2].Success && (type == "VARCHAR" || type == "NVARCHAR" || type == "VARBINARY") || m.Groups[2].Value.Equals("MAX", StringComparison.OrdinalIgnoreCase);
            int n = m.Groups[2].Success && !max ? int.Parse(m.Groups[2].Value) : 1;
            switch (type)
            {
                case "BIGINT": B(0x26); B(8); break;
                case "INT": case "INTEGER": B(0x26); B(4); break;
                case "SMALLINT": B(0x26); B(2); break;
                case "TINYINT": B(0x26); B(1); break;
                case "BIT": B(0x68); B(1); break;
                case "FLOAT": B(0x6D); B(8); break;
                case "REAL": B(0x6D); B(4); break;
                case "MONEY": B(0x6E); B(8); break;
                case "SMALLMONEY": B(0x6E); B(4); break;
                case "DECIMAL": case "NUMERIC":
                {
                    // The length is that of the largest decimal, whatever the precision: SqlClient sends each decimal of a bulk load's rows in
                    // 17 bytes under the length it was given here.
                    B(type == "DECIMAL" ? 0x6A : 0x6C); B(17);
                    B(m.Groups[2].Success ? n : 18); B(m.Groups[3].Success ? int.Parse(m.Groups[3].Value) : 0);
                    break;
                }
                case "DATETIME": B(0x6F); B(8); break;
                case "SMALLDATETIME": B(0x6F); B(4); break;
                case "DATE": B(0x28); break;
                case "DATETIME2": B(0x2A); B(m.Groups[2].Success ? n : 7); break;
                case "VARCHAR": case "CHAR": B(type == "CHAR" ? 0xAF : 0xA7); U16(max ? 0xFFFF : n); Raw(Collation); break;
                case "NVARCHAR": case "NCHAR": B(type == "NCHAR" ? 0xEF : 0xE7); U16(max ? 0xFFFF : 2 * n); Raw(Collation); break;
                case "VARBINARY": case "BINARY": B(type == "BINARY" && !max ? 0xAD : 0xA5); U16(max ? 0xFFFF : n); break;
                case "TEXT": case "NTEXT": case "IMAGE":
                    B(type == "TEXT" ? 0x23 : type == "NTEXT" ? 0x63 : 0x22); I32(type == "NTEXT" ? 0x7FFFFFFE : 0x7FFFFFFF);
                    if (type != "IMAGE") Raw(Collation);
                    B(1); UsVarChar(c.BaseTable ?? ""); // the table's name, in one part
                    break;
                default: return false;
            }
            return true;
        }

        public void Row(IList<Column> columns, object[] values)
        {
            B(0xD1);
            for (int i = 0; i < columns.Count; i++) Value(columns[i], values[i]);
        }

        private void Value(Column c, object v)
        {
            bool isNull = v == null || v is DBNull;
            switch (c.Kind)
            {
                case ColumnKind.Int:
                    if (isNull) { B(0); break; }
                    long l = Convert.ToInt64(v);
                    B(c.Length);
                    if (c.Length == 1) B((int)l); else if (c.Length == 2) U16((int)l); else if (c.Length == 4) I32((int)l); else I64(l);
                    break;
                case ColumnKind.Bit:
                    if (isNull) { B(0); break; }
                    // SQLite keeps a bit set from the text 'True'/'False' as that text: it is read as SQL Server converts it (1/0).
                    B(1); B((v is string && bool.TryParse((string)v, out bool b) ? b : Convert.ToInt64(v) != 0) ? 1 : 0);
                    break;
                case ColumnKind.Float:
                    if (isNull) { B(0); break; }
                    B(8); Raw(BitConverter.GetBytes(Convert.ToDouble(v, System.Globalization.CultureInfo.InvariantCulture)));
                    break;
                case ColumnKind.Decimal:
                {
                    if (isNull) { B(0); break; }
                    decimal d = Math.Round(Convert.ToDecimal(v, System.Globalization.CultureInfo.InvariantCulture), c.Scale);
                    bool positive = d >= 0;
                    d = Math.Abs(d);
                    for (int i = 0; i < c.Scale; i++) d *= 10;
                    byte[] mag = new System.Numerics.BigInteger(decimal.Truncate(d)).ToByteArray();
                    B(17); B(positive ? 1 : 0);
                    var m = new byte[16];
                    Buffer.BlockCopy(mag, 0, m, 0, Math.Min(16, mag.Length));
                    Raw(m);
                    break;
                }
                case ColumnKind.DateTime:
                {
                    if (isNull) { B(0); break; }
                    DateTime t = SqlValues.ParseDate(v).Value;
                    var origin = new DateTime(1900, 1, 1);
                    int days = (int)Math.Floor((t.Date - origin).TotalDays);
                    uint ticks = (uint)Math.Round((t - t.Date).TotalMilliseconds * 0.3);
                    B(8); I32(days); I32((int)ticks);
                    break;
                }
                case ColumnKind.NVarChar:
                {
                    byte[] data = isNull ? null : Encoding.Unicode.GetBytes(SqlValues.ToText(v));
                    Bytes(c, data);
                    break;
                }
                case ColumnKind.VarBinary:
                    Bytes(c, isNull ? null : v as byte[] ?? Encoding.UTF8.GetBytes(SqlValues.ToText(v)));
                    break;
            }
        }

        private void Bytes(Column c, byte[] data)
        {
            if (!c.Max)
            {
                if (data == null) U16(0xFFFF); else { U16(data.Length); Raw(data); }
                return;
            }
            if (data == null) { I64(-1); return; }
            I64(data.Length);
            if (data.Length > 0) { I32(data.Length); Raw(data); }
            I32(0);
        }
    }
}
