// Tests of the SQL Server stand-in (stubs/SqlServerStandIn) through System.Data.SqlClient: what the product sends
// (sp_executesql with parameters, transactions, TOP with ORDER BY, DECLARE/SET batches, stored procedures).
using System;
using System.Data;
using System.Data.SqlClient;
using Xunit;

namespace Backend.Tests
{
    [Collection("SqlServerStandIn")]
    public class SqlServerStandInTests
    {
        private readonly SqlServerStandInFixture _db;

        public SqlServerStandInTests(SqlServerStandInFixture db) { _db = db; }

        private static object Scalar(SqlConnection c, string sql, SqlTransaction t = null)
        {
            using (var cmd = new SqlCommand(sql, c, t)) return cmd.ExecuteScalar();
        }

        private static int NonQuery(SqlConnection c, string sql, SqlTransaction t = null)
        {
            using (var cmd = new SqlCommand(sql, c, t)) return cmd.ExecuteNonQuery();
        }

        [Fact]
        public void ParameterisedInsertAndSelectGiveBackTheValuesWithSqlServerTypes()
        {
            using (var c = _db.Open())
            {
                NonQuery(c, "CREATE TABLE [Param] ([Id] INT NOT NULL PRIMARY KEY, [Nome] NVARCHAR(40) NULL, [Valor] DECIMAL(18,2) NULL, [Data] DATETIME NULL)");
                using (var insert = new SqlCommand("INSERT INTO [dbo].[Param] ([Id], [Nome], [Valor], [Data]) VALUES (@id, @nome, @valor, @data)", c))
                {
                    insert.Parameters.AddWithValue("@id", 7);
                    insert.Parameters.AddWithValue("@nome", "Açaí d'Ávila");
                    insert.Parameters.AddWithValue("@valor", 1234.56m);
                    insert.Parameters.AddWithValue("@data", new DateTime(2024, 2, 29, 13, 45, 10));
                    Assert.Equal(1, insert.ExecuteNonQuery());
                }
                using (var select = new SqlCommand("SELECT [Id], [Nome], [Valor], [Data] FROM [Param] WHERE [Id] = @id AND [Nome] = @nome", c))
                {
                    select.Parameters.AddWithValue("@id", 7);
                    select.Parameters.AddWithValue("@nome", "Açaí d'Ávila");
                    using (var r = select.ExecuteReader())
                    {
                        Assert.True(r.Read());
                        Assert.Equal(7, r.GetInt32(0));
                        Assert.Equal("Açaí d'Ávila", r.GetString(1));
                        Assert.Equal(1234.56m, r.GetDecimal(2));
                        Assert.Equal(new DateTime(2024, 2, 29, 13, 45, 10), r.GetDateTime(3));
                        Assert.False(r.Read());
                    }
                }
            }
        }

        [Fact]
        public void WholeValueOfAColumnWithScaleDividesWithDecimalsAndIntegersDoNot()
        {
            using (var c = _db.Open())
            {
                NonQuery(c, "CREATE TABLE Porcentagens (Id INT, Porc NUMERIC(18,6), Inteiro INT)");
                NonQuery(c, "INSERT INTO Porcentagens (Id, Porc, Inteiro) VALUES (1, 105, 105)");
                Assert.Equal(1.05m, Convert.ToDecimal(Scalar(c, "SELECT Porc / 100 FROM Porcentagens")));
                Assert.Equal(1m, Convert.ToDecimal(Scalar(c, "SELECT Inteiro / 100 FROM Porcentagens")));
                Assert.Equal(105m, Scalar(c, "SELECT Porc FROM Porcentagens WHERE Porc = 105"));
            }
        }

        [Fact]
        public void TextExpressionWhoseFirstRowIsNullStaysText()
        {
            using (var c = _db.Open())
            {
                NonQuery(c, "CREATE TABLE Itens (Ordem INT, Item VARCHAR(10), Descr VARCHAR(20))");
                NonQuery(c, "INSERT INTO Itens VALUES (1, NULL, 'a'); INSERT INTO Itens VALUES (2, '01', 'Fundação')");
                using (var cmd = new SqlCommand("SELECT Item + ' - ' + Descr AS Texto FROM Itens ORDER BY Ordem", c))
                using (var r = cmd.ExecuteReader())
                {
                    Assert.True(r.Read());
                    Assert.True(r.IsDBNull(0));
                    Assert.True(r.Read());
                    Assert.Equal("01 - Fundação", r.GetString(0));
                }
            }
        }

        [Fact]
        public void CharIndexFromAStartPositionFindsTheNextOccurrence()
        {
            using (var c = _db.Open())
            {
                Assert.Equal(5, Convert.ToInt32(Scalar(c, "SELECT CHARINDEX(',', 'a,b,c', 3) + 1")));
                Assert.Equal(2, Convert.ToInt32(Scalar(c, "SELECT CHARINDEX(',', 'a,b,c')")));
            }
        }

        [Fact]
        public void TextOfAnIsNullOrACaseJoinsWithPlusAndNumbersStillAdd()
        {
            using (var c = _db.Open())
            {
                Assert.Equal("ab", Scalar(c, "SELECT COALESCE(NULL, 'a') + ISNULL(NULL, 'b')"));
                Assert.Equal("ab", Scalar(c, "SELECT CASE WHEN 1 = 1 THEN 'a' END + CASE WHEN 1 = 0 THEN 'x' ELSE 'b' END"));
                Assert.Equal(3, Convert.ToInt32(Scalar(c, "SELECT ISNULL(NULL, 2) + CASE WHEN 'a' = 'a' THEN 1 ELSE 0 END")));
            }
        }

        [Fact]
        public void DeleteThroughAJoinRemovesOnlyTheRowsTheJoinSelects()
        {
            using (var c = _db.Open())
            {
                NonQuery(c, "CREATE TABLE Taxas (Venda INT, Valor INT); CREATE TABLE Pagas (Venda INT)");
                NonQuery(c, "INSERT INTO Taxas VALUES (1, 10); INSERT INTO Taxas VALUES (2, 20); INSERT INTO Taxas VALUES (3, 30); INSERT INTO Pagas VALUES (2)");
                NonQuery(c, "DELETE FROM Taxas FROM Taxas LEFT JOIN Pagas ON Pagas.Venda = Taxas.Venda WHERE Pagas.Venda IS NULL AND Taxas.Valor > 10");
                NonQuery(c, "DELETE t FROM Taxas AS t INNER JOIN Pagas p ON p.Venda = t.Venda");
                Assert.Equal(1, Convert.ToInt32(Scalar(c, "SELECT SUM(Venda) FROM Taxas")));
            }
        }

        [Fact]
        public void PivotTurnsEachValueIntoAColumnGroupedByTheOtherColumns()
        {
            using (var c = _db.Open())
            {
                NonQuery(c, "CREATE TABLE PivotCaps (Num INT, Tipo SMALLINT, Cap VARCHAR(30)); INSERT INTO PivotCaps VALUES (1, 0, 'A'), (1, 2, 'B'), (2, 0, 'C'), (2, 9, 'D')");
                const string porNumero = "SELECT [0] + '/' + ISNULL([2], '-') FROM PivotCaps AS C PIVOT (MAX(C.Cap) FOR C.Tipo IN ([0], [2])) AS P WHERE P.Num = ";
                Assert.Equal("A/B", Scalar(c, porNumero + "1"));
                Assert.Equal("C/-", Scalar(c, porNumero + "2"));
                Assert.Equal(21, Convert.ToInt32(Scalar(c, "WITH B AS (SELECT Tipo, Cap FROM PivotCaps WHERE Tipo < 9) SELECT [0] * 10 + [2] FROM (SELECT Tipo, Cap FROM B) C PIVOT (COUNT(Cap) FOR Tipo IN ([0], [2])) P")));
            }
        }

        [Fact]
        public void ColumnNamedWithEqualsTakesThatName()
        {
            using (var c = _db.Open())
            using (var cmd = new SqlCommand("SELECT Tipo = 'Emissão', Total = (SELECT COUNT(*) FROM (SELECT Um = 1) AS x), 3 AS Tres", c))
            using (var r = cmd.ExecuteReader())
            {
                Assert.True(r.Read());
                Assert.Equal("Emissão", r["Tipo"]);
                Assert.Equal(1, Convert.ToInt32(r["Total"]));
                Assert.Equal(3, Convert.ToInt32(r["Tres"]));
            }
        }

        [Fact]
        public void NullParameterIsStoredAsNull()
        {
            using (var c = _db.Open())
            {
                NonQuery(c, "CREATE TABLE Nulos (Id INT, Texto VARCHAR(10))");
                using (var insert = new SqlCommand("INSERT INTO Nulos (Id, Texto) VALUES (1, @t)", c))
                {
                    insert.Parameters.Add("@t", SqlDbType.VarChar, 10).Value = DBNull.Value;
                    insert.ExecuteNonQuery();
                }
                Assert.Equal("vazio", Scalar(c, "SELECT ISNULL(Texto, 'vazio') FROM Nulos WITH (NOLOCK) WHERE Id = 1"));
            }
        }

        [Fact]
        public void ScopeIdentityComesBackThroughAnOutputParameter()
        {
            using (var c = _db.Open())
            {
                using (var cmd = new SqlCommand("INSERT INTO [Clientes] ([Nome_cli], [Saldo_cli]) VALUES (@nome, @saldo)  SELECT @id = SCOPE_IDENTITY()  ", c))
                {
                    cmd.Parameters.AddWithValue("@nome", "Primeiro");
                    cmd.Parameters.AddWithValue("@saldo", 10.5m);
                    var id = cmd.Parameters.Add("@id", SqlDbType.Int);
                    id.Direction = ParameterDirection.Output;
                    cmd.ExecuteNonQuery();
                    int first = (int)id.Value;
                    cmd.Parameters["@nome"].Value = "Segundo";
                    cmd.ExecuteNonQuery();
                    Assert.Equal(first + 1, (int)id.Value);
                    Assert.Equal("Segundo", Scalar(c, "SELECT Nome_cli FROM Clientes WHERE Cod_cli = " + id.Value));
                }
                object scalar = Scalar(c, "INSERT INTO Clientes (Nome_cli) VALUES ('Terceiro'); SELECT SCOPE_IDENTITY()");
                Assert.IsType<decimal>(scalar);
                Assert.Equal("Terceiro", Scalar(c, "SELECT Nome_cli FROM Clientes WHERE Cod_cli = " + scalar));
            }
        }

        [Fact]
        public void IdentCurrentGivesTheLastIdentityOfTheTableInsideABatch()
        {
            using (var c = _db.Open())
            {
                NonQuery(c, "CREATE TABLE Servicos (Num INT IDENTITY(1,1) PRIMARY KEY, Nome VARCHAR(10))");
                NonQuery(c, "CREATE TABLE Materiais (Cod VARCHAR(10), NumServico INT)");
                NonQuery(c, "BEGIN TRAN; INSERT INTO Servicos (Nome) VALUES ('a'); INSERT INTO Servicos (Nome) VALUES ('b'); " +
                            "INSERT INTO Materiais (Cod, NumServico) VALUES ('m', IDENT_CURRENT('Servicos')); COMMIT");
                Assert.Equal(2, Convert.ToInt32(Scalar(c, "SELECT NumServico FROM Materiais WHERE Cod = 'm'")));
            }
        }

        [Fact]
        public void RolledBackTransactionLeavesNoRowsAndCommittedOneKeepsThem()
        {
            using (var c = _db.Open())
            {
                NonQuery(c, "CREATE TABLE Tx (Id INT)");
                using (var t = c.BeginTransaction())
                {
                    NonQuery(c, "INSERT INTO Tx (Id) VALUES (1)", t);
                    Assert.Equal(1, Convert.ToInt32(Scalar(c, "SELECT COUNT(*) FROM Tx", t)));
                    t.Rollback();
                }
                Assert.Equal(0, Convert.ToInt32(Scalar(c, "SELECT COUNT(*) FROM Tx")));
                using (var t = c.BeginTransaction())
                {
                    NonQuery(c, "INSERT INTO Tx (Id) VALUES (2)", t);
                    t.Commit();
                }
                using (var other = _db.Open())
                    Assert.Equal(2, Convert.ToInt32(Scalar(other, "SELECT SUM(Id) FROM Tx")));
            }
        }

        [Fact]
        public void BeginTranAndRollbackInsideABatchUndoTheInsert()
        {
            using (var c = _db.Open())
            {
                NonQuery(c, "CREATE TABLE TxBatch (Id INT)");
                object count = Scalar(c, "BEGIN TRAN\nINSERT INTO TxBatch (Id) VALUES (1)\nROLLBACK TRAN\nSELECT COUNT(*) FROM TxBatch");
                Assert.Equal(0, Convert.ToInt32(count));
                Assert.Equal(0, Convert.ToInt32(Scalar(c, "SELECT @@TRANCOUNT")));
            }
        }

        [Fact]
        public void TopWithOrderByTakesTheFirstRowsInOrder()
        {
            using (var c = _db.Open())
            {
                NonQuery(c, "CREATE TABLE Topo (Id INT, Nome VARCHAR(10))");
                NonQuery(c, "INSERT INTO Topo VALUES (3, 'c') INSERT INTO Topo VALUES (1, 'a') INSERT INTO Topo VALUES (5, 'e') INSERT INTO Topo VALUES (4, 'd')");
                using (var cmd = new SqlCommand("SELECT TOP (@n) [Id] FROM [Topo] (NOLOCK) WHERE Id > (SELECT TOP 1 Id FROM Topo ORDER BY Id) ORDER BY [Id] DESC", c))
                {
                    cmd.Parameters.AddWithValue("@n", 2);
                    using (var r = cmd.ExecuteReader())
                    {
                        Assert.True(r.Read()); Assert.Equal(5, r.GetInt32(0));
                        Assert.True(r.Read()); Assert.Equal(4, r.GetInt32(0));
                        Assert.False(r.Read());
                    }
                }
            }
        }

        [Fact]
        public void DeclareSetBatchKeepsVariablesAcrossStatements()
        {
            using (var c = _db.Open())
            {
                const string batch = "SET NOCOUNT ON\nSET DATEFORMAT dmy\nDECLARE @base INT = 20, @nome VARCHAR(30)\n" +
                                     "SET @nome = 'Obra' + ' ' + CONVERT(VARCHAR(10), @base)\nSET @base = @base * 2\n" +
                                     "SELECT @base AS Total, @nome AS Nome, CONVERT(VARCHAR(10), CONVERT(DATETIME, '2024-03-05'), 103) AS Dia";
                using (var cmd = new SqlCommand(batch, c))
                using (var r = cmd.ExecuteReader())
                {
                    Assert.True(r.Read());
                    Assert.Equal(40, r.GetInt32(0));
                    Assert.Equal("Obra 20", r.GetString(1));
                    Assert.Equal("05/03/2024", r.GetString(2));
                }
            }
        }

        [Fact]
        public void IfElseOnObjectIdRunsOnlyTheBranchThatHolds()
        {
            using (var c = _db.Open())
            {
                const string script = "IF OBJECT_ID('[dbo].' + QUOTENAME(@nomeTabela)) IS NOT NULL SELECT 1 ELSE SELECT 0;";
                using (var cmd = new SqlCommand(script, c))
                {
                    cmd.Parameters.AddWithValue("@nomeTabela", "Clientes");
                    Assert.Equal(1, Convert.ToInt32(cmd.ExecuteScalar()));
                    cmd.Parameters["@nomeTabela"].Value = "NaoExiste";
                    Assert.Equal(0, Convert.ToInt32(cmd.ExecuteScalar()));
                }
            }
        }

        [Fact]
        public void CaseEndInsideABatchDoesNotEndTheStatement()
        {
            using (var c = _db.Open())
            {
                object value = Scalar(c, "DECLARE @n INT\nSET @n = 2\nIF @n > 1\nBEGIN\n  SET @n = CASE WHEN @n = 2 THEN 20 ELSE 30 END\n  SET @n = @n + 1\nEND\nSELECT @n");
                Assert.Equal(21, Convert.ToInt32(value));
            }
        }

        [Fact]
        public void CommandBuilderWritesBackChangedAndNewRows()
        {
            using (var c = _db.Open())
            {
                NonQuery(c, "CREATE TABLE [Obras] ([Cod_obr] VARCHAR(5) NOT NULL PRIMARY KEY, [Descr_obr] VARCHAR(40) NULL, [Valor_obr] MONEY NULL)");
                NonQuery(c, "INSERT INTO Obras VALUES ('A1', 'Torre', 100.25)");
                using (var t = c.BeginTransaction())
                using (var da = new SqlDataAdapter(new SqlCommand("SELECT * FROM [Obras]", c, t)))
                using (var cb = new SqlCommandBuilder(da))
                {
                    var table = new DataTable();
                    da.Fill(table);
                    table.Rows[0]["Descr_obr"] = "Torre B";
                    table.Rows.Add("B2", "Casa", 50m);
                    da.UpdateCommand = cb.GetUpdateCommand(true);
                    da.InsertCommand = cb.GetInsertCommand(true);
                    da.UpdateCommand.Transaction = da.InsertCommand.Transaction = t;
                    Assert.Equal(2, da.Update(table));
                    t.Commit();
                }
                Assert.Equal("Torre B", Scalar(c, "SELECT Descr_obr FROM Obras WHERE Cod_obr = 'a1'"));
                Assert.Equal(50m, Scalar(c, "SELECT Valor_obr FROM Obras WHERE Cod_obr = 'B2'"));
            }
        }

        [Fact]
        public void DateWrittenAsTextFollowsSetDateFormat()
        {
            using (var c = _db.Open())
            {
                NonQuery(c, "CREATE TABLE Datas (Id INT, Dia DATETIME)");
                using (var cmd = new SqlCommand("INSERT INTO Datas VALUES (1, @d)", c))
                {
                    cmd.Parameters.AddWithValue("@d", new DateTime(2024, 3, 1));
                    cmd.ExecuteNonQuery();
                }
                Assert.Equal(1, Convert.ToInt32(Scalar(c, "SET DATEFORMAT mdy; SELECT COUNT(*) FROM Datas WHERE Dia = '03/01/2024'")));
                Assert.Equal(1, Convert.ToInt32(Scalar(c, "SET DATEFORMAT dmy; SELECT COUNT(*) FROM Datas WHERE Dia >= '01/03/2024' AND Dia < '02/03/2024'")));
                // An ISO date written as text compares with a date parameter as the same instant.
                NonQuery(c, "INSERT INTO Datas VALUES (2, '2024-03-02')");
                using (var cmd = new SqlCommand("SELECT COUNT(*) FROM Datas WHERE Dia < @limite", c))
                {
                    cmd.Parameters.AddWithValue("@limite", new DateTime(2024, 3, 2));
                    Assert.Equal(1, Convert.ToInt32(cmd.ExecuteScalar()));
                }
            }
        }

        [Fact]
        public void UndeclaredVariableAnswersError137()
        {
            using (var c = _db.Open())
            {
                var e = Assert.Throws<SqlException>(() => Scalar(c, "SELECT @naoDeclarada"));
                Assert.Equal(137, e.Number);
            }
        }

        [Fact]
        public void RowCountsFollowSetNoCount()
        {
            using (var c = _db.Open())
            {
                NonQuery(c, "CREATE TABLE Contagem (Id INT)");
                NonQuery(c, "INSERT INTO Contagem VALUES (1) INSERT INTO Contagem VALUES (2) INSERT INTO Contagem VALUES (3)");
                Assert.Equal(2, NonQuery(c, "UPDATE Contagem SET Id = Id + 10 WHERE Id >= 2"));
                Assert.Equal(-1, NonQuery(c, "SET NOCOUNT ON; DELETE FROM Contagem"));
            }
        }

        [Fact]
        public void StoredProcedureNoFileDefinesAnswersError2812()
        {
            using (var c = _db.Open())
            using (var cmd = new SqlCommand("spUAU_NaoDefinida", c) { CommandType = CommandType.StoredProcedure })
            {
                cmd.Parameters.AddWithValue("@Empresa", 1);
                var e = Assert.Throws<SqlException>(() => cmd.ExecuteNonQuery());
                Assert.Equal(2812, e.Number);
                Assert.Equal("Could not find stored procedure 'spUAU_NaoDefinida'.", e.Errors[0].Message);
                Assert.Equal(1, Convert.ToInt32(Scalar(c, "SELECT 1")));
            }
        }

        [Fact]
        public void SetAppRoleSucceeds()
        {
            using (var c = _db.Open())
            using (var cmd = new SqlCommand("sp_setapprole", c) { CommandType = CommandType.StoredProcedure })
            {
                cmd.Parameters.AddWithValue("@rolename", "uau");
                cmd.Parameters.AddWithValue("@password", "segredo");
                cmd.ExecuteNonQuery();
            }
        }

        [Fact]
        public void MissingTableAnswersError208()
        {
            using (var c = _db.Open())
            {
                var e = Assert.Throws<SqlException>(() => Scalar(c, "SELECT * FROM [TabelaQueNaoExiste]"));
                Assert.Equal(208, e.Number);
            }
        }

        [Fact]
        public void SchemaTableIsCaseInsensitiveAndNumbersItsRows()
        {
            using (var c = _db.Open())
            {
                NonQuery(c, "INSERT INTO Clientes (Nome_cli, DataCad_cli) VALUES ('MARIA', GETDATE())");
                using (var r = new SqlCommand("SELECT Cod_cli, Saldo_cli, DataCad_cli FROM Clientes WHERE Nome_cli = 'maria'", c).ExecuteReader())
                {
                    Assert.True(r.Read());
                    Assert.True(r.GetInt32(0) > 0);
                    Assert.True(r.IsDBNull(1));
                    Assert.Equal(typeof(decimal), r.GetFieldType(1));
                    Assert.Equal(DateTime.Today, r.GetDateTime(2).Date);
                }
            }
        }

        [Fact]
        public void LongTextGoesOutWhole()
        {
            using (var c = _db.Open())
            {
                string text = new string('x', 20000);
                using (var cmd = new SqlCommand("SELECT @t + 'y'", c))
                {
                    cmd.Parameters.Add("@t", SqlDbType.NVarChar, -1).Value = text;
                    Assert.Equal(text + "y", cmd.ExecuteScalar());
                }
            }
        }
    }
}
