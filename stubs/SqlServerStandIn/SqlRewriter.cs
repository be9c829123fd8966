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
        public bool IsSymbol(string symbol) { return Kind == TokenKind.Symbol && Text == symbol; }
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
            int i = 0, length = sql.Length;
            while (i < length)
            {
                char c = sql[i];
                if (char.IsWhiteSpace(c)) { i++; continue; }
                if (c == '-' && i + 1 < length && sql[i + 1] == '-') { while (i < length && sql[i] != '\n') i++; continue; }
                if (c == '/' && i + 1 < length && sql[i + 1] == '*')
                {
                    int end = sql.IndexOf("*/", i + 2, StringComparison.Ordinal);
                    i = end < 0 ? length : end + 2;
                    continue;
                }
                if ((c == 'N' || c == 'n') && i + 1 < length && sql[i + 1] == '\'') { i++; c = '\''; }
                if (c == '\'')
                {
                    var sb = new StringBuilder();
                    i++;
                    while (i < length)
                    {
                        if (sql[i] == '\'') { if (i + 1 < length && sql[i + 1] == '\'') { sb.Append('\''); i += 2; continue; } i++; break; }
                        sb.Append(sql[i++]);
                    }
                    tokens.Add(new SqlToken(TokenKind.String, sb.ToString()));
                    continue;
                }
                if (c == '[' || c == '"')
                {
                    char close = c == '[' ? ']' : '"';
                    int end = sql.IndexOf(close, i + 1);
                    if (end < 0) end = length;
                    tokens.Add(new SqlToken(TokenKind.Name, sql.Substring(i + 1, Math.Max(0, end - i - 1))));
                    i = end + 1;
                    continue;
                }
                if (c == '@' || char.IsLetter(c) || c == '_' || c == '#')
                {
                    int start = i;
                    i++;
                    while (i < length && (char.IsLetterOrDigit(sql[i]) || sql[i] == '_' || sql[i] == '@' || sql[i] == '#' || sql[i] == '$')) i++;
                    string text = sql.Substring(start, i - start);
                    var kind = text.StartsWith("@@") ? TokenKind.SystemVariable : text.StartsWith("@") ? TokenKind.Variable : TokenKind.Word;
                    tokens.Add(new SqlToken(kind, text));
                    continue;
                }
                if (char.IsDigit(c) || (c == '.' && i + 1 < length && char.IsDigit(sql[i + 1])))
                {
                    int start = i;
                    while (i < length && (char.IsDigit(sql[i]) || sql[i] == '.')) i++;
                    if (i < length && (sql[i] == 'e' || sql[i] == 'E')) { i++; if (i < length && (sql[i] == '+' || sql[i] == '-')) i++; while (i < length && char.IsDigit(sql[i])) i++; }
                    tokens.Add(new SqlToken(TokenKind.Number, sql.Substring(start, i - start)));
                    continue;
                }
                string two = i + 1 < length ? sql.Substring(i, 2) : null;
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
                var token = tokens[i];
                if (token.IsSymbol("(")) depth++;
                if (token.IsSymbol(")")) depth--;
                if (depth == 0 && token.Is("CASE")) cases++;
                if (depth == 0 && cases > 0 && (token.Is("END") || token.Is("ELSE")))
                {
                    // END and ELSE of a CASE expression, not of a block.
                    if (token.Is("END")) cases--;
                    current.Add(token);
                    continue;
                }
                if (depth == 0 && token.IsSymbol(";"))
                {
                    if (current.Count > 0) result.Add(current);
                    current = new List<SqlToken>(); selectSeen = setSeen = false; cases = 0;
                    continue;
                }
                if (depth == 0 && token.Kind == TokenKind.Word && StatementStarts.Contains(token.Text) && current.Count > 0 && !Continues(current, token, selectSeen, setSeen))
                {
                    result.Add(current);
                    current = new List<SqlToken>(); selectSeen = setSeen = false;
                }
                if (depth == 0 && token.Is("SELECT")) selectSeen = true;
                if (depth == 0 && token.Is("SET")) setSeen = true;
                current.Add(token);
            }
            if (current.Count > 0) result.Add(current);
            return result;
        }

        private static bool Continues(List<SqlToken> current, SqlToken token, bool selectSeen, bool setSeen)
        {
            var first = current[0];
            var previous = current[current.Count - 1];
            if (first.Is("BEGIN") || first.Is("COMMIT") || first.Is("ROLLBACK") || first.Is("SAVE"))
                return current.Count == 1 && (token.Is("TRAN") || token.Is("TRANSACTION") || token.Is("WORK"));
            if (token.Is("SELECT"))
            {
                if (previous.Is("UNION") || previous.Is("ALL") || previous.Is("EXCEPT") || previous.Is("INTERSECT")) return true;
                if (first.Is("INSERT") && !selectSeen && !current.Any(x => x.Is("VALUES"))) return true;
                if (first.Is("CREATE") || first.Is("ALTER")) return true;
                // WITH name AS (...) [, ...] SELECT: the common table expressions' statement.
                if (first.Is("WITH") && !selectSeen && (current.Any(x => x.Is("INSERT")) || previous.IsSymbol(")") && !current.Any(x => x.Is("UPDATE") || x.Is("DELETE")))) return true;
                return false;
            }
            if (token.Is("SET")) return (first.Is("UPDATE") || first.Is("WITH") && current.Any(x => x.Is("UPDATE"))) && !setSeen;
            if (token.Is("IF")) return previous.Is("TABLE") || previous.Is("VIEW") || previous.Is("INDEX");
            if (token.Is("DELETE") || token.Is("UPDATE") || token.Is("INSERT"))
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
                var match = tokens[i].Kind == TokenKind.String ? System.Text.RegularExpressions.Regex.Match(tokens[i].Text, @"^(\d{1,2})/(\d{1,2})/(\d{4})(?: (\d{1,2}):(\d\d)(?::(\d\d))?)?$") : null;
                if (match != null && !match.Success)
                {
                    // An ISO date ('2024-12-31', '2024-12-31 08:30:00', or year first with slashes, '2024/12/31', as SQL Server also reads it) is kept in the same stored form, so it compares with dates given as parameters.
                    var iso = System.Text.RegularExpressions.Regex.Match(tokens[i].Text, @"^(\d{4})[-/](\d{2})[-/](\d{2})(?:[ T](\d{1,2}):(\d\d)(?::(\d\d)(?:\.(\d{1,3}))?)?)?$");
                    DateTime isoDate;
                    if (iso.Success && DateTime.TryParseExact(iso.Groups[1].Value + iso.Groups[2].Value + iso.Groups[3].Value, "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, out isoDate))
                    {
                        if (iso.Groups[4].Success) isoDate = isoDate.AddHours(int.Parse(iso.Groups[4].Value)).AddMinutes(int.Parse(iso.Groups[5].Value)).AddSeconds(iso.Groups[6].Success ? int.Parse(iso.Groups[6].Value) : 0)
                            .AddMilliseconds(iso.Groups[7].Success ? int.Parse(iso.Groups[7].Value.PadRight(3, '0')) : 0);
                        tokens[i] = new SqlToken(TokenKind.String, SqlValues.FormatDate(isoDate));
                    }
                    continue;
                }
                if (match == null) continue;
                // The value of a CONVERT with a style is read by that style (103: day first) when converted.
                if (i > 3 && tokens[i - 4].Is("TSQL_CONVERT") && tokens[i - 1].IsSymbol(",") && i + 2 < tokens.Count && tokens[i + 1].IsSymbol(",") && !tokens[i + 2].Is("NULL")) continue;
                int first = int.Parse(match.Groups[1].Value), second = int.Parse(match.Groups[2].Value), year = int.Parse(match.Groups[3].Value);
                int month = dayFirst ? second : first, day = dayFirst ? first : second;
                if (month < 1 || month > 12 || day < 1 || day > DateTime.DaysInMonth(year, month)) continue;
                var date = new DateTime(year, month, day);
                if (match.Groups[4].Success) date = date.AddHours(int.Parse(match.Groups[4].Value)).AddMinutes(int.Parse(match.Groups[5].Value)).AddSeconds(match.Groups[6].Success ? int.Parse(match.Groups[6].Value) : 0);
                tokens[i] = new SqlToken(TokenKind.String, SqlValues.FormatDate(date));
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
            foreach (var token in tokens)
            {
                bool glue = prev != null && (prev.IsSymbol(".") || token.IsSymbol(".") || token.IsSymbol(",") || token.IsSymbol(")") || prev.IsSymbol("(") || (token.IsSymbol("(") && prev.Kind == TokenKind.Word));
                if (sb.Length > 0 && !glue) sb.Append(' ');
                switch (token.Kind)
                {
                    case TokenKind.String: sb.Append('\'').Append(token.Text.Replace("'", "''")).Append('\''); break;
                    case TokenKind.Name: sb.Append('"').Append(token.Text.Replace("\"", "\"\"")).Append('"'); break;
                    default: sb.Append(token.Text); break;
                }
                prev = token;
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
            var tokens = new List<SqlToken>(input);
            var tables = new Dictionary<int, List<string[]>>(); // per depth, the tables of its FROM so far: { table (null: a subquery), alias }
            var derived = new Dictionary<string[], List<SqlToken>>(); // a subquery's query
            var from = new HashSet<int>();
            int depth = 0, on = -1, sub = -1;
            bool changed = false;
            for (int i = 0; i < tokens.Count; i++)
            {
                var token = tokens[i];
                if (token.IsSymbol("(")) { depth++; continue; }
                if (token.IsSymbol(")")) { if (on == depth) on = -1; if (sub == depth) sub = -1; depth--; continue; }
                if (token.Is("SELECT")) { tables[depth] = new List<string[]>(); from.Remove(depth); if (on >= 0 && depth > on && sub < 0) sub = depth; continue; }
                if (token.Is("WHERE") || token.Is("GROUP") || token.Is("ORDER") || token.Is("HAVING") || token.Is("UNION") || token.Is("EXCEPT") || token.Is("INTERSECT")) { from.Remove(depth); if (on == depth) on = -1; continue; }
                if (token.Is("FROM") || token.Is("JOIN") || token.Is("APPLY") || (token.IsSymbol(",") && from.Contains(depth) && (on < 0 || on == depth)))
                {
                    if (token.Is("FROM")) from.Add(depth);
                    if (on == depth) on = -1;
                    if (!tables.ContainsKey(depth) || i + 1 >= tokens.Count) continue;
                    int j = i + 1;
                    string table = null;
                    List<SqlToken> query = null;
                    if (tokens[j].IsSymbol("(")) { int open = j; j = Close(tokens, j); query = tokens.GetRange(open + 1, j - open - 1); }
                    else if (tokens[j].Kind == TokenKind.Word || tokens[j].Kind == TokenKind.Name)
                    {
                        while (j + 2 < tokens.Count && tokens[j + 1].IsSymbol(".")) j += 2;
                        table = tokens[j].Text;
                    }
                    else continue;
                    string alias = table;
                    if (j + 2 < tokens.Count && tokens[j + 1].Is("AS")) alias = tokens[j + 2].Text;
                    else if (j + 1 < tokens.Count && (tokens[j + 1].Kind == TokenKind.Name || tokens[j + 1].Kind == TokenKind.Word && !AfterTable.Contains(tokens[j + 1].Text))) alias = tokens[j + 1].Text;
                    tables[depth].Add(new[] { table, alias });
                    if (query != null && query.Count > 0 && query[0].Is("SELECT")) derived[tables[depth][tables[depth].Count - 1]] = query;
                    continue;
                }
                if (token.Is("ON") && tables.ContainsKey(depth)) { on = depth; continue; }
                if (on < 0 || depth < on || sub >= 0 || !token.Text.Equals(column, StringComparison.OrdinalIgnoreCase) || (token.Kind != TokenKind.Word && token.Kind != TokenKind.Name)) continue;
                if ((i > 0 && tokens[i - 1].IsSymbol(".")) || (i + 1 < tokens.Count && (tokens[i + 1].IsSymbol(".") || tokens[i + 1].IsSymbol("(")))) continue;
                var having = tables[on].Where(x => x[0] != null ? columnsOf(x[0]).Contains(column)
                    : queryColumns != null && derived.ContainsKey(x) && queryColumns(derived[x]).Contains(column, StringComparer.OrdinalIgnoreCase)).ToList();
                if (having.Count != 1) continue;
                tokens.InsertRange(i, new[] { new SqlToken(TokenKind.Name, having[0][1]), Sym(".") });
                i += 2;
                changed = true;
            }
            return changed ? tokens : null;
        }

        /// <summary>source PIVOT (AGG(column) FOR x IN ([a], [b], ...)) [AS] p (T-SQL's turning of rows into columns, which SQLite
        /// lacks): a subquery that groups the source's rows by its other columns (columns names the source's), each value a column
        /// AGG(CASE WHEN x = a THEN column END) AS [a], after them.</summary>
        private static List<SqlToken> Pivot(List<SqlToken> tokens, Func<List<SqlToken>, List<string>> columns)
        {
            for (int i = 1; columns != null && i + 1 < tokens.Count; i++)
            {
                if (!tokens[i].Is("PIVOT") || !tokens[i + 1].IsSymbol("(")) continue;
                int from = i - 1;
                for (int depth = 0; from > 0 && !(depth == 0 && (tokens[from].Is("FROM") || tokens[from].Is("JOIN") || tokens[from].IsSymbol(","))); from--)
                {
                    if (tokens[from].IsSymbol(")")) depth++;
                    else if (tokens[from].IsSymbol("(")) depth--;
                }
                int close = Close(tokens, i + 1), aggregate = i + 2, value = Close(tokens, i + 3), forAt = value + 1;
                int inAt = tokens.FindIndex(forAt, x => x.Is("IN"));
                var source = tokens.GetRange(from + 1, i - from - 1);
                var pivoted = new HashSet<string>(new[] { tokens[value - 1].Text, tokens[inAt - 1].Text }, StringComparer.OrdinalIgnoreCase);
                // A source that reads the statement's common table expressions is named with them before it.
                var all = columns(tokens.GetRange(0, WithBody(tokens)).Concat(Tokenize("SELECT * FROM")).Concat(source).ToList());
                if (all.Count == 0) continue;
                var others = all.Where(c => !pivoted.Contains(c)).ToList();
                var subquery = Tokenize("( SELECT");
                foreach (var column in others) subquery.AddRange(new[] { new SqlToken(TokenKind.Name, column), Sym(",") });
                foreach (var item in Arguments(tokens, inAt + 2, Close(tokens, inAt + 1)))
                {
                    double number;
                    bool numeric = double.TryParse(item[0].Text, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, out number);
                    subquery.AddRange(new[] { tokens[aggregate], Sym("("), new SqlToken(TokenKind.Word, "CASE"), new SqlToken(TokenKind.Word, "WHEN") });
                    subquery.AddRange(tokens.GetRange(forAt + 1, inAt - forAt - 1));
                    subquery.AddRange(new[] { Sym("="), new SqlToken(numeric ? TokenKind.Number : TokenKind.String, item[0].Text), new SqlToken(TokenKind.Word, "THEN") });
                    subquery.AddRange(tokens.GetRange(aggregate + 2, value - aggregate - 2));
                    subquery.AddRange(new[] { new SqlToken(TokenKind.Word, "END"), Sym(")"), new SqlToken(TokenKind.Word, "AS"), new SqlToken(TokenKind.Name, item[0].Text), Sym(",") });
                }
                subquery[subquery.Count - 1] = new SqlToken(TokenKind.Word, "FROM");
                subquery.AddRange(source);
                if (others.Count > 0) subquery.AddRange(Tokenize("GROUP BY " + string.Join(", ", others.Select(c => "[" + c + "]"))));
                subquery.Add(Sym(")"));
                tokens = tokens.GetRange(0, from + 1).Concat(subquery).Concat(tokens.GetRange(close + 1, tokens.Count - close - 1)).ToList();
            }
            return tokens;
        }

        /// <summary>A pass that reads the statement from its first word, run on the statement after its common table expressions
        /// (WITH name AS (...), ... DELETE/UPDATE/INSERT/SELECT), which stay before it.</summary>
        private static List<SqlToken> AfterWith(List<SqlToken> tokens, Func<List<SqlToken>, List<SqlToken>> pass)
        {
            int at = WithBody(tokens);
            if (at == 0) return pass(tokens);
            if (at == tokens.Count) return tokens;
            return tokens.GetRange(0, at).Concat(pass(tokens.GetRange(at, tokens.Count - at))).ToList();
        }

        /// <summary>Where the statement after a WITH's common table expressions starts (its first SELECT, INSERT, UPDATE or DELETE
        /// outside them): 0 for a statement with no WITH, the token count when none follows.</summary>
        private static int WithBody(List<SqlToken> tokens)
        {
            if (tokens.Count == 0 || !tokens[0].Is("WITH")) return 0;
            int depth = 0, at = 1;
            for (; at < tokens.Count; at++)
            {
                if (tokens[at].IsSymbol("(")) depth++;
                else if (tokens[at].IsSymbol(")")) depth--;
                else if (depth == 0 && (tokens[at].Is("SELECT") || tokens[at].Is("INSERT") || tokens[at].Is("UPDATE") || tokens[at].Is("DELETE"))) break;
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

        private static List<SqlToken> Normalize(List<SqlToken> tokens)
        {
            var result = new List<SqlToken>();
            for (int i = 0; i < tokens.Count; i++)
            {
                var token = tokens[i];
                bool call = i + 1 < tokens.Count && tokens[i + 1].IsSymbol("(");
                // Table hints: WITH (NOLOCK, ...) and a bare (NOLOCK).
                if ((token.Is("WITH") && call && i + 2 < tokens.Count && tokens[i + 2].Kind == TokenKind.Word && Hints.Contains(tokens[i + 2].Text))
                    || (token.IsSymbol("(") && i + 1 < tokens.Count && tokens[i + 1].Kind == TokenKind.Word && Hints.Contains(tokens[i + 1].Text) && result.Count > 0 && (result[result.Count - 1].Kind == TokenKind.Name || result[result.Count - 1].Kind == TokenKind.Word)))
                {
                    i = Close(tokens, token.IsSymbol("(") ? i : i + 1);
                    continue;
                }
                // Schema names: dbo.Table, Base.dbo.Table, Base..Table; INFORMATION_SCHEMA.X is the view "INFORMATION_SCHEMA.X" each session has.
                if ((token.Kind == TokenKind.Word || token.Kind == TokenKind.Name) && i + 2 < tokens.Count && tokens[i + 1].IsSymbol("."))
                {
                    if (token.Text.Equals("dbo", StringComparison.OrdinalIgnoreCase)) { i++; continue; }
                    if (token.Text.Equals("INFORMATION_SCHEMA", StringComparison.OrdinalIgnoreCase)) { result.Add(new SqlToken(TokenKind.Name, "INFORMATION_SCHEMA." + tokens[i + 2].Text.ToUpperInvariant())); i += 2; continue; }
                    if (i + 3 < tokens.Count && tokens[i + 2].Text.Equals("INFORMATION_SCHEMA", StringComparison.OrdinalIgnoreCase) && tokens[i + 3].IsSymbol(".")) { i++; continue; }
                    if (tokens[i + 2].IsSymbol(".") || (i + 4 < tokens.Count && tokens[i + 3].IsSymbol(".") && tokens[i + 2].Text.Equals("dbo", StringComparison.OrdinalIgnoreCase)))
                    {
                        i += tokens[i + 2].IsSymbol(".") ? 2 : 3;
                        continue;
                    }
                }
                if (token.Kind == TokenKind.SystemVariable)
                {
                    string variable = token.Text.ToUpperInvariant();
                    if (variable == "@@IDENTITY") { result.Add(new SqlToken(TokenKind.Word, "last_insert_rowid")); result.Add(Sym("(")); result.Add(Sym(")")); }
                    else if (variable == "@@ROWCOUNT") { result.Add(new SqlToken(TokenKind.Word, "changes")); result.Add(Sym("(")); result.Add(Sym(")")); }
                    else if (variable == "@@ERROR") result.Add(new SqlToken(TokenKind.Number, "0"));
                    else if (variable == "@@SPID") result.Add(new SqlToken(TokenKind.Number, "51"));
                    else if (variable == "@@VERSION") result.Add(new SqlToken(TokenKind.String, "Microsoft SQL Server 2017 (stand-in on SQLite)"));
                    else result.Add(token);
                    continue;
                }
                if (token.Kind == TokenKind.Word && call)
                {
                    string mapped;
                    if (Functions.TryGetValue(token.Text, out mapped)) { result.Add(new SqlToken(TokenKind.Word, mapped)); continue; }
                    if (token.Is("CONVERT") || token.Is("TRY_CONVERT") || token.Is("CAST") || token.Is("TRY_CAST"))
                    {
                        int close = Close(tokens, i + 1);
                        var args = Arguments(tokens, i + 2, close);
                        List<SqlToken> type, value, style = null;
                        if (token.Is("CAST") || token.Is("TRY_CAST"))
                        {
                            int asAt = LastTopLevel(tokens, i + 2, close, "AS");
                            value = tokens.GetRange(i + 2, asAt - i - 2);
                            type = tokens.GetRange(asAt + 1, close - asAt - 1);
                        }
                        else
                        {
                            type = args[0];
                            value = args.Count > 1 ? args[1] : new List<SqlToken>();
                            if (args.Count > 2) style = args[2];
                        }
                        result.Add(new SqlToken(TokenKind.Word, "TSQL_CONVERT")); result.Add(Sym("("));
                        result.Add(new SqlToken(TokenKind.String, string.Join("", type.Select(x => x.Text)).ToUpperInvariant())); result.Add(Sym(","));
                        result.AddRange(Normalize(value)); result.Add(Sym(","));
                        if (style != null) result.AddRange(Normalize(style)); else result.Add(new SqlToken(TokenKind.Word, "NULL"));
                        result.Add(Sym(")"));
                        i = close;
                        continue;
                    }
                    if (token.Is("DATEADD") || token.Is("DATEDIFF") || token.Is("DATEPART") || token.Is("DATENAME"))
                    {
                        result.Add(new SqlToken(TokenKind.Word, "TSQL_" + token.Text.ToUpperInvariant())); result.Add(Sym("("));
                        result.Add(new SqlToken(TokenKind.String, tokens[i + 2].Text.ToUpperInvariant()));
                        i += 2;
                        continue;
                    }
                }
                // Query hints: OPTION (MAXRECURSION 0, RECOMPILE, ...) at the end of a query.
                if (token.Is("OPTION") && call) { i = Close(tokens, i + 1); continue; }
                if (token.Is("GETDATE") || token.Is("CURRENT_TIMESTAMP")) { result.Add(new SqlToken(TokenKind.Word, "GETDATE")); result.Add(Sym("(")); result.Add(Sym(")")); continue; }
                if (token.Is("COLLATE") && i + 1 < tokens.Count) { result.Add(token); result.Add(new SqlToken(TokenKind.Word, "NOCASE")); i++; continue; }
                if (token.IsSymbol("(") && i + 2 < tokens.Count && tokens[i + 1].Is("MAX") && tokens[i + 2].IsSymbol(")")) { i += 2; continue; }
                result.Add(token);
            }
            return result;
        }

        private static SqlToken Sym(string symbol) { return new SqlToken(TokenKind.Symbol, symbol); }

        internal static List<List<SqlToken>> Arguments(List<SqlToken> tokens, int from, int to)
        {
            var args = new List<List<SqlToken>>();
            var current = new List<SqlToken>();
            int depth = 0;
            for (int i = from; i < to; i++)
            {
                if (tokens[i].IsSymbol("(")) depth++;
                if (tokens[i].IsSymbol(")")) depth--;
                if (depth == 0 && tokens[i].IsSymbol(",")) { args.Add(current); current = new List<SqlToken>(); continue; }
                current.Add(tokens[i]);
            }
            args.Add(current);
            return args;
        }

        private static int LastTopLevel(List<SqlToken> tokens, int from, int to, string word)
        {
            int depth = 0, found = to;
            for (int i = from; i < to; i++)
            {
                if (tokens[i].IsSymbol("(")) depth++;
                if (tokens[i].IsSymbol(")")) depth--;
                if (depth == 0 && tokens[i].Is(word)) found = i;
            }
            return found;
        }

        /// <summary>DELETE [FROM] target FROM joined tables [WHERE ...] (T-SQL's delete through a join, which SQLite lacks):
        /// the rows of the target table that the join selects, by their rowid.</summary>
        private static List<SqlToken> DeleteJoin(List<SqlToken> tokens)
        {
            if (tokens.Count < 4 || !tokens[0].Is("DELETE")) return tokens;
            int i = tokens[1].Is("FROM") ? 2 : 1;
            while (i + 2 < tokens.Count && tokens[i + 1].IsSymbol(".")) i += 2; // dbo.Table
            if (i + 1 >= tokens.Count || !tokens[i + 1].Is("FROM")) return tokens;
            var target = tokens[i];
            var rest = tokens.GetRange(i + 2, tokens.Count - i - 2);
            // The target may be an alias that the joined tables give: "DELETE t FROM Tabela AS t JOIN ...".
            bool named;
            SqlToken exposed;
            var table = JoinedTable(rest, target, out named, out exposed);
            var result = new List<SqlToken> { tokens[0], new SqlToken(TokenKind.Word, "FROM"), table, new SqlToken(TokenKind.Word, "WHERE"), new SqlToken(TokenKind.Word, "rowid"),
                new SqlToken(TokenKind.Word, "IN"), Sym("("), new SqlToken(TokenKind.Word, "SELECT"), exposed, Sym("."), new SqlToken(TokenKind.Word, "rowid"), new SqlToken(TokenKind.Word, "FROM") };
            result.AddRange(rest);
            result.Add(Sym(")"));
            return result;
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
        private static List<SqlToken> UpdateJoin(List<SqlToken> tokens)
        {
            if (tokens.Count < 4 || !tokens[0].Is("UPDATE") || !tokens[2].Is("SET")) return tokens;
            int depth = 0, end = tokens.Count;
            for (int i = 3; i < tokens.Count && end == tokens.Count; i++)
            {
                if (tokens[i].IsSymbol("(")) depth++;
                else if (tokens[i].IsSymbol(")")) depth--;
                else if (depth == 0 && (tokens[i].Is("FROM") || tokens[i].Is("WHERE"))) end = i;
            }
            var sets = Arguments(tokens, 3, end);
            if (sets.Any(a => a.FindIndex(x => x.IsSymbol("=")) < 1)) return tokens;
            bool join = end < tokens.Count && tokens[end].Is("FROM");
            var target = tokens[1];
            bool named = false;
            SqlToken exposed = target;
            var table = join ? JoinedTable(tokens.GetRange(end + 1, tokens.Count - end - 1), target, out named, out exposed) : target;
            var result = new List<SqlToken> { tokens[0], table, tokens[2] };
            var select = new List<SqlToken> { new SqlToken(TokenKind.Word, "SELECT"), exposed, Sym("."), new SqlToken(TokenKind.Word, "rowid"), new SqlToken(TokenKind.Word, "AS"), new SqlToken(TokenKind.Name, "__rid") };
            for (int n = 0; n < sets.Count; n++)
            {
                int eq = sets[n].FindIndex(x => x.IsSymbol("="));
                if (n > 0) result.Add(Sym(","));
                result.Add(sets[n][eq - 1]);
                result.Add(Sym("="));
                var value = sets[n].GetRange(eq + 1, sets[n].Count - eq - 1);
                if (!join) { result.AddRange(value); continue; }
                result.AddRange(new[] { new SqlToken(TokenKind.Name, "__u"), Sym("."), new SqlToken(TokenKind.Name, "v" + n) });
                select.Add(Sym(","));
                select.AddRange(value);
                select.Add(new SqlToken(TokenKind.Word, "AS"));
                select.Add(new SqlToken(TokenKind.Name, "v" + n));
            }
            if (!join)
            {
                result.AddRange(tokens.GetRange(end, tokens.Count - end));
                return result;
            }
            select.Add(tokens[end]);
            if (!named) { select.Add(table); select.Add(Sym(",")); }
            select.AddRange(tokens.GetRange(end + 1, tokens.Count - end - 1));
            result.Add(new SqlToken(TokenKind.Word, "FROM"));
            result.Add(Sym("("));
            result.AddRange(select);
            result.Add(Sym(")"));
            result.AddRange(new[] { new SqlToken(TokenKind.Word, "AS"), new SqlToken(TokenKind.Name, "__u"), new SqlToken(TokenKind.Word, "WHERE"), table, Sym("."),
                new SqlToken(TokenKind.Word, "rowid"), Sym("="), new SqlToken(TokenKind.Name, "__u"), Sym("."), new SqlToken(TokenKind.Name, "__rid") });
            return result;
        }

        /// <summary>CROSS APPLY / OUTER APPLY (subquery) alias, over a subquery that doesn't refer to the tables before it: an inner or
        /// left join of it on every row. An OUTER APPLY of a subquery that gives one row may refer to them (SQLite's joins may not):
        /// it goes, and each of its columns that the query reads becomes the subquery itself, correlated, selecting that column.
        /// Given columns (which names the columns of a query), any other APPLY may refer to them: it joins one row per row of its subquery,
        /// numbered by json_each, and each of its columns becomes the subquery's row of that number.</summary>
        private static List<SqlToken> Apply(List<SqlToken> tokens, Func<List<SqlToken>, List<string>> columns)
        {
            for (int i = 0; i + 2 < tokens.Count; i++)
            {
                if (!((tokens[i].Is("CROSS") || tokens[i].Is("OUTER")) && tokens[i + 1].Is("APPLY") && tokens[i + 2].IsSymbol("("))) continue;
                int close = Close(tokens, i + 2), at = close + 1;
                if (at < tokens.Count && tokens[at].Is("AS")) at++;
                if (at < tokens.Count && (tokens[at].Kind == TokenKind.Word || tokens[at].Kind == TokenKind.Name)) at++;
                bool one = tokens[i].Is("OUTER") && OneRow(tokens.GetRange(i + 3, close - i - 3));
                if (one || columns != null)
                {
                    tokens = ApplyColumns(tokens, i, close, at, !one, columns);
                    i = -1; // its columns may stand before it, with the APPLYs their subquery holds
                    continue;
                }
                tokens = new List<SqlToken>(tokens);
                tokens.InsertRange(at, Tokenize("ON 1 = 1"));
                tokens[i] = new SqlToken(TokenKind.Word, tokens[i].Is("OUTER") ? "LEFT" : "INNER");
                tokens[i + 1] = new SqlToken(TokenKind.Word, "JOIN");
            }
            return tokens;
        }

        /// <summary>A query that gives one row: SELECT TOP 1, an aggregate with no GROUP BY, or a SELECT with no FROM. A UNION whose
        /// first member is a SELECT TOP 1 is taken for one too, and its first row stands for all of it.</summary>
        private static bool OneRow(List<SqlToken> query)
        {
            if (query.Count < 5 || !query[0].Is("SELECT")) return false;
            if (query[1].Is("TOP")) return query[2].Text == "1" || (query[2].IsSymbol("(") && query[3].Text == "1" && query[4].IsSymbol(")"));
            bool aggregate = false, from = false;
            for (int k = 1, depth = 0; k < query.Count; k++)
            {
                if (query[k].IsSymbol("(")) depth++;
                else if (query[k].IsSymbol(")")) depth--;
                else if (depth == 0 && (query[k].Is("GROUP") || query[k].Is("UNION"))) return false;
                else if (depth == 0 && query[k].Is("FROM")) from = true;
                else if (!from && k + 1 < query.Count && query[k + 1].IsSymbol("(") && (query[k].Is("COUNT") || query[k].Is("SUM") || query[k].Is("MAX") || query[k].Is("MIN") || query[k].Is("AVG"))) aggregate = true;
            }
            return aggregate || !from;
        }

        /// <summary>The APPLY at i (its subquery closed at close, its alias just before end) taken out of t; in the query it stands
        /// in, alias.column, and a column of the subquery named alone outside other subqueries, become (SELECT column FROM (subquery)).
        /// With rows, the APPLY becomes a join of json_each over as many elements as the subquery has rows, named by its alias, and
        /// column the subquery's row of that element's key. Given columns, a subquery selecting * has the columns that columns names.</summary>
        private static List<SqlToken> ApplyColumns(List<SqlToken> tokens, int i, int close, int end, bool rows, Func<List<SqlToken>, List<string>> columns)
        {
            var query = tokens.GetRange(i + 3, close - i - 3);
            string alias = end > close + 1 ? tokens[end - 1].Text : null;
            var rowTokens = Tokenize("JOIN json_each((SELECT json_group_array(0) FROM (");
            rowTokens.AddRange(query);
            rowTokens.AddRange(Tokenize(")))"));
            rowTokens.AddRange(tokens.GetRange(close + 1, end - close - 1));
            rowTokens.AddRange(Tokenize("ON 1 = 1"));
            if (tokens[i].Is("OUTER")) rowTokens.Insert(0, new SqlToken(TokenKind.Word, "LEFT"));
            var items = Arguments(query, ExpressionTypes.SelectList(query, out int from), from);
            var all = columns != null && items.Any(x => x.Count > 0 && x[x.Count - 1].IsSymbol("*")) ? columns(query) : items.Select(x => ExpressionTypes.Named(x, out _)).Where(x => x != null).ToList();
            var names = new HashSet<string>(all, StringComparer.OrdinalIgnoreCase);
            // The query the APPLY stands in: from its '(' or UNION/EXCEPT/INTERSECT (or its statement's first SELECT) to the next.
            Func<SqlToken, bool> compound = x => x.Is("UNION") || x.Is("EXCEPT") || x.Is("INTERSECT");
            int open = i, stop = end;
            for (int depth = 0; open >= 0 && !(depth == 0 && compound(tokens[open])); open--)
            {
                if (tokens[open].IsSymbol(")")) depth++;
                else if (tokens[open].IsSymbol("(") && depth-- == 0) break;
            }
            for (int depth = 0; stop < tokens.Count && !(depth == 0 && compound(tokens[stop])); stop++)
            {
                if (tokens[stop].IsSymbol("(")) depth++;
                else if (tokens[stop].IsSymbol(")") && depth-- == 0) break;
            }
            if (open < 0) open = tokens.FindIndex(x => x.Is("SELECT")) - 1;
            var result = new List<SqlToken>();
            var parentheses = new Stack<int>(); // where each '(' around k opens
            bool list = false; // in the select list of that query
            for (int k = 0; k < tokens.Count; k++)
            {
                if (k == i) { if (rows) result.AddRange(rowTokens); k = end - 1; continue; }
                if (tokens[k].IsSymbol("(")) parentheses.Push(k);
                else if (tokens[k].IsSymbol(")") && parentheses.Count > 0) parentheses.Pop();
                bool inside = k > open && k < stop, level = inside && !parentheses.Any(p => p > open), word = tokens[k].Kind == TokenKind.Word || tokens[k].Kind == TokenKind.Name;
                if (level && (tokens[k].Is("SELECT") || tokens[k].Is("FROM") || tokens[k].Is("WHERE") || tokens[k].Is("GROUP") || tokens[k].Is("ORDER"))) list = tokens[k].Is("SELECT");
                string column = null;
                // A derived table beside the APPLY sees none of it; a subquery around k that names a table or alias as the APPLY's alias,
                // or reads a table its subquery reads, has its own column.
                var nested = parentheses.Where(p => p > open && tokens[p + 1].Is("SELECT")).ToList();
                bool beside = nested.Count > 0 && (tokens[nested.Min() - 1].Is("FROM") || tokens[nested.Min() - 1].Is("JOIN"));
                if (inside && alias != null && word && tokens[k].Text.Equals(alias, StringComparison.OrdinalIgnoreCase) && k + 2 < tokens.Count && tokens[k + 1].IsSymbol(".") && !tokens[k - 1].IsSymbol(".") && !beside
                    && !nested.Any(p => Enumerable.Range(p, Close(tokens, p) - p).Any(j => tokens[j].Text.Equals(alias, StringComparison.OrdinalIgnoreCase) && !tokens[j + 1].IsSymbol(".") && !tokens[j - 1].IsSymbol("."))))
                {
                    column = tokens[k + 2].Text;
                    k += 2;
                }
                else if (inside && word && names.Contains(tokens[k].Text) && !beside && !nested.Any(p => Sources(tokens, p, Close(tokens, p)).Overlaps(Sources(query, 0, query.Count)))
                         && ((tokens[k - 1].Kind == TokenKind.Symbol && !tokens[k - 1].IsSymbol(")") && !tokens[k - 1].IsSymbol(".")) || (IsClauseWord(tokens[k - 1]) && !tokens[k - 1].Is("AS")))
                         && !(k + 1 < tokens.Count && (tokens[k + 1].IsSymbol(".") || tokens[k + 1].IsSymbol("("))))
                    column = tokens[k].Text;
                if (column == null) { result.Add(tokens[k]); continue; }
                // A select-list item that is the column alone keeps its name.
                bool item = level && list && (result[result.Count - 1].IsSymbol(",") || result[result.Count - 1].Is("SELECT") || result[result.Count - 1].Is("DISTINCT"))
                    && (k + 1 == tokens.Count || tokens[k + 1].IsSymbol(",") || tokens[k + 1].Is("FROM"));
                var each = column == "*" ? all : new List<string> { column };
                for (int n = 0; n < each.Count; n++)
                {
                    if (n > 0) result.Add(Sym(","));
                    result.AddRange(Tokenize("(SELECT"));
                    result.Add(new SqlToken(TokenKind.Name, each[n]));
                    result.AddRange(Tokenize(rows ? "FROM (SELECT *, row_number() OVER () AS __n FROM (" : "FROM ("));
                    result.AddRange(query);
                    result.Add(Sym(")"));
                    if (rows) { result.AddRange(Tokenize(") WHERE __n =")); result.Add(new SqlToken(TokenKind.Name, alias)); result.AddRange(Tokenize(".key + 1")); }
                    result.Add(Sym(")"));
                    if (item) result.AddRange(new[] { new SqlToken(TokenKind.Word, "AS"), new SqlToken(TokenKind.Name, each[n]) });
                }
            }
            return result;
        }

        /// <summary>The tables that FROM and JOIN name in t from from to to.</summary>
        private static HashSet<string> Sources(List<SqlToken> tokens, int from, int to)
        {
            return new HashSet<string>(Enumerable.Range(from, to - from).Where(j => (tokens[j].Is("FROM") || tokens[j].Is("JOIN")) && j + 1 < to).Select(j => tokens[j + 1].Text), StringComparer.OrdinalIgnoreCase);
        }

        /// <summary>(SELECT items FROM ... FOR XML PATH('x')) (T-SQL's way of joining rows into one text): each row's items as FOR XML
        /// writes them (a named item in its element, text escaped, each row in an element x unless x is ''), joined by group_concat;
        /// with ", TYPE).value(...)" the text itself, unescaped.</summary>
        private static List<SqlToken> ForXml(List<SqlToken> tokens)
        {
            for (int i = 0; i + 2 < tokens.Count; i++)
            {
                if (!(tokens[i].Is("FOR") && tokens[i + 1].Is("XML") && tokens[i + 2].Is("PATH"))) continue;
                int open = i, depth = 0;
                for (; open >= 0; open--)
                {
                    if (tokens[open].IsSymbol(")")) depth++;
                    else if (tokens[open].IsSymbol("(") && depth-- == 0) break;
                }
                if (open < 0 || !tokens[open + 1].Is("SELECT")) continue;
                int close = Close(tokens, open), pathClose = i + 2;
                string row = "row";
                if (i + 3 < tokens.Count && tokens[i + 3].IsSymbol("("))
                {
                    pathClose = Close(tokens, i + 3);
                    row = pathClose == i + 5 ? tokens[i + 4].Text : "";
                }
                int end = close + 1;
                bool typed = pathClose + 2 < close && tokens[pathClose + 1].IsSymbol(",") && tokens[pathClose + 2].Is("TYPE")
                    && close + 3 < tokens.Count && tokens[close + 1].IsSymbol(".") && tokens[close + 2].Is("value") && tokens[close + 3].IsSymbol("(");
                if (typed) end = Close(tokens, close + 3) + 1;
                int items = open + 2;
                if (tokens[items].Is("DISTINCT") || tokens[items].Is("ALL")) items++;
                if (tokens[items].Is("TOP")) items = tokens[items + 1].IsSymbol("(") ? Close(tokens, items + 1) + 1 : items + 2;
                int from = items;
                for (depth = 0; from < i; from++)
                {
                    if (tokens[from].IsSymbol("(")) depth++;
                    else if (tokens[from].IsSymbol(")")) depth--;
                    else if (depth == 0 && tokens[from].Is("FROM")) break;
                }
                var text = new List<SqlToken>();
                if (!typed && row.Length > 0) text.AddRange(new[] { new SqlToken(TokenKind.String, "<" + row + ">"), Sym("||") });
                foreach (var item in Arguments(tokens, items, from))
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
                var result = tokens.GetRange(0, open);
                result.AddRange(Tokenize("(SELECT group_concat(\"__x\", '') FROM ("));
                result.AddRange(tokens.GetRange(open + 1, items - open - 1));
                result.AddRange(text);
                result.AddRange(new[] { new SqlToken(TokenKind.Word, "AS"), new SqlToken(TokenKind.Name, "__x") });
                result.AddRange(tokens.GetRange(from, i - from));
                result.Add(Sym(")"));
                result.Add(Sym(")"));
                result.AddRange(tokens.GetRange(end, tokens.Count - end));
                tokens = result;
                i = open;
            }
            return tokens;
        }

        /// <summary>T-SQL's nested join, JOIN a [alias] JOIN b ON (b's condition) ON (a's condition): SQLite takes the inner joins
        /// in parentheses, JOIN (a [alias] JOIN b ON ...) ON ....</summary>
        private static List<SqlToken> NestedJoins(List<SqlToken> tokens)
        {
            Func<int, bool> joins = k => k < tokens.Count && (tokens[k].Is("JOIN") || tokens[k].Is("INNER") || tokens[k].Is("LEFT") || tokens[k].Is("RIGHT") || tokens[k].Is("FULL"));
            for (int i = 0; i + 1 < tokens.Count; i++)
            {
                if (!tokens[i].Is("JOIN") || (i > 0 && tokens[i - 1].Is("CROSS"))) continue;
                int at = tokens[i + 1].IsSymbol("(") ? Close(tokens, i + 1) + 1 : i + 2;
                if (at < tokens.Count && tokens[at].Is("AS")) at++;
                if (at < tokens.Count && (tokens[at].Kind == TokenKind.Word || tokens[at].Kind == TokenKind.Name) && !joins(at) && !tokens[at].Is("ON")) at++;
                if (!joins(at)) continue;
                int pending = 0, depth = 0, on = -1;
                for (int j = at; j < tokens.Count && on < 0; j++)
                {
                    if (tokens[j].IsSymbol("(")) depth++;
                    else if (tokens[j].IsSymbol(")") && depth-- == 0) break;
                    else if (depth == 0 && tokens[j].Is("JOIN") && !tokens[j - 1].Is("CROSS")) pending++;
                    else if (depth == 0 && tokens[j].Is("ON") && pending-- == 0) on = j;
                }
                if (on < 0) continue;
                tokens = new List<SqlToken>(tokens);
                tokens.Insert(on, Sym(")"));
                tokens.Insert(i + 1, Sym("("));
            }
            return tokens;
        }

        /// <summary>"alias = expression" in a select list (T-SQL's other way of naming a column) becomes "expression AS alias".</summary>
        private static List<SqlToken> EqualsAliases(List<SqlToken> tokens)
        {
            var result = new List<SqlToken>(tokens);
            var lists = new Stack<int>(); // the depth of each SELECT whose column list is being read
            int depth = 0;
            for (int i = 0; i < result.Count; i++)
            {
                var token = result[i];
                int start = -1;
                if (token.IsSymbol("(")) depth++;
                else if (token.IsSymbol(")"))
                {
                    while (lists.Count > 0 && lists.Peek() >= depth) lists.Pop();
                    depth--;
                }
                else if (token.Is("SELECT"))
                {
                    lists.Push(depth);
                    start = i + 1;
                    if (start < result.Count && (result[start].Is("DISTINCT") || result[start].Is("ALL"))) start++;
                    if (start < result.Count && result[start].Is("TOP"))
                    {
                        start = start + 1 < result.Count && result[start + 1].IsSymbol("(") ? Close(result, start + 1) + 1 : start + 2;
                        if (start < result.Count && result[start].Is("PERCENT")) start++;
                    }
                }
                else if (lists.Count > 0 && lists.Peek() == depth)
                {
                    if (token.IsSymbol(",")) start = i + 1;
                    else if (token.Is("FROM") || token.Is("INTO") || token.Is("WHERE") || token.Is("UNION") || token.Is("ORDER") || token.Is("GROUP")) lists.Pop();
                }
                if (start < 0 || start + 2 >= result.Count || !(result[start].Kind == TokenKind.Word || result[start].Kind == TokenKind.Name) || !result[start + 1].IsSymbol("=")) continue;
                int end = start + 2, local = 0;
                for (; end < result.Count; end++)
                {
                    if (result[end].IsSymbol("(")) local++;
                    else if (result[end].IsSymbol(")") && --local < 0) break;
                    else if (local == 0 && (result[end].IsSymbol(",") || result[end].Is("FROM") || result[end].Is("INTO"))) break;
                }
                var alias = result[start];
                var expression = result.GetRange(start + 2, end - start - 2);
                result.RemoveRange(start, end - start);
                expression.Add(new SqlToken(TokenKind.Word, "AS"));
                expression.Add(alias);
                result.InsertRange(start, expression);
                if (start > i + 1) i = start - 1;
            }
            return result;
        }

        /// <summary>( SELECT ... ) UNION/EXCEPT/INTERSECT [ALL] ( SELECT ... ): SQLite takes no parentheses around a member, so the
        /// member becomes SELECT * FROM ( SELECT ... ), which keeps its own TOP and ORDER BY.</summary>
        private static List<SqlToken> CompoundMembers(List<SqlToken> tokens)
        {
            Func<int, bool> compound = k => k >= 0 && k < tokens.Count && (tokens[k].Is("UNION") || tokens[k].Is("EXCEPT") || tokens[k].Is("INTERSECT") || (tokens[k].Is("ALL") && k > 0 && tokens[k - 1].Is("UNION")));
            var result = new List<SqlToken>();
            for (int i = 0; i < tokens.Count; i++)
            {
                // A member in parentheses: after the operator, or first (at the statement's start or an opening parenthesis) with the operator after it.
                if (tokens[i].IsSymbol("(") && i + 1 < tokens.Count && (tokens[i + 1].Is("SELECT") || tokens[i + 1].IsSymbol("("))
                    && (compound(i - 1) || ((i == 0 || tokens[i - 1].IsSymbol("(")) && compound(Close(tokens, i) + 1))))
                    result.AddRange(Tokenize("SELECT * FROM"));
                result.Add(tokens[i]);
            }
            return result;
        }

        /// <summary>SELECT [DISTINCT] TOP n / TOP (n) ... becomes ... LIMIT n at the end of its query.</summary>
        private static List<SqlToken> Top(List<SqlToken> tokens)
        {
            for (int i = 0; i < tokens.Count; i++)
            {
                if (!tokens[i].Is("TOP")) continue;
                int start = i;
                List<SqlToken> count;
                int after;
                if (i + 1 < tokens.Count && tokens[i + 1].IsSymbol("("))
                {
                    int close = Close(tokens, i + 1);
                    count = tokens.GetRange(i + 2, close - i - 2);
                    after = close + 1;
                }
                else { count = new List<SqlToken> { tokens[i + 1] }; after = i + 2; }
                if (after < tokens.Count && tokens[after].Is("PERCENT")) after++;
                // End of this query: the ')' that closes the group TOP stands in, the UNION/EXCEPT/INTERSECT after it, or the end of the
                // statement. A member of a UNION, EXCEPT or INTERSECT takes its LIMIT in a subquery of its own (SQLite has none on a member).
                int select = tokens[start - 1].Is("SELECT") ? start - 1 : start - 2;
                bool member = select > 0 && (tokens[select - 1].Is("ALL") || tokens[select - 1].Is("UNION") || tokens[select - 1].Is("EXCEPT") || tokens[select - 1].Is("INTERSECT"));
                int depth = 0, end = tokens.Count;
                for (int j = after; j < tokens.Count; j++)
                {
                    if (tokens[j].IsSymbol("(")) depth++;
                    else if (tokens[j].IsSymbol(")")) { if (depth == 0) { end = j; break; } depth--; }
                    else if (depth == 0 && (tokens[j].Is("UNION") || tokens[j].Is("EXCEPT") || tokens[j].Is("INTERSECT"))) { end = j; member = select >= 0; break; }
                    else if (depth == 0 && member && tokens[j].Is("ORDER")) { end = j; break; } // the last member's ORDER BY orders them all
                }
                var tail = new List<SqlToken> { new SqlToken(TokenKind.Word, "LIMIT") };
                tail.AddRange(count);
                var result = new List<SqlToken>();
                result.AddRange(tokens.GetRange(0, member ? select : start));
                if (member) result.AddRange(Tokenize("SELECT * FROM (").Concat(tokens.GetRange(select, start - select)));
                result.AddRange(tokens.GetRange(after, end - after));
                result.AddRange(tail);
                if (member) result.Add(Sym(")"));
                result.AddRange(tokens.GetRange(end, tokens.Count - end));
                tokens = result;
            }
            return tokens;
        }

        /// <summary>INSERT/UPDATE/DELETE ... OUTPUT INSERTED.x ... becomes ... RETURNING x.</summary>
        private static List<SqlToken> Output(List<SqlToken> tokens)
        {
            if (tokens.Count == 0 || !(tokens[0].Is("INSERT") || tokens[0].Is("UPDATE") || tokens[0].Is("DELETE"))) return tokens;
            int depth = 0, at = -1;
            for (int i = 0; i < tokens.Count && at < 0; i++)
            {
                if (tokens[i].IsSymbol("(")) depth++;
                else if (tokens[i].IsSymbol(")")) depth--;
                else if (depth == 0 && tokens[i].Is("OUTPUT")) at = i;
            }
            if (at < 0) return tokens;
            int end = at + 1;
            depth = 0;
            for (; end < tokens.Count; end++)
            {
                if (tokens[end].IsSymbol("(")) depth++;
                else if (tokens[end].IsSymbol(")")) depth--;
                else if (depth == 0 && (tokens[end].Is("VALUES") || tokens[end].Is("SELECT") || tokens[end].Is("DEFAULT") || tokens[end].Is("FROM") || tokens[end].Is("WHERE"))) break;
            }
            var list = new List<SqlToken>();
            for (int i = at + 1; i < end; i++)
            {
                if ((tokens[i].Is("INSERTED") || tokens[i].Is("DELETED")) && i + 1 < end && tokens[i + 1].IsSymbol(".")) { i++; continue; }
                list.Add(tokens[i]);
            }
            var result = tokens.GetRange(0, at);
            result.AddRange(tokens.GetRange(end, tokens.Count - end));
            result.Add(new SqlToken(TokenKind.Word, "RETURNING"));
            result.AddRange(list);
            return result;
        }

        /// <summary>OFFSET n ROWS FETCH NEXT m ROWS ONLY becomes LIMIT m OFFSET n.</summary>
        private static List<SqlToken> OffsetFetch(List<SqlToken> tokens)
        {
            for (int i = 0; i + 2 < tokens.Count; i++)
            {
                if (!tokens[i].Is("OFFSET")) continue;
                int rows = tokens.FindIndex(i + 1, x => x.Is("ROWS") || x.Is("ROW"));
                if (rows < 0) continue;
                var offset = tokens.GetRange(i + 1, rows - i - 1);
                var limit = new List<SqlToken> { new SqlToken(TokenKind.Number, "-1") };
                int end = rows + 1;
                if (end < tokens.Count && tokens[end].Is("FETCH"))
                {
                    int rows2 = tokens.FindIndex(end + 2, x => x.Is("ROWS") || x.Is("ROW"));
                    if (rows2 < 0) continue;
                    limit = tokens.GetRange(end + 2, rows2 - end - 2);
                    end = rows2 + 1;
                    if (end < tokens.Count && tokens[end].Is("ONLY")) end++;
                }
                var result = tokens.GetRange(0, i);
                result.Add(new SqlToken(TokenKind.Word, "LIMIT"));
                result.AddRange(limit);
                result.Add(new SqlToken(TokenKind.Word, "OFFSET"));
                result.AddRange(offset);
                result.AddRange(tokens.GetRange(end, tokens.Count - end));
                tokens = result;
            }
            return tokens;
        }

        /// <summary>'+' joins text where one of the operands of its chain is text: a string, a text variable, a conversion to text,
        /// or an ISNULL/COALESCE with a string argument or a CASE with a string result (a CASE ... END stands in the chain as one operand).</summary>
        private static void MarkConcatenation(List<SqlToken> tokens, Func<string, object> variable)
        {
            for (int i = 0; i < tokens.Count; i++)
            {
                if (!tokens[i].IsSymbol("+")) continue;
                int depth = 0, from = i, to = i;
                // The chain: back and forth to a ',' or a keyword at this depth.
                for (int j = i - 1; j >= 0; j--)
                {
                    if (tokens[j].IsSymbol(")") || tokens[j].Is("END")) depth++;
                    else if (tokens[j].IsSymbol("(") || tokens[j].Is("CASE")) { if (depth == 0) break; depth--; }
                    else if (depth == 0 && (tokens[j].IsSymbol(",") || tokens[j].IsSymbol("=") || tokens[j].IsSymbol("<") || tokens[j].IsSymbol(">") || (tokens[j].Kind == TokenKind.Word && IsClauseWord(tokens[j])))) break;
                    from = j;
                }
                depth = 0;
                for (int j = i + 1; j < tokens.Count; j++)
                {
                    if (tokens[j].IsSymbol("(") || tokens[j].Is("CASE")) depth++;
                    else if (tokens[j].IsSymbol(")") || tokens[j].Is("END")) { if (depth == 0) break; depth--; }
                    else if (depth == 0 && (tokens[j].IsSymbol(",") || tokens[j].IsSymbol("=") || tokens[j].IsSymbol("<") || tokens[j].IsSymbol(">") || (tokens[j].Kind == TokenKind.Word && IsClauseWord(tokens[j])))) break;
                    to = j;
                }
                bool text = false;
                depth = 0;
                int group = -1; // where the operand at depth 1 opens
                for (int j = from; j <= to && !text; j++)
                {
                    if (tokens[j].IsSymbol("(") || tokens[j].Is("CASE")) { if (depth++ == 0) group = j; }
                    if (tokens[j].IsSymbol(")") || tokens[j].Is("END")) depth--;
                    if (depth == 1 && tokens[j].Kind == TokenKind.String && (tokens[j - 1].Is("THEN") || tokens[j - 1].Is("ELSE")
                        || (group > 0 && (tokens[group - 1].Is("IFNULL") || tokens[group - 1].Is("COALESCE")) && (tokens[j - 1].IsSymbol(",") || tokens[j - 1].IsSymbol("(")))))
                        text = true;
                    if (depth != 0) continue;
                    if (tokens[j].Kind == TokenKind.String) text = true;
                    if (tokens[j].Kind == TokenKind.Variable && variable != null && variable(tokens[j].Text) is string) text = true;
                    if (tokens[j].Is("TSQL_CONVERT") && j + 2 <= to && tokens[j + 2].Kind == TokenKind.String && tokens[j + 2].Text.Contains("CHAR")) text = true;
                    if ((tokens[j].Is("SPACE") || tokens[j].Is("REPLICATE")) && j < to && tokens[j + 1].IsSymbol("(")) text = true;
                }
                if (!text) continue;
                depth = 0;
                for (int j = from; j <= to; j++)
                {
                    if (tokens[j].IsSymbol("(") || tokens[j].Is("CASE")) depth++;
                    if (tokens[j].IsSymbol(")") || tokens[j].Is("END")) depth--;
                    if (depth == 0 && tokens[j].IsSymbol("+")) tokens[j] = Sym("||");
                }
            }
        }

        /// <summary>x = 'n' or x &lt;&gt; 'n' (n a whole number): SQL Server converts the text where x is a number, SQLite only where x is
        /// a column of a number type (an aggregate, a derived table's MIN(column), has no type there), so x is compared with the text
        /// and with the number, x [NOT] IN ('n', n); SET column = 'n' stays.</summary>
        private static List<SqlToken> QuotedNumbers(List<SqlToken> tokens)
        {
            var result = new List<SqlToken>();
            for (int i = 0; i < tokens.Count; i++)
            {
                int left = i - 1;
                while (left > 1 && tokens[left - 1].IsSymbol(".")) left -= 2;
                bool compared = (tokens[i].IsSymbol("=") || tokens[i].IsSymbol("<>") || tokens[i].IsSymbol("!=")) && i + 1 < tokens.Count && tokens[i + 1].Kind == TokenKind.String
                    && System.Text.RegularExpressions.Regex.IsMatch(tokens[i + 1].Text, @"^-?(0|[1-9][0-9]{0,17})$")
                    && (i + 2 == tokens.Count || tokens[i + 2].IsSymbol(")") || tokens[i + 2].IsSymbol(",") || (tokens[i + 2].Kind == TokenKind.Word && !tokens[i + 2].Is("COLLATE")))
                    && !(left > 0 && tokens[left].Kind != TokenKind.Symbol && (tokens[left - 1].Is("SET") || tokens[left - 1].IsSymbol(",")));
                if (!compared) { result.Add(tokens[i]); continue; }
                if (!tokens[i].IsSymbol("=")) result.Add(new SqlToken(TokenKind.Word, "NOT"));
                result.AddRange(new[] { new SqlToken(TokenKind.Word, "IN"), Sym("("), tokens[i + 1], Sym(","), new SqlToken(TokenKind.Number, tokens[i + 1].Text), Sym(")") });
                i++;
            }
            return result;
        }

        private static bool IsClauseWord(SqlToken token)
        {
            switch (token.Text.ToUpperInvariant())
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
        private static List<SqlToken> CreateTable(List<SqlToken> tokens)
        {
            int open = tokens.FindIndex(x => x.IsSymbol("("));
            if (open < 0) return tokens;
            int close = Close(tokens, open);
            var parts = Arguments(tokens, open + 1, close);
            string identity = null, filled = null;
            foreach (var part in parts)
                if (part.Count > 1 && part[1].Kind == TokenKind.Name) part[1] = new SqlToken(TokenKind.Word, part[1].Text); // [int], [varchar](60)
            foreach (var part in parts)
            {
                int at = part.FindIndex(x => x.Is("IDENTITY"));
                if (at < 0) continue;
                int end = at + 1 < part.Count && part[at + 1].IsSymbol("(") ? Close(part, at + 1) : at;
                part.RemoveRange(at, end - at + 1);
                // Not the table's one key column: SQLite's INTEGER PRIMARY KEY can't be it, so the column takes the row's rowid when
                // an insert gives it none, which last_insert_rowid() (SCOPE_IDENTITY, @@IDENTITY) answers.
                if (parts.Any(q => q != part && IsTableKey(q) && (KeyColumns(q).Count > 1 || !KeyColumns(q).Contains(part[0].Text, StringComparer.OrdinalIgnoreCase)))) { filled = part[0].Text; continue; }
                identity = part[0].Text;
                var rest = part.Skip(1).SkipWhile(x => x.Kind == TokenKind.Word && !x.Is("NOT") && !x.Is("NULL") && !x.Is("PRIMARY") && !x.Is("DEFAULT") && !x.Is("CONSTRAINT")).ToList();
                if (rest.Count > 0 && rest[0].IsSymbol("(")) rest.RemoveRange(0, Close(rest, 0) + 1);
                int pk = rest.FindIndex(x => x.Is("PRIMARY"));
                if (pk >= 0) rest.RemoveRange(pk, 2);
                var name = part[0];
                part.Clear();
                part.Add(name);
                part.AddRange(Tokenize("INTEGER PRIMARY KEY AUTOINCREMENT"));
                part.AddRange(rest);
            }
            var kept = new List<List<SqlToken>>();
            foreach (var part in parts)
            {
                part.RemoveAll(x => x.Is("CLUSTERED") || x.Is("NONCLUSTERED"));
                int with = part.FindIndex(x => x.Is("WITH"));
                if (with >= 0 && with + 1 < part.Count && part[with + 1].IsSymbol("(")) part.RemoveRange(with, Close(part, with + 1) - with + 1);
                int onAt = part.FindIndex(x => x.Is("ON"));
                if (onAt >= 0 && onAt + 1 < part.Count && (part[onAt + 1].Is("PRIMARY") || part[onAt + 1].Text.Equals("PRIMARY", StringComparison.OrdinalIgnoreCase))) part.RemoveRange(onAt, 2);
                bool tableKey = IsTableKey(part);
                // DECIMAL/NUMERIC with a scale: SQLite's NUMERIC affinity keeps a whole value as an integer, and 105 / 100
                // would then divide as integers; the declared name ending in _REAL gives REAL affinity, as SQL Server
                // keeps the scale, and the name still reads as a decimal of that scale.
                if (part.Count > 5 && (part[1].Is("DECIMAL") || part[1].Is("NUMERIC")) && part[2].IsSymbol("(") && part[4].IsSymbol(",") && part[5].Text != "0")
                    part[1] = new SqlToken(TokenKind.Word, part[1].Text.ToUpperInvariant() + "_REAL");
                if (tableKey && identity != null && KeyColumns(part).Count == 1 && KeyColumns(part)[0].Equals(identity, StringComparison.OrdinalIgnoreCase)) continue;
                if (part.Count > 1 && !tableKey && !part[0].Is("CONSTRAINT") && !part[0].Is("UNIQUE") && !part[0].Is("FOREIGN") && !part[0].Is("CHECK")
                    && (part[1].Text.IndexOf("CHAR", StringComparison.OrdinalIgnoreCase) >= 0 || part[1].Text.IndexOf("TEXT", StringComparison.OrdinalIgnoreCase) >= 0)
                    && !part.Any(x => x.Is("COLLATE")))
                {
                    int at = 2;
                    if (at < part.Count && part[at].IsSymbol("(")) at = Close(part, at) + 1;
                    part.InsertRange(at, new[] { new SqlToken(TokenKind.Word, "COLLATE"), new SqlToken(TokenKind.Word, "NOCASE") });
                }
                kept.Add(part);
            }
            var result = tokens.GetRange(0, open + 1);
            for (int i = 0; i < kept.Count; i++)
            {
                if (i > 0) result.Add(Sym(","));
                result.AddRange(kept[i]);
            }
            result.Add(Sym(")"));
            if (filled != null)
                result.AddRange(Tokenize(string.Format("; CREATE TRIGGER [{0}_identity] AFTER INSERT ON [{0}] WHEN NEW.[{1}] IS NULL BEGIN UPDATE [{0}] SET [{1}] = NEW.rowid WHERE rowid = NEW.rowid; END", tokens[open - 1].Text, filled)));
            return result;
        }

        private static bool IsTableKey(List<SqlToken> part)
        {
            return part.Count > 0 && (part[0].Is("PRIMARY") || (part[0].Is("CONSTRAINT") && part.Count > 2 && part[2].Is("PRIMARY")));
        }

        private static List<string> KeyColumns(List<SqlToken> part)
        {
            int open = part.FindIndex(x => x.IsSymbol("("));
            if (open < 0) return new List<string>();
            return part.Skip(open + 1).TakeWhile(x => !x.IsSymbol(")")).Where(x => x.Kind == TokenKind.Name || (x.Kind == TokenKind.Word && !x.Is("ASC") && !x.Is("DESC"))).Select(x => x.Text).ToList();
        }
    }
}
