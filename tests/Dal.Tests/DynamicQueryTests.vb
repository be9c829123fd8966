' Tests of the SELECT that DynamicQuery (026) builds through the table class ConfigCadObrigatorio of 078:
' a where with several operators, a join and an aggregate, the columns a query names beside its expressions, an
' IN over a subquery or a bit column's list, a LIKE on a numeric column, nested groups with TOP and ORDER BY, comparisons
' with NULL, as text and parameters, and run on the stand-in; the rows copied to items, and a delete by the filters;
' a join condition added with an operand, and Item and GetInfoData past the last row.
Imports Talledex.UAU.DAL


''' <summary>
''' Each test builds a new ConfigCadObrigatorio and sets up its Where, Joins, Aggregate or Query
''' members. It then checks the SQL text from GenerateSQL and the names and values listed by
''' QueryParameters. Most tests also Load against the database shared through
''' SqlServerStandInFixture and read the result through GetColumn, the typed properties, RowCount or
''' GetToList. As the asserts show, a parameter name is the column name plus _w and a counter that
''' runs over the whole WHERE in the order the conditions appear. A list split for IN or Contains
''' takes one number per item. Tests that insert rows give them their own Processo_Obrig value (31,
''' 29001, 29101), so their filters reach only those rows.
''' </summary>
<Collection("SqlServerStandIn")>
Public Class DynamicQueryTests
    ''' <summary>
    ''' Shared through the xUnit collection; tests use Execute to add rows and Scalar to read a
    ''' value back without going through the entity.
    ''' </summary>
    Private ReadOnly _db As SqlServerStandInFixture

    ''' <summary>
    ''' xUnit builds a new instance for each test, so DalSchema.Create is called with the fixture
    ''' before every test.
    ''' </summary>
    Public Sub New(ByVal db As SqlServerStandInFixture)
        _db = db
        DalSchema.Create(db)
    End Sub

    <Fact>
    Public Sub WhereWithSeveralOperatorsSendsEachValueAsAParameter()
        Dim e As New ConfigCadObrigatorio()
        e.Where.Processo_Obrig.Value = 2
        e.Where.Processo_Obrig.Operator = WhereParameter.Operand.GreaterThanOrEqual
        e.Where.Tabela_Obrig.Value = "Pes%"
        e.Where.Tabela_Obrig.Operator = WhereParameter.Operand.Like_
        ' IsNull takes no Value and adds no parameter, so the counter goes from w1 straight to w2.
        e.Where.Extensao_Obrig.Operator = WhereParameter.Operand.IsNull
        ' The text is split at the comma and trimmed, giving w2=1 and w3=3 in the asserted
        ' parameter list.
        e.Where.Anexos_Obrig.Value = "1, 3"
        e.Where.Anexos_Obrig.Operator = WhereParameter.Operand.In_
        ' The conjunction is written before this condition with no parentheses, so SQL binds the
        ' three ANDs first and this IN is an alternative to all of them.
        e.Where.Anexos_Obrig.Conjuction = WhereParameter.Conj.OR_

        Assert.Equal("SELECT * FROM [ConfigCadObrigatorio] WHERE [Processo_Obrig] >= @Processo_Obrig_w0 AND [Tabela_Obrig] LIKE @Tabela_Obrig_w1" &
                     " AND [Extensao_Obrig] IS NULL OR [Anexos_Obrig] IN (@Anexos_Obrig_w2, @Anexos_Obrig_w3)", e.Query.GenerateSQL())
        Assert.Equal({"@Processo_Obrig_w0=2", "@Tabela_Obrig_w1=Pes%", "@Anexos_Obrig_w2=1", "@Anexos_Obrig_w3=3"},
                     e.Query.QueryParameters.Select(Function(p) p.Name & "=" & CStr(p.Value)).ToArray())
    End Sub

    <Fact>
    Public Sub GreaterThenAndLessThenAreStrictComparisons()
        Dim e As New ConfigCadObrigatorio()
        ' GreaterThen and LessThen give the strict > and <, unlike GreaterThanOrEqual in the test
        ' above.
        e.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Processo_Obrig", SqlDbType.Int, WhereParameter.Operand.GreaterThen, 2)
        e.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Anexos_Obrig", SqlDbType.TinyInt, WhereParameter.Operand.LessThen, 3)

        Assert.Equal("SELECT * FROM [ConfigCadObrigatorio] WHERE [Processo_Obrig] > @Processo_Obrig_w0 AND [Anexos_Obrig] < @Anexos_Obrig_w1", e.Query.GenerateSQL())
    End Sub

    <Fact>
    Public Sub JoinQualifiesTheColumnsAndJoinsOnTheJoinColumn()
        Dim e As New ConfigCadObrigatorio()
        ' Once a join exists, named columns and conditions on the main table are prefixed with
        ' [ConfigCadObrigatorio]; because a main-table column is named here, no
        ' [ConfigCadObrigatorio].* is added.
        e.Query.AddResultColumn("Tabela_Obrig")
        e.Joins.Add("ProcessosObrig", "P", JoinParameter.enumJoinType.LeftJoin)
        ' Setting JoinColumn on the joined table's Processo_Obrig builds the ON comparing the main
        ' table's Processo_Obrig with P's Num_proc.
        e.Joins("P").Processo_Obrig.JoinColumn = "Num_proc"
        e.Joins("P").AddResultColumn("Desc_proc")
        e.Where.Tabela_Obrig.Value = "Obras"

        Assert.Equal("SELECT [ConfigCadObrigatorio].[Tabela_Obrig], [P].[Desc_proc] FROM [ConfigCadObrigatorio]" &
                     " LEFT JOIN [ProcessosObrig] AS [P] ON [ConfigCadObrigatorio].[Processo_Obrig] = [P].[Num_proc]" &
                     " WHERE [ConfigCadObrigatorio].[Tabela_Obrig] = @Tabela_Obrig_w0", e.Query.GenerateSQL())
        Assert.True(e.Query.Load())
        ' The loaded row carries the joined column, so GetColumn finds Desc_proc by its bare name.
        Assert.Equal("Compras", e.GetColumn("Desc_proc"))
    End Sub

    <Fact>
    Public Sub AJoinedTablesColumnGivenWithNoTableIsNotQualifiedByTheMainTable()
        Dim e As New ConfigCadObrigatorio()
        e.Where.Tabela_Obrig.Value = "Pessoas"
        ' Given with no table, the column stays unbracketed by any table name, while the Where
        ' condition on Tabela_Obrig is qualified by the main table.
        e.Query.AddResultColumn("Desc_proc")
        ' With no alias given, the table's own name is used as its alias.
        e.Joins.Add("ProcessosObrig", JoinParameter.enumJoinType.InnerJoin)
        e.Joins("ProcessosObrig").Processo_Obrig.JoinColumn = "Num_proc"
        ' A condition added by column name alone is written unqualified as well, and it takes the
        ' next number, w1.
        e.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Desc_proc", SqlDbType.VarChar, WhereParameter.Operand.Equal, "Compras")

        Assert.Equal("SELECT [Desc_proc] FROM [ConfigCadObrigatorio]" &
                     " INNER JOIN [ProcessosObrig] AS [ProcessosObrig] ON [ConfigCadObrigatorio].[Processo_Obrig] = [ProcessosObrig].[Num_proc]" &
                     " WHERE [ConfigCadObrigatorio].[Tabela_Obrig] = @Tabela_Obrig_w0 AND [Desc_proc] = @Desc_proc_w1", e.Query.GenerateSQL())
        Assert.True(e.Query.Load())
        Assert.Equal("Compras", e.GetColumn("Desc_proc"))
    End Sub

    <Fact>
    Public Sub AJoinConditionOnAnotherJoinedTableNamesThatTablesColumn()
        Dim e As New ConfigCadObrigatorio()
        e.Joins.Add("ProcessosObrig", "P", JoinParameter.enumJoinType.LeftJoin)
        e.Joins("P").Processo_Obrig.JoinColumn = "Num_proc"
        e.Joins.Add("ProcessosObrig", "Q", JoinParameter.enumJoinType.InnerJoin)
        ' Passing P as the other side makes Q join on P rather than on the main table: the
        ' parameter names P's column and JoinColumn names Q's, giving [P].[Num_proc] =
        ' [Q].[Num_proc].
        e.Joins("Q").AddJoinCondition(e.Joins("P"), UAUADODBUtil.CriaADODBAParameter("@Num_proc", SqlDbType.SmallInt)).JoinColumn = "Num_proc"
        ' Only a joined table names a result column, so the SELECT list starts with
        ' [ConfigCadObrigatorio].* before [Q].[Desc_proc].
        e.Joins("Q").AddResultColumn("Desc_proc")
        e.Where.Tabela_Obrig.Value = "Obras"

        Assert.Equal("SELECT [ConfigCadObrigatorio].*, [Q].[Desc_proc] FROM [ConfigCadObrigatorio]" &
                     " LEFT JOIN [ProcessosObrig] AS [P] ON [ConfigCadObrigatorio].[Processo_Obrig] = [P].[Num_proc]" &
                     " INNER JOIN [ProcessosObrig] AS [Q] ON [P].[Num_proc] = [Q].[Num_proc]" &
                     " WHERE [ConfigCadObrigatorio].[Tabela_Obrig] = @Tabela_Obrig_w0", e.Query.GenerateSQL())
        Assert.True(e.Query.Load())
        Assert.Equal("Compras", e.GetColumn("Desc_proc"))
    End Sub

    <Fact>
    Public Sub AggregateSumsPerGroupUnderItsAlias()
        Dim e As New ConfigCadObrigatorio()
        e.Query.AddResultColumn("Processo_Obrig")
        ' The aggregate is written as SUM([Anexos_Obrig]) AS [Total] after the named columns.
        e.Aggregate.Anexos_Obrig.Function = AggregateParameter.Func.Sum
        e.Aggregate.Anexos_Obrig.Alias = "Total"
        ' Processo_Obrig is selected beside the aggregate, so it must also appear in GROUP BY for
        ' SQL Server to accept the query.
        e.Query.AddGroupBy("Processo_Obrig")
        e.Where.Processo_Obrig.Value = 7

        Assert.Equal("SELECT [Processo_Obrig], SUM([Anexos_Obrig]) AS [Total] FROM [ConfigCadObrigatorio] WHERE [Processo_Obrig] = @Processo_Obrig_w0 GROUP BY [Processo_Obrig]",
                     e.Query.GenerateSQL())
        Assert.True(e.Query.Load())
        ' The Processo_Obrig 7 rows hold 3 and 2 anexos, as the GetToList test asserts, so the sum
        ' is 3 + 2 = 5.
        Assert.Equal(5, Convert.ToInt32(e.GetColumn("Total")))
    End Sub

    <Fact>
    Public Sub OperandsThatWriteTheirOwnConditionKeepValuesAsParametersAndAnEmptiedGroupLeavesNoTrace()
        Dim e As New ConfigCadObrigatorio()
        ' LikeStart appends % to the value, so 'Pes' is sent as Pes% under LIKE.
        e.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Tabela_Obrig", SqlDbType.VarChar, WhereParameter.Operand.LikeStart, "Pes")
        e.Query.OpenParenthesis()
        ' NoFilter writes no condition, so the group it sits in ends up empty and both the
        ' parentheses and its OR disappear; it takes no parameter number either.
        e.Query.AddWhereParemeter(WhereParameter.Conj.OR_, "Extensao_Obrig", SqlDbType.VarChar, WhereParameter.Operand.NoFilter, "pdf")
        e.Query.CloseParenthesis()
        ' On this TinyInt column Contains splits '1, 2' into an IN list with w1 and w2, while on a
        ' VarChar column it becomes a LIKE.
        e.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Anexos_Obrig", SqlDbType.TinyInt, WhereParameter.Operand.Contains, "1, 2")

        Assert.Equal("SELECT * FROM [ConfigCadObrigatorio] WHERE [Tabela_Obrig] LIKE @Tabela_Obrig_w0 AND [Anexos_Obrig] IN (@Anexos_Obrig_w1, @Anexos_Obrig_w2)",
                     e.Query.GenerateSQL())
        Assert.Equal({"@Tabela_Obrig_w0=Pes%", "@Anexos_Obrig_w1=1", "@Anexos_Obrig_w2=2"},
                     e.Query.QueryParameters.Select(Function(p) p.Name & "=" & CStr(p.Value)).ToArray())
        Assert.True(e.Query.Load())
        Assert.Equal(1, e.RowCount)
        Assert.Equal("Pessoas", e.Tabela_Obrig)
    End Sub

    <Fact>
    Public Sub AnyLikeMatchesEachPatternOfItsListAndContainsOnTextMatchesAnywhereInIt()
        Dim e As New ConfigCadObrigatorio()
        ' The list holds quoted patterns; each one loses its quotes and gets its own LIKE and
        ' parameter, and the LIKEs are joined by OR inside one pair of parentheses.
        e.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Tabela_Obrig", SqlDbType.VarChar, WhereParameter.Operand.DifferentLIKE, "'Pes%','Obr%'")
        ' On a VarChar column Contains wraps the value in % on both sides, sending %lv%.
        e.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Descricao_Obrig", SqlDbType.VarChar, WhereParameter.Operand.Contains, "lv")
        Assert.Equal("SELECT * FROM [ConfigCadObrigatorio] WHERE ([Tabela_Obrig] LIKE @Tabela_Obrig_w0 OR [Tabela_Obrig] LIKE @Tabela_Obrig_w1) AND [Descricao_Obrig] LIKE @Descricao_Obrig_w2",
                     e.Query.GenerateSQL())
        Assert.Equal({"@Tabela_Obrig_w0=Pes%", "@Tabela_Obrig_w1=Obr%", "@Descricao_Obrig_w2=%lv%"},
                     e.Query.QueryParameters.Select(Function(p) p.Name & "=" & CStr(p.Value)).ToArray())
        Assert.True(e.Query.Load())
        Assert.Equal(1, e.RowCount)
        Assert.Equal("Obras", e.Tabela_Obrig)
    End Sub

    <Fact>
    Public Sub AQueryThatNamesItsColumnsGetsOnlyThoseBesideItsExpressions()
        ' The helper creates a fresh entity, lets the lambda set it up and returns only the
        ' generated SQL, so each case starts with no columns set.
        Dim sql = Function(montar As Action(Of ConfigCadObrigatorio))
                      Dim c As New ConfigCadObrigatorio()
                      montar(c)
                      Return c.Query.GenerateSQL()
                  End Function
        Assert.Equal("SELECT [Tabela_Obrig], Anexos_Obrig + 1 AS [Mais] FROM [ConfigCadObrigatorio]",
                     sql(Sub(c)
                             c.Query.AddResultColumn("Tabela_Obrig")
                             ' An expression is written as given, without brackets, and its alias
                             ' is bracketed; naming any column or expression replaces the default
                             ' *.
                             c.Query.AddResultExpression("Anexos_Obrig + 1", "Mais")
                         End Sub))
        Assert.Equal("SELECT DISTINCT Tabela_Obrig FROM [ConfigCadObrigatorio]",
                     sql(Sub(c)
                             ' DISTINCT goes right after SELECT, and an expression with no alias
                             ' gets no AS.
                             c.Query.Distinct = True
                             c.Query.AddResultExpression("Tabela_Obrig")
                         End Sub))
        Assert.Equal("SELECT COUNT(*) AS [N] FROM [ConfigCadObrigatorio]", sql(Sub(c) c.Query.AddResultExpression("COUNT(*)", "N")))
    End Sub

    <Fact>
    Public Sub InTakesASubqueryAsWrittenAndABitColumnsNumericListAsBooleans()
        Dim e As New ConfigCadObrigatorio()
        e.Where.Processo_Obrig.Operator = WhereParameter.Operand.In_
        ' A value that is a SELECT statement goes inside IN (...) as written and adds no
        ' parameter.
        e.Where.Processo_Obrig.Value = "SELECT [Num_proc] FROM [ProcessosObrig]"
        Assert.Equal("SELECT * FROM [ConfigCadObrigatorio] WHERE [Processo_Obrig] IN (SELECT [Num_proc] FROM [ProcessosObrig])", e.Query.GenerateSQL())
        Assert.True(e.Query.Load())
        Assert.Equal(2, e.RowCount)

        _db.Execute("INSERT INTO ConfigCadObrigatorio VALUES (31, 'Bit0', 'Zero', NULL, 'ana', '2024-01-01', 0)" &
                    " INSERT INTO ConfigCadObrigatorio VALUES (31, 'Bit1', 'Um', NULL, 'ana', '2024-01-01', 1)" &
                    " INSERT INTO ConfigCadObrigatorio VALUES (31, 'Bit2', 'Dois', NULL, 'ana', '2024-01-01', 2)")
        Dim b As New ConfigCadObrigatorio()
        b.Where.Processo_Obrig.Value = 31
        ' With SqlDbType.Bit each item of '0, 1' is converted to a Boolean, so the parameters
        ' carry False and True, and 2 of the 3 rows inserted under 31 match.
        b.Query.AddWhereParemeter(WhereParameter.Conj.AND_, "Anexos_Obrig", SqlDbType.Bit, WhereParameter.Operand.In_, "0, 1")
        Assert.True(b.Query.Load())
        Assert.Equal({"@Processo_Obrig_w0=31", "@Anexos_Obrig_w1=False", "@Anexos_Obrig_w2=True"},
                     b.Query.QueryParameters.Select(Function(p) p.Name & "=" & CStr(p.Value)).ToArray())
        Assert.Equal(2, b.RowCount)
    End Sub

    <Fact>
    Public Sub ALikeOnANumericColumnSendsItsPatternAsText()
        Dim e As New ConfigCadObrigatorio()
        e.Where.Processo_Obrig.Value = 7
        ' The value is the text '2' on a TinyInt column; LikeStart sends the pattern 2%, and of
        ' the Processo_Obrig 7 rows only Pessoas, with 2 anexos, matches it while Obras, with 3,
        ' does not.
        e.Where.Anexos_Obrig.Value = "2"
        e.Where.Anexos_Obrig.Operator = WhereParameter.Operand.LikeStart
        Assert.True(e.Query.Load())
        Assert.Equal(1, e.RowCount)
        Assert.Equal("Pessoas", e.Tabela_Obrig)
    End Sub

    <Fact>
    Public Sub NestedGroupsJoinedByOrStayInsideTheirParenthesesAndTopTakesTheFirstRowsInTheirOrder()
        Dim e As New ConfigCadObrigatorio()
        e.Where.Processo_Obrig.Value = 7
        ' The AND set here is placed before the group that the next OpenParenthesis starts, after
        ' the Processo_Obrig condition set just above.
        e.Query.AddConjunction(WhereParameter.Conj.AND_)
        e.Query.OpenParenthesis()
        e.Query.OpenParenthesis()
        ' Between reads BetweenBeginValue and BetweenEndValue and takes two consecutive numbers,
        ' w1 and w2.
        e.Where.DataAlt_Obrig.BetweenBeginValue = New DateTime(2024, 1, 1)
        e.Where.DataAlt_Obrig.BetweenEndValue = New DateTime(2024, 1, 31)
        e.Where.DataAlt_Obrig.Operator = WhereParameter.Operand.Between
        e.Query.CloseParenthesis()
        ' The OR joins the two inner groups, and both stay inside the outer parentheses, so the
        ' AND with Processo_Obrig covers the whole alternative.
        e.Query.AddConjunction(WhereParameter.Conj.OR_)
        e.Query.OpenParenthesis()
        e.Where.Anexos_Obrig.Value = 9
        e.Query.CloseParenthesis()
        e.Query.CloseParenthesis()
        ' AddOrderBy writes the column unbracketed, followed by its direction.
        e.Query.AddOrderBy("Tabela_Obrig", WhereParameter.Dir.DESC)
        ' With TOP 1 and descending Tabela_Obrig, the single loaded row is the match that sorts
        ' last, Pessoas rather than Obras.
        e.Query.Top = 1

        Assert.Equal("SELECT TOP 1 * FROM [ConfigCadObrigatorio] WHERE [Processo_Obrig] = @Processo_Obrig_w0 AND (([DataAlt_Obrig] BETWEEN @DataAlt_Obrig_w1 AND @DataAlt_Obrig_w2)" &
                     " OR ([Anexos_Obrig] = @Anexos_Obrig_w3)) ORDER BY Tabela_Obrig DESC", e.Query.GenerateSQL())
        Assert.True(e.Query.Load())
        Assert.Equal(1, e.RowCount)
        Assert.Equal("Pessoas", e.Tabela_Obrig)
    End Sub

    <Fact>
    Public Sub ANullComparisonTestsForNullAndTheOrNullOperandsKeepTheRowsWithNoValue()
        ' The helper filters Processo_Obrig 7, lets the lambda add a condition on Extensao_Obrig,
        ' orders by Tabela_Obrig and joins the loaded names with commas.
        Dim tabelas = Function(montar As Action(Of ConfigCadObrigatorio))
                          Dim c As New ConfigCadObrigatorio()
                          c.Where.Processo_Obrig.Value = 7
                          montar(c)
                          c.Query.AddOrderBy("Tabela_Obrig")
                          c.Query.Load()
                          Return String.Join(",", c.GetToList(Of Linha)().Select(Function(l) l.Tabela_Obrig))
                      End Function
        ' A DBNull value is written as an IS NULL test, not = NULL, which would match no row; only
        ' Pessoas, whose Extensao_Obrig is null, is returned.
        Assert.Equal("Pessoas", tabelas(Sub(c) c.Where.Extensao_Obrig.Value = DBNull.Value))
        Assert.Equal("Obras", tabelas(Sub(c)
                                          ' Nothing with NotEqual gives the opposite test, so only
                                          ' Obras, with pdf, is kept.
                                          c.Where.Extensao_Obrig.Value = Nothing
                                          c.Where.Extensao_Obrig.Operator = WhereParameter.Operand.NotEqual
                                      End Sub))
        Assert.Equal("Pessoas", tabelas(Sub(c)
                                            c.Where.Extensao_Obrig.Value = "pdf"
                                            ' DifferentOrNull keeps rows that differ from pdf or
                                            ' have no value, so Pessoas passes by its null and
                                            ' Obras is dropped.
                                            c.Where.Extensao_Obrig.Operator = WhereParameter.Operand.DifferentOrNull
                                        End Sub))
        Assert.Equal("Obras,Pessoas", tabelas(Sub(c)
                                                  c.Where.Extensao_Obrig.Value = "pdf"
                                                  ' IsNullOrEqual keeps Obras for being equal to pdf
                                                  ' and Pessoas for its null, giving both rows.
                                                  c.Where.Extensao_Obrig.Operator = WhereParameter.Operand.IsNullOrEqual
                                              End Sub))
    End Sub

    <Fact>
    Public Sub RowsCopiedToItemsLeaveANullColumnAtItsDefaultAndConvertTheOthersToThePropertyType()
        Dim e As New ConfigCadObrigatorio()
        e.Where.Processo_Obrig.Value = 7
        e.Query.AddOrderBy("Tabela_Obrig")
        Assert.True(e.Query.Load())
        ' GetToList copies each loaded row into a new Linha, matching properties by column name.
        Dim linhas As List(Of Linha) = e.GetToList(Of Linha)()
        Assert.Equal({"Obras 7 pdf 3", "Pessoas 7  2"}, linhas.Select(Function(l) $"{l.Tabela_Obrig} {l.Processo_Obrig} {l.Extensao_Obrig} {l.Anexos_Obrig}").ToArray())
        ' Pessoas has a null Extensao_Obrig, so the String property stays Nothing, which is why
        ' its formatted line has two spaces in a row.
        Assert.Null(linhas(1).Extensao_Obrig)
        ' DataAlt_Obrig is converted to the DateTime property of the item.
        Assert.Equal(New DateTime(2024, 1, 1), linhas(0).DataAlt_Obrig)
    End Sub

    <Fact>
    Public Sub DeleteFromQueryDeletesOnlyTheRowsTheFilterSelects()
        _db.Execute("INSERT INTO ConfigCadObrigatorio VALUES (29001, 'Del', 'Apagar', 'doc', 'ana', '2024-01-01', 1)" &
                    " INSERT INTO ConfigCadObrigatorio VALUES (29001, 'Fica', 'Fica', 'doc', 'ana', '2024-01-01', 2)")
        Dim e As New ConfigCadObrigatorio()
        e.Where.Processo_Obrig.Value = 29001
        e.Where.Anexos_Obrig.Value = 1
        ' DeleteFromQuery uses the same where conditions as a select and returns 1 here, for the
        ' single row with Anexos_Obrig 1; the Scalar check then finds only Fica left under 29001.
        Assert.Equal(1, e.Query.DeleteFromQuery())
        Assert.Equal("Fica", _db.Scalar("SELECT Tabela_Obrig FROM ConfigCadObrigatorio WHERE Processo_Obrig = 29001"))
    End Sub

    <Fact>
    Public Sub AJoinConditionAddedWithAnOperandComparesWithIt()
        Dim e As New ConfigCadObrigatorio()
        e.Joins.Add("ProcessosObrig", "P", JoinParameter.enumJoinType.InnerJoin)
        ' With Nothing as the other table, the condition compares against the main table's
        ' Processo_Obrig, and GreaterThan replaces the = used by default.
        e.Joins("P").AddJoinCondition(Nothing, _ConfigCadObrigatorio.Parameters.Processo_Obrig, WhereParameter.Operand.GreaterThan).JoinColumn = "Num_proc"

        Assert.EndsWith(" INNER JOIN [ProcessosObrig] AS [P] ON [ConfigCadObrigatorio].[Processo_Obrig] > [P].[Num_proc]", e.Query.GenerateSQL())
    End Sub

    <Fact>
    Public Sub ItemPastTheEndRestsOnTheLastRowAndPastThatRowGetInfoDataIsEmpty()
        _db.Execute("INSERT INTO ConfigCadObrigatorio VALUES (29101, 'A', 'Primeira', 'doc', 'ana', '2024-01-01', 1)" &
                    " INSERT INTO ConfigCadObrigatorio VALUES (29101, 'B', 'Ultima', 'doc', 'ana', '2024-01-01', 2)")
        Dim e As New ConfigCadObrigatorio()
        e.Where.Processo_Obrig.Value = 29101
        ' Ordering by Tabela_Obrig puts A first and B last among the two rows inserted under
        ' 29101.
        e.Query.AddOrderBy("Tabela_Obrig")
        Assert.True(e.Query.Load())

        ' With an index past the row count, here 5 with only 2 rows, the current row rests on the
        ' last row, B.
        e.Item(5)
        Assert.Equal("B", e.GetInfoData().Tabela_Obrig)
        ' Moving on from the last row goes past the end, where GetInfoData returns an item whose
        ' Tabela_Obrig is Nothing.
        e.MoveNext()
        Assert.Null(e.GetInfoData().Tabela_Obrig)
    End Sub

    ''' <summary>An item the rows are copied to, with other types than the columns'.</summary>
    Public Class Linha
        Public Property Processo_Obrig As Integer
        Public Property Tabela_Obrig As String
        Public Property Extensao_Obrig As String
        ''' <summary>
        ''' Declared Integer? while the column is treated as TinyInt elsewhere in these tests, so
        ''' copying must widen the value to fill this property.
        ''' </summary>
        Public Property Anexos_Obrig As Integer?
        Public Property DataAlt_Obrig As DateTime
    End Class
End Class
