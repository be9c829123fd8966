// Stands in for Microsoft SQL Server's engine: one database (a SQLite file) and, per connection, a session that
// runs T-SQL batches statement by statement (variables, SET NOCOUNT, transactions, EXEC) and answers in TDS tokens.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using Microsoft.Data.Sqlite;

namespace SqlServerStandIn
{
    internal sealed class SqlEngine
    {
        private readonly string _connectionString;

        public SqlEngine(string path)
        {
            _connectionString = new SqliteConnectionStringBuilder { DataSource = path, Pooling = false, DefaultTimeout = 60 }.ToString();
            using (var session = Open()) session.Run("PRAGMA journal_mode=WAL");
        }

        public SqlSession Open() { return new SqlSession(_connectionString); }

        /// <summary>Runs a T-SQL script (batches split by GO lines); a table that is already there is kept.</summary>
        public void LoadSchema(string script)
        {
            TableFunctions.DefineAll(script);
            using (var session = Open())
            {
                foreach (string batch in Regex.Split(script, @"^\s*GO\s*;?\s*$", RegexOptions.Multiline | RegexOptions.IgnoreCase))
                {
                    if (batch.Trim().Length == 0) continue;
                    if (!session.ExecuteBatch(batch, new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase), new TokenWriter(), false) && session.LastError.IndexOf("already", StringComparison.OrdinalIgnoreCase) < 0)
                        Console.Error.WriteLine("schema: " + session.LastError);
                }
            }
        }
    }

    internal sealed class SqlServerError : Exception
    {
        public readonly int Number;
        public SqlServerError(int number, string message) : base(message) { Number = number; }
    }

    internal sealed class SqlSession : IDisposable
    {
        private readonly SqliteConnection _db;
        private bool _noCount, _browse, _formatOnly, _dayFirst;
        private int _tranCount;
        private bool _writing; // the transaction has taken SQLite's write lock (at its first statement other than a SELECT)
        private long _descriptor;
        private string _bulkTable; // the table of the last INSERT BULK, whose rows come next
        private static long _nextDescriptor;
        public string LastError;

        public SqlSession(string connectionString)
        {
            _db = new SqliteConnection(connectionString);
            _db.Open();
            SqlValues.RegisterFunctions(_db);
            // INFORMATION_SCHEMA.COLUMNS: the columns of the database's tables and views, from SQLite's catalogue.
            Run("CREATE TEMP VIEW IF NOT EXISTS \"INFORMATION_SCHEMA.COLUMNS\" AS SELECT 'dbo' AS TABLE_SCHEMA, m.name AS TABLE_NAME, p.name AS COLUMN_NAME, "
                + "p.cid + 1 AS ORDINAL_POSITION, CASE WHEN p.\"notnull\" = 1 OR p.pk > 0 THEN 'NO' ELSE 'YES' END AS IS_NULLABLE, "
                + "TSQL_COLUMNTYPE(p.type, 'DATA_TYPE') AS DATA_TYPE, TSQL_COLUMNTYPE(p.type, 'CHARACTER_MAXIMUM_LENGTH') AS CHARACTER_MAXIMUM_LENGTH, "
                + "TSQL_COLUMNTYPE(p.type, 'NUMERIC_PRECISION') AS NUMERIC_PRECISION, TSQL_COLUMNTYPE(p.type, 'NUMERIC_SCALE') AS NUMERIC_SCALE "
                + "FROM main.sqlite_master AS m JOIN pragma_table_info(m.name) AS p WHERE m.type IN ('table', 'view') AND m.name NOT LIKE 'sqlite!_%' ESCAPE '!'");
            // INFORMATION_SCHEMA.TABLES: the database's tables and views, and the session's temporary tables (tempdb's).
            Run("CREATE TEMP VIEW IF NOT EXISTS \"INFORMATION_SCHEMA.TABLES\" AS SELECT 'dbo' AS TABLE_SCHEMA, name AS TABLE_NAME, "
                + "CASE type WHEN 'view' THEN 'VIEW' ELSE 'BASE TABLE' END AS TABLE_TYPE FROM main.sqlite_master WHERE type IN ('table', 'view') AND name NOT LIKE 'sqlite!_%' ESCAPE '!' "
                + "UNION ALL SELECT 'dbo', name, 'BASE TABLE' FROM temp.sqlite_master WHERE type = 'table'");
        }

        public void Dispose() { _db.Dispose(); }

        public void Run(string sql)
        {
            using (var cmd = _db.CreateCommand()) { cmd.CommandText = sql; cmd.ExecuteNonQuery(); }
        }

        /// <summary>A pooled connection taken up again: what the last user left open is undone.</summary>
        public void Reset()
        {
            if (_tranCount > 0 && _writing) Run("ROLLBACK");
            _tranCount = 0;
            _writing = false;
            _noCount = _browse = _formatOnly = _dayFirst = false;
        }

        public void Begin(TokenWriter output)
        {
            if (_tranCount++ > 0) return;
            _descriptor = System.Threading.Interlocked.Increment(ref _nextDescriptor);
            output.EnvChangeBytes(8, BitConverter.GetBytes(_descriptor), new byte[0]);
        }

        public void Commit(TokenWriter output)
        {
            if (_tranCount == 0) throw new SqlServerError(3902, "The COMMIT TRANSACTION request has no corresponding BEGIN TRANSACTION.");
            if (--_tranCount > 0) return;
            if (_writing) Run("COMMIT");
            _writing = false;
            output.EnvChangeBytes(9, new byte[0], BitConverter.GetBytes(_descriptor));
        }

        public void Rollback(TokenWriter output)
        {
            if (_tranCount == 0) throw new SqlServerError(3903, "The ROLLBACK TRANSACTION request has no corresponding BEGIN TRANSACTION.");
            _tranCount = 0;
            if (_writing) Run("ROLLBACK");
            _writing = false;
            output.EnvChangeBytes(10, new byte[0], BitConverter.GetBytes(_descriptor));
        }

        /// <summary>Runs a batch; the variables (and the parameters of sp_executesql) live in vars. False after an error.</summary>
        public bool ExecuteBatch(string sql, Dictionary<string, object> vars, TokenWriter output, bool inProc)
        {
            byte done = inProc ? (byte)0xFF : (byte)0xFD;
            try
            {
                var statements = SqlRewriter.Split(SqlRewriter.Tokenize(sql));
                int next = 0;
                while (next < statements.Count) Run(statements, ref next, vars, output, done, false);
                if (!inProc) output.Done(0, 0, 0);
                return true;
            }
            catch (Exception ex)
            {
                var error = Map(ex);
                LastError = error.Message;
                output.Error(error.Number, error.Message, error.Number == 2812 ? 16 : error.Number == 1205 ? 13 : 16);
                output.Done(0x02, 0, 0, done);
                return false;
            }
        }

        /// <summary>Runs the statement at index i, or the IF ... [ELSE ...] or BEGIN ... END block that starts there; skip only steps over it.</summary>
        private void Run(List<List<SqlToken>> statements, ref int i, Dictionary<string, object> vars, TokenWriter output, byte done, bool skip)
        {
            var statement = statements[i++];
            if (statement[0].Is("IF"))
            {
                bool condition = false;
                if (!skip)
                {
                    var test = SqlRewriter.Tokenize("CASE WHEN");
                    test.AddRange(statement.Skip(1));
                    test.AddRange(SqlRewriter.Tokenize("THEN 1 ELSE 0 END"));
                    condition = Convert.ToInt64(Evaluate(test, vars)) == 1;
                }
                if (i < statements.Count) Run(statements, ref i, vars, output, done, skip || !condition);
                if (i < statements.Count && statements[i].Count == 1 && statements[i][0].Is("ELSE"))
                {
                    i++;
                    if (i < statements.Count) Run(statements, ref i, vars, output, done, skip || condition);
                }
                return;
            }
            if (statement[0].Is("BEGIN") && !(statement.Count > 1 && (statement[1].Is("TRAN") || statement[1].Is("TRANSACTION"))))
            {
                while (i < statements.Count && !statements[i][0].Is("END")) Run(statements, ref i, vars, output, done, skip);
                i++;
                return;
            }
            if (!skip) Execute(statement, vars, output, done);
        }

        private static SqlServerError Map(Exception ex)
        {
            var known = ex as SqlServerError;
            if (known != null) return known;
            string message = ex.Message;
            Match match;
            if ((match = Regex.Match(message, @"no such table: ([\w#$.]+)")).Success) return new SqlServerError(208, "Invalid object name '" + match.Groups[1].Value + "'.");
            if ((match = Regex.Match(message, @"no such column: ([\w#$.]+)")).Success) return new SqlServerError(207, "Invalid column name '" + match.Groups[1].Value + "'.");
            if ((match = Regex.Match(message, @"no such function: ([\w#$.]+)")).Success)
                return new SqlServerError(4121, "Cannot find either column \"dbo\" or the user-defined function or aggregate \"dbo." + match.Groups[1].Value + "\", or the name is ambiguous.");
            if ((match = Regex.Match(message, @"no such table-valued function: ([\w#$.]+)")).Success) return new SqlServerError(208, "Invalid object name 'dbo." + match.Groups[1].Value + "'.");
            if ((match = Regex.Match(message, @"ambiguous column name: ([\w#$.]+)")).Success) return new SqlServerError(209, "Ambiguous column name '" + match.Groups[1].Value + "'.");
            if ((match = Regex.Match(message, @"UNIQUE constraint failed: (\w+)\.")).Success)
                return new SqlServerError(2627, "Violation of PRIMARY KEY constraint 'PK_" + match.Groups[1].Value + "'. Cannot insert duplicate key in object 'dbo." + match.Groups[1].Value + "'.");
            if ((match = Regex.Match(message, @"NOT NULL constraint failed: (\w+)\.(\w+)")).Success)
                return new SqlServerError(515, "Cannot insert the value NULL into column '" + match.Groups[2].Value + "', table 'dbo." + match.Groups[1].Value + "'; column does not allow nulls. INSERT fails.");
            if (message.Contains("FOREIGN KEY constraint failed")) return new SqlServerError(547, "The statement conflicted with the FOREIGN KEY constraint.");
            if ((match = Regex.Match(message, @"table (\S+) already exists")).Success) return new SqlServerError(2714, "There is already an object named '" + match.Groups[1].Value.Trim('"') + "' in the database.");
            if ((match = Regex.Match(message, "near \"([^\"]*)\": syntax error")).Success) return new SqlServerError(102, "Incorrect syntax near '" + match.Groups[1].Value + "'.");
            if (message.Contains("database is locked")) return new SqlServerError(1222, "Lock request time out period exceeded.");
            return new SqlServerError(50000, message);
        }

        private object Evaluate(List<SqlToken> expression, Dictionary<string, object> vars)
        {
            var select = new List<SqlToken> { new SqlToken(TokenKind.Word, "SELECT") };
            select.AddRange(expression);
            using (var cmd = Command(select, vars))
                return cmd.ExecuteScalar() ?? DBNull.Value;
        }

        private SqliteCommand Command(List<SqlToken> statement, Dictionary<string, object> vars)
        {
            var cmd = _db.CreateCommand();
            Func<string, object> variable = name => { object value; return vars.TryGetValue(name, out value) ? value : null; };
            // A PIVOT groups by the columns of its source that it doesn't turn, which the source's query names.
            Func<List<SqlToken>, List<string>> pivot = statement.Any(t => t.Is("PIVOT")) ? q => Columns(q, vars) : (Func<List<SqlToken>, List<string>>)null;
            cmd.CommandText = SqlRewriter.Rewrite(statement, variable, _dayFirst, pivot);
            // An APPLY whose subquery reads the tables before it (SQLite's joins may not) is rewritten as one that does.
            if (statement.Any(t => t.Is("APPLY")))
                try { cmd.Prepare(); }
                catch (SqliteException e) when (e.Message.StartsWith("SQLite Error 1: 'no such column")) { cmd.CommandText = SqlRewriter.Rewrite(statement, variable, _dayFirst, q => Columns(q, vars)); }
            // An unqualified column of an ON that a table joined after it repeats is read in the tables joined up to that ON, as SQL Server does.
            if (statement.Any(t => t.Is("ON")))
                for (int tries = 0; tries < 10; tries++)
                    try { cmd.Prepare(); break; }
                    catch (SqliteException e) when (e.Message.StartsWith("SQLite Error 1: 'ambiguous column name: ") && !e.Message.Substring(40).TrimEnd('.', '\'').Contains("."))
                    {
                        var qualified = SqlRewriter.OnScope(statement, e.Message.Substring(40).TrimEnd('.', '\''), TableColumns, q => Columns(q, vars));
                        if (qualified == null) break;
                        statement = qualified;
                        cmd.CommandText = SqlRewriter.Rewrite(statement, variable, _dayFirst, pivot);
                    }
            foreach (var name in statement.Where(t => t.Kind == TokenKind.Variable).Select(t => t.Text).Distinct(StringComparer.OrdinalIgnoreCase))
            {
                object value;
                if (!vars.TryGetValue(name, out value)) { cmd.Dispose(); throw new SqlServerError(137, "Must declare the scalar variable \"" + name + "\"."); }
                foreach (var variant in new[] { name }.Concat(statement.Where(t => t.Kind == TokenKind.Variable && t.Text != name && t.Text.Equals(name, StringComparison.OrdinalIgnoreCase)).Select(t => t.Text)).Distinct())
                    if (!cmd.Parameters.Contains(variant)) cmd.Parameters.AddWithValue(variant, SqlValues.ToSqlite(value));
            }
            return cmd;
        }

        /// <summary>The columns of a table or view of the database or of the session.</summary>
        private ICollection<string> TableColumns(string table)
        {
            var names = new HashSet<string>(StringComparer.OrdinalIgnoreCase);
            using (var cmd = _db.CreateCommand())
            {
                cmd.CommandText = "SELECT name FROM pragma_table_info(@t) UNION ALL SELECT name FROM pragma_table_info(@t, 'temp')";
                cmd.Parameters.AddWithValue("@t", table);
                using (var reader = cmd.ExecuteReader()) while (reader.Read()) names.Add(reader.GetString(0));
            }
            return names;
        }

        /// <summary>The names of a query's columns; each column of a table it reads that no table of its own holds (a correlated
        /// subquery's) is taken for NULL.</summary>
        private List<string> Columns(List<SqlToken> query, Dictionary<string, object> vars)
        {
            var wrapped = SqlRewriter.Tokenize("SELECT TOP 0 * FROM (").Concat(query).Concat(SqlRewriter.Tokenize(") AS __q")).ToList();
            for (int tries = 0; tries < 100; tries++)
                try
                {
                    using (var cmd = Command(wrapped, vars))
                    using (var reader = cmd.ExecuteReader())
                        return Enumerable.Range(0, reader.FieldCount).Select(reader.GetName).ToList();
                }
                catch (SqliteException e) when (e.Message.StartsWith("SQLite Error 1: 'no such column: "))
                {
                    var name = e.Message.Substring(33).TrimEnd('.', '\'').Split('.');
                    bool found = false;
                    for (int i = 0; i < wrapped.Count; i++)
                        if (wrapped[i].Text.Equals(name[name.Length - 1], StringComparison.OrdinalIgnoreCase) && (i == 0 || !wrapped[i - 1].IsSymbol(".") ? name.Length == 1 && !(i + 1 < wrapped.Count && wrapped[i + 1].IsSymbol("."))
                            : name.Length == 2 && wrapped[i - 2].Text.Equals(name[0], StringComparison.OrdinalIgnoreCase)))
                        {
                            if (name.Length == 2) { wrapped.RemoveRange(i - 2, 2); i -= 2; }
                            wrapped[i] = new SqlToken(TokenKind.Word, "NULL");
                            found = true;
                        }
                    if (!found) break;
                }
            return new List<string>();
        }

        private void Execute(List<SqlToken> statement, Dictionary<string, object> vars, TokenWriter output, byte done)
        {
            statement = statement.Select(t => t.Kind == TokenKind.SystemVariable && t.Text.Equals("@@TRANCOUNT", StringComparison.OrdinalIgnoreCase)
                ? new SqlToken(TokenKind.Number, _tranCount.ToString()) : t).ToList();
            var first = statement[0];
            if (first.Is("SET"))
            {
                if (statement.Count > 2 && statement[1].Kind == TokenKind.Variable && statement[2].IsSymbol("="))
                {
                    if (!vars.ContainsKey(statement[1].Text)) throw new SqlServerError(137, "Must declare the scalar variable \"" + statement[1].Text + "\".");
                    vars[statement[1].Text] = Evaluate(statement.GetRange(3, statement.Count - 3), vars);
                }
                else if (statement.Count > 2 && statement[1].Is("NOCOUNT")) _noCount = statement[2].Is("ON");
                else if (statement.Count > 2 && statement[1].Is("NO_BROWSETABLE")) _browse = statement[2].Is("ON");
                else if (statement.Count > 2 && statement[1].Is("FMTONLY")) _formatOnly = statement[2].Is("ON");
                else if (statement.Count > 2 && statement[1].Is("DATEFORMAT")) _dayFirst = statement[2].Text.StartsWith("d", StringComparison.OrdinalIgnoreCase);
                return; // SET DATEFORMAT, ANSI_*, LANGUAGE, TRANSACTION ISOLATION LEVEL, XACT_ABORT, ...: nothing to do here.
            }
            if (first.Is("DECLARE"))
            {
                foreach (var item in SqlRewriter.Arguments(statement, 1, statement.Count))
                {
                    if (item.Count == 0 || item[0].Kind != TokenKind.Variable) continue;
                    int eq = item.FindIndex(t => t.IsSymbol("="));
                    vars[item[0].Text] = eq < 0 ? DBNull.Value : Evaluate(item.GetRange(eq + 1, item.Count - eq - 1), vars);
                }
                return;
            }
            if (first.Is("BEGIN") && statement.Count > 1 && (statement[1].Is("TRAN") || statement[1].Is("TRANSACTION"))) { Begin(output); return; }
            if (first.Is("COMMIT")) { Commit(output); return; }
            if (first.Is("ROLLBACK")) { Rollback(output); return; }
            if (first.Is("BEGIN") || first.Is("END") || first.Is("PRINT") || first.Is("USE") || first.Is("SAVE")) return;
            if (first.Is("CREATE") && TableFunctions.Define(statement)) return;
            if (first.Is("EXEC") || first.Is("EXECUTE"))
            {
                int at = statement.Count > 3 && statement[1].Kind == TokenKind.Variable && statement[2].IsSymbol("=") ? 3 : 1;
                string name = string.Join("", statement.Skip(at).TakeWhile(t => t.Kind == TokenKind.Word || t.Kind == TokenKind.Name || t.IsSymbol(".")).Select(t => t.Text));
                string proc = name.Substring(name.LastIndexOf('.') + 1);
                if (proc.Equals("sp_setapprole", StringComparison.OrdinalIgnoreCase) || proc.Equals("sp_unsetapprole", StringComparison.OrdinalIgnoreCase)) return;
                if (proc.Equals("sp_tablecollations_100", StringComparison.OrdinalIgnoreCase) && statement.Count > at + 1) { TableCollations(statement.Last().Text, output, done); return; }
                throw new SqlServerError(2812, "Could not find stored procedure '" + name + "'.");
            }
            // SQL Server's BEGIN TRAN takes no lock: SQLite's one write lock is taken at the transaction's first write, so
            // another connection may write before it (a number handed out on a connection of its own).
            if (_tranCount > 0 && !_writing && !first.Is("SELECT")) { Run("BEGIN IMMEDIATE"); _writing = true; }
            if (first.Is("SELECT") && SelectInto(statement, vars, output, done)) return;
            if (first.Is("INSERT") && statement.Count > 2 && statement[1].Is("BULK"))
            {
                // INSERT BULK table (columns) [WITH (...)]: the rows come in the bulk load message that follows.
                string table = string.Join("", statement.Skip(2).TakeWhile(t => !t.IsSymbol("(")).Select(t => t.Text));
                _bulkTable = table.Substring(table.LastIndexOf('.') + 1).Trim('[', ']');
                return;
            }
            if (first.Is("INSERT")) statement = InsertColumns(statement);

            // SELECT @a = x, @b = y FROM ...: the last row's values go to the variables.
            var assigned = new List<string>();
            if (first.Is("SELECT"))
            {
                statement = new List<SqlToken>(statement);
                int depth = 0;
                for (int i = 1; i + 1 < statement.Count; i++)
                {
                    if (statement[i].IsSymbol("(")) depth++;
                    else if (statement[i].IsSymbol(")")) depth--;
                    else if (depth == 0 && statement[i].Is("FROM")) break;
                    else if (depth == 0 && statement[i].Kind == TokenKind.Variable && statement[i + 1].IsSymbol("=")
                             && (statement[i - 1].Is("SELECT") || statement[i - 1].IsSymbol(",") || statement[i - 1].Is("DISTINCT") || (i > 2 && statement[i - 2].Is("TOP"))))
                    {
                        assigned.Add(statement[i].Text);
                        statement.RemoveRange(i, 2);
                        i--;
                    }
                }
            }

            // SCOPE_IDENTITY() and @@IDENTITY answer numeric(38,0) on SQL Server.
            var identityColumns = new HashSet<int>();
            if (first.Is("SELECT"))
            {
                int depth = 0, item = 0;
                for (int i = 1; i < statement.Count; i++)
                {
                    if (statement[i].IsSymbol("(")) depth++;
                    else if (statement[i].IsSymbol(")")) depth--;
                    else if (depth == 0 && statement[i].Is("FROM")) break;
                    else if (depth == 0 && statement[i].IsSymbol(",")) item++;
                    else if (depth == 0 && (statement[i - 1].Is("SELECT") || statement[i - 1].IsSymbol(","))
                             && (statement[i].Is("SCOPE_IDENTITY") || statement[i].Text.Equals("@@IDENTITY", StringComparison.OrdinalIgnoreCase))) identityColumns.Add(item);
                }
            }

            using (var cmd = Command(statement, vars))
            using (var reader = cmd.ExecuteReader())
            {
                if (reader.FieldCount > 0)
                {
                    var rows = new List<object[]>();
                    var declared = new string[reader.FieldCount];
                    var declaredFromNull = new bool[reader.FieldCount];
                    while (reader.Read())
                    {
                        var row = new object[reader.FieldCount];
                        reader.GetValues(row);
                        // An expression has no declared type, and SQLite names the type of the value it holds: a NULL in
                        // the first row says nothing of the rows after it, so the first row with a value decides.
                        for (int i = 0; i < row.Length; i++)
                            if (rows.Count == 0 || declaredFromNull[i])
                            {
                                declared[i] = reader.GetDataTypeName(i);
                                declaredFromNull[i] = row[i] is DBNull;
                            }
                        rows.Add(row);
                    }
                    if (assigned.Count > 0)
                    {
                        foreach (var row in rows.Skip(Math.Max(0, rows.Count - 1)))
                            for (int i = 0; i < assigned.Count && i < row.Length; i++) vars[assigned[i]] = row[i];
                        output.Done(0x01 | (_noCount ? 0 : 0x10), 0xC1, rows.Count, done);
                        return;
                    }
                    var columns = new List<Column>();
                    ExpressionTypes types = null;
                    for (int i = 0; i < reader.FieldCount; i++)
                    {
                        int index = i;
                        string decl = rows.Count == 0 ? SafeDeclared(reader, i) : declared[i];
                        // A computed column with no value to look at is typed as SQL Server types its expression.
                        if ((decl == null || decl == "BLOB") && (first.Is("SELECT") || first.Is("WITH")) && rows.All(r => r[index] is DBNull))
                        {
                            if (types == null) types = Types(vars);
                            try { decl = types.Column(statement, i, reader.GetName(i)) ?? decl; } catch (Exception) { }
                        }
                        if (identityColumns.Contains(i)) decl = "NUMERIC(38,0)";
                        else if (decl == "DECIMAL" || decl == "NUMERIC" || decl == "DECIMAL_REAL" || decl == "NUMERIC_REAL") decl = FullDeclared(reader, i) ?? decl;
                        else if (decl == "TEXT" && SqlValues.LooksLikeDates(rows.Select(r => r[index])) && FullDeclared(reader, i) == null) decl = null;
                        // Other text that reads as dates, from an expression or a view's UNION (no declared type), and a computed integer
                        // column (SQLite names its values' type; ISNULL of two tinyint columns is a tinyint): typed as SQL Server types it.
                        else if ((decl == "INTEGER" || decl == "TEXT" && rows.All(r => r[index] is DBNull || SqlValues.ParseDate(r[index]) != null))
                                 && (first.Is("SELECT") || first.Is("WITH")) && FullDeclared(reader, i) == null)
                            try { decl = (types ?? (types = Types(vars))).Column(statement, i, reader.GetName(i)) ?? decl; } catch (Exception) { }
                        columns.Add(SqlValues.ColumnFor(reader.GetName(i), decl, rows.Select(r => r[index])));
                    }
                    if (_browse || _formatOnly) AddBrowseInfo(reader, columns);
                    if (_formatOnly) for (int i = 0; i < columns.Count; i++) columns[i].Declared = FullDeclared(reader, i);
                    output.ColMetadata(columns);
                    if (_browse) output.BrowseInfo(columns);
                    if (_formatOnly) rows.Clear();
                    foreach (var row in rows) output.Row(columns, row);
                    output.Done(0x01 | (_noCount ? 0 : 0x10), 0xC1, rows.Count, done);
                }
                else
                {
                    int command = first.Is("INSERT") ? 0xC3 : first.Is("DELETE") ? 0xC4 : first.Is("UPDATE") ? 0xC5 : 0;
                    bool counts = command != 0 && !_noCount;
                    output.Done(0x01 | (counts ? 0x10 : 0), command, counts ? Math.Max(0, reader.RecordsAffected) : 0, done);
                }
            }
        }

        /// <summary>sp_tablecollations_100 N'[schema].[table]': each column of the table with the collation of its text (SqlBulkCopy asks
        /// for it before a bulk load).</summary>
        private void TableCollations(string name, TokenWriter output, byte done)
        {
            string table = name.Substring(name.LastIndexOf('.') + 1).Trim('[', ']');
            var columns = new List<Column>
            {
                new Column { Name = "colid", Kind = ColumnKind.Int }, new Column { Name = "name", Kind = ColumnKind.NVarChar },
                new Column { Name = "tds_collation_100", Kind = ColumnKind.VarBinary }, new Column { Name = "collation_name", Kind = ColumnKind.NVarChar }
            };
            var rows = new List<object[]>();
            using (var cmd = _db.CreateCommand())
            {
                cmd.CommandText = "SELECT cid + 1, name, upper(type) FROM pragma_table_info(@t) ORDER BY cid";
                cmd.Parameters.AddWithValue("@t", table);
                using (var reader = cmd.ExecuteReader())
                    while (reader.Read())
                    {
                        bool text = reader.GetString(2).Contains("CHAR") || reader.GetString(2).Contains("TEXT");
                        rows.Add(new object[] { reader.GetInt64(0), reader.GetString(1), text ? TokenWriter.Collation : null,
                            text ? "SQL_Latin1_General_CP1_CI_AS" : null });
                    }
            }
            if (rows.Count == 0) throw new SqlServerError(208, "Invalid object name '" + name + "'.");
            output.ColMetadata(columns);
            foreach (var row in rows) output.Row(columns, row);
            output.Done(0x01 | (_noCount ? 0 : 0x10), 0xC1, rows.Count, done);
        }

        /// <summary>A bulk load's rows (TDS message 0x07) go into the table of the INSERT BULK before it, all or none.</summary>
        public void BulkLoad(IList<string> columns, IList<object[]> rows, TokenWriter output)
        {
            string table = _bulkTable;
            _bulkTable = null;
            try
            {
                if (table == null) throw new SqlServerError(4804, "While reading current row from host, a premature end-of-message was encountered.");
                if (_tranCount > 0 && !_writing) { Run("BEGIN IMMEDIATE"); _writing = true; }
                Run("SAVEPOINT bulkload");
                try
                {
                    using (var cmd = _db.CreateCommand())
                    {
                        cmd.CommandText = "INSERT INTO [" + table + "] (" + string.Join(", ", columns.Select(c => "[" + c + "]")) + ") VALUES ("
                            + string.Join(", ", columns.Select((c, i) => "@p" + i)) + ")";
                        foreach (var row in rows)
                        {
                            cmd.Parameters.Clear();
                            for (int i = 0; i < row.Length; i++) cmd.Parameters.AddWithValue("@p" + i, SqlValues.ToSqlite(row[i]));
                            cmd.ExecuteNonQuery();
                        }
                    }
                    Run("RELEASE bulkload");
                }
                catch (Exception)
                {
                    Run("ROLLBACK TO bulkload");
                    Run("RELEASE bulkload");
                    throw;
                }
                output.Done(0x10, 0, rows.Count);
            }
            catch (Exception ex)
            {
                var error = Map(ex);
                output.Error(error.Number, error.Message, 16);
                output.Done(0x02, 0, 0);
            }
        }

        /// <summary>SELECT ... INTO table FROM ...: the table is made with the query's columns, each of the type its source
        /// column is declared with (an expression's: the type SQL Server gives it), and the query's rows go into it. False when
        /// the statement has no INTO.</summary>
        private bool SelectInto(List<SqlToken> statement, Dictionary<string, object> vars, TokenWriter output, byte done)
        {
            int into = ExpressionTypes.TopLevel(statement, 1, "INTO", "FROM");
            if (into == statement.Count || !statement[into].Is("INTO")) return false;
            int after = into + 2;
            while (after + 1 < statement.Count && statement[after].IsSymbol(".")) after += 2; // dbo.Table
            var table = statement.GetRange(into + 1, after - into - 1);
            var query = statement.Take(into).Concat(statement.Skip(after)).ToList();
            var columns = new List<string>();
            var types = Types(vars);
            using (var cmd = Command(query, vars))
            using (var reader = cmd.ExecuteReader())
                for (int i = 0; i < reader.FieldCount; i++)
                {
                    string decl = FullDeclared(reader, i);
                    if (decl == null) try { decl = types.Column(query, i, reader.GetName(i)); } catch (Exception) { }
                    columns.Add("[" + reader.GetName(i) + "] " + decl);
                }
            Execute(new[] { "CREATE", "TABLE" }.Select(w => new SqlToken(TokenKind.Word, w)).Concat(table).Concat(SqlRewriter.Tokenize("(" + string.Join(", ", columns) + ")")).ToList(), vars, output, done);
            Execute(new[] { "INSERT", "INTO" }.Select(w => new SqlToken(TokenKind.Word, w)).Concat(table).Concat(query).ToList(), vars, output, done);
            return true;
        }

        /// <summary>INSERT [INTO] table VALUES/SELECT ... with no column list, into a table with an identity (an AUTOINCREMENT key):
        /// SQL Server leaves the identity out, so the other columns are named.</summary>
        private List<SqlToken> InsertColumns(List<SqlToken> statement)
        {
            int at = statement.Count > 1 && statement[1].Is("INTO") ? 2 : 1;
            if (at + 2 < statement.Count && statement[at + 1].IsSymbol(".")) at += 2; // dbo.Table
            if (at + 1 >= statement.Count || !(statement[at + 1].Is("VALUES") || statement[at + 1].Is("SELECT"))) return statement;
            using (var cmd = _db.CreateCommand())
            {
                cmd.CommandText = "SELECT group_concat('[' || name || ']', ', ') FROM pragma_table_info(@t) WHERE NOT (pk = 1 AND type = 'INTEGER') AND EXISTS "
                    + "(SELECT 1 FROM sqlite_master WHERE name = @t COLLATE NOCASE AND sql LIKE '%AUTOINCREMENT%' UNION ALL SELECT 1 FROM temp.sqlite_master WHERE name = @t COLLATE NOCASE AND sql LIKE '%AUTOINCREMENT%')";
                cmd.Parameters.AddWithValue("@t", statement[at].Text);
                var columns = cmd.ExecuteScalar() as string;
                if (columns == null) return statement;
                var result = new List<SqlToken>(statement);
                result.InsertRange(at + 1, SqlRewriter.Tokenize("(" + columns + ")"));
                return result;
            }
        }

        private static void AddBrowseInfo(SqliteDataReader reader, List<Column> columns)
        {
            var schema = reader.GetSchemaTable();
            for (int i = 0; i < columns.Count; i++)
            {
                var row = schema.Rows[i];
                columns[i].BaseTable = row["BaseTableName"] as string;
                columns[i].BaseColumn = row["BaseColumnName"] as string;
                if (string.IsNullOrEmpty(columns[i].BaseTable) || string.IsNullOrEmpty(columns[i].BaseColumn)) { columns[i].BaseTable = null; continue; }
                columns[i].Key = row["IsKey"] is bool && (bool)row["IsKey"];
                columns[i].Identity = row["IsAutoIncrement"] is bool && (bool)row["IsAutoIncrement"];
            }
        }

        /// <summary>The declared type with its (precision, scale), which the reader's type name leaves out.</summary>
        private string FullDeclared(SqliteDataReader reader, int i)
        {
            try
            {
                var row = reader.GetSchemaTable().Rows[i];
                string table = row["BaseTableName"] as string, column = row["BaseColumnName"] as string;
                if (string.IsNullOrEmpty(table) || string.IsNullOrEmpty(column)) return null;
                using (var cmd = _db.CreateCommand())
                {
                    cmd.CommandText = "SELECT type FROM pragma_table_info(@t) WHERE name = @c COLLATE NOCASE";
                    cmd.Parameters.AddWithValue("@t", table);
                    cmd.Parameters.AddWithValue("@c", column);
                    return cmd.ExecuteScalar() as string;
                }
            }
            catch (Exception) { return null; }
        }

        /// <summary>The CREATE VIEW text of a view of the database or of the session, or null.</summary>
        private string ViewSql(string name)
        {
            using (var cmd = _db.CreateCommand())
            {
                cmd.CommandText = "SELECT sql FROM main.sqlite_master WHERE type = 'view' AND name = @n COLLATE NOCASE "
                    + "UNION ALL SELECT sql FROM temp.sqlite_master WHERE type = 'view' AND name = @n COLLATE NOCASE";
                cmd.Parameters.AddWithValue("@n", name);
                return cmd.ExecuteScalar() as string;
            }
        }

        private ExpressionTypes Types(Dictionary<string, object> vars)
        {
            return new ExpressionTypes(q => Probe(q, vars), name => { object value; return vars.TryGetValue(name, out value) ? value : null; }, ViewSql);
        }

        /// <summary>The declared type of the first column of a query, run for no rows.</summary>
        private string Probe(List<SqlToken> query, Dictionary<string, object> vars)
        {
            using (var cmd = Command(query, vars))
            using (var reader = cmd.ExecuteReader())
                return FullDeclared(reader, 0) ?? SafeDeclared(reader, 0);
        }

        private static string SafeDeclared(SqliteDataReader reader, int i)
        {
            try { return reader.GetDataTypeName(i); } catch { return null; }
        }
    }
}
