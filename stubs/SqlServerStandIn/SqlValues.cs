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
        private static readonly CultureInfo Inv = CultureInfo.InvariantCulture;

        public static string FormatDate(DateTime t) { return t.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv); }

        public static DateTime? ParseDate(object v)
        {
            if (v == null || v is DBNull) return null;
            if (v is DateTime) return (DateTime)v;
            if (v is long || v is double) return null;
            DateTime t;
            string s = Convert.ToString(v, Inv).Trim();
            string[] formats = { "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "yyyyMMdd", "dd/MM/yyyy", "dd/MM/yyyy HH:mm:ss" };
            if (DateTime.TryParseExact(s, formats, Inv, DateTimeStyles.None, out t)) return t;
            return null;
        }

        public static string ToText(object v)
        {
            if (v is double) return ((double)v).ToString("R", Inv);
            if (v is byte[]) return BitConverter.ToString((byte[])v).Replace("-", "");
            return Convert.ToString(v, Inv);
        }

        public static object ToSqlite(object v)
        {
            if (v == null || v is DBNull) return DBNull.Value;
            if (v is bool) return (bool)v ? 1L : 0L;
            if (v is decimal) return (double)(decimal)v;
            if (v is DateTime) return FormatDate((DateTime)v);
            if (v is Guid) return v.ToString();
            if (v is int || v is short || v is byte) return Convert.ToInt64(v);
            return v;
        }

        /// <summary>The column type SQL Server would answer with, from the declared type SQLite reports and the values.</summary>
        public static Column ColumnFor(string name, string declared, IEnumerable<object> values)
        {
            var c = new Column { Name = name };
            string d = (declared ?? "").ToUpperInvariant();
            var present = values.Where(x => x != null && !(x is DBNull)).ToList();
            if (d.Contains("BIT")) c.Kind = ColumnKind.Bit;
            else if (d.Contains("INT") && !d.Contains("POINT"))
            {
                c.Kind = ColumnKind.Int;
                c.Length = d.Contains("BIGINT") ? 8 : d.Contains("SMALLINT") ? 2 : d.Contains("TINYINT") ? 1 : 4;
                if (c.Length < 8 && present.Any(x => !(x is long) || (long)x > int.MaxValue || (long)x < int.MinValue)) c.Length = 8;
                if (present.Any(x => !(x is long))) c.Kind = ColumnKind.NVarChar;
            }
            else if (d.Contains("DATE") || d.Contains("TIME"))
                c.Kind = present.All(x => ParseDate(x) != null) ? ColumnKind.DateTime : ColumnKind.NVarChar;
            else if (d.Contains("DEC") || d.Contains("NUMERIC") || d.Contains("MONEY"))
            {
                c.Kind = ColumnKind.Decimal;
                var m = Regex.Match(d, @"\(\s*\d+\s*,\s*(\d+)\s*\)");
                c.Scale = m.Success ? int.Parse(m.Groups[1].Value) : d.Contains("MONEY") ? 4 : 0;
                if (present.Any(x => !(x is long) && !(x is double))) c.Kind = ColumnKind.NVarChar;
            }
            else if (d.Contains("FLOA") || d.Contains("REAL") || d.Contains("DOUB"))
                c.Kind = present.All(x => x is long || x is double) ? ColumnKind.Float : ColumnKind.NVarChar;
            else if (d.Contains("CHAR") || d.Contains("TEXT") || d.Contains("CLOB") || d.Contains("UNIQUEIDENTIFIER"))
                c.Kind = ColumnKind.NVarChar;
            else if (d.Contains("BLOB") || d.Contains("BINARY") || d.Contains("IMAGE"))
                c.Kind = ColumnKind.VarBinary;
            else if (present.Count > 0 && present.All(x => x is long))
            {
                c.Kind = ColumnKind.Int;
                c.Length = present.Any(x => (long)x > int.MaxValue || (long)x < int.MinValue) ? 8 : 4;
            }
            else if (present.Count > 0 && present.All(x => x is long || x is double)) c.Kind = ColumnKind.Float;
            else if (present.Count > 0 && present.All(x => x is byte[])) c.Kind = ColumnKind.VarBinary;
            else if (d.Length == 0 && LooksLikeDates(present))
                c.Kind = ColumnKind.DateTime; // GETDATE() and other dates computed in the query
            else c.Kind = ColumnKind.NVarChar;
            if (c.Kind == ColumnKind.NVarChar) c.Max = present.Any(x => ToText(x).Length > 4000);
            if (c.Kind == ColumnKind.VarBinary) c.Max = present.Any(x => !(x is byte[]) || ((byte[])x).Length > 8000);
            return c;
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
        private static long? CharIndex(object find, object s, long start)
        {
            if (s == null || s is DBNull || find == null || find is DBNull) return null;
            string text = ToText(s);
            return text.IndexOf(ToText(find), (int)Math.Min(Math.Max(start - 1, 0), text.Length), StringComparison.OrdinalIgnoreCase) + 1;
        }

        public static void RegisterFunctions(SqliteConnection c)
        {
            c.CreateFunction("GETDATE", () => FormatDate(DateTime.Now));
            c.CreateFunction("GETUTCDATE", () => FormatDate(DateTime.UtcNow));
            c.CreateFunction("NEWID", () => Guid.NewGuid().ToString().ToUpperInvariant());
            // IDENT_CURRENT('T'): the last identity given in T, kept by SQLite for AUTOINCREMENT keys.
            c.CreateFunction("IDENT_CURRENT", (string table) =>
            {
                using (var cmd = c.CreateCommand())
                {
                    cmd.CommandText = "SELECT seq FROM sqlite_sequence WHERE name = @t COLLATE NOCASE";
                    cmd.Parameters.AddWithValue("@t", table.Trim('[', ']'));
                    return cmd.ExecuteScalar();
                }
            });
            c.CreateFunction("TSQL_LEFT", (object s, long n) => s == null || s is DBNull ? null : Cut(ToText(s), 0, n));
            c.CreateFunction("TSQL_RIGHT", (object s, long n) => s == null || s is DBNull ? null : Right(ToText(s), n));
            c.CreateFunction("TSQL_LEN", (object s) => s == null || s is DBNull ? (long?)null : ToText(s).TrimEnd(' ').Length);
            c.CreateFunction("CHARINDEX", (object find, object s) => CharIndex(find, s, 1));
            c.CreateFunction("CHARINDEX", (object find, object s, long start) => CharIndex(find, s, start));
            c.CreateFunction("YEAR", (object d) => Part(d, t => t.Year));
            c.CreateFunction("MONTH", (object d) => Part(d, t => t.Month));
            c.CreateFunction("DAY", (object d) => Part(d, t => t.Day));
            c.CreateFunction("TSQL_DATEPART", (string part, object d) => Part(d, t => DatePart(part, t)));
            c.CreateFunction("TSQL_DATEADD", (string part, long? n, object d) => n != null && ParseDate(d) is DateTime t ? FormatDate(DateAdd(part, n.Value, t)) : null);
            c.CreateFunction("TSQL_DATEDIFF", (string part, object a, object b) => ParseDate(a) is DateTime x && ParseDate(b) is DateTime y ? DateDiff(part, x, y) : (long?)null);
            c.CreateFunction("QUOTENAME", (object s) => s == null || s is DBNull ? null : "[" + ToText(s).Replace("]", "]]") + "]");
            c.CreateFunction("OBJECT_ID", (object name) => ObjectId(c, name));
            c.CreateFunction("OBJECT_ID", (object name, object type) => ObjectId(c, name));
            c.CreateFunction("TSQL_CONVERT", (string type, object v, object style) => ConvertTo(type, v, style));
            c.CreateFunction("STUFF", (object s, long start, long n, object with) => Stuff(s, start, n, with));
            c.CreateFunction("TSQL_XMLTEXT", (object v) => v == null || v is DBNull ? null : ToText(v).Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("\r", "&#x0D;"));
            c.CreateFunction("SPACE", (object n) => n == null || n is DBNull || Convert.ToInt64(n) < 0 ? null : new string(' ', (int)Math.Min(Convert.ToInt64(n), 8000)));
            c.CreateFunction("REPLICATE", (object s, object n) => s == null || s is DBNull || n == null || n is DBNull || Convert.ToInt64(n) < 0 ? null : string.Concat(Enumerable.Repeat(ToText(s), (int)Math.Min(Convert.ToInt64(n), 8000))));
            c.CreateFunction("TSQL_COLUMNTYPE", (string declared, string part) => ColumnType(declared, part));
            c.CreateFunction("ISNUMERIC", (object v) => v is long || v is double || v is string && double.TryParse((string)v, NumberStyles.Any, Inv, out _) ? 1L : 0L);
        }

        /// <summary>T-SQL's STUFF: s with n characters from start (1-based) replaced by with; NULL where start is outside s or n is negative.</summary>
        private static string Stuff(object s, long start, long n, object with)
        {
            if (s == null || s is DBNull) return null;
            string text = ToText(s);
            if (start < 1 || start > text.Length || n < 0) return null;
            return text.Substring(0, (int)start - 1) + (with == null || with is DBNull ? "" : ToText(with)) + text.Substring((int)Math.Min(text.Length, start - 1 + n));
        }

        /// <summary>What INFORMATION_SCHEMA.COLUMNS tells of a column declared as declared (varchar(60), DECIMAL_REAL(18,2), int):
        /// its DATA_TYPE, CHARACTER_MAXIMUM_LENGTH, NUMERIC_PRECISION or NUMERIC_SCALE.</summary>
        private static object ColumnType(string declared, string part)
        {
            var m = Regex.Match(declared ?? "", @"^\s*(\w+)\s*(?:\(\s*(\d+)\s*(?:,\s*(\d+)\s*)?\))?");
            string type = m.Groups[1].Value.ToLowerInvariant().Replace("_real", "");
            if (type == "integer") type = "int";
            long? size = m.Groups[2].Success ? long.Parse(m.Groups[2].Value) : (long?)null, scale = m.Groups[3].Success ? long.Parse(m.Groups[3].Value) : (long?)null;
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
        private static long? ObjectId(SqliteConnection c, object name)
        {
            if (name == null || name is DBNull) return null;
            string n = ToText(name);
            bool tempdb = n.StartsWith("tempdb.", StringComparison.OrdinalIgnoreCase);
            n = n.Substring(n.LastIndexOf('.') + 1).Trim('[', ']', '"');
            string schema = tempdb && !n.StartsWith("##") ? "temp" : "main";
            using (var cmd = c.CreateCommand())
            {
                cmd.CommandText = "SELECT rowid FROM " + schema + ".sqlite_master WHERE type IN ('table', 'view') AND name = @n COLLATE NOCASE";
                cmd.Parameters.AddWithValue("@n", n);
                object id = cmd.ExecuteScalar();
                return id == null ? (long?)null : Convert.ToInt64(id);
            }
        }

        private static string Cut(string s, long from, long n) { return s.Substring((int)from, (int)Math.Max(0, Math.Min(n, s.Length - from))); }
        private static string Right(string s, long n) { n = Math.Max(0, Math.Min(n, s.Length)); return s.Substring(s.Length - (int)n); }
        private static long? Part(object d, Func<DateTime, long> f) { var t = ParseDate(d); return t == null ? (long?)null : f(t.Value); }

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

        private static long DatePart(string part, DateTime t)
        {
            switch (Unit(part))
            {
                case "Y": return t.Year;
                case "M": return t.Month;
                case "D": return part.ToUpperInvariant().StartsWith("D") && part.Length <= 3 && part.ToUpperInvariant() != "DY" ? t.Day : t.DayOfYear;
                case "H": return t.Hour;
                case "N": return t.Minute;
                case "S": return t.Second;
                case "W": return CultureInfo.InvariantCulture.Calendar.GetWeekOfYear(t, CalendarWeekRule.FirstDay, DayOfWeek.Sunday);
                case "DW": return (long)t.DayOfWeek + 1;
                case "Q": return (t.Month + 2) / 3;
                default: return t.Millisecond;
            }
        }

        private static DateTime DateAdd(string part, long n, DateTime t)
        {
            switch (Unit(part))
            {
                case "Y": return t.AddYears((int)n);
                case "M": return t.AddMonths((int)n);
                case "Q": return t.AddMonths((int)n * 3);
                case "W": return t.AddDays(n * 7);
                case "H": return t.AddHours(n);
                case "N": return t.AddMinutes(n);
                case "S": return t.AddSeconds(n);
                case "MS": return t.AddMilliseconds(n);
                default: return t.AddDays(n);
            }
        }

        private static long DateDiff(string part, DateTime a, DateTime b)
        {
            switch (Unit(part))
            {
                case "Y": return b.Year - a.Year;
                case "M": return (b.Year - a.Year) * 12 + b.Month - a.Month;
                case "Q": return (b.Year - a.Year) * 4 + (b.Month - 1) / 3 - (a.Month - 1) / 3;
                case "W": return (long)Math.Floor((b.Date.AddDays(-(int)b.DayOfWeek) - a.Date.AddDays(-(int)a.DayOfWeek)).TotalDays / 7);
                case "H": return (long)Math.Floor((new DateTime(b.Year, b.Month, b.Day, b.Hour, 0, 0) - new DateTime(a.Year, a.Month, a.Day, a.Hour, 0, 0)).TotalHours);
                case "N": return (long)Math.Floor((b - a).TotalMinutes);
                case "S": return (long)Math.Floor((b - a).TotalSeconds);
                case "MS": return (long)(b - a).TotalMilliseconds;
                default: return (long)(b.Date - a.Date).TotalDays;
            }
        }

        private static object ConvertTo(string type, object v, object style)
        {
            if (v == null || v is DBNull) return null;
            string t = type.ToUpperInvariant();
            int length = int.MaxValue;
            var m = Regex.Match(t, @"\((\d+)");
            if (m.Success) length = int.Parse(m.Groups[1].Value);
            if (t.Contains("CHAR") || t.Contains("TEXT"))
            {
                string s;
                var date = v is string && style != null && !(style is DBNull) ? ParseDate(v) : null;
                if (date != null)
                {
                    switch (Convert.ToInt32(style))
                    {
                        case 103: s = date.Value.ToString("dd/MM/yyyy", Inv); break;
                        case 101: s = date.Value.ToString("MM/dd/yyyy", Inv); break;
                        case 112: s = date.Value.ToString("yyyyMMdd", Inv); break;
                        case 108: s = date.Value.ToString("HH:mm:ss", Inv); break;
                        case 120: case 20: s = date.Value.ToString("yyyy-MM-dd HH:mm:ss", Inv); break;
                        case 23: s = date.Value.ToString("yyyy-MM-dd", Inv); break;
                        default: s = date.Value.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv); break;
                    }
                }
                else s = ToText(v);
                if (!m.Success && !t.Contains("MAX") && !t.Contains("TEXT")) length = 30;
                return s.Length > length ? s.Substring(0, length) : s;
            }
            if (t.StartsWith("DATE") || t.Contains("DATETIME"))
            {
                // Text with '/' is read as its style says: 103 day first, 101 (and no style, as the us_english default) month first.
                DateTime x;
                bool dayFirst = style != null && !(style is DBNull) && Convert.ToInt32(style) == 103;
                // A number is SQL Server's datetime as days since 1900-01-01 (CAST(FLOOR(CAST(d AS FLOAT)) AS DATETIME), d's day).
                if (v is long || v is double) return FormatDate(new DateTime(1900, 1, 1).AddDays(Convert.ToDouble(v)));
                DateTime? d = v is string && DateTime.TryParseExact(((string)v).Trim(), dayFirst ? new[] { "d/M/yyyy", "d/M/yyyy H:mm:ss" } : new[] { "M/d/yyyy", "M/d/yyyy H:mm:ss" }, Inv, DateTimeStyles.None, out x) ? x : ParseDate(v);
                if (d == null) return v;
                return t == "DATE" ? FormatDate(d.Value.Date) : FormatDate(d.Value);
            }
            if (t.Contains("INT") || t == "BIT")
            {
                if (v is long) return t == "BIT" ? ((long)v != 0 ? 1L : 0L) : v;
                if (v is double) return (long)Math.Truncate((double)v);
                long l; double dd;
                if (long.TryParse(ToText(v).Trim(), NumberStyles.Integer, Inv, out l)) return l;
                if (double.TryParse(ToText(v).Trim(), NumberStyles.Float, Inv, out dd)) return (long)Math.Truncate(dd);
                return v;
            }
            if (t.Contains("DEC") || t.Contains("NUMERIC") || t.Contains("MONEY") || t.Contains("FLOAT") || t.Contains("REAL"))
            {
                double dd;
                if (v is long || v is double) dd = Convert.ToDouble(v);
                else if (!double.TryParse(ToText(v).Trim(), NumberStyles.Float, Inv, out dd))
                {
                    DateTime? date = ParseDate(v);
                    if (date == null) return v;
                    dd = (date.Value - new DateTime(1900, 1, 1)).TotalDays;
                }
                var sm = Regex.Match(t, @",\s*(\d+)");
                if (sm.Success) dd = Math.Round(dd, int.Parse(sm.Groups[1].Value));
                else if (t.Contains("DEC") || t.Contains("NUMERIC")) dd = Math.Round(dd);
                return dd;
            }
            return v;
        }
    }
}
