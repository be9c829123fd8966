// Stands in for SQL Server's typing of a query's columns where there is no value to look at (an empty result, NULL in
// every row): a computed column gets the type of its expression, from the declared types of the columns it reads
// (found by a query that selects them from the same tables), its operators (the type of higher precedence) and its functions.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;

namespace SqlServerStandIn
{
    internal sealed class ExpressionTypes
    {
        private readonly Func<List<SqlToken>, string> _probe;
        private readonly Func<string, object> _variable;
        private readonly Func<string, string> _view;
        private int _depth;
        private List<SqlToken> _with;

        /// <summary>probe runs a SELECT and answers the declared type of its first column (null when it has none); view answers
        /// the CREATE VIEW text of a view (null when there is none).</summary>
        public ExpressionTypes(Func<List<SqlToken>, string> probe, Func<string, object> variable, Func<string, string> view)
        {
            _probe = probe;
            _variable = variable;
            _view = view;
        }

        /// <summary>The type of column index (named name) of query, a SELECT; null when unknown.</summary>
        public string Column(List<SqlToken> query, int index, string name)
        {
            if (++_depth > 12) { _depth--; return null; }
            var with = _with;
            try
            {
                if (query.Count > 0 && query[0].Is("WITH"))
                {
                    // WITH name AS (...), ... SELECT: the common table expressions go before each query that reads the tables.
                    int main = TopLevel(query, 1, "SELECT");
                    _with = query.GetRange(0, main);
                    query = query.GetRange(main, query.Count - main);
                }
                var items = SqlRewriter.Arguments(query, SelectList(query, out int end), end);
                bool star = items.Any(x => x.Count > 0 && x[x.Count - 1].IsSymbol("*"));
                string alias;
                var item = !star && index >= 0 && index < items.Count ? items[index]
                    : items.FirstOrDefault(x => string.Equals(Named(x, out alias), name, StringComparison.OrdinalIgnoreCase));
                if (item != null) return Expression(Expr(item), query);
                return name == null ? null : Reference(new List<SqlToken> { new SqlToken(TokenKind.Name, name) }, query);
            }
            finally { _depth--; _with = with; }
        }

        internal static int SelectList(List<SqlToken> q, out int end)
        {
            int start = 1;
            if (start < q.Count && (q[start].Is("DISTINCT") || q[start].Is("ALL"))) start++;
            if (start < q.Count && q[start].Is("TOP")) start = start + 1 < q.Count && q[start + 1].IsSymbol("(") ? SqlRewriter.Close(q, start + 1) + 1 : start + 2;
            if (start < q.Count && q[start].Is("PERCENT")) start++;
            end = TopLevel(q, start, "FROM", "INTO", "WHERE", "GROUP", "HAVING", "ORDER", "UNION", "EXCEPT", "INTERSECT", "FOR", "OPTION");
            return start;
        }

        /// <summary>The first of the words at the top level of t from start on, or t.Count.</summary>
        internal static int TopLevel(List<SqlToken> t, int start, params string[] words)
        {
            for (int i = start, depth = 0; i < t.Count; i++)
            {
                if (t[i].IsSymbol("(")) depth++;
                else if (t[i].IsSymbol(")")) depth--;
                else if (depth == 0 && words.Any(w => t[i].Is(w))) return i;
            }
            return t.Count;
        }

        /// <summary>The name a select item comes back under: its alias (name = x, x AS name, x name) or the column it is.</summary>
        internal static string Named(List<SqlToken> item, out string alias)
        {
            alias = null;
            int n = item.Count;
            if (n >= 3 && item[1].IsSymbol("=") && item[0].Kind != TokenKind.Variable) alias = item[0].Text;
            else if (n >= 3 && item[n - 2].Is("AS")) alias = item[n - 1].Text;
            else if (n >= 2 && (item[n - 1].Kind == TokenKind.Name || item[n - 1].Kind == TokenKind.String || (item[n - 1].Kind == TokenKind.Word && !item[n - 1].Is("END")))
                     && !item[n - 2].IsSymbol(".") && (item[n - 2].Kind != TokenKind.Symbol || item[n - 2].IsSymbol(")"))
                     && !(item[n - 2].Kind == TokenKind.Word && Regex.IsMatch(item[n - 2].Text, "^(ELSE|THEN|WHEN|AND|OR|NOT|IS|CASE|DISTINCT)$", RegexOptions.IgnoreCase)))
                alias = item[n - 1].Text;
            if (alias != null) return alias;
            return n > 0 && (item[n - 1].Kind == TokenKind.Word || item[n - 1].Kind == TokenKind.Name) ? item[n - 1].Text : null;
        }

        /// <summary>The expression of a select item, without its alias.</summary>
        private static List<SqlToken> Expr(List<SqlToken> item)
        {
            int n = item.Count;
            if (n >= 3 && item[1].IsSymbol("=") && item[0].Kind != TokenKind.Variable) return item.GetRange(2, n - 2);
            if (n >= 3 && item[n - 2].Is("AS")) return item.GetRange(0, n - 2);
            string alias;
            Named(item, out alias);
            return alias != null ? item.GetRange(0, n - 1) : item;
        }

        private static int Rank(string type)
        {
            string t = type.ToUpperInvariant();
            if (t.Contains("DATE") || t.Contains("TIME")) return 90;
            if (t.Contains("FLOAT") || t.Contains("DOUBLE")) return 80;
            if (t.StartsWith("REAL")) return 70;
            if (t.Contains("DEC") || t.Contains("NUMERIC")) return 60;
            if (t.Contains("MONEY")) return 50;
            if (t.Contains("BIGINT")) return 40;
            if (t.Contains("TINYINT")) return 30;
            if (t.Contains("SMALLINT")) return 31;
            if (t.Contains("INT")) return 32;
            if (t.Contains("BIT")) return 20;
            return 10;
        }

        private static int Scale(string type)
        {
            var m = Regex.Match(type, @",\s*(\d+)");
            return m.Success ? int.Parse(m.Groups[1].Value) : 0;
        }

        /// <summary>The type of higher precedence; two decimals give a decimal of the larger scale.</summary>
        private static string Combine(string a, string b)
        {
            if (a == null || b == null) return a ?? b;
            if (Rank(a) == 60 && Rank(b) == 60) return "DECIMAL(38," + Math.Max(Scale(a), Scale(b)) + ")";
            return Rank(b) > Rank(a) ? b : a;
        }

        private string Expression(List<SqlToken> e, List<SqlToken> scope)
        {
            int collate = e.FindIndex(x => x.Is("COLLATE"));
            if (collate >= 0) e = e.GetRange(0, collate);
            while (e.Count > 0 && (e[0].IsSymbol("-") || e[0].IsSymbol("+") || e[0].IsSymbol("~"))) e = e.GetRange(1, e.Count - 1);
            if (e.Count == 0) return null;
            // Operands of the binary operators at the top level (a CASE ... END is one operand).
            var operands = new List<List<SqlToken>> { new List<SqlToken>() };
            bool text = false;
            for (int i = 0, depth = 0, cases = 0; i < e.Count; i++)
            {
                var x = e[i];
                if (x.IsSymbol("(")) depth++;
                else if (x.IsSymbol(")")) depth--;
                else if (depth == 0 && x.Is("CASE")) cases++;
                else if (depth == 0 && x.Is("END")) cases--;
                var current = operands[operands.Count - 1];
                if (depth == 0 && cases == 0 && x.Kind == TokenKind.Symbol && "+ - * / % || & | ^".Split(' ').Contains(x.Text) && current.Count > 0)
                {
                    if (x.Text == "||") text = true;
                    operands.Add(new List<SqlToken>());
                    continue;
                }
                current.Add(x);
            }
            if (text) return "VARCHAR";
            if (operands.Count > 1) return operands.Select(o => Expression(o, scope)).Aggregate((string)null, Combine);
            var f = e[0];
            if (f.IsSymbol("(") && SqlRewriter.Close(e, 0) == e.Count - 1)
            {
                var inner = e.GetRange(1, e.Count - 2);
                if (inner.Count > 0 && inner[0].Is("SELECT"))
                    return inner.Any(x => x.Is("XML")) ? "NVARCHAR" : Column(inner, 0, null);
                return Expression(inner, scope);
            }
            if (f.Is("CASE"))
            {
                string type = null;
                for (int i = 1, depth = 0, cases = 0; i < e.Count; i++)
                {
                    if (e[i].IsSymbol("(")) depth++;
                    else if (e[i].IsSymbol(")")) depth--;
                    else if (depth == 0 && e[i].Is("CASE")) cases++;
                    else if (depth == 0 && e[i].Is("END")) cases--;
                    else if (depth == 0 && cases == 0 && (e[i].Is("THEN") || e[i].Is("ELSE")))
                    {
                        int to = i + 1;
                        for (int d = 0, c = 0; to < e.Count; to++)
                        {
                            if (e[to].IsSymbol("(")) d++;
                            else if (e[to].IsSymbol(")")) d--;
                            else if (d == 0 && e[to].Is("CASE")) c++;
                            else if (d == 0 && e[to].Is("END") && c-- == 0) break;
                            else if (d == 0 && c == 0 && (e[to].Is("WHEN") || e[to].Is("ELSE"))) break;
                        }
                        type = Combine(type, Expression(e.GetRange(i + 1, to - i - 1), scope));
                    }
                }
                return type;
            }
            if (e.Count == 1 && f.Kind == TokenKind.String) return "VARCHAR";
            if (e.Count == 1 && f.Kind == TokenKind.Number)
            {
                if (f.Text.IndexOf('E') >= 0 || f.Text.IndexOf('e') >= 0) return "FLOAT";
                int dot = f.Text.IndexOf('.');
                if (dot >= 0) return "DECIMAL(38," + (f.Text.Length - dot - 1) + ")";
                long l;
                return long.TryParse(f.Text, out l) && l <= int.MaxValue ? "INT" : "DECIMAL(38,0)";
            }
            if (e.Count == 1 && f.Kind == TokenKind.Variable)
            {
                object v = _variable(f.Text);
                if (v is string) return "VARCHAR";
                if (v is bool) return "BIT";
                if (v is DateTime) return "DATETIME";
                if (v is decimal) return "DECIMAL(38," + ((decimal.GetBits((decimal)v)[3] >> 16) & 0xFF) + ")";
                if (v is double || v is float) return "FLOAT";
                if (v is long) return (long)v > int.MaxValue || (long)v < int.MinValue ? "BIGINT" : "INT";
                if (v is int || v is short || v is byte) return "INT";
                return null;
            }
            if (e.Count == 1 && (f.Is("NULL"))) return null;
            if (e.Count == 1 && (f.Is("GETDATE") || f.Is("CURRENT_TIMESTAMP"))) return "DATETIME";
            int open = e.FindIndex(x => x.IsSymbol("("));
            if (open > 0 && e.Take(open).All(x => x.Kind == TokenKind.Word || x.Kind == TokenKind.Name || x.IsSymbol(".")))
            {
                int close = SqlRewriter.Close(e, open);
                if (close + 1 < e.Count && !e[close + 1].Is("OVER")) return null;
                return Function(e[open - 1].Text.ToUpperInvariant(), SqlRewriter.Arguments(e, open + 1, close), scope);
            }
            if (e.All(x => x.Kind == TokenKind.Word || x.Kind == TokenKind.Name || x.IsSymbol("."))) return Reference(e, scope);
            return null;
        }

        private string Function(string name, List<List<SqlToken>> args, List<SqlToken> scope)
        {
            Func<int, string> arg = n =>
            {
                if (n >= args.Count) return null;
                var a = args[n];
                if (a.Count > 0 && (a[0].Is("DISTINCT") || a[0].Is("ALL"))) a = a.GetRange(1, a.Count - 1);
                return Expression(a, scope);
            };
            switch (name)
            {
                case "COUNT": case "DATEDIFF": case "DATEPART": case "YEAR": case "MONTH": case "DAY": case "LEN": case "CHARINDEX":
                case "PATINDEX": case "DATALENGTH": case "RANK": case "DENSE_RANK": case "NTILE": case "ASCII": case "UNICODE": case "SIGN":
                case "OBJECT_ID": case "ISNUMERIC": case "ISDATE":
                    return "INT";
                case "COUNT_BIG": case "ROW_NUMBER": return "BIGINT";
                case "GETDATE": case "GETUTCDATE": case "SYSDATETIME": case "DATEADD": case "EOMONTH": case "DATEFROMPARTS": return "DATETIME";
                case "LEFT": case "RIGHT": case "SUBSTRING": case "REPLACE": case "LTRIM": case "RTRIM": case "TRIM": case "UPPER": case "LOWER":
                case "SPACE": case "REPLICATE": case "STUFF": case "CONCAT": case "STR": case "DATENAME": case "QUOTENAME": case "FORMAT":
                case "CHAR": case "NCHAR": case "REVERSE": case "CONCAT_WS": case "STRING_AGG":
                    return "VARCHAR";
                case "NEWID": return "UNIQUEIDENTIFIER";
                case "SCOPE_IDENTITY": case "IDENT_CURRENT": return "NUMERIC(38,0)";
                case "CAST": case "TRY_CAST":
                {
                    var a = args[0];
                    int at = a.FindLastIndex(x => x.Is("AS"));
                    return at < 0 ? null : string.Join("", a.Skip(at + 1).Select(x => x.Text));
                }
                case "CONVERT": case "TRY_CONVERT": return string.Join("", args[0].Select(x => x.Text));
                case "SUM": case "AVG":
                {
                    string t = arg(0);
                    if (t == null) return null;
                    int rank = Rank(t);
                    if (rank == 60) return "DECIMAL(38," + (name == "AVG" ? Math.Max(6, Scale(t)) : Scale(t)) + ")";
                    return rank >= 20 && rank < 40 ? "INT" : t;
                }
                case "MIN": case "MAX": case "ABS": case "ROUND": case "FLOOR": case "CEILING": case "ISNULL": case "NULLIF":
                    return arg(0) ?? (name == "ISNULL" ? arg(1) : null);
                case "COALESCE": return Enumerable.Range(0, args.Count).Select(arg).Aggregate((string)null, Combine);
                case "IIF": return Combine(arg(1), arg(2));
                case "SQRT": case "POWER": case "EXP": case "LOG": case "LOG10": case "RAND": case "PI": return "FLOAT";
            }
            return null;
        }

        /// <summary>The declared type of a column that scope reads ([alias.]column): from its tables, or from the derived table it comes from.</summary>
        private string Reference(List<SqlToken> reference, List<SqlToken> scope)
        {
            int end, from = TopLevel(scope, SelectList(scope, out end), "FROM");
            if (from >= scope.Count) return null;
            int to = TopLevel(scope, from + 1, "WHERE", "GROUP", "HAVING", "ORDER", "UNION", "EXCEPT", "INTERSECT", "FOR", "OPTION");
            var probe = new List<SqlToken>(_with ?? new List<SqlToken>());
            probe.AddRange(SqlRewriter.Tokenize("SELECT TOP 0"));
            probe.AddRange(reference);
            probe.AddRange(scope.GetRange(from, to - from));
            string type = null;
            try { type = _probe(probe); } catch (Exception) { }
            if (type != null && !type.Equals("BLOB", StringComparison.OrdinalIgnoreCase)) return type;
            // A computed column of a derived table: "(SELECT ...) [AS] alias" among the tables.
            var parts = reference.Where(x => !x.IsSymbol(".")).Select(x => x.Text).ToList();
            string qualifier = parts.Count > 1 ? parts[parts.Count - 2] : null, column = parts[parts.Count - 1];
            for (int i = from + 1; i < to; i++)
            {
                if (!(scope[i].IsSymbol("(") && i + 1 < to && (scope[i + 1].Is("SELECT") || scope[i + 1].Is("WITH")))) continue;
                int close = SqlRewriter.Close(scope, i), at = close + 1;
                if (at < to && scope[at].Is("AS")) at++;
                if (at < to && (qualifier == null || string.Equals(scope[at].Text, qualifier, StringComparison.OrdinalIgnoreCase)))
                {
                    type = Column(scope.GetRange(i + 1, close - i - 1), -1, column);
                    if (type != null) return type;
                }
                i = close;
            }
            // A computed column of a view: the view's query, from the catalogue.
            for (int i = from; i < to; i++)
            {
                if (!(scope[i].Is("FROM") || scope[i].Is("JOIN") || scope[i].IsSymbol(","))) continue;
                var names = new List<string>();
                int j = i + 1;
                while (j < to && (scope[j].Kind == TokenKind.Word || scope[j].Kind == TokenKind.Name))
                {
                    names.Add(scope[j++].Text);
                    if (j < to && scope[j].IsSymbol(".")) j++; else break;
                }
                if (names.Count == 0) continue;
                string view = names.Count > 1 && names[names.Count - 2].Equals("INFORMATION_SCHEMA", StringComparison.OrdinalIgnoreCase)
                    ? "INFORMATION_SCHEMA." + names[names.Count - 1].ToUpperInvariant() : names[names.Count - 1];
                if (j < to && scope[j].Is("AS")) j++;
                string alias = j < to && (scope[j].Kind == TokenKind.Name || (scope[j].Kind == TokenKind.Word
                    && !Regex.IsMatch(scope[j].Text, "^(WITH|ON|JOIN|INNER|LEFT|RIGHT|FULL|CROSS|OUTER)$", RegexOptions.IgnoreCase))) ? scope[j].Text : view;
                if (qualifier != null && !qualifier.Equals(alias, StringComparison.OrdinalIgnoreCase) && !qualifier.Equals(view, StringComparison.OrdinalIgnoreCase)) continue;
                string sql = _view(view);
                var body = sql == null ? new List<SqlToken>() : SqlRewriter.Tokenize(sql);
                int select = body.FindIndex(x => x.Is("SELECT"));
                if (select >= 0 && (type = Column(body.GetRange(select, body.Count - select), -1, column)) != null) return type;
            }
            return null;
        }
    }
}
