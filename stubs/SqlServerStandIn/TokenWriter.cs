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

        private void U8(int value) { _ms.WriteByte((byte)value); }
        private void U16(int value) { U8(value); U8(value >> 8); }
        private void I32(int value) { U16(value); U16(value >> 16); }
        private void I64(long value) { I32((int)value); I32((int)(value >> 32)); }
        private void Raw(byte[] bytes) { _ms.Write(bytes, 0, bytes.Length); }
        private void BVarChar(string text) { U8(text.Length); Raw(Encoding.Unicode.GetBytes(text)); }
        private void UsVarChar(string text) { U16(text.Length); Raw(Encoding.Unicode.GetBytes(text)); }

        private void Token(byte token, Action<TokenWriter> body)
        {
            var inner = new TokenWriter();
            body(inner);
            byte[] data = inner.ToArray();
            U8(token); U16(data.Length); Raw(data);
        }

        public void LoginAck()
        {
            Token(0xAD, w =>
            {
                w.U8(1);
                w.U8(0x74); w.U8(0x00); w.U8(0x00); w.U8(0x04);
                w.BVarChar("Microsoft SQL Server");
                w.U8(14); w.U8(0); w.U8(0x0C); w.U8(0x1C);
            });
        }

        public void EnvChange(int type, string newValue, string oldValue)
        {
            Token(0xE3, w => { w.U8(type); w.BVarChar(newValue); w.BVarChar(oldValue); });
        }

        public void EnvChangeBytes(int type, byte[] newValue, byte[] oldValue)
        {
            Token(0xE3, w => { w.U8(type); w.U8(newValue.Length); w.Raw(newValue); w.U8(oldValue.Length); w.Raw(oldValue); });
        }

        public void Error(int number, string message, int severity, int state = 1)
        {
            Token(0xAA, w =>
            {
                w.I32(number); w.U8(state); w.U8(severity);
                w.UsVarChar(message); w.BVarChar("SqlServerStandIn"); w.BVarChar(""); w.I32(1);
            });
        }

        /// <summary>DONE (0xFD), DONEPROC (0xFE) or DONEINPROC (0xFF). Status: 0x01 more, 0x02 error, 0x10 count, 0x20 attention.</summary>
        public void Done(int status, int command, long rows, byte token = 0xFD)
        {
            U8(token); U16(status); U16(command); I64(rows);
        }

        public void ReturnStatus(int value) { U8(0x79); I32(value); }

        public void ReturnValue(int ordinal, RpcParameter parameter, object value)
        {
            var column = SqlValues.ColumnFor(parameter.Name, value, parameter.Type);
            U8(0xAC); U16(ordinal); BVarChar(parameter.Name); U8(0x01); I32(0); U16(0x0009);
            TypeInfo(column);
            Value(column, value);
        }

        public void ColMetadata(IList<Column> columns)
        {
            U8(0x81); U16(columns.Count);
            foreach (var column in columns)
            {
                I32(0); U16(0x0009 | (column.Identity ? 0x0010 : 0));
                TypeInfo(column);
                // SQL Server answers an expression with no alias with no name; SQLite names it by its text, which can outrun
                // the name's one-byte length (a SQL Server name has at most 128 characters).
                BVarChar(column.Name == null || column.Name.Length > 128 ? "" : column.Name);
            }
        }

        /// <summary>TABNAME and COLINFO: the base table and column of each column, and which are keys.</summary>
        public void BrowseInfo(IList<Column> columns)
        {
            var tables = columns.Where(c => c.BaseTable != null).Select(c => c.BaseTable).Distinct(StringComparer.OrdinalIgnoreCase).ToList();
            Token(0xA4, w =>
            {
                foreach (var name in tables) { w.U8(2); w.UsVarChar("dbo"); w.UsVarChar(name); }
            });
            Token(0xA5, w =>
            {
                for (int i = 0; i < columns.Count; i++)
                {
                    var column = columns[i];
                    int table = column.BaseTable == null ? 0 : tables.FindIndex(t => t.Equals(column.BaseTable, StringComparison.OrdinalIgnoreCase)) + 1;
                    bool renamed = table > 0 && !string.Equals(column.BaseColumn, column.Name, StringComparison.Ordinal);
                    w.U8(i + 1); w.U8(table); w.U8((table == 0 ? 0x04 : 0) | (column.Key ? 0x08 : 0) | (renamed ? 0x20 : 0));
                    if (renamed) w.BVarChar(column.BaseColumn);
                }
            });
        }

        private void TypeInfo(Column column)
        {
            if (column.Declared != null && DeclaredTypeInfo(column)) return;
            switch (column.Kind)
            {
                case ColumnKind.Int: U8(0x26); U8(column.Length); break;
                case ColumnKind.Bit: U8(0x68); U8(1); break;
                case ColumnKind.Float: U8(0x6D); U8(8); break;
                case ColumnKind.Decimal: U8(0x6A); U8(17); U8(38); U8(column.Scale); break;
                case ColumnKind.DateTime: U8(0x6F); U8(8); break;
                case ColumnKind.NVarChar: U8(0xE7); U16(column.Max ? 0xFFFF : 8000); Raw(Collation); break;
                case ColumnKind.VarBinary: U8(0xA5); U16(column.Max ? 0xFFFF : 8000); break;
            }
        }

        /// <summary>The TYPE_INFO SQL Server gives a column of the declared type (as a SqlBulkCopy reads it to send its rows in); false for a
        /// type it doesn't name.</summary>
        private bool DeclaredTypeInfo(Column column)
        {
            var match = Regex.Match(column.Declared, @"^\s*(\w+)\s*(?:\(\s*(\w+)\s*(?:,\s*(\d+)\s*)?\))?");
            string type = match.Groups[1].Value.ToUpperInvariant().Replace("_REAL", ""); // NUMERIC_REAL: a numeric with REAL affinity in SQLite
            // CREATE TABLE leaves the (MAX) of VARCHAR(MAX), NVARCHAR(MAX) and VARBINARY(MAX) out.
            bool max = !match.Groups[2].Success && (type == "VARCHAR" || type == "NVARCHAR" || type == "VARBINARY") || match.Groups[2].Value.Equals("MAX", StringComparison.OrdinalIgnoreCase);
            int length = match.Groups[2].Success && !max ? int.Parse(match.Groups[2].Value) : 1;
            switch (type)
            {
                case "BIGINT": U8(0x26); U8(8); break;
                case "INT": case "INTEGER": U8(0x26); U8(4); break;
                case "SMALLINT": U8(0x26); U8(2); break;
                case "TINYINT": U8(0x26); U8(1); break;
                case "BIT": U8(0x68); U8(1); break;
                case "FLOAT": U8(0x6D); U8(8); break;
                case "REAL": U8(0x6D); U8(4); break;
                case "MONEY": U8(0x6E); U8(8); break;
                case "SMALLMONEY": U8(0x6E); U8(4); break;
                case "DECIMAL": case "NUMERIC":
                {
                    // The length is that of the largest decimal, whatever the precision: SqlClient sends each decimal of a bulk load's rows in
                    // 17 bytes under the length it was given here.
                    U8(type == "DECIMAL" ? 0x6A : 0x6C); U8(17);
                    U8(match.Groups[2].Success ? length : 18); U8(match.Groups[3].Success ? int.Parse(match.Groups[3].Value) : 0);
                    break;
                }
                case "DATETIME": U8(0x6F); U8(8); break;
                case "SMALLDATETIME": U8(0x6F); U8(4); break;
                case "DATE": U8(0x28); break;
                case "DATETIME2": U8(0x2A); U8(match.Groups[2].Success ? length : 7); break;
                case "VARCHAR": case "CHAR": U8(type == "CHAR" ? 0xAF : 0xA7); U16(max ? 0xFFFF : length); Raw(Collation); break;
                case "NVARCHAR": case "NCHAR": U8(type == "NCHAR" ? 0xEF : 0xE7); U16(max ? 0xFFFF : 2 * length); Raw(Collation); break;
                case "VARBINARY": case "BINARY": U8(type == "BINARY" && !max ? 0xAD : 0xA5); U16(max ? 0xFFFF : length); break;
                case "TEXT": case "NTEXT": case "IMAGE":
                    U8(type == "TEXT" ? 0x23 : type == "NTEXT" ? 0x63 : 0x22); I32(type == "NTEXT" ? 0x7FFFFFFE : 0x7FFFFFFF);
                    if (type != "IMAGE") Raw(Collation);
                    U8(1); UsVarChar(column.BaseTable ?? ""); // the table's name, in one part
                    break;
                default: return false;
            }
            return true;
        }

        public void Row(IList<Column> columns, object[] values)
        {
            U8(0xD1);
            for (int i = 0; i < columns.Count; i++) Value(columns[i], values[i]);
        }

        private void Value(Column column, object value)
        {
            bool isNull = value == null || value is DBNull;
            switch (column.Kind)
            {
                case ColumnKind.Int:
                    if (isNull) { U8(0); break; }
                    long number = Convert.ToInt64(value);
                    U8(column.Length);
                    if (column.Length == 1) U8((int)number); else if (column.Length == 2) U16((int)number); else if (column.Length == 4) I32((int)number); else I64(number);
                    break;
                case ColumnKind.Bit:
                    if (isNull) { U8(0); break; }
                    // SQLite keeps a bit set from the text 'True'/'False' as that text: it is read as SQL Server converts it (1/0).
                    U8(1); U8((value is string && bool.TryParse((string)value, out bool flag) ? flag : Convert.ToInt64(value) != 0) ? 1 : 0);
                    break;
                case ColumnKind.Float:
                    if (isNull) { U8(0); break; }
                    U8(8); Raw(BitConverter.GetBytes(Convert.ToDouble(value, System.Globalization.CultureInfo.InvariantCulture)));
                    break;
                case ColumnKind.Decimal:
                {
                    if (isNull) { U8(0); break; }
                    decimal decimalValue = Math.Round(Convert.ToDecimal(value, System.Globalization.CultureInfo.InvariantCulture), column.Scale);
                    bool positive = decimalValue >= 0;
                    decimalValue = Math.Abs(decimalValue);
                    for (int i = 0; i < column.Scale; i++) decimalValue *= 10;
                    byte[] magnitude = new System.Numerics.BigInteger(decimal.Truncate(decimalValue)).ToByteArray();
                    U8(17); U8(positive ? 1 : 0);
                    var padded = new byte[16];
                    Buffer.BlockCopy(magnitude, 0, padded, 0, Math.Min(16, magnitude.Length));
                    Raw(padded);
                    break;
                }
                case ColumnKind.DateTime:
                {
                    if (isNull) { U8(0); break; }
                    DateTime date = SqlValues.ParseDate(value).Value;
                    var origin = new DateTime(1900, 1, 1);
                    int days = (int)Math.Floor((date.Date - origin).TotalDays);
                    uint ticks = (uint)Math.Round((date - date.Date).TotalMilliseconds * 0.3);
                    U8(8); I32(days); I32((int)ticks);
                    break;
                }
                case ColumnKind.NVarChar:
                {
                    Bytes(column, isNull ? null : Encoding.Unicode.GetBytes(SqlValues.ToText(value)));
                    break;
                }
                case ColumnKind.VarBinary:
                    Bytes(column, isNull ? null : value as byte[] ?? Encoding.UTF8.GetBytes(SqlValues.ToText(value)));
                    break;
            }
        }

        private void Bytes(Column column, byte[] data)
        {
            if (!column.Max)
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
