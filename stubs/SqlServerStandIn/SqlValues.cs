// Stands in for Microsoft SQL Server's data types: how SQLite's values go out as TDS columns, and the
// T-SQL functions SQLite lacks (CONVERT/CAST, LEFT, RIGHT, LEN, YEAR, MONTH, DAY, DATEADD, DATEDIFF, GETDATE, SPACE, REPLICATE, ...).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text.RegularExpressions;
using Microsoft.Data.Sqlite;

namespace SqlServerStandIn
{
    internal static class SqlValues
    {
        private static readonly CultureInfo Invariant = CultureInfo.InvariantCulture;

        public static string FormatDate(DateTime date) { return date.ToString("yyyy-MM-dd HH:mm:ss.fff", Invariant); }

        public static DateTime? ParseDate(object value)
        {
            if (value == null || value is DBNull) return null;
            if (value is DateTime) return (DateTime)value;
            if (value is long || value is double) return null;
            DateTime parsed;
            string text = Convert.ToString(value, Invariant).Trim();
            string[] formats = { "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "yyyyMMdd", "dd/MM/yyyy", "dd/MM/yyyy HH:mm:ss" };
            if (DateTime.TryParseExact(text, formats, Invariant, DateTimeStyles.None, out parsed)) return parsed;
            return null;
        }

        public static string ToText(object value)
        {
            if (value is double) return ((double)value).ToString("R", Invariant);
            if (value is byte[]) return BitConverter.ToString((byte[])value).Replace("-", "");
            return Convert.ToString(value, Invariant);
        }

        public static object ToSqlite(object value)
        {
            if (value == null || value is DBNull) return DBNull.Value;
            if (value is bool) return (bool)value ? 1L : 0L;
            if (value is decimal) return (double)(decimal)value;
            if (value is DateTime) return FormatDate((DateTime)value);
            if (value is Guid) return value.ToString();
            if (value is int || value is short || value is byte) return Convert.ToInt64(value);
            return value;
        }

        /// <summary>The column type SQL Server would answer with, from the declared type SQLite reports and the values.</summary>
        public static Column ColumnFor(string name, string declared, IEnumerable<object> values)
        {
            var column = new Column { Name = name };
            string type = (declared ?? "").ToUpperInvariant();
            var present = values.Where(x => x != null && !(x is DBNull)).ToList();
            if (type.Contains("BIT")) column.Kind = ColumnKind.Bit;
            else if (type.Contains("INT") && !type.Contains("POINT"))
            {
                column.Kind = ColumnKind.Int;
                column.Length = type.Contains("BIGINT") ? 8 : type.Contains("SMALLINT") ? 2 : type.Contains("TINYINT") ? 1 : 4;
                if (column.Length < 8 && present.Any(x => !(x is long) || (long)x > int.MaxValue || (long)x < int.MinValue)) column.Length = 8;
                if (present.Any(x => !(x is long))) column.Kind = ColumnKind.NVarChar;
            }
            else if (type.Contains("DATE") || type.Contains("TIME"))
                column.Kind = present.All(x => ParseDate(x) != null) ? ColumnKind.DateTime : ColumnKind.NVarChar;
            else if (type.Contains("DEC") || type.Contains("NUMERIC") || type.Contains("MONEY"))
            {
                column.Kind = ColumnKind.Decimal;
                var match = Regex.Match(type, @"\(\s*\d+\s*,\s*(\d+)\s*\)");
                column.Scale = match.Success ? int.Parse(match.Groups[1].Value) : type.Contains("MONEY") ? 4 : 0;
                if (present.Any(x => !(x is long) && !(x is double))) column.Kind = ColumnKind.NVarChar;
            }
            else if (type.Contains("FLOA") || type.Contains("REAL") || type.Contains("DOUB"))
                column.Kind = present.All(x => x is long || x is double) ? ColumnKind.Float : ColumnKind.NVarChar;
            else if (type.Contains("CHAR") || type.Contains("TEXT") || type.Contains("CLOB") || type.Contains("UNIQUEIDENTIFIER"))
                column.Kind = ColumnKind.NVarChar;
            else if (type.Contains("BLOB") || type.Contains("BINARY") || type.Contains("IMAGE"))
                column.Kind = ColumnKind.VarBinary;
            else if (present.Count > 0 && present.All(x => x is long))
            {
                column.Kind = ColumnKind.Int;
                column.Length = present.Any(x => (long)x > int.MaxValue || (long)x < int.MinValue) ? 8 : 4;
            }
            else if (present.Count > 0 && present.All(x => x is long || x is double)) column.Kind = ColumnKind.Float;
            else if (present.Count > 0 && present.All(x => x is byte[])) column.Kind = ColumnKind.VarBinary;
            else if (type.Length == 0 && LooksLikeDates(present))
                column.Kind = ColumnKind.DateTime; // GETDATE() and other dates computed in the query
            else column.Kind = ColumnKind.NVarChar;
            if (column.Kind == ColumnKind.NVarChar) column.Max = present.Any(x => ToText(x).Length > 4000);
            if (column.Kind == ColumnKind.VarBinary) column.Max = present.Any(x => !(x is byte[]) || ((byte[])x).Length > 8000);
            return column;
        }

        /// <summary>Text values that are all dates as this stand-in writes them (GETDATE(), DATEADD, date parameters).</summary>
        public static bool LooksLikeDates(IEnumerable<object> values)
        {
            var present = values.Where(x => x != null && !(x is DBNull)).ToList();
            return present.Count > 0 && present.All(x => x is string && Regex.IsMatch((string)x, @"^\d{4}-\d\d-\d\d \d\d:\d\d:\d\d\.\d{3}$"));
        }

        /// <summary>The type of an output parameter: the one the client declared where it is known.</summary>
        public static Column ColumnFor(string name, object value, byte tdsType)
        {
            switch (tdsType)
            {
                case 0x26: return new Column { Name = name, Kind = ColumnKind.Int, Length = value is long && ((long)value > int.MaxValue || (long)value < int.MinValue) ? 8 : 4 };
                case 0x6A: case 0x6C: return new Column { Name = name, Kind = ColumnKind.Decimal, Scale = 0 };
                case 0x6D: return new Column { Name = name, Kind = ColumnKind.Float };
                case 0x68: return new Column { Name = name, Kind = ColumnKind.Bit };
                case 0x6F: return new Column { Name = name, Kind = ParseDate(value) != null || value == null || value is DBNull ? ColumnKind.DateTime : ColumnKind.NVarChar };
            }
            return ColumnFor(name, null, new[] { value });
        }

        /// <summary>T-SQL's CHARINDEX: the 1-based position of find in s from start on, 0 when absent, NULL with a NULL argument.</summary>
        private static long? CharIndex(object find, object value, long start)
        {
            if (value == null || value is DBNull || find == null || find is DBNull) return null;
            string text = ToText(value);
            return text.IndexOf(ToText(find), (int)Math.Min(Math.Max(start - 1, 0), text.Length), StringComparison.OrdinalIgnoreCase) + 1;
        }

        public static void RegisterFunctions(SqliteConnection connection)
        {
            connection.CreateFunction("GETDATE", () => FormatDate(DateTime.Now));
            connection.CreateFunction("GETUTCDATE", () => FormatDate(DateTime.UtcNow));
            connection.CreateFunction("NEWID", () => Guid.NewGuid().ToString().ToUpperInvariant());
            // IDENT_CURRENT('T'): the last identity given in T, kept by SQLite for AUTOINCREMENT keys.
            connection.CreateFunction("IDENT_CURRENT", (string table) =>
            {
                using (var cmd = connection.CreateCommand())
                {
                    cmd.CommandText = "SELECT seq FROM sqlite_sequence WHERE name = @t COLLATE NOCASE";
                    cmd.Parameters.AddWithValue("@t", table.Trim('[', ']'));
                    return cmd.ExecuteScalar();
                }
            });
            connection.CreateFunction("TSQL_LEFT", (object s, long n) => s == null || s is DBNull ? null : Cut(ToText(s), 0, n));
            connection.CreateFunction("TSQL_RIGHT", (object s, long n) => s == null || s is DBNull ? null : Right(ToText(s), n));
            connection.CreateFunction("TSQL_LEN", (object s) => s == null || s is DBNull ? (long?)null : ToText(s).TrimEnd(' ').Length);
            connection.CreateFunction("CHARINDEX", (object find, object s) => CharIndex(find, s, 1));
            connection.CreateFunction("CHARINDEX", (object find, object s, long start) => CharIndex(find, s, start));
            connection.CreateFunction("YEAR", (object d) => Part(d, t => t.Year));
            connection.CreateFunction("MONTH", (object d) => Part(d, t => t.Month));
            connection.CreateFunction("DAY", (object d) => Part(d, t => t.Day));
            connection.CreateFunction("TSQL_DATEPART", (string part, object d) => Part(d, t => DatePart(part, t)));
            connection.CreateFunction("TSQL_DATEADD", (string part, long? n, object d) => n != null && ParseDate(d) is DateTime t ? FormatDate(DateAdd(part, n.Value, t)) : null);
            connection.CreateFunction("TSQL_DATEDIFF", (string part, object a, object b) => ParseDate(a) is DateTime x && ParseDate(b) is DateTime y ? DateDiff(part, x, y) : (long?)null);
            connection.CreateFunction("QUOTENAME", (object s) => s == null || s is DBNull ? null : "[" + ToText(s).Replace("]", "]]") + "]");
            connection.CreateFunction("OBJECT_ID", (object name) => ObjectId(connection, name));
            connection.CreateFunction("OBJECT_ID", (object name, object type) => ObjectId(connection, name));
            connection.CreateFunction("TSQL_CONVERT", (string type, object v, object style) => ConvertTo(type, v, style));
            connection.CreateFunction("STUFF", (object s, long start, long n, object with) => Stuff(s, start, n, with));
            connection.CreateFunction("TSQL_XMLTEXT", (object v) => v == null || v is DBNull ? null : ToText(v).Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("\r", "&#x0D;"));
            connection.CreateFunction("SPACE", (object n) => n == null || n is DBNull || Convert.ToInt64(n) < 0 ? null : new string(' ', (int)Math.Min(Convert.ToInt64(n), 8000)));
            connection.CreateFunction("REPLICATE", (object s, object n) => s == null || s is DBNull || n == null || n is DBNull || Convert.ToInt64(n) < 0 ? null : string.Concat(Enumerable.Repeat(ToText(s), (int)Math.Min(Convert.ToInt64(n), 8000))));
            connection.CreateFunction("TSQL_COLUMNTYPE", (string declared, string part) => ColumnType(declared, part));
            connection.CreateFunction("ISNUMERIC", (object v) => v is long || v is double || v is string && double.TryParse((string)v, NumberStyles.Any, Invariant, out _) ? 1L : 0L);
        }

        /// <summary>T-SQL's STUFF: s with n characters from start (1-based) replaced by with; NULL where start is outside s or n is negative.</summary>
        private static string Stuff(object value, long start, long length, object with)
        {
            if (value == null || value is DBNull) return null;
            string text = ToText(value);
            if (start < 1 || start > text.Length || length < 0) return null;
            return text.Substring(0, (int)start - 1) + (with == null || with is DBNull ? "" : ToText(with)) + text.Substring((int)Math.Min(text.Length, start - 1 + length));
        }

        /// <summary>What INFORMATION_SCHEMA.COLUMNS tells of a column declared as declared (varchar(60), DECIMAL_REAL(18,2), int):
        /// its DATA_TYPE, CHARACTER_MAXIMUM_LENGTH, NUMERIC_PRECISION or NUMERIC_SCALE.</summary>
        private static object ColumnType(string declared, string part)
        {
            var match = Regex.Match(declared ?? "", @"^\s*(\w+)\s*(?:\(\s*(\d+)\s*(?:,\s*(\d+)\s*)?\))?");
            string type = match.Groups[1].Value.ToLowerInvariant().Replace("_real", "");
            if (type == "integer") type = "int";
            long? size = match.Groups[2].Success ? long.Parse(match.Groups[2].Value) : (long?)null, scale = match.Groups[3].Success ? long.Parse(match.Groups[3].Value) : (long?)null;
            var whole = new Dictionary<string, long> { { "bigint", 19 }, { "int", 10 }, { "smallint", 5 }, { "tinyint", 3 }, { "money", 19 }, { "smallmoney", 10 } };
            bool text = type.Contains("char") || type.Contains("binary");
            switch (part)
            {
                case "DATA_TYPE": return type;
                case "CHARACTER_MAXIMUM_LENGTH": return text ? size ?? -1 : (long?)null;
                case "NUMERIC_PRECISION":
                    if (type == "decimal" || type == "numeric") return size ?? 18;
                    if (type == "float") return 53L;
                    if (type == "real") return 24L;
                    return whole.ContainsKey(type) ? whole[type] : (long?)null;
                default:
                    if (type == "decimal" || type == "numeric") return scale ?? 0;
                    if (type.Contains("money")) return 4L;
                    return whole.ContainsKey(type) ? 0L : (long?)null;
            }
        }

        /// <summary>OBJECT_ID: the table's or view's rowid in sqlite_master (tempdb's: the session's temporary tables, and the global ##tables in
        /// the database), or NULL when there is none.</summary>
        private static long? ObjectId(SqliteConnection connection, object name)
        {
            if (name == null || name is DBNull) return null;
            string table = ToText(name);
            bool tempdb = table.StartsWith("tempdb.", StringComparison.OrdinalIgnoreCase);
            table = table.Substring(table.LastIndexOf('.') + 1).Trim('[', ']', '"');
            string schema = tempdb && !table.StartsWith("##") ? "temp" : "main";
            using (var cmd = connection.CreateCommand())
            {
                cmd.CommandText = "SELECT rowid FROM " + schema + ".sqlite_master WHERE type IN ('table', 'view') AND name = @n COLLATE NOCASE";
                cmd.Parameters.AddWithValue("@n", table);
                object id = cmd.ExecuteScalar();
                return id == null ? (long?)null : Convert.ToInt64(id);
            }
        }

        private static string Cut(string text, long from, long length) { return text.Substring((int)from, (int)Math.Max(0, Math.Min(length, text.Length - from))); }
        private static string Right(string text, long length) { length = Math.Max(0, Math.Min(length, text.Length)); return text.Substring(text.Length - (int)length); }
        private static long? Part(object value, Func<DateTime, long> select) { var date = ParseDate(value); return date == null ? (long?)null : select(date.Value); }

        private static string Unit(string part)
        {
            switch (part.ToUpperInvariant())
            {
                case "YY": case "YYYY": case "YEAR": return "Y";
                case "MM": case "M": case "MONTH": return "M";
                case "DD": case "D": case "DAY": case "DY": case "Y": case "DAYOFYEAR": return "D";
                case "HH": case "HOUR": return "H";
                case "MI": case "N": case "MINUTE": return "N";
                case "SS": case "S": case "SECOND": return "S";
                case "WK": case "WW": case "WEEK": return "W";
                case "DW": case "WEEKDAY": return "DW";
                case "Q": case "QQ": case "QUARTER": return "Q";
                default: return "MS";
            }
        }

        private static long DatePart(string part, DateTime date)
        {
            switch (Unit(part))
            {
                case "Y": return date.Year;
                case "M": return date.Month;
                case "D": return part.ToUpperInvariant().StartsWith("D") && part.Length <= 3 && part.ToUpperInvariant() != "DY" ? date.Day : date.DayOfYear;
                case "H": return date.Hour;
                case "N": return date.Minute;
                case "S": return date.Second;
                case "W": return CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(date, CalendarWeekRule.FirstDay, DayOfWeek.Sunday);
                case "DW": return (long)date.DayOfWeek + 1;
                case "Q": return (date.Month + 2) / 3;
                default: return date.Millisecond;
            }
        }

        private static DateTime DateAdd(string part, long number, DateTime date)
        {
            switch (Unit(part))
            {
                case "Y": return date.AddYears((int)number);
                case "M": return date.AddMonths((int)number);
                case "Q": return date.AddMonths((int)number * 3);
                case "W": return date.AddDays(number * 7);
                case "H": return date.AddHours(number);
                case "N": return date.AddMinutes(number);
                case "S": return date.AddSeconds(number);
                case "MS": return date.AddMilliseconds(number);
                default: return date.AddDays(number);
            }
        }

        private static long DateDiff(string part, DateTime start, DateTime end)
        {
            switch (Unit(part))
            {
                case "Y": return end.Year - start.Year;
                case "M": return (end.Year - start.Year) * 12 + end.Month - start.Month;
                case "Q": return (end.Year - start.Year) * 4 + (end.Month - 1) / 3 - (start.Month - 1) / 3;
                case "W": return (long)Math.Floor((end.Date.AddDays(-(int)end.DayOfWeek) - start.Date.AddDays(-(int)start.DayOfWeek)).TotalDays / 7);
                case "H": return (long)Math.Floor((new DateTime(end.Year, end.Month, end.Day, end.Hour, 0, 0) - new DateTime(start.Year, start.Month, start.Day, start.Hour, 0, 0)).TotalHours);
                case "N": return (long)Math.Floor((end - start).TotalMinutes);
                case "S": return (long)Math.Floor((end - start).TotalSeconds);
                case "MS": return (long)(end - start).TotalMilliseconds;
                default: return (long)(end.Date - start.Date).TotalDays;
            }
        }

        private static object ConvertTo(string type, object value, object style)
        {
            if (value == null || value is DBNull) return null;
            string target = type.ToUpperInvariant();
            int length = int.MaxValue;
            var match = Regex.Match(target, @"\((\d+)");
            if (match.Success) length = int.Parse(match.Groups[1].Value);
            if (target.Contains("CHAR") || target.Contains("TEXT"))
            {
                string text;
                var date = value is string && style != null && !(style is DBNull) ? ParseDate(value) : null;
                if (date != null)
                {
                    switch (Convert.ToInt32(style))
                    {
                        case 103: text = date.Value.ToString("dd/MM/yyyy", Invariant); break;
                        case 101: text = date.Value.ToString("MM/dd/yyyy", Invariant); break;
                        case 112: text = date.Value.ToString("yyyyMMdd", Invariant); break;
                        case 108: text = date.Value.ToString("HH:mm:ss", Invariant); break;
                        case 120: case 20: text = date.Value.ToString("yyyy-MM-dd HH:mm:ss", Invariant); break;
                        case 23: text = date.Value.ToString("yyyy-MM-dd", Invariant); break;
                        default: text = date.Value.ToString("yyyy-MM-dd HH:mm:ss.fff", Invariant); break;
                    }
                }
                else text = ToText(value);
                if (!match.Success && !target.Contains("MAX") && !target.Contains("TEXT")) length = 30;
                return text.Length > length ? text.Substring(0, length) : text;
            }
            if (target.StartsWith("DATE") || target.Contains("DATETIME"))
            {
                // Text with '/' is read as its style says: 103 day first, 101 (and no style, as the us_english default) month first.
                DateTime exact;
                bool dayFirst = style != null && !(style is DBNull) && Convert.ToInt32(style) == 103;
                // A number is SQL Server's datetime as days since 1900-01-01 (CAST(FLOOR(CAST(d AS FLOAT)) AS DATETIME), d's day).
                if (value is long || value is double) return FormatDate(new DateTime(1900, 1, 1).AddDays(Convert.ToDouble(value)));
                DateTime? parsed = value is string && DateTime.TryParseExact(((string)value).Trim(), dayFirst ? new[] { "d/M/yyyy", "d/M/yyyy H:mm:ss" } : new[] { "M/d/yyyy", "M/d/yyyy H:mm:ss" }, Invariant, DateTimeStyles.None, out exact) ? exact : ParseDate(value);
                if (parsed == null) return value;
                return target == "DATE" ? FormatDate(parsed.Value.Date) : FormatDate(parsed.Value);
            }
            if (target.Contains("INT") || target == "BIT")
            {
                if (value is long) return target == "BIT" ? ((long)value != 0 ? 1L : 0L) : value;
                if (value is double) return (long)Math.Truncate((double)value);
                long whole; double number;
                if (long.TryParse(ToText(value).Trim(), NumberStyles.Integer, Invariant, out whole)) return whole;
                if (double.TryParse(ToText(value).Trim(), NumberStyles.Float, Invariant, out number)) return (long)Math.Truncate(number);
                return value;
            }
            if (target.Contains("DEC") || target.Contains("NUMERIC") || target.Contains("MONEY") || target.Contains("FLOAT") || target.Contains("REAL"))
            {
                double number;
                if (value is long || value is double) number = Convert.ToDouble(value);
                else if (!double.TryParse(ToText(value).Trim(), NumberStyles.Float, Invariant, out number))
                {
                    DateTime? date = ParseDate(value);
                    if (date == null) return value;
                    number = (date.Value - new DateTime(1900, 1, 1)).TotalDays;
                }
                var scaleMatch = Regex.Match(target, @",\s*(\d+)");
                if (scaleMatch.Success) number = Math.Round(number, int.Parse(scaleMatch.Groups[1].Value));
                else if (target.Contains("DEC") || target.Contains("NUMERIC")) number = Math.Round(number);
                return number;
            }
            return value;
        }
    }
}
