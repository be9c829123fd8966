// Stands in for Microsoft SQL Server's T-SQL parser, as far as the statements the product sends need:
// it splits a batch into statements and rewrites each into SQLite's dialect (bracketed names, N'' strings,
// TOP, ISNULL, GETDATE, CONVERT/CAST, + joining text, table hints, SCOPE_IDENTITY/@@IDENTITY, CREATE TABLE types).
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace SqlServerStandIn
{
    internal enum TokenKind { Word, Name, String, Number, Variable, SystemVariable, Symbol }

    internal sealed class SqlToken
    {
        public TokenKind Kind;
        public string Text;
        public SqlToken(TokenKind kind, string text) { Kind = kind; Text = text; }
        public bool Is(string word) { return Kind == TokenKind.Word && string.Equals(Text, word, StringComparison.OrdinalIgnoreCase); }
        public bool IsSymbol(string s) { return Kind == TokenKind.Symbol && Text == s; }
        public override string ToString() { return Text; }
    }

    internal static class SqlRewriter
    {
        private static readonly HashSet<string> Hints = new HashSet<string>(StringComparer.OrdinalIgnoreCase)
        {
            "NOLOCK", "ROWLOCK", "UPDLOCK", "HOLDLOCK", "READPAST", "TABLOCK", "TABLOCKX", "PAGLOCK", "NOWAIT",
            "READUNCOMMITTED", "READCOMMITTED", "REPEATABLEREAD", "SERIALIZABLE", "XLOCK", "NOEXPAND", "FORCESEEK"
        };

        private static readonly HashSet<string> StatementStarts = new HashSet<string>(StringComparer.OrdinalIgnoreCase)
        {
            "SELECT", "INSERT", "UPDATE", "DELETE", "DECLARE", "SET", "BEGIN", "COMMIT", "ROLLBACK", "CREATE",
            "DROP", "ALTER", "EXEC", "EXECUTE", "PRINT", "END", "USE", "TRUNCATE", "SAVE", "IF", "ELSE"
        };

        private static readonly Dictionary<string, string> Functions = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase)
        {
            { "ISNULL", "IFNULL" }, { "SUBSTRING", "SUBSTR" }, { "LEFT", "TSQL_LEFT" }, { "RIGHT", "TSQL_RIGHT" },
            { "LEN", "TSQL_LEN" }, { "SCOPE_IDENTITY", "last_insert_rowid" }, { "GETDATE", "GETDATE" },
            { "SYSDATETIME", "GETDATE" }, { "GETUTCDATE", "GETUTCDATE" }
        };

        public static List<SqlToken> Tokenize(string sql)
        {
            var tokens = new List<SqlToken>();
            int i = 0, n = sql.Length;
            while (i < n)
            {
                char c = sql[i];
                if (char.IsWhiteSpace(c)) { i++; continue; }
                if (c == '-' && i + 1 < n && sql[i + 1] == '-') { while (i < n && sql[i] != '\n') i++; continue; }
                if (c == '/' && i + 1 < n && sql[i + 1] == '*')
                {
                    int end = sql.IndexOf("*/", i + 2, StringComparison.Ordinal);
                    i = end < 0 ? n : end + 2;
                    continue;
                }
                if ((c == 'N' || c == 'n') && i + 1 < n && sql[i + 1] == '\'') { i++; c = '\''; }
                if (c == '\'')
                {
                    var sb = new StringBuilder();
                    i++;
                    while (i < n)
                    {
                        if (sql[i] == '\'') { if (i + 1 < n && sql[i + 1] == '\'') { sb.Append('\''); i += 2; continue; } i++; break; }
                        sb.Append(sql[i++]);
                    }
                    tokens.Add(new SqlToken(TokenKind.String, sb.ToString()));
                    continue;
                }
                if (c == '[' || c == '"')
                {
                    char close = c == '[' ? ']' : '"';
                    int end = sql.IndexOf(close, i + 1);
                    if (end < 0) end = n;
                    tokens.Add(new SqlToken(TokenKind.Name, sql.Substring(i + 1, Math.Max(0, end - i - 1))));
                    i = end + 1;
                    continue;
                }
                if (c == '@' || char.IsLetter(c) || c == '_' || c == '#')
                {
                    int start = i;
                    i++;
                    while (i < n && (char.IsLetterOrDigit(sql[i]) || sql[i] == '_' || sql[i] == '@' || sql[i] == '#' || sql[i] == '$')) i++;
                    string text = sql.Substring(start, i - start);
                    var kind = text.StartsWith("@@") ? TokenKind.SystemVariable : text.StartsWith("@") ? TokenKind.Variable : TokenKind.Word;
                    tokens.Add(new SqlToken(kind, text));
                    continue;
                }
                if (char.IsDigit(c) || (c == '.' && i + 1 < n && char.IsDigit(sql[i + 1])))
                {
                    int start = i;
                    while (i < n && (char.IsDigit(sql[i]) || sql[i] == '.')) i++;
                    if (i < n && (sql[i] == 'e' || sql[i] == 'E')) { i++; if (i < n && (sql[i] == '+' || sql[i] == '-')) i++; while (i < n && char.IsDigit(sql[i])) i++; }
                    tokens.Add(new SqlToken(TokenKind.Number, sql.Substring(start, i - start)));
                    continue;
                }
                string two = i + 1 < n ? sql.Substring(i, 2) : null;
                if (two == "<>" || two == "!=" || two == "<=" || two == ">=" || two == "||" || two == "+=" || two == "-=")
                {
                    tokens.Add(new SqlToken(TokenKind.Symbol, two)); i += 2; continue;
                }
                // SQL Server reads '< =', '> =' and '! =' (spaces between) as one operator.
                SqlToken last = tokens.Count > 0 ? tokens[tokens.Count - 1] : null;
                if (c == '=' && last != null && (last.IsSymbol("<") || last.IsSymbol(">") || last.IsSymbol("!")))
                {
                    tokens[tokens.Count - 1] = new SqlToken(TokenKind.Symbol, last.Text + "="); i++; continue;
                }
                tokens.Add(new SqlToken(TokenKind.Symbol, c.ToString()));
                i++;
            }
            return tokens;
        }

        /// <summary>Splits a batch into statements: at ';' and at a statement keyword at the top level.</summary>
        public static List<List<SqlToken>> Split(List<SqlToken> tokens)
        {
            var result = new List<List<SqlToken>>();
            var current = new List<SqlToken>();
            int depth = 0;
            bool selectSeen = false, setSeen = false;
            int cases = 0;
            for (int i = 0; i < tokens.Count; i++)
            {
                var t = tokens[i];
                if (t.IsSymbol("(")) depth++;
                if (t.IsSymbol(")")) depth--;
                if (depth == 0 && t.Is("CASE")) cases++;
                if (depth == 0 && cases > 0 && (t.Is("END") || t.Is("ELSE")))
                {
                    // END and ELSE of a CASE expression, not of a block.
                    if (t.Is("END")) cases--;
                    current.Add(t);
                    continue;
                }
                if (depth == 0 && t.IsSymbol(";"))
                {
                    if (current.Count > 0) result.Add(current);
                    current = new List<SqlToken>(); selectSeen = setSeen = false; cases = 0;
                    continue;
                }
                if (depth == 0 && t.Kind == TokenKind.Word && StatementStarts.Contains(t.Text) && current.Count > 0 && !Continues(current, t, selectSeen, setSeen))
                {
                    result.Add(current);
                    current = new List<SqlToken>(); selectSeen = setSeen = false;
                }
                if (depth == 0 && t.Is("SELECT")) selectSeen = true;
                if (depth == 0 && t.Is("SET")) setSeen = true;
                current.Add(t);
            }
            if (current.Count > 0) result.Add(current);
            return result;
        }

        private static bool Continues(List<SqlToken> current, SqlToken t, bool selectSeen, bool setSeen)
        {
            var first = current[0];
            var previous = current[current.Count - 1];
            if (first.Is("BEGIN") || first.Is("COMMIT") || first.Is("ROLLBACK") || first.Is("SAVE"))
                return current.Count == 1 && (t.Is("TRAN") || t.Is("TRANSACTION") || t.Is("WORK"));
            if (t.Is("SELECT"))
            {
                if (previous.Is("UNION") || previous.Is("ALL") || previous.Is("EXCEPT") || previous.Is("INTERSECT")) return true;
                if (first.Is("INSERT") && !selectSeen && !current.Any(x => x.Is("VALUES"))) return true;
                if (first.Is("CREATE") || first.Is("ALTER")) return true;
                // WITH name AS (...) [, ...] SELECT: the common table expressions' statement.
                if (first.Is("WITH") && !selectSeen && (current.Any(x => x.Is("INSERT")) || previous.IsSymbol(")") && !current.Any(x => x.Is("UPDATE") || x.Is("DELETE")))) return true;
                return false;
            }
            if (t.Is("SET")) return (first.Is("UPDATE") || first.Is("WITH") && current.Any(x => x.Is("UPDATE"))) && !setSeen;
            if (t.Is("IF")) return previous.Is("TABLE") || previous.Is("VIEW") || previous.Is("INDEX");
            if (t.Is("DELETE") || t.Is("UPDATE") || t.Is("INSERT"))
                return first.Is("CREATE") && !current.Any(x => x.Is("TABLE")) || first.Is("WITH") && !selectSeen && previous.IsSymbol(")");
            return false;
        }

        /// <summary>Rewrites one T-SQL statement into SQLite's dialect.</summary>
        public static string Rewrite(List<SqlToken> input, Func<string, object> variable, bool dayFirst, Func<List<SqlToken>, List<string>> columns = null)
        {
            var tokens = Normalize(TableFunctions.Expand(Pivot(input, columns)));
            for (int i = 0; i < tokens.Count; i++)
            {
                // A date written as text ('12/31/2024', after SET DATEFORMAT dmy '31/12/2024') is kept as this stand-in stores dates.
                var m = tokens[i].Kind == TokenKind.String ? System.Text.RegularExpressions.Regex.Match(tokens[i].Text, @"^(\d{1,2})/(\d{1,2})/(\d{4})(?: (\d{1,2}):(\d\d)(?::(\d\d))?)?$") : null;
                if (m != null && !m.Success)
                {
                    // An ISO date ('2024-12-31', '2024-12-31 08:30:00', or year first with slashes, '2024/12/31', as SQL Server also reads it) is kept in the same stored form, so it compares with dates given as parameters.
                    var iso = System.Text.RegularExpressions.Regex.Match(tokens[i].Text, @"^(\d{4})[-/](\d{2})[-/](\d{2})(?:[ T](\d{1,2}):(\d\d)(?::(\d\d)(?:\.(\d{1,3}))?)?)?$");
                    DateTime d;
                    if (iso.Success && DateTime.TryParseExact(iso.Groups[1].Value + iso.Groups[2].Value + iso.Groups[3].Value, "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, out d))
                    {
                        if (iso.Groups[4].Success) d = d.AddHours(int.Parse(iso.Groups[4].Value)).AddMinutes(int.Parse(iso.Groups[5].Value)).AddSeconds(iso.Groups[6].Success ? int.Parse(iso.Groups[6].Value) : 0)
                            .AddMilliseconds(iso.Groups[7].Success ? int.Parse(iso.Groups[7].Value.PadRight(3, '0')) : 0);
                        tokens[i] = new SqlToken(TokenKind.String, SqlValues.FormatDate(d));
                    }
                    continue;
                }
                if (m == null) continue;
                // The value of a CONVERT with a style is read by that style (103: day first) when converted.
                if (i > 3 && tokens[i - 4].Is("TSQL_CONVERT") && tokens[i - 1].IsSymbol(",") && i + 2 < tokens.Count && tokens[i + 1].IsSymbol(",") && !tokens[i + 2].Is("NULL")) continue;
                int a = int.Parse(m.Groups[1].Value), b = int.Parse(m.Groups[2].Value), y = int.Parse(m.Groups[3].Value);
                int month = dayFirst ? b : a, day = dayFirst ? a : b;
                if (month < 1 || month > 12 || day < 1 || day > DateTime.DaysInMonth(y, month)) continue;
                var t = new DateTime(y, month, day);
                if (m.Groups[4].Success) t = t.AddHours(int.Parse(m.Groups[4].Value)).AddMinutes(int.Parse(m.Groups[5].Value)).AddSeconds(m.Groups[6].Success ? int.Parse(m.Groups[6].Value) : 0);
                tokens[i] = new SqlToken(TokenKind.String, SqlValues.FormatDate(t));
            }
            if (tokens.Count > 2 && tokens[0].Is("CREATE") && tokens[1].Is("TABLE")) tokens = CreateTable(tokens);
            // A #table is the session's own; a ##table (global) is seen by every session, so it stands in the database.
            if (tokens.Count > 3 && tokens[0].Is("CREATE") && tokens[1].Is("TABLE") && tokens[2].Text.StartsWith("#") && !tokens[2].Text.StartsWith("##"))
                tokens.Insert(1, new SqlToken(TokenKind.Word, "TEMP"));
            for (int i = 0; i < tokens.Count; i++)
                if (tokens[i].Kind == TokenKind.Word && tokens[i].Text.StartsWith("#")) tokens[i] = new SqlToken(TokenKind.Name, tokens[i].Text);
            if (tokens.Count > 4 && tokens[0].Is("CREATE") && tokens[1].Is("VIEW"))
            {
                // CREATE VIEW v AS ( SELECT ... ): SQLite takes the query without the parentheses.
                int asAt = tokens.FindIndex(x => x.Is("AS"));
                if (asAt > 0 && asAt + 1 < tokens.Count && tokens[asAt + 1].IsSymbol("(") && Close(tokens, asAt + 1) == tokens.Count - 1)
                {
                    tokens.RemoveAt(tokens.Count - 1);
                    tokens.RemoveAt(asAt + 1);
                }
            }
            tokens = AfterWith(tokens, DeleteJoin);
            tokens = AfterWith(tokens, UpdateJoin);
            tokens = Apply(tokens, columns);
            tokens = NestedJoins(tokens);
            tokens = EqualsAliases(tokens);
            tokens = ForXml(tokens);
            tokens = Top(CompoundMembers(tokens));
            tokens = AfterWith(tokens, Output);
            tokens = OffsetFetch(tokens);
            MarkConcatenation(tokens, variable);
            tokens = QuotedNumbers(tokens);
            var sb = new StringBuilder();
            SqlToken prev = null;
            foreach (var t in tokens)
            {
                bool glue = prev != null && (prev.IsSymbol(".") || t.IsSymbol(".") || t.IsSymbol(",") || t.IsSymbol(")") || prev.IsSymbol("(") || (t.IsSymbol("(") && prev.Kind == TokenKind.Word));
                if (sb.Length > 0 && !glue) sb.Append(' ');
                switch (t.Kind)
                {
                    case TokenKind.String: sb.Append('\'').Append(t.Text.Replace("'", "''")).Append('\''); break;
                    case TokenKind.Name: sb.Append('"').Append(t.Text.Replace("\"", "\"\"")).Append('"'); break;
                    default: sb.Append(t.Text); break;
                }
                prev = t;
            }
            return sb.ToString();
        }

        private static readonly HashSet<string> AfterTable = new HashSet<string>(StringComparer.OrdinalIgnoreCase)
        {
            "ON", "JOIN", "INNER", "LEFT", "RIGHT", "FULL", "CROSS", "OUTER", "APPLY", "WHERE", "GROUP", "ORDER", "HAVING", "UNION",
            "EXCEPT", "INTERSECT", "WITH", "OPTION", "FOR", "SET", "PIVOT", "UNPIVOT"
        };

        /// <summary>An unqualified column of a join's ON that a table joined after it repeats: SQL Server reads it in the tables
        /// joined up to that ON, SQLite in all of them (ambiguous). Each such column is qualified with the one table up to its ON
        /// that has it (columnsOf: a table's columns; queryColumns: a derived table's, from its query); null when none is.</summary>
        internal static List<SqlToken> OnScope(List<SqlToken> input, string column, Func<string, ICollection<string>> columnsOf,
            Func<List<SqlToken>, ICollection<string>> queryColumns = null)
        {
            var t = new List<SqlToken>(input);
            var tables = new Dictionary<int, List<string[]>>(); // per depth, the tables of its FROM so far: { table (null: a subquery), alias }
            var derived = new Dictionary<string[], List<SqlToken>>(); // a subquery's query
            var from = new HashSet<int>();
            int depth = 0, on = -1, sub = -1;
            bool changed = false;
            for (int i = 0; i < t.Count; i++)
            {
                var k = t[i];
                if (k.IsSymbol("(")) { depth++; continue; }
                if (k.IsSymbol(")")) { if (on == depth) on = -1; if (sub == depth) sub = -1; depth--; continue; }
                if (k.Is("SELECT")) { tables[depth] = new List<string[]>(); from.Remove(depth); if (on >= 0 && depth > on && sub < 0) sub = depth; continue; }
                if (k.Is("WHERE") || k.Is("GROUP") || k.Is("ORDER") || k.Is("HAVING") || k.Is("UNION") || k.Is("EXCEPT") || k.Is("INTERSECT")) { from.Remove(depth); if (on == depth) on = -1; continue; }
                if (k.Is("FROM") || k.Is("JOIN") || k.Is("APPLY") || (k.IsSymbol(",") && from.Contains(depth) && (on < 0 || on == depth)))
                {
                    if (k.Is("FROM")) from.Add(depth);
                    if (on == depth) on = -1;
                    if (!tables.ContainsKey(depth) || i + 1 >= t.Count) continue;
                    int j = i + 1;
                    string table = null;
                    List<SqlToken> query = null;
                    if (t[j].IsSymbol("(")) { int open = j; j = Close(t, j); query = t.GetRange(open + 1, j - open - 1); }
                    else if (t[j].Kind == TokenKind.Word || t[j].Kind == TokenKind.Name)
                    {
                        while (j + 2 < t.Count && t[j + 1].IsSymbol(".")) j += 2;
                        table = t[j].Text;
                    }
                    else continue;
                    string alias = table;
                    if (j + 2 < t.Count && t[j + 1].Is("AS")) alias = t[j + 2].Text;
                    else if (j + 1 < t.Count && (t[j + 1].Kind == TokenKind.Name || t[j + 1].Kind == TokenKind.Word && !AfterTable.Contains(t[j + 1].Text))) alias = t[j + 1].Text;
                    tables[depth].Add(new[] { table, alias });
                    if (query != null && query.Count > 0 && query[0].Is("SELECT")) derived[tables[depth][tables[depth].Count - 1]] = query;
                    continue;
                }
                if (k.Is("ON") && tables.ContainsKey(depth)) { on = depth; continue; }
                if (on < 0 || depth < on || sub >= 0 || !k.Text.Equals(column, StringComparison.OrdinalIgnoreCase) || (k.Kind != TokenKind.Word && k.Kind != TokenKind.Name)) continue;
                if ((i > 0 && t[i - 1].IsSymbol(".")) || (i + 1 < t.Count && (t[i + 1].IsSymbol(".") || t[i + 1].IsSymbol("(")))) continue;
                var having = tables[on].Where(x => x[0] != null ? columnsOf(x[0]).Contains(column)
                    : queryColumns != null && derived.ContainsKey(x) && queryColumns(derived[x]).Contains(column, StringComparer.OrdinalIgnoreCase)).ToList();
                if (having.Count != 1) continue;
                t.InsertRange(i, new[] { new SqlToken(TokenKind.Name, having[0][1]), Sym(".") });
                i += 2;
                changed = true;
            }
            return changed ? t : null;
        }

        /// <summary>source PIVOT (AGG(column) FOR x IN ([a], [b], ...)) [AS] p (T-SQL's turning of rows into columns, which SQLite
        /// lacks): a subquery that groups the source's rows by its other columns (columns names the source's), each value a column
        /// AGG(CASE WHEN x = a THEN column END) AS [a], after them.</summary>
        private static List<SqlToken> Pivot(List<SqlToken> t, Func<List<SqlToken>, List<string>> columns)
        {
            for (int i = 1; columns != null && i + 1 < t.Count; i++)
            {
                if (!t[i].Is("PIVOT") || !t[i + 1].IsSymbol("(")) continue;
                int from = i - 1;
                for (int depth = 0; from > 0 && !(depth == 0 && (t[from].Is("FROM") || t[from].Is("JOIN") || t[from].IsSymbol(","))); from--)
                {
                    if (t[from].IsSymbol(")")) depth++;
                    else if (t[from].IsSymbol("(")) depth--;
                }
                int close = Close(t, i + 1), aggregate = i + 2, value = Close(t, i + 3), forAt = value + 1;
                int inAt = t.FindIndex(forAt, x => x.Is("IN"));
                var source = t.GetRange(from + 1, i - from - 1);
                var pivoted = new HashSet<string>(new[] { t[value - 1].Text, t[inAt - 1].Text }, StringComparer.OrdinalIgnoreCase);
                // A source that reads the statement's common table expressions is named with them before it.
                var all = columns(t.GetRange(0, WithBody(t)).Concat(Tokenize("SELECT * FROM")).Concat(source).ToList());
                if (all.Count == 0) continue;
                var others = all.Where(c => !pivoted.Contains(c)).ToList();
                var q = Tokenize("( SELECT");
                foreach (var c in others) q.AddRange(new[] { new SqlToken(TokenKind.Name, c), Sym(",") });
                foreach (var item in Arguments(t, inAt + 2, Close(t, inAt + 1)))
                {
                    double number;
                    bool numeric = double.TryParse(item[0].Text, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, out number);
                    q.AddRange(new[] { t[aggregate], Sym("("), new SqlToken(TokenKind.Word, "CASE"), new SqlToken(TokenKind.Word, "WHEN") });
                    q.AddRange(t.GetRange(forAt + 1, inAt - forAt - 1));
                    q.AddRange(new[] { Sym("="), new SqlToken(numeric ? TokenKind.Number : TokenKind.String, item[0].Text), new SqlToken(TokenKind.Word, "THEN") });
                    q.AddRange(t.GetRange(aggregate + 2, value - aggregate - 2));
                    q.AddRange(new[] { new SqlToken(TokenKind.Word, "END"), Sym(")"), new SqlToken(TokenKind.Word, "AS"), new SqlToken(TokenKind.Name, item[0].Text), Sym(",") });
                }
                q[q.Count - 1] = new SqlToken(TokenKind.Word, "FROM");
                q.AddRange(source);
                if (others.Count > 0) q.AddRange(Tokenize("GROUP BY " + string.Join(", ", others.Select(c => "[" + c + "]"))));
                q.Add(Sym(")"));
                t = t.GetRange(0, from + 1).Concat(q).Concat(t.GetRange(close + 1, t.Count - close - 1)).ToList();
            }
            return t;
        }

        /// <summary>A pass that reads the statement from its first word, run on the statement after its common table expressions
        /// (WITH name AS (...), ... DELETE/UPDATE/INSERT/SELECT), which stay before it.</summary>
        private static List<SqlToken> AfterWith(List<SqlToken> t, Func<List<SqlToken>, List<SqlToken>> pass)
        {
            int at = WithBody(t);
            if (at == 0) return pass(t);
            if (at == t.Count) return t;
            return t.GetRange(0, at).Concat(pass(t.GetRange(at, t.Count - at))).ToList();
        }

        /// <summary>Where the statement after a WITH's common table expressions starts (its first SELECT, INSERT, UPDATE or DELETE
        /// outside them): 0 for a statement with no WITH, the token count when none follows.</summary>
        private static int WithBody(List<SqlToken> t)
        {
            if (t.Count == 0 || !t[0].Is("WITH")) return 0;
            int depth = 0, at = 1;
            for (; at < t.Count; at++)
            {
                if (t[at].IsSymbol("(")) depth++;
                else if (t[at].IsSymbol(")")) depth--;
                else if (depth == 0 && (t[at].Is("SELECT") || t[at].Is("INSERT") || t[at].Is("UPDATE") || t[at].Is("DELETE"))) break;
            }
            return at;
        }

        internal static int Close(List<SqlToken> tokens, int open)
        {
            int depth = 0;
            for (int i = open; i < tokens.Count; i++)
            {
                if (tokens[i].IsSymbol("(")) depth++;
                else if (tokens[i].IsSymbol(")") && --depth == 0) return i;
            }
            return tokens.Count - 1;
        }

        private static List<SqlToken> Normalize(List<SqlToken> t)
        {
            var r = new List<SqlToken>();
            for (int i = 0; i < t.Count; i++)
            {
                var k = t[i];
                bool call = i + 1 < t.Count && t[i + 1].IsSymbol("(");
                // Table hints: WITH (NOLOCK, ...) and a bare (NOLOCK).
                if ((k.Is("WITH") && call && i + 2 < t.Count && t[i + 2].Kind == TokenKind.Word && Hints.Contains(t[i + 2].Text))
                    || (k.IsSymbol("(") && i + 1 < t.Count && t[i + 1].Kind == TokenKind.Word && Hints.Contains(t[i + 1].Text) && r.Count > 0 && (r[r.Count - 1].Kind == TokenKind.Name || r[r.Count - 1].Kind == TokenKind.Word)))
                {
                    i = Close(t, k.IsSymbol("(") ? i : i + 1);
                    continue;
                }
                // Schema names: dbo.Table, Base.dbo.Table, Base..Table; INFORMATION_SCHEMA.X is the view "INFORMATION_SCHEMA.X" each session has.
                if ((k.Kind == TokenKind.Word || k.Kind == TokenKind.Name) && i + 2 < t.Count && t[i + 1].IsSymbol("."))
                {
                    if (k.Text.Equals("dbo", StringComparison.OrdinalIgnoreCase)) { i++; continue; }
                    if (k.Text.Equals("INFORMATION_SCHEMA", StringComparison.OrdinalIgnoreCase)) { r.Add(new SqlToken(TokenKind.Name, "INFORMATION_SCHEMA." + t[i + 2].Text.ToUpperInvariant())); i += 2; continue; }
                    if (i + 3 < t.Count && t[i + 2].Text.Equals("INFORMATION_SCHEMA", StringComparison.OrdinalIgnoreCase) && t[i + 3].IsSymbol(".")) { i++; continue; }
                    if (t[i + 2].IsSymbol(".") || (i + 4 < t.Count && t[i + 3].IsSymbol(".") && t[i + 2].Text.Equals("dbo", StringComparison.OrdinalIgnoreCase)))
                    {
                        i += t[i + 2].IsSymbol(".") ? 2 : 3;
                        continue;
                    }
                }
                if (k.Kind == TokenKind.SystemVariable)
                {
                    string v = k.Text.ToUpperInvariant();
                    if (v == "@@IDENTITY") { r.Add(new SqlToken(TokenKind.Word, "last_insert_rowid")); r.Add(Sym("(")); r.Add(Sym(")")); }
                    else if (v == "@@ROWCOUNT") { r.Add(new SqlToken(TokenKind.Word, "changes")); r.Add(Sym("(")); r.Add(Sym(")")); }
                    else if (v == "@@ERROR") r.Add(new SqlToken(TokenKind.Number, "0"));
                    else if (v == "@@SPID") r.Add(new SqlToken(TokenKind.Number, "51"));
                    else if (v == "@@VERSION") r.Add(new SqlToken(TokenKind.String, "Microsoft SQL Server 2017 (stand-in on SQLite)"));
                    else r.Add(k);
                    continue;
                }
                if (k.Kind == TokenKind.Word && call)
                {
                    string mapped;
                    if (Functions.TryGetValue(k.Text, out mapped)) { r.Add(new SqlToken(TokenKind.Word, mapped)); continue; }
                    if (k.Is("CONVERT") || k.Is("TRY_CONVERT") || k.Is("CAST") || k.Is("TRY_CAST"))
                    {
                        int close = Close(t, i + 1);
                        var args = Arguments(t, i + 2, close);
                        List<SqlToken> type, value, style = null;
                        if (k.Is("CAST") || k.Is("TRY_CAST"))
                        {
                            int asAt = LastTopLevel(t, i + 2, close, "AS");
                            value = t.GetRange(i + 2, asAt - i - 2);
                            type = t.GetRange(asAt + 1, close - asAt - 1);
                        }
                        else
                        {
                            type = args[0];
                            value = args.Count > 1 ? args[1] : new List<SqlToken>();
                            if (args.Count > 2) style = args[2];
                        }
                        r.Add(new SqlToken(TokenKind.Word, "TSQL_CONVERT")); r.Add(Sym("("));
                        r.Add(new SqlToken(TokenKind.String, string.Join("", type.Select(x => x.Text)).ToUpperInvariant())); r.Add(Sym(","));
                        r.AddRange(Normalize(value)); r.Add(Sym(","));
                        if (style != null) r.AddRange(Normalize(style)); else r.Add(new SqlToken(TokenKind.Word, "NULL"));
                        r.Add(Sym(")"));
                        i = close;
                        continue;
                    }
                    if (k.Is("DATEADD") || k.Is("DATEDIFF") || k.Is("DATEPART") || k.Is("DATENAME"))
                    {
                        r.Add(new SqlToken(TokenKind.Word, "TSQL_" + k.Text.ToUpperInvariant())); r.Add(Sym("("));
                        r.Add(new SqlToken(TokenKind.String, t[i + 2].Text.ToUpperInvariant()));
                        i += 2;
                        continue;
                    }
                }
                // Query hints: OPTION (MAXRECURSION 0, RECOMPILE, ...) at the end of a query.
                if (k.Is("OPTION") && call) { i = Close(t, i + 1); continue; }
                if (k.Is("GETDATE") || k.Is("CURRENT_TIMESTAMP")) { r.Add(new SqlToken(TokenKind.Word, "GETDATE")); r.Add(Sym("(")); r.Add(Sym(")")); continue; }
                if (k.Is("COLLATE") && i + 1 < t.Count) { r.Add(k); r.Add(new SqlToken(TokenKind.Word, "NOCASE")); i++; continue; }
                if (k.IsSymbol("(") && i + 2 < t.Count && t[i + 1].Is("MAX") && t[i + 2].IsSymbol(")")) { i += 2; continue; }
                r.Add(k);
            }
            return r;
        }

        private static SqlToken Sym(string s) { return new SqlToken(TokenKind.Symbol, s); }

        internal static List<List<SqlToken>> Arguments(List<SqlToken> t, int from, int to)
        {
            var args = new List<List<SqlToken>>();
            var cur = new List<SqlToken>();
            int depth = 0;
            for (int i = from; i < to; i++)
            {
                if (t[i].IsSymbol("(")) depth++;
                if (t[i].IsSymbol(")")) depth--;
                if (depth == 0 && t[i].IsSymbol(",")) { args.Add(cur); cur = new List<SqlToken>(); continue; }
                cur.Add(t[i]);
            }
            args.Add(cur);
            return args;
        }

        private static int LastTopLevel(List<SqlToken> t, int from, int to, string word)
        {
            int depth = 0, found = to;
            for (int i = from; i < to; i++)
            {
                if (t[i].IsSymbol("(")) depth++;
                if (t[i].IsSymbol(")")) depth--;
                if (depth == 0 && t[i].Is(word)) found = i;
            }
            return found;
        }

        /// <summary>DELETE [FROM] target FROM joined tables [WHERE ...] (T-SQL's delete through a join, which SQLite lacks):
        /// the rows of the target table that the join selects, by their rowid.</summary>
        private static List<SqlToken> DeleteJoin(List<SqlToken> t)
        {
            if (t.Count < 4 || !t[0].Is("DELETE")) return t;
            int i = t[1].Is("FROM") ? 2 : 1;
            while (i + 2 < t.Count && t[i + 1].IsSymbol(".")) i += 2; // dbo.Table
            if (i + 1 >= t.Count || !t[i + 1].Is("FROM")) return t;
            var target = t[i];
            var rest = t.GetRange(i + 2, t.Count - i - 2);
            // The target may be an alias that the joined tables give: "DELETE t FROM Tabela AS t JOIN ...".
            bool named;
            SqlToken exposed;
            var table = JoinedTable(rest, target, out named, out exposed);
            var r = new List<SqlToken> { t[0], new SqlToken(TokenKind.Word, "FROM"), table, new SqlToken(TokenKind.Word, "WHERE"), new SqlToken(TokenKind.Word, "rowid"),
                new SqlToken(TokenKind.Word, "IN"), Sym("("), new SqlToken(TokenKind.Word, "SELECT"), exposed, Sym("."), new SqlToken(TokenKind.Word, "rowid"), new SqlToken(TokenKind.Word, "FROM") };
            r.AddRange(rest);
            r.Add(Sym(")"));
            return r;
        }

        /// <summary>Words that may follow a table of a FROM where it has no alias.</summary>
        private static readonly HashSet<string> AliasStop = new HashSet<string> { "ON", "WHERE", "JOIN", "INNER", "LEFT", "RIGHT", "FULL", "OUTER", "CROSS", "WITH", "GROUP", "ORDER", "HAVING", "UNION", "OPTION" };

        /// <summary>The table that the target of a DELETE/UPDATE through a join names: the target itself, or the table it is the alias of
        /// among the joined tables (rest); named tells whether the joined tables name the target at all, and exposed is the name they give
        /// its rows: the target, or the alias the joined tables give the target's table when the target is the table's own name
        /// ("UPDATE Tabela SET ... FROM Tabela AS t ...", which T-SQL allows when the table is joined once).</summary>
        private static SqlToken JoinedTable(List<SqlToken> rest, SqlToken target, out bool named, out SqlToken exposed)
        {
            var table = target;
            named = false;
            exposed = target;
            for (int k = 0, depth = 0; k < rest.Count; k++)
            {
                if (rest[k].IsSymbol("(")) depth++;
                else if (rest[k].IsSymbol(")")) depth--;
                if (depth != 0 || !string.Equals(rest[k].Text, target.Text, StringComparison.OrdinalIgnoreCase) || (k + 1 < rest.Count && rest[k + 1].IsSymbol("."))) continue;
                int before = k > 0 && rest[k - 1].Is("AS") ? k - 2 : k - 1;
                bool tableStarts = before == 0 || (before > 0 && (rest[before - 1].Is("JOIN") || rest[before - 1].Is("FROM") || rest[before - 1].IsSymbol(",")));
                if (before >= 0 && tableStarts && (rest[before].Kind == TokenKind.Word || rest[before].Kind == TokenKind.Name)) table = rest[before];
                else if (k == 0 || rest[k - 1].Is("JOIN") || rest[k - 1].Is("FROM") || rest[k - 1].IsSymbol(","))
                {
                    int alias = k + 1 < rest.Count && rest[k + 1].Is("AS") ? k + 2 : k + 1;
                    if (alias < rest.Count && (rest[alias].Kind == TokenKind.Name || (rest[alias].Kind == TokenKind.Word && !AliasStop.Contains(rest[alias].Text.ToUpperInvariant()))))
                        exposed = rest[alias];
                }
                named = true;
                break;
            }
            return table;
        }

        /// <summary>UPDATE target SET [target.]column = value, ... [FROM joined tables] [WHERE ...]: SQLite takes no table name before a SET
        /// column, and its UPDATE ... FROM joins the target to the FROM tables instead of finding it among them, as T-SQL does. The joined
        /// rows become a subquery that hands over the target's rowid and the new values.</summary>
        private static List<SqlToken> UpdateJoin(List<SqlToken> t)
        {
            if (t.Count < 4 || !t[0].Is("UPDATE") || !t[2].Is("SET")) return t;
            int depth = 0, end = t.Count;
            for (int i = 3; i < t.Count && end == t.Count; i++)
            {
                if (t[i].IsSymbol("(")) depth++;
                else if (t[i].IsSymbol(")")) depth--;
                else if (depth == 0 && (t[i].Is("FROM") || t[i].Is("WHERE"))) end = i;
            }
            var sets = Arguments(t, 3, end);
            if (sets.Any(a => a.FindIndex(x => x.IsSymbol("=")) < 1)) return t;
            bool join = end < t.Count && t[end].Is("FROM");
            var target = t[1];
            bool named = false;
            SqlToken exposed = target;
            var table = join ? JoinedTable(t.GetRange(end + 1, t.Count - end - 1), target, out named, out exposed) : target;
            var r = new List<SqlToken> { t[0], table, t[2] };
            var select = new List<SqlToken> { new SqlToken(TokenKind.Word, "SELECT"), exposed, Sym("."), new SqlToken(TokenKind.Word, "rowid"), new SqlToken(TokenKind.Word, "AS"), new SqlToken(TokenKind.Name, "__rid") };
            for (int n = 0; n < sets.Count; n++)
            {
                int eq = sets[n].FindIndex(x => x.IsSymbol("="));
                if (n > 0) r.Add(Sym(","));
                r.Add(sets[n][eq - 1]);
                r.Add(Sym("="));
                var value = sets[n].GetRange(eq + 1, sets[n].Count - eq - 1);
                if (!join) { r.AddRange(value); continue; }
                r.AddRange(new[] { new SqlToken(TokenKind.Name, "__u"), Sym("."), new SqlToken(TokenKind.Name, "v" + n) });
                select.Add(Sym(","));
                select.AddRange(value);
                select.Add(new SqlToken(TokenKind.Word, "AS"));
                select.Add(new SqlToken(TokenKind.Name, "v" + n));
            }
            if (!join)
            {
                r.AddRange(t.GetRange(end, t.Count - end));
                return r;
            }
            select.Add(t[end]);
            if (!named) { select.Add(table); select.Add(Sym(",")); }
            select.AddRange(t.GetRange(end + 1, t.Count - end - 1));
            r.Add(new SqlToken(TokenKind.Word, "FROM"));
            r.Add(Sym("("));
            r.AddRange(select);
            r.Add(Sym(")"));
            r.AddRange(new[] { new SqlToken(TokenKind.Word, "AS"), new SqlToken(TokenKind.Name, "__u"), new SqlToken(TokenKind.Word, "WHERE"), table, Sym("."),
                new SqlToken(TokenKind.Word, "rowid"), Sym("="), new SqlToken(TokenKind.Name, "__u"), Sym("."), new SqlToken(TokenKind.Name, "__rid") });
            return r;
        }

        /// <summary>CROSS APPLY / OUTER APPLY (subquery) alias, over a subquery that doesn't refer to the tables before it: an inner or
        /// left join of it on every row. An OUTER APPLY of a subquery that gives one row may refer to them (SQLite's joins may not):
        /// it goes, and each of its columns that the query reads becomes the subquery itself, correlated, selecting that column.
        /// Given columns (which names the columns of a query), any other APPLY may refer to them: it joins one row per row of its subquery,
        /// numbered by json_each, and each of its columns becomes the subquery's row of that number.</summary>
        private static List<SqlToken> Apply(List<SqlToken> t, Func<List<SqlToken>, List<string>> columns)
        {
            for (int i = 0; i + 2 < t.Count; i++)
            {
                if (!((t[i].Is("CROSS") || t[i].Is("OUTER")) && t[i + 1].Is("APPLY") && t[i + 2].IsSymbol("("))) continue;
                int close = Close(t, i + 2), at = close + 1;
                if (at < t.Count && t[at].Is("AS")) at++;
                if (at < t.Count && (t[at].Kind == TokenKind.Word || t[at].Kind == TokenKind.Name)) at++;
                bool one = t[i].Is("OUTER") && OneRow(t.GetRange(i + 3, close - i - 3));
                if (one || columns != null)
                {
                    t = ApplyColumns(t, i, close, at, !one, columns);
                    i = -1; // its columns may stand before it, with the APPLYs their subquery holds
                    continue;
                }
                t = new List<SqlToken>(t);
                t.InsertRange(at, Tokenize("ON 1 = 1"));
                t[i] = new SqlToken(TokenKind.Word, t[i].Is("OUTER") ? "LEFT" : "INNER");
                t[i + 1] = new SqlToken(TokenKind.Word, "JOIN");
            }
            return t;
        }

        /// <summary>A query that gives one row: SELECT TOP 1, an aggregate with no GROUP BY, or a SELECT with no FROM. A UNION whose
        /// first member is a SELECT TOP 1 is taken for one too, and its first row stands for all of it.</summary>
        private static bool OneRow(List<SqlToken> q)
        {
            if (q.Count < 5 || !q[0].Is("SELECT")) return false;
            if (q[1].Is("TOP")) return q[2].Text == "1" || (q[2].IsSymbol("(") && q[3].Text == "1" && q[4].IsSymbol(")"));
            bool aggregate = false, from = false;
            for (int k = 1, depth = 0; k < q.Count; k++)
            {
                if (q[k].IsSymbol("(")) depth++;
                else if (q[k].IsSymbol(")")) depth--;
                else if (depth == 0 && (q[k].Is("GROUP") || q[k].Is("UNION"))) return false;
                else if (depth == 0 && q[k].Is("FROM")) from = true;
                else if (!from && k + 1 < q.Count && q[k + 1].IsSymbol("(") && (q[k].Is("COUNT") || q[k].Is("SUM") || q[k].Is("MAX") || q[k].Is("MIN") || q[k].Is("AVG"))) aggregate = true;
            }
            return aggregate || !from;
        }

        /// <summary>The APPLY at i (its subquery closed at close, its alias just before end) taken out of t; in the query it stands
        /// in, alias.column, and a column of the subquery named alone outside other subqueries, become (SELECT column FROM (subquery)).
        /// With rows, the APPLY becomes a join of json_each over as many elements as the subquery has rows, named by its alias, and
        /// column the subquery's row of that element's key. Given columns, a subquery selecting * has the columns that columns names.</summary>
        private static List<SqlToken> ApplyColumns(List<SqlToken> t, int i, int close, int end, bool rows, Func<List<SqlToken>, List<string>> columns)
        {
            var query = t.GetRange(i + 3, close - i - 3);
            string alias = end > close + 1 ? t[end - 1].Text : null;
            var rowTokens = Tokenize("JOIN json_each((SELECT json_group_array(0) FROM (");
            rowTokens.AddRange(query);
            rowTokens.AddRange(Tokenize(")))"));
            rowTokens.AddRange(t.GetRange(close + 1, end - close - 1));
            rowTokens.AddRange(Tokenize("ON 1 = 1"));
            if (t[i].Is("OUTER")) rowTokens.Insert(0, new SqlToken(TokenKind.Word, "LEFT"));
            var items = Arguments(query, ExpressionTypes.SelectList(query, out int from), from);
            var all = columns != null && items.Any(x => x.Count > 0 && x[x.Count - 1].IsSymbol("*")) ? columns(query) : items.Select(x => ExpressionTypes.Named(x, out _)).Where(x => x != null).ToList();
            var names = new HashSet<string>(all, StringComparer.OrdinalIgnoreCase);
            // The query the APPLY stands in: from its '(' or UNION/EXCEPT/INTERSECT (or its statement's first SELECT) to the next.
            Func<SqlToken, bool> compound = x => x.Is("UNION") || x.Is("EXCEPT") || x.Is("INTERSECT");
            int open = i, stop = end;
            for (int depth = 0; open >= 0 && !(depth == 0 && compound(t[open])); open--)
            {
                if (t[open].IsSymbol(")")) depth++;
                else if (t[open].IsSymbol("(") && depth-- == 0) break;
            }
            for (int depth = 0; stop < t.Count && !(depth == 0 && compound(t[stop])); stop++)
            {
                if (t[stop].IsSymbol("(")) depth++;
                else if (t[stop].IsSymbol(")") && depth-- == 0) break;
            }
            if (open < 0) open = t.FindIndex(x => x.Is("SELECT")) - 1;
            var r = new List<SqlToken>();
            var parentheses = new Stack<int>(); // where each '(' around k opens
            bool list = false; // in the select list of that query
            for (int k = 0; k < t.Count; k++)
            {
                if (k == i) { if (rows) r.AddRange(rowTokens); k = end - 1; continue; }
                if (t[k].IsSymbol("(")) parentheses.Push(k);
                else if (t[k].IsSymbol(")") && parentheses.Count > 0) parentheses.Pop();
                bool inside = k > open && k < stop, level = inside && !parentheses.Any(p => p > open), word = t[k].Kind == TokenKind.Word || t[k].Kind == TokenKind.Name;
                if (level && (t[k].Is("SELECT") || t[k].Is("FROM") || t[k].Is("WHERE") || t[k].Is("GROUP") || t[k].Is("ORDER"))) list = t[k].Is("SELECT");
                string column = null;
                // A derived table beside the APPLY sees none of it; a subquery around k that names a table or alias as the APPLY's alias,
                // or reads a table its subquery reads, has its own column.
                var nested = parentheses.Where(p => p > open && t[p + 1].Is("SELECT")).ToList();
                bool beside = nested.Count > 0 && (t[nested.Min() - 1].Is("FROM") || t[nested.Min() - 1].Is("JOIN"));
                if (inside && alias != null && word && t[k].Text.Equals(alias, StringComparison.OrdinalIgnoreCase) && k + 2 < t.Count && t[k + 1].IsSymbol(".") && !t[k - 1].IsSymbol(".") && !beside
                    && !nested.Any(p => Enumerable.Range(p, Close(t, p) - p).Any(j => t[j].Text.Equals(alias, StringComparison.OrdinalIgnoreCase) && !t[j + 1].IsSymbol(".") && !t[j - 1].IsSymbol("."))))
                {
                    column = t[k + 2].Text;
                    k += 2;
                }
                else if (inside && word && names.Contains(t[k].Text) && !beside && !nested.Any(p => Sources(t, p, Close(t, p)).Overlaps(Sources(query, 0, query.Count)))
                         && ((t[k - 1].Kind == TokenKind.Symbol && !t[k - 1].IsSymbol(")") && !t[k - 1].IsSymbol(".")) || (IsClauseWord(t[k - 1]) && !t[k - 1].Is("AS")))
                         && !(k + 1 < t.Count && (t[k + 1].IsSymbol(".") || t[k + 1].IsSymbol("("))))
                    column = t[k].Text;
                if (column == null) { r.Add(t[k]); continue; }
                // A select-list item that is the column alone keeps its name.
                bool item = level && list && (r[r.Count - 1].IsSymbol(",") || r[r.Count - 1].Is("SELECT") || r[r.Count - 1].Is("DISTINCT"))
                    && (k + 1 == t.Count || t[k + 1].IsSymbol(",") || t[k + 1].Is("FROM"));
                var each = column == "*" ? all : new List<string> { column };
                for (int n = 0; n < each.Count; n++)
                {
                    if (n > 0) r.Add(Sym(","));
                    r.AddRange(Tokenize("(SELECT"));
                    r.Add(new SqlToken(TokenKind.Name, each[n]));
                    r.AddRange(Tokenize(rows ? "FROM (SELECT *, row_number() OVER () AS __n FROM (" : "FROM ("));
                    r.AddRange(query);
                    r.Add(Sym(")"));
                    if (rows) { r.AddRange(Tokenize(") WHERE __n =")); r.Add(new SqlToken(TokenKind.Name, alias)); r.AddRange(Tokenize(".key + 1")); }
                    r.Add(Sym(")"));
                    if (item) r.AddRange(new[] { new SqlToken(TokenKind.Word, "AS"), new SqlToken(TokenKind.Name, each[n]) });
                }
            }
            return r;
        }

        /// <summary>The tables that FROM and JOIN name in t from from to to.</summary>
        private static HashSet<string> Sources(List<SqlToken> t, int from, int to)
        {
            return new HashSet<string>(Enumerable.Range(from, to - from).Where(j => (t[j].Is("FROM") || t[j].Is("JOIN")) && j + 1 < to).Select(j => t[j + 1].Text), StringComparer.OrdinalIgnoreCase);
        }

        /// <summary>(SELECT items FROM ... FOR XML PATH('x')) (T-SQL's way of joining rows into one text): each row's items as FOR XML
        /// writes them (a named item in its element, text escaped, each row in an element x unless x is ''), joined by group_concat;
        /// with ", TYPE).value(...)" the text itself, unescaped.</summary>
        private static List<SqlToken> ForXml(List<SqlToken> t)
        {
            for (int i = 0; i + 2 < t.Count; i++)
            {
                if (!(t[i].Is("FOR") && t[i + 1].Is("XML") && t[i + 2].Is("PATH"))) continue;
                int open = i, depth = 0;
                for (; open >= 0; open--)
                {
                    if (t[open].IsSymbol(")")) depth++;
                    else if (t[open].IsSymbol("(") && depth-- == 0) break;
                }
                if (open < 0 || !t[open + 1].Is("SELECT")) continue;
                int close = Close(t, open), pathClose = i + 2;
                string row = "row";
                if (i + 3 < t.Count && t[i + 3].IsSymbol("("))
                {
                    pathClose = Close(t, i + 3);
                    row = pathClose == i + 5 ? t[i + 4].Text : "";
                }
                int end = close + 1;
                bool typed = pathClose + 2 < close && t[pathClose + 1].IsSymbol(",") && t[pathClose + 2].Is("TYPE")
                    && close + 3 < t.Count && t[close + 1].IsSymbol(".") && t[close + 2].Is("value") && t[close + 3].IsSymbol("(");
                if (typed) end = Close(t, close + 3) + 1;
                int items = open + 2;
                if (t[items].Is("DISTINCT") || t[items].Is("ALL")) items++;
                if (t[items].Is("TOP")) items = t[items + 1].IsSymbol("(") ? Close(t, items + 1) + 1 : items + 2;
                int from = items;
                for (depth = 0; from < i; from++)
                {
                    if (t[from].IsSymbol("(")) depth++;
                    else if (t[from].IsSymbol(")")) depth--;
                    else if (depth == 0 && t[from].Is("FROM")) break;
                }
                var text = new List<SqlToken>();
                if (!typed && row.Length > 0) text.AddRange(new[] { new SqlToken(TokenKind.String, "<" + row + ">"), Sym("||") });
                foreach (var item in Arguments(t, items, from))
                {
                    string name = null;
                    var value = item;
                    if (item.Count > 2 && item[item.Count - 2].Is("AS")) { name = item[item.Count - 1].Text; value = item.GetRange(0, item.Count - 2); }
                    else if ((item.Count == 1 || (item.Count == 3 && item[1].IsSymbol("."))) && (item[item.Count - 1].Kind == TokenKind.Word || item[item.Count - 1].Kind == TokenKind.Name))
                        name = item[item.Count - 1].Text; // a column is written in an element of its name
                    if (typed || name == "*" || name == "text()") name = null;
                    if (text.Count > 0 && !text[text.Count - 1].IsSymbol("||")) text.Add(Sym("||"));
                    text.AddRange(new[] { new SqlToken(TokenKind.Word, "IFNULL"), Sym("(") });
                    if (name != null) text.AddRange(new[] { new SqlToken(TokenKind.String, "<" + name + ">"), Sym("||") });
                    if (!typed) text.Add(new SqlToken(TokenKind.Word, "TSQL_XMLTEXT"));
                    text.Add(Sym("("));
                    text.AddRange(value);
                    text.Add(Sym(")"));
                    if (name != null) text.AddRange(new[] { Sym("||"), new SqlToken(TokenKind.String, "</" + name + ">") });
                    text.AddRange(new[] { Sym(","), new SqlToken(TokenKind.String, ""), Sym(")") });
                }
                if (!typed && row.Length > 0) text.AddRange(new[] { Sym("||"), new SqlToken(TokenKind.String, "</" + row + ">") });
                var r = t.GetRange(0, open);
                r.AddRange(Tokenize("(SELECT group_concat(\"__x\", '') FROM ("));
                r.AddRange(t.GetRange(open + 1, items - open - 1));
                r.AddRange(text);
                r.AddRange(new[] { new SqlToken(TokenKind.Word, "AS"), new SqlToken(TokenKind.Name, "__x") });
                r.AddRange(t.GetRange(from, i - from));
                r.Add(Sym(")"));
                r.Add(Sym(")"));
                r.AddRange(t.GetRange(end, t.Count - end));
                t = r;
                i = open;
            }
            return t;
        }

        /// <summary>T-SQL's nested join, JOIN a [alias] JOIN b ON (b's condition) ON (a's condition): SQLite takes the inner joins
        /// in parentheses, JOIN (a [alias] JOIN b ON ...) ON ....</summary>
        private static List<SqlToken> NestedJoins(List<SqlToken> t)
        {
            Func<int, bool> joins = k => k < t.Count && (t[k].Is("JOIN") || t[k].Is("INNER") || t[k].Is("LEFT") || t[k].Is("RIGHT") || t[k].Is("FULL"));
            for (int i = 0; i + 1 < t.Count; i++)
            {
                if (!t[i].Is("JOIN") || (i > 0 && t[i - 1].Is("CROSS"))) continue;
                int at = t[i + 1].IsSymbol("(") ? Close(t, i + 1) + 1 : i + 2;
                if (at < t.Count && t[at].Is("AS")) at++;
                if (at < t.Count && (t[at].Kind == TokenKind.Word || t[at].Kind == TokenKind.Name) && !joins(at) && !t[at].Is("ON")) at++;
                if (!joins(at)) continue;
                int pending = 0, depth = 0, on = -1;
                for (int j = at; j < t.Count && on < 0; j++)
                {
                    if (t[j].IsSymbol("(")) depth++;
                    else if (t[j].IsSymbol(")") && depth-- == 0) break;
                    else if (depth == 0 && t[j].Is("JOIN") && !t[j - 1].Is("CROSS")) pending++;
                    else if (depth == 0 && t[j].Is("ON") && pending-- == 0) on = j;
                }
                if (on < 0) continue;
                t = new List<SqlToken>(t);
                t.Insert(on, Sym(")"));
                t.Insert(i + 1, Sym("("));
            }
            return t;
        }

        /// <summary>"alias = expression" in a select list (T-SQL's other way of naming a column) becomes "expression AS alias".</summary>
        private static List<SqlToken> EqualsAliases(List<SqlToken> t)
        {
            var r = new List<SqlToken>(t);
            var lists = new Stack<int>(); // the depth of each SELECT whose column list is being read
            int depth = 0;
            for (int i = 0; i < r.Count; i++)
            {
                var x = r[i];
                int start = -1;
                if (x.IsSymbol("(")) depth++;
                else if (x.IsSymbol(")"))
                {
                    while (lists.Count > 0 && lists.Peek() >= depth) lists.Pop();
                    depth--;
                }
                else if (x.Is("SELECT"))
                {
                    lists.Push(depth);
                    start = i + 1;
                    if (start < r.Count && (r[start].Is("DISTINCT") || r[start].Is("ALL"))) start++;
                    if (start < r.Count && r[start].Is("TOP"))
                    {
                        start = start + 1 < r.Count && r[start + 1].IsSymbol("(") ? Close(r, start + 1) + 1 : start + 2;
                        if (start < r.Count && r[start].Is("PERCENT")) start++;
                    }
                }
                else if (lists.Count > 0 && lists.Peek() == depth)
                {
                    if (x.IsSymbol(",")) start = i + 1;
                    else if (x.Is("FROM") || x.Is("INTO") || x.Is("WHERE") || x.Is("UNION") || x.Is("ORDER") || x.Is("GROUP")) lists.Pop();
                }
                if (start < 0 || start + 2 >= r.Count || !(r[start].Kind == TokenKind.Word || r[start].Kind == TokenKind.Name) || !r[start + 1].IsSymbol("=")) continue;
                int end = start + 2, local = 0;
                for (; end < r.Count; end++)
                {
                    if (r[end].IsSymbol("(")) local++;
                    else if (r[end].IsSymbol(")") && --local < 0) break;
                    else if (local == 0 && (r[end].IsSymbol(",") || r[end].Is("FROM") || r[end].Is("INTO"))) break;
                }
                var alias = r[start];
                var expression = r.GetRange(start + 2, end - start - 2);
                r.RemoveRange(start, end - start);
                expression.Add(new SqlToken(TokenKind.Word, "AS"));
                expression.Add(alias);
                r.InsertRange(start, expression);
                if (start > i + 1) i = start - 1;
            }
            return r;
        }

        /// <summary>( SELECT ... ) UNION/EXCEPT/INTERSECT [ALL] ( SELECT ... ): SQLite takes no parentheses around a member, so the
        /// member becomes SELECT * FROM ( SELECT ... ), which keeps its own TOP and ORDER BY.</summary>
        private static List<SqlToken> CompoundMembers(List<SqlToken> t)
        {
            Func<int, bool> compound = k => k >= 0 && k < t.Count && (t[k].Is("UNION") || t[k].Is("EXCEPT") || t[k].Is("INTERSECT") || (t[k].Is("ALL") && k > 0 && t[k - 1].Is("UNION")));
            var r = new List<SqlToken>();
            for (int i = 0; i < t.Count; i++)
            {
                // A member in parentheses: after the operator, or first (at the statement's start or an opening parenthesis) with the operator after it.
                if (t[i].IsSymbol("(") && i + 1 < t.Count && (t[i + 1].Is("SELECT") || t[i + 1].IsSymbol("("))
                    && (compound(i - 1) || ((i == 0 || t[i - 1].IsSymbol("(")) && compound(Close(t, i) + 1))))
                    r.AddRange(Tokenize("SELECT * FROM"));
                r.Add(t[i]);
            }
            return r;
        }

        /// <summary>SELECT [DISTINCT] TOP n / TOP (n) ... becomes ... LIMIT n at the end of its query.</summary>
        private static List<SqlToken> Top(List<SqlToken> t)
        {
            for (int i = 0; i < t.Count; i++)
            {
                if (!t[i].Is("TOP")) continue;
                int start = i;
                List<SqlToken> count;
                int after;
                if (i + 1 < t.Count && t[i + 1].IsSymbol("("))
                {
                    int close = Close(t, i + 1);
                    count = t.GetRange(i + 2, close - i - 2);
                    after = close + 1;
                }
                else { count = new List<SqlToken> { t[i + 1] }; after = i + 2; }
                if (after < t.Count && t[after].Is("PERCENT")) after++;
                // End of this query: the ')' that closes the group TOP stands in, the UNION/EXCEPT/INTERSECT after it, or the end of the
                // statement. A member of a UNION, EXCEPT or INTERSECT takes its LIMIT in a subquery of its own (SQLite has none on a member).
                int select = t[start - 1].Is("SELECT") ? start - 1 : start - 2;
                bool member = select > 0 && (t[select - 1].Is("ALL") || t[select - 1].Is("UNION") || t[select - 1].Is("EXCEPT") || t[select - 1].Is("INTERSECT"));
                int depth = 0, end = t.Count;
                for (int j = after; j < t.Count; j++)
                {
                    if (t[j].IsSymbol("(")) depth++;
                    else if (t[j].IsSymbol(")")) { if (depth == 0) { end = j; break; } depth--; }
                    else if (depth == 0 && (t[j].Is("UNION") || t[j].Is("EXCEPT") || t[j].Is("INTERSECT"))) { end = j; member = select >= 0; break; }
                    else if (depth == 0 && member && t[j].Is("ORDER")) { end = j; break; } // the last member's ORDER BY orders them all
                }
                var tail = new List<SqlToken> { new SqlToken(TokenKind.Word, "LIMIT") };
                tail.AddRange(count);
                var r = new List<SqlToken>();
                r.AddRange(t.GetRange(0, member ? select : start));
                if (member) r.AddRange(Tokenize("SELECT * FROM (").Concat(t.GetRange(select, start - select)));
                r.AddRange(t.GetRange(after, end - after));
                r.AddRange(tail);
                if (member) r.Add(Sym(")"));
                r.AddRange(t.GetRange(end, t.Count - end));
                t = r;
            }
            return t;
        }

        /// <summary>INSERT/UPDATE/DELETE ... OUTPUT INSERTED.x ... becomes ... RETURNING x.</summary>
        private static List<SqlToken> Output(List<SqlToken> t)
        {
            if (t.Count == 0 || !(t[0].Is("INSERT") || t[0].Is("UPDATE") || t[0].Is("DELETE"))) return t;
            int depth = 0, at = -1;
            for (int i = 0; i < t.Count && at < 0; i++)
            {
                if (t[i].IsSymbol("(")) depth++;
                else if (t[i].IsSymbol(")")) depth--;
                else if (depth == 0 && t[i].Is("OUTPUT")) at = i;
            }
            if (at < 0) return t;
            int end = at + 1;
            depth = 0;
            for (; end < t.Count; end++)
            {
                if (t[end].IsSymbol("(")) depth++;
                else if (t[end].IsSymbol(")")) depth--;
                else if (depth == 0 && (t[end].Is("VALUES") || t[end].Is("SELECT") || t[end].Is("DEFAULT") || t[end].Is("FROM") || t[end].Is("WHERE"))) break;
            }
            var list = new List<SqlToken>();
            for (int i = at + 1; i < end; i++)
            {
                if ((t[i].Is("INSERTED") || t[i].Is("DELETED")) && i + 1 < end && t[i + 1].IsSymbol(".")) { i++; continue; }
                list.Add(t[i]);
            }
            var r = t.GetRange(0, at);
            r.AddRange(t.GetRange(end, t.Count - end));
            r.Add(new SqlToken(TokenKind.Word, "RETURNING"));
            r.AddRange(list);
            return r;
        }

        /// <summary>OFFSET n ROWS FETCH NEXT m ROWS ONLY becomes LIMIT m OFFSET n.</summary>
        private static List<SqlToken> OffsetFetch(List<SqlToken> t)
        {
            for (int i = 0; i + 2 < t.Count; i++)
            {
                if (!t[i].Is("OFFSET")) continue;
                int rows = t.FindIndex(i + 1, x => x.Is("ROWS") || x.Is("ROW"));
                if (rows < 0) continue;
                var offset = t.GetRange(i + 1, rows - i - 1);
                var limit = new List<SqlToken> { new SqlToken(TokenKind.Number, "-1") };
                int end = rows + 1;
                if (end < t.Count && t[end].Is("FETCH"))
                {
                    int rows2 = t.FindIndex(end + 2, x => x.Is("ROWS") || x.Is("ROW"));
                    if (rows2 < 0) continue;
                    limit = t.GetRange(end + 2, rows2 - end - 2);
                    end = rows2 + 1;
                    if (end < t.Count && t[end].Is("ONLY")) end++;
                }
                var r = t.GetRange(0, i);
                r.Add(new SqlToken(TokenKind.Word, "LIMIT"));
                r.AddRange(limit);
                r.Add(new SqlToken(TokenKind.Word, "OFFSET"));
                r.AddRange(offset);
                r.AddRange(t.GetRange(end, t.Count - end));
                t = r;
            }
            return t;
        }

        /// <summary>'+' joins text where one of the operands of its chain is text: a string, a text variable, a conversion to text,
        /// or an ISNULL/COALESCE with a string argument or a CASE with a string result (a CASE ... END stands in the chain as one operand).</summary>
        private static void MarkConcatenation(List<SqlToken> t, Func<string, object> variable)
        {
            for (int i = 0; i < t.Count; i++)
            {
                if (!t[i].IsSymbol("+")) continue;
                int depth = 0, from = i, to = i;
                // The chain: back and forth to a ',' or a keyword at this depth.
                for (int j = i - 1; j >= 0; j--)
                {
                    if (t[j].IsSymbol(")") || t[j].Is("END")) depth++;
                    else if (t[j].IsSymbol("(") || t[j].Is("CASE")) { if (depth == 0) break; depth--; }
                    else if (depth == 0 && (t[j].IsSymbol(",") || t[j].IsSymbol("=") || t[j].IsSymbol("<") || t[j].IsSymbol(">") || (t[j].Kind == TokenKind.Word && IsClauseWord(t[j])))) break;
                    from = j;
                }
                depth = 0;
                for (int j = i + 1; j < t.Count; j++)
                {
                    if (t[j].IsSymbol("(") || t[j].Is("CASE")) depth++;
                    else if (t[j].IsSymbol(")") || t[j].Is("END")) { if (depth == 0) break; depth--; }
                    else if (depth == 0 && (t[j].IsSymbol(",") || t[j].IsSymbol("=") || t[j].IsSymbol("<") || t[j].IsSymbol(">") || (t[j].Kind == TokenKind.Word && IsClauseWord(t[j])))) break;
                    to = j;
                }
                bool text = false;
                depth = 0;
                int group = -1; // where the operand at depth 1 opens
                for (int j = from; j <= to && !text; j++)
                {
                    if (t[j].IsSymbol("(") || t[j].Is("CASE")) { if (depth++ == 0) group = j; }
                    if (t[j].IsSymbol(")") || t[j].Is("END")) depth--;
                    if (depth == 1 && t[j].Kind == TokenKind.String && (t[j - 1].Is("THEN") || t[j - 1].Is("ELSE")
                        || (group > 0 && (t[group - 1].Is("IFNULL") || t[group - 1].Is("COALESCE")) && (t[j - 1].IsSymbol(",") || t[j - 1].IsSymbol("(")))))
                        text = true;
                    if (depth != 0) continue;
                    if (t[j].Kind == TokenKind.String) text = true;
                    if (t[j].Kind == TokenKind.Variable && variable != null && variable(t[j].Text) is string) text = true;
                    if (t[j].Is("TSQL_CONVERT") && j + 2 <= to && t[j + 2].Kind == TokenKind.String && t[j + 2].Text.Contains("CHAR")) text = true;
                    if ((t[j].Is("SPACE") || t[j].Is("REPLICATE")) && j < to && t[j + 1].IsSymbol("(")) text = true;
                }
                if (!text) continue;
                depth = 0;
                for (int j = from; j <= to; j++)
                {
                    if (t[j].IsSymbol("(") || t[j].Is("CASE")) depth++;
                    if (t[j].IsSymbol(")") || t[j].Is("END")) depth--;
                    if (depth == 0 && t[j].IsSymbol("+")) t[j] = Sym("||");
                }
            }
        }

        /// <summary>x = 'n' or x &lt;&gt; 'n' (n a whole number): SQL Server converts the text where x is a number, SQLite only where x is
        /// a column of a number type (an aggregate, a derived table's MIN(column), has no type there), so x is compared with the text
        /// and with the number, x [NOT] IN ('n', n); SET column = 'n' stays.</summary>
        private static List<SqlToken> QuotedNumbers(List<SqlToken> t)
        {
            var r = new List<SqlToken>();
            for (int i = 0; i < t.Count; i++)
            {
                int left = i - 1;
                while (left > 1 && t[left - 1].IsSymbol(".")) left -= 2;
                bool compared = (t[i].IsSymbol("=") || t[i].IsSymbol("<>") || t[i].IsSymbol("!=")) && i + 1 < t.Count && t[i + 1].Kind == TokenKind.String
                    && System.Text.RegularExpressions.Regex.IsMatch(t[i + 1].Text, @"^-?(0|[1-9][0-9]{0,17})$")
                    && (i + 2 == t.Count || t[i + 2].IsSymbol(")") || t[i + 2].IsSymbol(",") || (t[i + 2].Kind == TokenKind.Word && !t[i + 2].Is("COLLATE")))
                    && !(left > 0 && t[left].Kind != TokenKind.Symbol && (t[left - 1].Is("SET") || t[left - 1].IsSymbol(",")));
                if (!compared) { r.Add(t[i]); continue; }
                if (!t[i].IsSymbol("=")) r.Add(new SqlToken(TokenKind.Word, "NOT"));
                r.AddRange(new[] { new SqlToken(TokenKind.Word, "IN"), Sym("("), t[i + 1], Sym(","), new SqlToken(TokenKind.Number, t[i + 1].Text), Sym(")") });
                i++;
            }
            return r;
        }

        private static bool IsClauseWord(SqlToken t)
        {
            switch (t.Text.ToUpperInvariant())
            {
                case "SELECT": case "FROM": case "WHERE": case "AND": case "OR": case "AS": case "THEN": case "ELSE": case "WHEN":
                case "CASE": case "END": case "ON": case "SET": case "VALUES": case "LIKE": case "IN": case "NOT": case "IS":
                case "ORDER": case "GROUP": case "BY": case "HAVING": case "RETURN": case "PRINT": case "DISTINCT":
                    return true;
            }
            return false;
        }

        /// <summary>CREATE TABLE: IDENTITY columns become INTEGER PRIMARY KEY AUTOINCREMENT (beside a key of other columns, a trigger fills them), text columns compare without case,
        /// and what SQLite doesn't know (CLUSTERED, ON [PRIMARY], WITH (...) options) goes.</summary>
        private static List<SqlToken> CreateTable(List<SqlToken> t)
        {
            int open = t.FindIndex(x => x.IsSymbol("("));
            if (open < 0) return t;
            int close = Close(t, open);
            var parts = Arguments(t, open + 1, close);
            string identity = null, filled = null;
            foreach (var p in parts)
                if (p.Count > 1 && p[1].Kind == TokenKind.Name) p[1] = new SqlToken(TokenKind.Word, p[1].Text); // [int], [varchar](60)
            foreach (var p in parts)
            {
                int at = p.FindIndex(x => x.Is("IDENTITY"));
                if (at < 0) continue;
                int end = at + 1 < p.Count && p[at + 1].IsSymbol("(") ? Close(p, at + 1) : at;
                p.RemoveRange(at, end - at + 1);
                // Not the table's one key column: SQLite's INTEGER PRIMARY KEY can't be it, so the column takes the row's rowid when
                // an insert gives it none, which last_insert_rowid() (SCOPE_IDENTITY, @@IDENTITY) answers.
                if (parts.Any(q => q != p && IsTableKey(q) && (KeyColumns(q).Count > 1 || !KeyColumns(q).Contains(p[0].Text, StringComparer.OrdinalIgnoreCase)))) { filled = p[0].Text; continue; }
                identity = p[0].Text;
                var rest = p.Skip(1).SkipWhile(x => x.Kind == TokenKind.Word && !x.Is("NOT") && !x.Is("NULL") && !x.Is("PRIMARY") && !x.Is("DEFAULT") && !x.Is("CONSTRAINT")).ToList();
                if (rest.Count > 0 && rest[0].IsSymbol("(")) rest.RemoveRange(0, Close(rest, 0) + 1);
                int pk = rest.FindIndex(x => x.Is("PRIMARY"));
                if (pk >= 0) rest.RemoveRange(pk, 2);
                var name = p[0];
                p.Clear();
                p.Add(name);
                p.AddRange(Tokenize("INTEGER PRIMARY KEY AUTOINCREMENT"));
                p.AddRange(rest);
            }
            var kept = new List<List<SqlToken>>();
            foreach (var p in parts)
            {
                p.RemoveAll(x => x.Is("CLUSTERED") || x.Is("NONCLUSTERED"));
                int with = p.FindIndex(x => x.Is("WITH"));
                if (with >= 0 && with + 1 < p.Count && p[with + 1].IsSymbol("(")) p.RemoveRange(with, Close(p, with + 1) - with + 1);
                int onAt = p.FindIndex(x => x.Is("ON"));
                if (onAt >= 0 && onAt + 1 < p.Count && (p[onAt + 1].Is("PRIMARY") || p[onAt + 1].Text.Equals("PRIMARY", StringComparison.OrdinalIgnoreCase))) p.RemoveRange(onAt, 2);
                bool tableKey = IsTableKey(p);
                // DECIMAL/NUMERIC with a scale: SQLite's NUMERIC affinity keeps a whole value as an integer, and 105 / 100
                // would then divide as integers; the declared name ending in _REAL gives REAL affinity, as SQL Server
                // keeps the scale, and the name still reads as a decimal of that scale.
                if (p.Count > 5 && (p[1].Is("DECIMAL") || p[1].Is("NUMERIC")) && p[2].IsSymbol("(") && p[4].IsSymbol(",") && p[5].Text != "0")
                    p[1] = new SqlToken(TokenKind.Word, p[1].Text.ToUpperInvariant() + "_REAL");
                if (tableKey && identity != null && KeyColumns(p).Count == 1 && KeyColumns(p)[0].Equals(identity, StringComparison.OrdinalIgnoreCase)) continue;
                if (p.Count > 1 && !tableKey && !p[0].Is("CONSTRAINT") && !p[0].Is("UNIQUE") && !p[0].Is("FOREIGN") && !p[0].Is("CHECK")
                    && (p[1].Text.IndexOf("CHAR", StringComparison.OrdinalIgnoreCase) >= 0 || p[1].Text.IndexOf("TEXT", StringComparison.OrdinalIgnoreCase) >= 0)
                    && !p.Any(x => x.Is("COLLATE")))
                {
                    int at = 2;
                    if (at < p.Count && p[at].IsSymbol("(")) at = Close(p, at) + 1;
                    p.InsertRange(at, new[] { new SqlToken(TokenKind.Word, "COLLATE"), new SqlToken(TokenKind.Word, "NOCASE") });
                }
                kept.Add(p);
            }
            var r = t.GetRange(0, open + 1);
            for (int i = 0; i < kept.Count; i++)
            {
                if (i > 0) r.Add(Sym(","));
                r.AddRange(kept[i]);
            }
            r.Add(Sym(")"));
            if (filled != null)
                r.AddRange(Tokenize(string.Format("; CREATE TRIGGER [{0}_identity] AFTER INSERT ON [{0}] WHEN NEW.[{1}] IS NULL BEGIN UPDATE [{0}] SET [{1}] = NEW.rowid WHERE rowid = NEW.rowid; END", t[open - 1].Text, filled)));
            return r;
        }

        private static bool IsTableKey(List<SqlToken> p)
        {
            return p.Count > 0 && (p[0].Is("PRIMARY") || (p[0].Is("CONSTRAINT") && p.Count > 2 && p[2].Is("PRIMARY")));
        }

        private static List<string> KeyColumns(List<SqlToken> p)
        {
            int open = p.FindIndex(x => x.IsSymbol("("));
            if (open < 0) return new List<string>();
            return p.Skip(open + 1).TakeWhile(x => !x.IsSymbol(")")).Where(x => x.Kind == TokenKind.Name || (x.Kind == TokenKind.Word && !x.Is("ASC") && !x.Is("DESC"))).Select(x => x.Text).ToList();
        }
    }
}
