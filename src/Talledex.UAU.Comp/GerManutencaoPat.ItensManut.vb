' Builds the join chain that links maintenance items to quotation and simulation data, loads the
' discount and surcharge records of one maintenance, and works out the totals of a set of
' maintenances. TotaisManutencao is built from a list of maintenance/asset key pairs and starts
' each pair at zero. ProcessarCalculoTotais then fills the totals in three steps: it sums
' discounts and surcharges per pair from DescAcrManutencao, sums quantity times unit price per
' pair from ItensManut, and finally combines those sums into the total. CopiarTotaisParaManutencao
' writes the results into a caller's DataTable, so it only gives useful figures after
' ProcessarCalculoTotais has run.
Imports Talledex.UAU.Repositorio


Partial Public Class GerManutencaoPat


#Region "Itens Manutenção - Joins"
    Partial Public NotInheritable Class ItensManutJoins

    End Class

    ''' <summary>
    ''' Adds inner joins to the item query in a chain: Patrimonio, ItensCot_temp, ItensSimulados,
    ''' ItensSimuladosConf and DescCotacao. Because every join is inner, an item row is dropped
    ''' unless it has a match at every level. Each AddJoinCondition fetches an earlier join by its
    ''' name through .Joins, so that join must already have been added. Reordering the blocks would
    ''' look up a join that does not exist yet.
    ''' </summary>
    Private Sub ItensCotInnerItensSimulacaoConf(repItensManut As ItensManut)
        Try

            With repItensManut
                .Joins.Add("Patrimonio", DAL.JoinParameter.enumJoinType.InnerJoin)
                ' The property picks the item column, and JoinColumn names the column it must
                ' equal on the joined table.
                .Joins("Patrimonio").NumPat_ItensMnt.JoinColumn = "Num_Pat"

                ' Five equal columns tie each item to its temporary quotation row: company, work,
                ' input, order number and order item.
                .Joins.Add("ItensCot_temp", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("ItensCot_temp").Empresa_ItensMnt.JoinColumn = ItensCot_temp.ColumnNames.Empresa_temp
                .Joins("ItensCot_temp").Obra_ItensMnt.JoinColumn = ItensCot_temp.ColumnNames.Obra_temp
                .Joins("ItensCot_temp").Insumo_ItensMnt.JoinColumn = ItensCot_temp.ColumnNames.Insumo_temp
                .Joins("ItensCot_temp").NumPedido_ItensMnt.JoinColumn = ItensCot_temp.ColumnNames.NumPedido_Temp
                .Joins("ItensCot_temp").ItemPed_ItensMnt.JoinColumn = ItensCot_temp.ColumnNames.ItemPed_Temp

                .Joins.Add("ItensSimulados", DAL.JoinParameter.enumJoinType.InnerJoin)
                ' Unlike the joins above, this condition compares a column of the earlier
                ' ItensCot_temp join, not of the item table, with the new table's JoinColumn.
                .Joins("ItensSimulados").AddJoinCondition(.Joins("ItensCot_temp"), ItensCot_temp.Parameters.Empresa_temp, DAL.WhereParameter.Operand.Equal).JoinColumn = ItensSimulados.ColumnNames.Empresa_sim
                .Joins("ItensSimulados").AddJoinCondition(.Joins("ItensCot_temp"), ItensCot_temp.Parameters.Cotacao_temp, DAL.WhereParameter.Operand.Equal).JoinColumn = ItensSimulados.ColumnNames.Cotacao_sim
                .Joins("ItensSimulados").AddJoinCondition(.Joins("ItensCot_temp"), ItensCot_temp.Parameters.Insumo_temp, DAL.WhereParameter.Operand.Equal).JoinColumn = ItensSimulados.ColumnNames.CodIns_Sim

                .Joins.Add("ItensSimuladosConf", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("ItensSimuladosConf").AddJoinCondition(.Joins("ItensSimulados"), ItensSimulados.Parameters.Empresa_sim, DAL.WhereParameter.Operand.Equal).JoinColumn = ItensSimuladosConf.ColumnNames.Empresa_Simc
                .Joins("ItensSimuladosConf").AddJoinCondition(.Joins("ItensSimulados"), ItensSimulados.Parameters.CodIns_Sim, DAL.WhereParameter.Operand.Equal).JoinColumn = ItensSimuladosConf.ColumnNames.CodIns_Simc
                .Joins("ItensSimuladosConf").AddJoinCondition(.Joins("ItensSimulados"), ItensSimulados.Parameters.Cotacao_sim, DAL.WhereParameter.Operand.Equal).JoinColumn = ItensSimuladosConf.ColumnNames.Cotacao_simc
                .Joins("ItensSimuladosConf").AddJoinCondition(.Joins("ItensSimulados"), ItensSimulados.Parameters.NumSimu_sim, DAL.WhereParameter.Operand.Equal).JoinColumn = ItensSimuladosConf.ColumnNames.NumSimu_Simc
                .Joins("ItensSimuladosConf").AddJoinCondition(.Joins("ItensSimulados"), ItensSimulados.Parameters.CodForn_Sim, DAL.WhereParameter.Operand.Equal).JoinColumn = ItensSimuladosConf.ColumnNames.CodForn_Simc
                .Joins("ItensSimuladosConf").AddJoinCondition(.Joins("ItensSimulados"), ItensSimulados.Parameters.Condicao_Sim, DAL.WhereParameter.Operand.Equal).JoinColumn = ItensSimuladosConf.ColumnNames.Condicao_Simc

                .Joins.Add("DescCotacao", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("DescCotacao").AddJoinCondition(.Joins("ItensSimuladosConf"), ItensSimuladosConf.Parameters.Empresa_Simc, DAL.WhereParameter.Operand.Equal).JoinColumn = DescCotacao.ColumnNames.Empresa_DescCot
                .Joins("DescCotacao").AddJoinCondition(.Joins("ItensSimuladosConf"), ItensSimuladosConf.Parameters.Cotacao_simc, DAL.WhereParameter.Operand.Equal).JoinColumn = DescCotacao.ColumnNames.NumCot_DescCot
                .Joins("DescCotacao").AddJoinCondition(.Joins("ItensSimuladosConf"), ItensSimuladosConf.Parameters.NumSimu_Simc, DAL.WhereParameter.Operand.Equal).JoinColumn = DescCotacao.ColumnNames.NumSim_DescCot
                .Joins("DescCotacao").AddJoinCondition(.Joins("ItensSimuladosConf"), ItensSimuladosConf.Parameters.CodForn_Simc, DAL.WhereParameter.Operand.Equal).JoinColumn = DescCotacao.ColumnNames.CodForn_DescCot
                .Joins("DescCotacao").AddJoinCondition(.Joins("ItensSimuladosConf"), ItensSimuladosConf.Parameters.Condicao_Simc, DAL.WhereParameter.Operand.Equal).JoinColumn = DescCotacao.ColumnNames.Condicao_DescCot

            End With
        Catch ex As Exception
            ' Throw with no argument rethrows the same exception and keeps its stack trace, so
            ' this Catch changes nothing about the error seen by callers.
            Throw
        End Try
    End Sub

#End Region

#Region "Desconto e Acréscimos"

    Public Structure DescontoPorFornecedor
        Property CodigoFornecedor As Integer
        Property ValorDesconto As Double
        Property ValorItensTotal As Double

    End Structure

    ''' <summary>
    ''' Key made of a maintenance number and an asset number. It is used both to find entries in the
    ''' totals list and to build the OR filter of the aggregate queries.
    ''' </summary>
    Public Structure IdentificadorManutencao

        Property NumeroManutencao As Integer
        Property NumeroPatrimonio As Integer

        Public Sub New(Manutencao As Integer, Patrimonio As Integer)

            Me.NumeroManutencao = Manutencao

            Me.NumeroPatrimonio = Patrimonio

        End Sub


    End Structure

    ''' <summary>
    ''' Loads every discount/surcharge row whose maintenance number and asset number both equal the
    ''' arguments. Load("AND") combines the two Where conditions with AND. If nothing matches, the
    ''' returned entity simply holds no rows.
    ''' </summary>
    Public Function ConsultarDescAcrescManutencao(NumeroManutencao As Integer, NumeroPatrimonio As Integer) As DescAcrManutencao

        Dim DescAcrManutencao As New DescAcrManutencao

        Try

            With DescAcrManutencao

                .Where.NumMnt_DescAcrMnt.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumMnt_DescAcrMnt.Value = NumeroManutencao


                .Where.NumPatMnt_DescAcrMnt.Operator = DAL.WhereParameter.Operand.Equal
                .Where.NumPatMnt_DescAcrMnt.Value = NumeroPatrimonio


                .Query.Load("AND")

            End With

            Return DescAcrManutencao

        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Keeps one TotalManutencao per key passed to the constructor, in the same order. The private
    ''' Calcular methods update these entries with results grouped by the same keys.
    ''' </summary>
    Public Class TotaisManutencao

        Private _totais As New List(Of TotalManutencao)
        Private _identificadores As New List(Of IdentificadorManutencao)

        Public Sub New(Identificadores As List(Of IdentificadorManutencao))

            _totais = New List(Of TotalManutencao)
            ' A key passed twice yields two entries. The First and For Each lookups below only
            ' ever update or return the first of them.
            For Each identificador In Identificadores
                _identificadores.Add(New IdentificadorManutencao(identificador.NumeroManutencao, identificador.NumeroPatrimonio))
                Me._totais.Add(New TotalManutencao(identificador.NumeroManutencao, identificador.NumeroPatrimonio, 0, 0, 0, 0))
            Next

        End Sub

        ''' <summary>
        ''' First throws InvalidOperationException when no entry has this pair. Because
        ''' TotalManutencao is a structure, First returns a copy, so the changed copy must be stored
        ''' back by index or the update is lost.
        ''' </summary>
        Private Sub AlterarTotalAcrescDesc(NumeroManutencao As Integer, NumeroPatrimonio As Integer, TotalAcrescimo As Double, TotalDesconto As Double)
            Try

                Dim totalEncontrado As TotalManutencao = Me._totais.First(Function(totais) totais.Identificador.NumeroManutencao = NumeroManutencao AndAlso totais.Identificador.NumeroPatrimonio = NumeroPatrimonio)
                Dim currentIndex As Integer = Me._totais.IndexOf(totalEncontrado)
                totalEncontrado.TotalAcrescimo = TotalAcrescimo
                totalEncontrado.TotalDesconto = TotalDesconto
                ' Writes the changed copy back over the original entry.
                Me._totais(currentIndex) = totalEncontrado

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Works like AlterarTotalAcrescDesc: it finds a copy of the matching entry, sets SubTotal
        ''' on it and stores it back at the same index.
        ''' </summary>
        Private Sub AlterarSubTotal(NumeroManutencao As Integer, NumeroPatrimonio As Integer, SubTotal As Double)
            Try

                Dim totalEncontrado As TotalManutencao = Me._totais.First(Function(totais) totais.Identificador.NumeroManutencao = NumeroManutencao AndAlso totais.Identificador.NumeroPatrimonio = NumeroPatrimonio)
                Dim currentIndex As Integer = Me._totais.IndexOf(totalEncontrado)
                totalEncontrado.SubTotal = SubTotal
                Me._totais(currentIndex) = totalEncontrado

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Scans the list in order and returns the first entry whose two numbers match. Because the
        ''' return type is a structure, Return Nothing gives a default value with identifier 0/0 and
        ''' all amounts zero, not a null.
        ''' </summary>
        Public Function ObterTotais(NumeroManutencao As Integer, NumeroPatrimonio As Integer) As TotalManutencao
            Try

                For Each _total In Me._totais

                    If _total.Identificador.NumeroManutencao = NumeroManutencao AndAlso _total.Identificador.NumeroPatrimonio = NumeroPatrimonio Then
                        Return _total
                    End If

                Next

                Return Nothing

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' The order is required. CalcularTotais reads SubTotal, TotalAcrescimo and TotalDesconto,
        ''' so running it first would compute every total from zeros.
        ''' </summary>
        Public Sub ProcessarCalculoTotais()
            Try

                Me.CalcularDescontosAcrescimos()
                Me.CalcularSubTotais()
                Me.CalcularTotais()

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Each row must have the columns Num_Mnt, NumPat_Mnt, TotalAcrescimo, TotalDesconto,
        ''' SubTotal and Total. The rows are changed in place. A row whose pair is not in the list
        ''' gets zeros, because ObterTotais then returns the default structure.
        ''' </summary>
        Public Sub CopiarTotaisParaManutencao(ByRef DadosManutencao As DataTable)
            Try

                Dim numeroManutencao As Integer
                Dim numeroPatrimonio As Integer
                Dim _total As TotalManutencao

                For Each linha As DataRow In DadosManutencao.Rows

                    ' The cell value is converted to Integer implicitly, so a DBNull in either key
                    ' column throws InvalidCastException.
                    numeroManutencao = linha.Item("Num_Mnt")
                    numeroPatrimonio = linha.Item("NumPat_Mnt")

                    _total = Me.ObterTotais(numeroManutencao, numeroPatrimonio)

                    linha.Item("TotalAcrescimo") = _total.TotalAcrescimo
                    linha.Item("TotalDesconto") = _total.TotalDesconto
                    linha.Item("SubTotal") = _total.SubTotal
                    linha.Item("Total") = _total.Total

                Next

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Returns one row per maintenance/asset pair. Type 0 values are summed as TotalDesconto
        ''' and type 1 values as TotalAcrescimo. For example, values 10 (type 0), 5 (type 1) and 3
        ''' (type 0) give TotalDesconto 13 and TotalAcrescimo 5. Rows of any other type are counted
        ''' in neither sum.
        ''' </summary>
        Private Function ConsultarTotaisDescAcrec() As DescAcrManutencao
            Try

                Dim Resultado As New DescAcrManutencao
                Dim whereNumManut As DAL.WhereParameter
                Dim whereNumPat As DAL.WhereParameter

                ' This flag starts False and becomes True after the first pass. That places OR
                ' before every parenthesised key pair except the first, giving (pair 1) OR (pair
                ' 2) and so on.
                Dim primeiraIteracao As Boolean = False

                With Resultado
                    With .Query
                        .AddResultColumn(DescAcrManutencao.ColumnNames.NumMnt_DescAcrMnt)
                        .AddResultColumn(DescAcrManutencao.ColumnNames.NumPatMnt_DescAcrMnt)
                        .AddResultExpression("SUM(CASE WHEN Tipo_DescAcrMnt=0 THEN Valor_DescAcrMnt ELSE 0 END) AS TotalDesconto")
                        .AddResultExpression("SUM(CASE WHEN Tipo_DescAcrMnt=1 THEN Valor_DescAcrMnt ELSE 0 END) AS TotalAcrescimo")

                        .AddGroupBy(DescAcrManutencao.ColumnNames.NumMnt_DescAcrMnt)
                        .AddGroupBy(DescAcrManutencao.ColumnNames.NumPatMnt_DescAcrMnt)

                        For Each Identificador In Me._identificadores

                            If primeiraIteracao Then
                                .AddConjunction(DAL.WhereParameter.Conj.Or)
                            End If

                            primeiraIteracao = True

                            ' The parentheses keep each key pair's two conditions together as one
                            ' group before the groups are joined by OR.
                            .OpenParenthesis()

                            whereNumManut = New DAL.WhereParameter(DescAcrManutencao.ColumnNames.NumMnt_DescAcrMnt, DescAcrManutencao.Parameters.NumMnt_DescAcrMnt, DAL.WhereParameter.Operand.Equal)
                            whereNumManut.Value = Identificador.NumeroManutencao
                            Resultado.Query.AddWhereParemeter(whereNumManut)

                            whereNumPat = New DAL.WhereParameter(DescAcrManutencao.ColumnNames.NumPatMnt_DescAcrMnt, DescAcrManutencao.Parameters.NumPatMnt_DescAcrMnt, DAL.WhereParameter.Operand.Equal)
                            whereNumPat.Value = Identificador.NumeroPatrimonio
                            whereNumPat.UseParameter = False
                            Resultado.Query.AddWhereParemeter(whereNumPat)

                            .CloseParenthesis()

                        Next
                        ' With an empty key list, this loop adds no condition at all.
                        .Load()

                    End With
                End With

                Return Resultado

            Catch ex As Exception
                Throw
            End Try


        End Function

        ''' <summary>
        ''' Stores the grouped sums on the matching entries. A pair with no discount/surcharge rows
        ''' gets no result row, so both its values stay 0. Every result row belongs to a requested
        ''' pair, so the First lookup in AlterarTotalAcrescDesc finds an entry.
        ''' </summary>
        Private Sub CalcularDescontosAcrescimos()
            Try

                Dim TotalDesconto As Double
                Dim TotalAcrescimo As Double
                Dim NumeroManutencao As Integer
                Dim NumeroPatrimonio As Integer
                Dim DescAcrManutencao As New DescAcrManutencao

                DescAcrManutencao = Me.ConsultarTotaisDescAcrec()

                For Each linha As DataRow In DescAcrManutencao.GetDataSet().Tables(0).Rows

                    TotalAcrescimo = linha.Item("TotalAcrescimo")
                    TotalDesconto = linha.Item("TotalDesconto")
                    NumeroManutencao = linha.Item("NumMnt_DescAcrMnt")
                    NumeroPatrimonio = linha.Item("NumPatMnt_DescAcrMnt")

                    Me.AlterarTotalAcrescDesc(NumeroManutencao, NumeroPatrimonio, TotalAcrescimo, TotalDesconto)

                Next

            Catch ex As Exception
                Throw
            End Try
        End Sub


        ''' <summary>
        ''' Builds the same OR-of-pairs filter as ConsultarTotaisDescAcrec, but on ItensManut,
        ''' summing quantity times unit price per pair. For example, items 2 × 15.5 and 1 × 40 give
        ''' a SubTotal of 71. The function has no As clause, so it returns Object.
        ''' </summary>
        Private Function ConsultarSubTotal()
            Try

                Dim Resultado As New ItensManut
                Dim whereNumManut As DAL.WhereParameter
                Dim whereNumPat As DAL.WhereParameter

                Dim primeiraIteracao As Boolean = False

                With Resultado
                    With .Query
                        .AddResultColumn(ItensManut.ColumnNames.NumMnt_ItensMnt)
                        .AddResultColumn(ItensManut.ColumnNames.NumPat_ItensMnt)
                        .AddResultExpression(String.Format("SUM({0}*{1}) AS SubTotal", ItensManut.ColumnNames.Qtde_ItensMnt, ItensManut.ColumnNames.PrecoUnit_ItensMnt))

                        .AddGroupBy(ItensManut.ColumnNames.NumMnt_ItensMnt)
                        .AddGroupBy(ItensManut.ColumnNames.NumPat_ItensMnt)

                        ' The flag places OR before each key pair after the first one, as in
                        ' ConsultarTotaisDescAcrec.
                        For Each Identificador In Me._identificadores

                            If primeiraIteracao Then
                                .AddConjunction(DAL.WhereParameter.Conj.Or)
                            End If

                            primeiraIteracao = True

                            .OpenParenthesis()

                            whereNumManut = New DAL.WhereParameter(ItensManut.ColumnNames.NumMnt_ItensMnt, ItensManut.Parameters.NumMnt_ItensMnt, DAL.WhereParameter.Operand.Equal)
                            whereNumManut.Value = Identificador.NumeroManutencao
                            whereNumManut.UseParameter = False
                            Resultado.Query.AddWhereParemeter(whereNumManut)

                            whereNumPat = New DAL.WhereParameter(ItensManut.ColumnNames.NumPat_ItensMnt, ItensManut.Parameters.NumPat_ItensMnt, DAL.WhereParameter.Operand.Equal)
                            whereNumPat.Value = Identificador.NumeroPatrimonio
                            whereNumPat.UseParameter = False
                            Resultado.Query.AddWhereParemeter(whereNumPat)

                            .CloseParenthesis()

                        Next
                        .Load()

                    End With

                End With

                Return Resultado

            Catch ex As Exception
                Throw
            End Try


        End Function

        Private Sub CalcularSubTotais()
            Try

                Dim NumeroManutencao As Integer
                Dim NumeroPatrimonio As Integer
                Dim SubTotal As Double
                Dim _ItensManut As New ItensManut()

                ' The Object result is assigned to an ItensManut variable, which is an implicit
                ' conversion.
                _ItensManut = Me.ConsultarSubTotal()

                For Each linha As DataRow In _ItensManut.GetDataSet().Tables(0).Rows

                    ' SUM gives NULL when no product in the group has a value, so that case is
                    ' stored as 0 instead of failing the Double conversion.
                    SubTotal = If(IsDBNull(linha.Item("SubTotal")), 0, linha.Item("SubTotal"))
                    NumeroManutencao = linha.Item("NumMnt_ItensMnt")
                    NumeroPatrimonio = linha.Item("NumPat_ItensMnt")

                    Me.AlterarSubTotal(NumeroManutencao, NumeroPatrimonio, SubTotal)

                Next

            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Total is SubTotal plus TotalAcrescimo minus TotalDesconto. For example, 71 + 5 - 13 =
        ''' 63. Each entry is read as a copy and stored back by index, because changing the loop
        ''' variable alone would not update the list.
        ''' </summary>
        Private Sub CalcularTotais()
            Try

                Dim _TotalManutencao As TotalManutencao
                For index As Integer = 0 To Me._totais.Count - 1
                    _TotalManutencao = Me._totais(index)
                    _TotalManutencao.Total = _TotalManutencao.SubTotal + _TotalManutencao.TotalAcrescimo - _TotalManutencao.TotalDesconto
                    Me._totais(index) = _TotalManutencao
                Next


            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' A value type, so every read from the list is a copy. That is why the methods above store
        ''' entries back by index after changing them.
        ''' </summary>
        Public Structure TotalManutencao

            Property Identificador As IdentificadorManutencao
            Property TotalAcrescimo As Double
            Property TotalDesconto As Double
            Property SubTotal As Double
            Property Total As Double

            ''' <summary>
            ''' The constructor sets all four amounts explicitly. TotaisManutencao passes zeros for
            ''' each of them when it creates an entry.
            ''' </summary>
            Public Sub New(NumeroManutencao As Integer, NumeroPatrimonio As Integer, ValorTotalAcrescimo As Double,
                           ValorTotalDesconto As Double, ValorSubTotal As Double, ValorTotal As Double)

                Me.Identificador = New IdentificadorManutencao(NumeroManutencao, NumeroPatrimonio)
                Me.TotalAcrescimo = ValorTotalAcrescimo
                Me.TotalDesconto = ValorTotalDesconto
                Me.SubTotal = ValorSubTotal
                Me.Total = ValorTotal

            End Sub

        End Structure

    End Class

#End Region

End Class
