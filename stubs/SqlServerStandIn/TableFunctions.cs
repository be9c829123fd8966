// Stands in for SQL Server's inline table-valued functions: CREATE FUNCTION name (@p type, ...) RETURNS TABLE AS RETURN (query)
// keeps the definition, and where a query names the function with its arguments, its query stands there as a subquery with the
// arguments in place of the parameters. STRING_SPLIT(text, separator), SQL Server's own, is one of them (column value).
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;

namespace SqlServerStandIn
{
    internal static class TableFunctions
    {
        private sealed class Definition
        {
            public List<string> Parameters;
            public List<SqlToken> Body;
        }

        private static readonly ConcurrentDictionary<string, Definition> Defined = new ConcurrentDictionary<string, Definition>(StringComparer.OrdinalIgnoreCase);

        private static readonly HashSet<string> NoAlias = new HashSet<string>(StringComparer.OrdinalIgnoreCase)
        {
            "ON", "WHERE", "INNER", "LEFT", "RIGHT", "FULL", "CROSS", "OUTER", "JOIN", "GROUP", "ORDER", "UNION", "EXCEPT",
            "INTERSECT", "HAVING", "OPTION", "FOR", "WITH", "AND", "OR", "SELECT", "INSERT", "UPDATE", "DELETE", "SET"
        };

        static TableFunctions()
        {
            // STRING_SPLIT: the parts of @text between the separators, by a recursive query over what is left to split.
            Defined["STRING_SPLIT"] = new Definition
            {
                Parameters = new List<string> { "@text", "@separator" },
                Body = SqlRewriter.Tokenize("WITH RECURSIVE tsql_split(value, rest) AS (SELECT NULL, '' || @text || @separator UNION ALL "
                    + "SELECT substr(rest, 1, instr(rest, @separator) - 1), substr(rest, instr(rest, @separator) + length(@separator)) FROM tsql_split WHERE rest <> '') "
                    + "SELECT value FROM tsql_split WHERE value IS NOT NULL")
            };
        }

        /// <summary>The inline table-valued functions a script (the schema) creates, kept before it runs: on a database kept from
        /// an earlier start the script stops at its first table, which is there already, before any CREATE FUNCTION.</summary>
        public static void DefineAll(string script)
        {
            foreach (var statement in SqlRewriter.Split(SqlRewriter.Tokenize(script)))
                if (statement[0].Is("CREATE")) Define(statement);
        }

        /// <summary>CREATE [OR ALTER] FUNCTION name (...) RETURNS TABLE AS RETURN (query): keeps it and answers true.</summary>
        public static bool Define(List<SqlToken> statement)
        {
            int i = 1;
            if (i + 1 < statement.Count && statement[i].Is("OR") && statement[i + 1].Is("ALTER")) i += 2;
            if (i + 2 >= statement.Count || !statement[i].Is("FUNCTION")) return false;
            i++;
            if (i + 2 < statement.Count && statement[i + 1].IsSymbol(".")) i += 2; // dbo.name
            string name = statement[i++].Text;
            var parameters = new List<string>();
            if (i < statement.Count && statement[i].IsSymbol("("))
            {
                int close = SqlRewriter.Close(statement, i);
                for (int j = i + 1; j < close; j++)
                    if (statement[j].Kind == TokenKind.Variable && (statement[j - 1].IsSymbol("(") || statement[j - 1].IsSymbol(","))) parameters.Add(statement[j].Text);
                i = close + 1;
            }
            if (i + 3 >= statement.Count || !statement[i].Is("RETURNS") || !statement[i + 1].Is("TABLE") || !statement[i + 2].Is("AS") || !statement[i + 3].Is("RETURN")) return false;
            var body = statement.GetRange(i + 4, statement.Count - i - 4);
            if (body.Count > 0 && body[0].IsSymbol("(") && SqlRewriter.Close(body, 0) == body.Count - 1) body = body.GetRange(1, body.Count - 2);
            Defined[name] = new Definition { Parameters = parameters, Body = body };
            return true;
        }

        /// <summary>Each call of a kept function, [dbo.]name(arguments) [AS alias], becomes (its query) alias.</summary>
        public static List<SqlToken> Expand(List<SqlToken> tokens)
        {
            return Expand(tokens, 0);
        }

        private static List<SqlToken> Expand(List<SqlToken> tokens, int level)
        {
            Definition definition;
            var result = new List<SqlToken>();
            for (int i = 0; i < tokens.Count; i++)
            {
                if (level > 16 || (tokens[i].Kind != TokenKind.Word && tokens[i].Kind != TokenKind.Name) || i + 1 >= tokens.Count || !tokens[i + 1].IsSymbol("(")
                    || !Defined.TryGetValue(tokens[i].Text, out definition))
                {
                    result.Add(tokens[i]);
                    continue;
                }
                if (result.Count > 1 && result[result.Count - 1].IsSymbol(".") && result[result.Count - 2].Text.Equals("dbo", StringComparison.OrdinalIgnoreCase)) result.RemoveRange(result.Count - 2, 2);
                int close = SqlRewriter.Close(tokens, i + 1);
                var arguments = SqlRewriter.Arguments(tokens, i + 2, close);
                var body = new List<SqlToken>();
                foreach (var token in definition.Body)
                {
                    int at = token.Kind == TokenKind.Variable ? definition.Parameters.FindIndex(p => p.Equals(token.Text, StringComparison.OrdinalIgnoreCase)) : -1;
                    if (at < 0) { body.Add(token); continue; }
                    body.Add(new SqlToken(TokenKind.Symbol, "("));
                    if (at < arguments.Count && arguments[at].Count > 0) body.AddRange(arguments[at]);
                    else body.Add(new SqlToken(TokenKind.Word, "NULL"));
                    body.Add(new SqlToken(TokenKind.Symbol, ")"));
                }
                result.Add(new SqlToken(TokenKind.Symbol, "("));
                result.AddRange(Expand(body, level + 1));
                result.Add(new SqlToken(TokenKind.Symbol, ")"));
                var next = close + 1 < tokens.Count ? tokens[close + 1] : null;
                bool aliased = next != null && (next.Is("AS") || next.Kind == TokenKind.Name || (next.Kind == TokenKind.Word && !NoAlias.Contains(next.Text)));
                if (!aliased) result.Add(new SqlToken(TokenKind.Word, tokens[i].Text));
                i = close;
            }
            return result;
        }
    }
}
