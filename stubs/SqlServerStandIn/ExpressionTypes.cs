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

        internal static int SelectList(List<SqlToken> query, out int end)
        {
            int start = 1;
            if (start < query.Count && (query[start].Is("DISTINCT") || query[start].Is("ALL"))) start++;
            if (start < query.Count && query[start].Is("TOP")) start = start + 1 < query.Count && query[start + 1].IsSymbol("(") ? SqlRewriter.Close(query, start + 1) + 1 : start + 2;
            if (start < query.Count && query[start].Is("PERCENT")) start++;
            end = TopLevel(query, start, "FROM", "INTO", "WHERE", "GROUP", "HAVING", "ORDER", "UNION", "EXCEPT", "INTERSECT", "FOR", "OPTION");
            return start;
        }

        /// <summary>The first of the words at the top level of t from start on, or t.Count.</summary>
        internal static int TopLevel(List<SqlToken> tokens, int start, params string[] words)
        {
            for (int i = start, depth = 0; i < tokens.Count; i++)
            {
                if (tokens[i].IsSymbol("(")) depth++;
                else if (tokens[i].IsSymbol(")")) depth--;
                else if (depth == 0 && words.Any(w => tokens[i].Is(w))) return i;
            }
            return tokens.Count;
        }

        /// <summary>The name a select item comes back under: its alias (name = x, x AS name, x name) or the column it is.</summary>
        internal static string Named(List<SqlToken> item, out string alias)
        {
            alias = null;
            int count = item.Count;
            if (count >= 3 && item[1].IsSymbol("=") && item[0].Kind != TokenKind.Variable) alias = item[0].Text;
            else if (count >= 3 && item[count - 2].Is("AS")) alias = item[count - 1].Text;
            else if (count >= 2 && (item[count - 1].Kind == TokenKind.Name || item[count - 1].Kind == TokenKind.String || (item[count - 1].Kind == TokenKind.Word && !item[count - 1].Is("END")))
                     && !item[count - 2].IsSymbol(".") && (item[count - 2].Kind != TokenKind.Symbol || item[count - 2].IsSymbol(")"))
                     && !(item[count - 2].Kind == TokenKind.Word && Regex.IsMatch(item[count - 2].Text, "^(ELSE|THEN|WHEN|AND|OR|NOT|IS|CASE|DISTINCT)$", RegexOptions.IgnoreCase)))
                alias = item[count - 1].Text;
            if (alias != null) return alias;
            return count > 0 && (item[count - 1].Kind == TokenKind.Word || item[count - 1].Kind == TokenKind.Name) ? item[count - 1].Text : null;
        }

        /// <summary>The expression of a select item, without its alias.</summary>
        private static List<SqlToken> Expr(List<SqlToken> item)
        {
            int count = item.Count;
            if (count >= 3 && item[1].IsSymbol("=") && item[0].Kind != TokenKind.Variable) return item.GetRange(2, count - 2);
            if (count >= 3 && item[count - 2].Is("AS")) return item.GetRange(0, count - 2);
            string alias;
            Named(item, out alias);
            return alias != null ? item.GetRange(0, count - 1) : item;
        }

        private static int Rank(string type)
        {
            string upper = type.ToUpperInvariant();
            if (upper.Contains("DATE") || upper.Contains("TIME")) return 90;
            if (upper.Contains("FLOAT") || upper.Contains("DOUBLE")) return 80;
            if (upper.StartsWith("REAL")) return 70;
            if (upper.Contains("DEC") || upper.Contains("NUMERIC")) return 60;
            if (upper.Contains("MONEY")) return 50;
            if (upper.Contains("BIGINT")) return 40;
            if (upper.Contains("TINYINT")) return 30;
            if (upper.Contains("SMALLINT")) return 31;
            if (upper.Contains("INT")) return 32;
            if (upper.Contains("BIT")) return 20;
            return 10;
        }

        private static int Scale(string type)
        {
            var match = Regex.Match(type, @",\s*(\d+)");
            return match.Success ? int.Parse(match.Groups[1].Value) : 0;
        }

        /// <summary>The type of higher precedence; two decimals give a decimal of the larger scale.</summary>
        private static string Combine(string a, string b)
        {
            if (a == null || b == null) return a ?? b;
            if (Rank(a) == 60 && Rank(b) == 60) return "DECIMAL(38," + Math.Max(Scale(a), Scale(b)) + ")";
            return Rank(b) > Rank(a) ? b : a;
        }

        private string Expression(List<SqlToken> expression, List<SqlToken> scope)
        {
            int collate = expression.FindIndex(x => x.Is("COLLATE"));
            if (collate >= 0) expression = expression.GetRange(0, collate);
            while (expression.Count > 0 && (expression[0].IsSymbol("-") || expression[0].IsSymbol("+") || expression[0].IsSymbol("~"))) expression = expression.GetRange(1, expression.Count - 1);
            if (expression.Count == 0) return null;
            // Operands of the binary operators at the top level (a CASE ... END is one operand).
            var operands = new List<List<SqlToken>> { new List<SqlToken>() };
            bool text = false;
            for (int i = 0, depth = 0, cases = 0; i < expression.Count; i++)
            {
                var token = expression[i];
                if (token.IsSymbol("(")) depth++;
                else if (token.IsSymbol(")")) depth--;
                else if (depth == 0 && token.Is("CASE")) cases++;
                else if (depth == 0 && token.Is("END")) cases--;
                var current = operands[operands.Count - 1];
                if (depth == 0 && cases == 0 && token.Kind == TokenKind.Symbol && "+ - * / % || & | ^".Split(' ').Contains(token.Text) && current.Count > 0)
                {
                    if (token.Text == "||") text = true;
                    operands.Add(new List<SqlToken>());
                    continue;
                }
                current.Add(token);
            }
            if (text) return "VARCHAR";
            if (operands.Count > 1) return operands.Select(o => Expression(o, scope)).Aggregate((string)null, Combine);
            var first = expression[0];
            if (first.IsSymbol("(") && SqlRewriter.Close(expression, 0) == expression.Count - 1)
            {
                var inner = expression.GetRange(1, expression.Count - 2);
                if (inner.Count > 0 && inner[0].Is("SELECT"))
                    return inner.Any(x => x.Is("XML")) ? "NVARCHAR" : Column(inner, 0, null);
                return Expression(inner, scope);
            }
            if (first.Is("CASE"))
            {
                string type = null;
                for (int i = 1, depth = 0, cases = 0; i < expression.Count; i++)
                {
                    if (expression[i].IsSymbol("(")) depth++;
                    else if (expression[i].IsSymbol(")")) depth--;
                    else if (depth == 0 && expression[i].Is("CASE")) cases++;
                    else if (depth == 0 && expression[i].Is("END")) cases--;
                    else if (depth == 0 && cases == 0 && (expression[i].Is("THEN") || expression[i].Is("ELSE")))
                    {
                        int to = i + 1;
                        for (int innerDepth = 0, innerCases = 0; to < expression.Count; to++)
                        {
                            if (expression[to].IsSymbol("(")) innerDepth++;
                            else if (expression[to].IsSymbol(")")) innerDepth--;
                            else if (innerDepth == 0 && expression[to].Is("CASE")) innerCases++;
                            else if (innerDepth == 0 && expression[to].Is("END") && innerCases-- == 0) break;
                            else if (innerDepth == 0 && innerCases == 0 && (expression[to].Is("WHEN") || expression[to].Is("ELSE"))) break;
                        }
                        type = Combine(type, Expression(expression.GetRange(i + 1, to - i - 1), scope));
                    }
                }
                return type;
            }
            if (expression.Count == 1 && first.Kind == TokenKind.String) return "VARCHAR";
            if (expression.Count == 1 && first.Kind == TokenKind.Number)
            {
                if (first.Text.IndexOf('E') >= 0 || first.Text.IndexOf('e') >= 0) return "FLOAT";
                int dot = first.Text.IndexOf('.');
                if (dot >= 0) return "DECIMAL(38," + (first.Text.Length - dot - 1) + ")";
                long number;
                return long.TryParse(first.Text, out number) && number <= int.MaxValue ? "INT" : "DECIMAL(38,0)";
            }
            if (expression.Count == 1 && first.Kind == TokenKind.Variable)
            {
                object value = _variable(first.Text);
                if (value is string) return "VARCHAR";
                if (value is bool) return "BIT";
                if (value is DateTime) return "DATETIME";
                if (value is decimal) return "DECIMAL(38," + ((decimal.GetBits((decimal)value)[3] >> 16) & 0xFF) + ")";
                if (value is double || value is float) return "FLOAT";
                if (value is long) return (long)value > int.MaxValue || (long)value < int.MinValue ? "BIGINT" : "INT";
                if (value is int || value is short || value is byte) return "INT";
                return null;
            }
            if (expression.Count == 1 && (first.Is("NULL"))) return null;
            if (expression.Count == 1 && (first.Is("GETDATE") || first.Is("CURRENT_TIMESTAMP"))) return "DATETIME";
            int open = expression.FindIndex(x => x.IsSymbol("("));
            if (open > 0 && expression.Take(open).All(x => x.Kind == TokenKind.Word || x.Kind == TokenKind.Name || x.IsSymbol(".")))
            {
                int close = SqlRewriter.Close(expression, open);
                if (close + 1 < expression.Count && !expression[close + 1].Is("OVER")) return null;
                return Function(expression[open - 1].Text.ToUpperInvariant(), SqlRewriter.Arguments(expression, open + 1, close), scope);
            }
            if (expression.All(x => x.Kind == TokenKind.Word || x.Kind == TokenKind.Name || x.IsSymbol("."))) return Reference(expression, scope);
            return null;
        }

        private string Function(string name, List<List<SqlToken>> args, List<SqlToken> scope)
        {
            Func<int, string> arg = n =>
            {
                if (n >= args.Count) return null;
                var argument = args[n];
                if (argument.Count > 0 && (argument[0].Is("DISTINCT") || argument[0].Is("ALL"))) argument = argument.GetRange(1, argument.Count - 1);
                return Expression(argument, scope);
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
                    var argument = args[0];
                    int at = argument.FindLastIndex(x => x.Is("AS"));
                    return at < 0 ? null : string.Join("", argument.Skip(at + 1).Select(x => x.Text));
                }
                case "CONVERT": case "TRY_CONVERT": return string.Join("", args[0].Select(x => x.Text));
                case "SUM": case "AVG":
                {
                    string type = arg(0);
                    if (type == null) return null;
                    int rank = Rank(type);
                    if (rank == 60) return "DECIMAL(38," + (name == "AVG" ? Math.Max(6, Scale(type)) : Scale(type)) + ")";
                    return rank >= 20 && rank < 40 ? "INT" : type;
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
