' Holds the parts of GerManutencaoPat that clear empty values on maintenance items, read and write
' the discount/surcharge records of a maintenance and asset, and spread quotation discounts over
' maintenance items. Writes go through GravarDescAcrescManut, which validates first and then
' either inserts with the next free sequence or alters the existing record. Each repository used
' for a write is disposed when its call ends, while the query methods return loaded repositories
' that the caller keeps. The proportional calculation runs a grouped subtotal query and converts
' its rows to DescAcrManutencaoInfo entries. It then looks up each supplier's quotation discount
' once and scales each entry by its share of that supplier's total.
Imports System.Reflection

Partial Public Class GerManutencaoPat

#Region "TratarValoresNulos"
        ''' <summary>
        ''' Walks every public property of the item's runtime type and marks its column null unless
        ''' the value counts as filled: a number greater than zero, any value of a Byte, Short,
        ''' Double or Boolean property, any DateTime property, or a non-empty string. For example,
        ''' an Integer property holding 0 or -5 becomes null, while a Double holding 0 is kept.
        ''' Columns that are already null are set null again, which leaves them unchanged. The item
        ''' is changed in place.
        ''' </summary>
        Public Sub TratarValoresNulos(ByRef ItemManutencao As Repositorio.ItensManutInfo)
            Try
                Dim ValorAtribuido As Object
                For Each propriedade As PropertyInfo In ItemManutencao.GetType().GetProperties()
                    If Not ItemManutencao.IsColumnNull(propriedade.Name) Then
                        ValorAtribuido = propriedade.GetValue(ItemManutencao, Nothing)
                        If IsNumeric(ValorAtribuido) Then
                            ' The type checks are alternatives to the value test, so for Byte,
                            ' Short, Double and Boolean properties zero and negative values
                            ' survive; other numeric types, such as Integer, lose them.
                            If ValorAtribuido > 0 OrElse propriedade.PropertyType = GetType(Byte) OrElse _
                               propriedade.PropertyType = GetType(Short) OrElse propriedade.PropertyType = GetType(Double) OrElse _
                               propriedade.PropertyType = GetType(Boolean) Then
                                Continue For
                            End If
                        ElseIf propriedade.PropertyType = GetType(DateTime) OrElse Not String.IsNullOrEmpty(ValorAtribuido) Then
                            Continue For
                        End If
                    End If
                    ItemManutencao.SetColumnNull(propriedade.Name)
                Next
            Catch ex As Exception
                Throw
            End Try
        End Sub
#End Region

#Region "DescAcrManutencao"
        Private Sub InserirDescAcrescManut(InfoDescAcrManut As Repositorio.DescAcrManutencaoInfo)
            Try
                ' The repository lives only for the insert. Using disposes it even when Insert
                ' throws, and the Catch rethrows the original exception unchanged.
                Using RepDescAcrManut As New Repositorio.DescAcrManutencao()
                    RepDescAcrManut.Insert(InfoDescAcrManut)
                End Using
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub AlterarDescAcrescManut(InfoDescAcrManut As Repositorio.DescAcrManutencaoInfo)
            Try
                Using RepDescAcrManut As New Repositorio.DescAcrManutencao()
                    RepDescAcrManut.Alter(InfoDescAcrManut)
                End Using
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' The caller passes the sequence first, but Delete takes the maintenance number, then the
        ''' asset number, then the sequence, so the arguments are reordered here; keep that order if
        ''' either signature changes.
        ''' </summary>
        Public Sub ExcluirDescAcrescManut(NumeroSequencia As Integer, NumeroManutencao As Integer, NumeroPatrimonio As Integer)
            Try
                Using RepDescAcrManut As New Repositorio.DescAcrManutencao()
                    RepDescAcrManut.Delete(NumeroManutencao, NumeroPatrimonio, NumeroSequencia)
                End Using
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Builds and loads a filtered DescAcrManutencao repository and hands it to the caller, who
        ''' then owns it because it is not disposed here. Supplier names come from a left outer
        ''' join, so records without a matching person are still returned.
        ''' </summary>
        Public Function ConsultarDescAcrescManut(infoDescAcrescManut As Repositorio.DescAcrManutencaoInfo, Optional PossuiVinculoSimulacao As Boolean = False, _
                                                 Optional ConsultarApartirSimulacao As Boolean = False) As Repositorio.DescAcrManutencao
            Dim RepDescAcrManut As New Repositorio.DescAcrManutencao()
            Try
                With RepDescAcrManut

                    .Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.LeftOuterJoin)
                    .Joins("Pessoas").CodFornDescCot_DescAcrMnt.JoinColumn = "Cod_pes"
                    .Joins("Pessoas").AddResultColumn("Cod_pes")
                    .Joins("Pessoas").AddResultColumn("Nome_pes")

                    ' There are two filter modes: by the five quotation keys (company, supplier,
                    ' quotation, simulation and condition), or by maintenance and asset.
                    If ConsultarApartirSimulacao Then
                        With .Where
                            .EmpDescCot_DescAcrMnt.Value = infoDescAcrescManut.EmpDescCot_DescAcrMnt
                            .CodFornDescCot_DescAcrMnt.Value = infoDescAcrescManut.CodFornDescCot_DescAcrMnt
                            .NumCotDescCot_DescAcrMnt.Value = infoDescAcrescManut.NumCotDescCot_DescAcrMnt
                            .NumSimDescCot_DescAcrMnt.Value = infoDescAcrescManut.NumSimDescCot_DescAcrMnt
                            .CondicaoDescCot_DescAcrMnt.Value = infoDescAcrescManut.CondicaoDescCot_DescAcrMnt
                            ' In this mode a sequence of 0 is still used as a filter and only a
                            ' negative sequence drops it, whereas in the other mode 0 already
                            ' means all sequences.
                            If infoDescAcrescManut.NumSeq_DescAcrMnt >= 0 Then
                                .NumSeq_DescAcrMnt.Value = infoDescAcrescManut.NumSeq_DescAcrMnt
                            End If
                        End With
                    Else
                        With RepDescAcrManut.Where
                            If infoDescAcrescManut.NumSeq_DescAcrMnt > 0 Then
                                .NumSeq_DescAcrMnt.Value = infoDescAcrescManut.NumSeq_DescAcrMnt
                            End If
                            .NumMnt_DescAcrMnt.Value = infoDescAcrescManut.NumMnt_DescAcrMnt
                            .NumPatMnt_DescAcrMnt.Value = infoDescAcrescManut.NumPatMnt_DescAcrMnt
                        End With
                    End If

                    ' The inner join on the same five quotation keys drops every record that has
                    ' no matching DescCotacao row, which is how
                    ' DescAcrescPossuiVinculoComSimulacao detects a link.
                    If PossuiVinculoSimulacao Then
                        .Joins.Add("DescCotacao", DAL.JoinParameter.enumJoinType.InnerJoin)
                        .Joins("DescCotacao").EmpDescCot_DescAcrMnt.JoinColumn = "Empresa_DescCot"
                        .Joins("DescCotacao").CodFornDescCot_DescAcrMnt.JoinColumn = "CodForn_DescCot"
                        .Joins("DescCotacao").NumCotDescCot_DescAcrMnt.JoinColumn = "NumCot_DescCot"
                        .Joins("DescCotacao").NumSimDescCot_DescAcrMnt.JoinColumn = "NumSim_DescCot"
                        .Joins("DescCotacao").CondicaoDescCot_DescAcrMnt.JoinColumn = "Condicao_DescCot"
                    End If

                    ' All conditions set above are combined with AND.
                    .Query.Load("AND")

                End With
                Return RepDescAcrManut
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Runs the maintenance/asset query with the DescCotacao inner join and answers whether any
        ''' row came back. A sequence of 0 adds no sequence filter, so the call then asks whether
        ''' any record of that maintenance and asset is linked.
        ''' </summary>
        Public Function DescAcrescPossuiVinculoComSimulacao(NumeroSequencia As Integer, NumeroManutencao As Integer, NumeroPatrimonio As Integer) As Boolean
            Try
                Dim RepDescAcrescManut As Repositorio.DescAcrManutencao
                Dim InfoDescAcrescManut As New Repositorio.DescAcrManutencaoInfo
                InfoDescAcrescManut.NumSeq_DescAcrMnt = NumeroSequencia
                InfoDescAcrescManut.NumMnt_DescAcrMnt = NumeroManutencao
                InfoDescAcrescManut.NumPatMnt_DescAcrMnt = NumeroPatrimonio
                RepDescAcrescManut = ConsultarDescAcrescManut(InfoDescAcrescManut, True)
                If Not RepDescAcrescManut Is Nothing AndAlso RepDescAcrescManut.RowCount > 0 Then
                    Return True
                End If
                Return False
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns one more than the highest sequence stored for the maintenance and asset, or 1
        ''' when none exists, because MAX then yields DBNull. For example, stored sequences 1, 2 and
        ''' 5 give 6.
        ''' </summary>
        Private Function RetornarProximaSequenciaDescAcr(NumeroManutencao As Integer, NumeroPatrimonio As Integer) As Integer
            Try
                Dim repDescAcrManut As New Repositorio.DescAcrManutencao
                With repDescAcrManut
                    .Aggregate.NumSeq_DescAcrMnt.Function = DAL.AggregateParameter.Func.Max
                    .Where.NumMnt_DescAcrMnt.Value = NumeroManutencao
                    .Where.NumPatMnt_DescAcrMnt.Value = NumeroPatrimonio
                    .Query.Load("AND")
                    If Not IsDBNull(.GetColumn("NumSeq_DescAcrMnt")) Then
                        Return .GetColumn("NumSeq_DescAcrMnt") + 1
                    Else
                        Return 1
                    End If
                End With
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Validates, then writes. A sequence of 0 marks a new record, which receives the next
        ''' sequence and is inserted; any other sequence alters the existing record. Resultado is
        ''' replaced with the validation outcome. When validation fails, nothing is written and the
        ''' incoming sequence (0 for a new record) is returned unchanged.
        ''' </summary>
        Public Function GravarDescAcrescManut(InfoDescAcrManut As Repositorio.DescAcrManutencaoInfo, ByRef Resultado As ResultadoExecucao) As Integer
            Try
                ' -- Faz a validação dos valores
                Resultado = ValidarGravacaoDescAcresc(InfoDescAcrManut)
                If Resultado.Sucesso Then
                    If InfoDescAcrManut.NumSeq_DescAcrMnt = 0 Then
                        ' The sequence is assigned on the passed Info object before the insert, so
                        ' the caller's object carries it afterwards, as well as the return value.
                        InfoDescAcrManut.NumSeq_DescAcrMnt = RetornarProximaSequenciaDescAcr(InfoDescAcrManut.NumMnt_DescAcrMnt, InfoDescAcrManut.NumPatMnt_DescAcrMnt)
                        InserirDescAcrescManut(InfoDescAcrManut)
                    Else
                        AlterarDescAcrescManut(InfoDescAcrManut)
                    End If
                End If
                Return InfoDescAcrManut.NumSeq_DescAcrMnt
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Checks in a fixed order and stops at the first failure, leaving exactly one message with
        ''' Sucesso False. Sucesso becomes True only when both type and value are present.
        ''' </summary>
        Public Function ValidarGravacaoDescAcresc(InfoDescAcrescManut As Repositorio.DescAcrManutencaoInfo) As ResultadoExecucao
            Dim Resultado As New ResultadoExecucao
            Try
                Resultado.Sucesso = False
                If InfoDescAcrescManut Is Nothing Then
                    Resultado.AddMensagem("O valor e o tipo(desconto ou acréscimo) não foram informados. Verifique!")
                    Return Resultado
                End If
                If InfoDescAcrescManut.IsColumnNull("Tipo_DescAcrMnt") Then
                    Resultado.AddMensagem("O tipo(desconto ou acréscimo) não foi informado. Verifique!")
                    Return Resultado
                End If
                ' A value of 0 is treated as not informed, while negative values pass.
                If InfoDescAcrescManut.IsColumnNull("Valor_DescAcrMnt") OrElse InfoDescAcrescManut.Valor_DescAcrMnt = 0 Then
                    Resultado.AddMensagem("O valor não foi informado. Verifique!")
                    Return Resultado
                End If
                Resultado.Sucesso = True
                Return Resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Always fills the key, value and type columns, and fills each quotation key only when it
        ''' differs from its default. The supplier uses -1 as its "not given" default, so 0 is
        ''' accepted as a real code; company, quotation, simulation and condition treat 0 as not
        ''' given.
        ''' </summary>
        Public Function PreencherInfoDescAcrescManut(NumeroSequencia As Integer, NumeroManutencao As Integer, NumeroPatrimonio As Integer, Valor As Double,
                                                     Tipo As Byte, Optional EmpresaDescCotacao As Int16 = 0, Optional CodFornecedorDescCot As Integer = -1,
                                                     Optional NumCotacaoDescCot As Integer = 0, Optional NumSimulacaoDescCotacao As Integer = 0,
                                                     Optional CondicaoDescCotacao As Byte = 0) As Repositorio.DescAcrManutencaoInfo
            Try
                Dim InfoDescAcr As New Repositorio.DescAcrManutencaoInfo
                With InfoDescAcr
                    .NumSeq_DescAcrMnt = NumeroSequencia
                    .NumMnt_DescAcrMnt = NumeroManutencao
                    .NumPatMnt_DescAcrMnt = NumeroPatrimonio
                    .Valor_DescAcrMnt = Valor
                    .Tipo_DescAcrMnt = Tipo

                    If EmpresaDescCotacao > 0 Then
                        .EmpDescCot_DescAcrMnt = EmpresaDescCotacao
                    End If
                    If CodFornecedorDescCot >= 0 Then
                        .CodFornDescCot_DescAcrMnt = CodFornecedorDescCot
                    End If
                    If NumCotacaoDescCot > 0 Then
                        .NumCotDescCot_DescAcrMnt = NumCotacaoDescCot
                    End If
                    If NumSimulacaoDescCotacao > 0 Then
                        .NumSimDescCot_DescAcrMnt = NumSimulacaoDescCotacao
                    End If
                    If CondicaoDescCotacao > 0 Then
                        .CondicaoDescCot_DescAcrMnt = CondicaoDescCotacao
                    End If
                End With
                Return InfoDescAcr
            Catch ex As Exception
                Throw
            End Try
        End Function


#End Region

#Region "Cálculo de desconto/acréscimos proporcionais as simulações"

        ''' <summary>
        ''' Sums quantity times unit price per maintenance, asset and simulation key set for the
        ''' confirmed simulated items of one company, quotation and simulation. Only rows whose
        ''' quotation discount is not zero are kept. For example, two items of maintenance 10, asset
        ''' 3 priced 2 × 50 and 1 × 30 give one row with SubTotal 130.
        ''' </summary>
        Public Function ConsultarSubTotalItensSimuladosConfirmados(ByVal CodigoEmpresa As Integer, ByVal NumeroCotacao As Integer, ByVal NumeroSimulacao As Integer,
                                                              Optional CodigoFornecedor As Integer = -1) As Repositorio.ItensManut
            Dim RepItens As New Repositorio.ItensManut()
            Try
                With RepItens
                    With .Query
                        .AddResultColumn("NumMnt_ItensMnt")
                        .AddResultColumn("NumPat_ItensMnt")
                        .AddResultColumn("CodPat_Pat")

                        .AddResultColumn("Empresa_Simc")
                        .AddResultColumn("CodForn_Simc")
                        .AddResultColumn("Cotacao_simc")
                        .AddResultColumn("NumSimu_Simc")
                        .AddResultColumn("Condicao_Simc")

                        .AddResultExpression("SUM(Qtde_ItensMnt * PrecoUnit_ItensMnt) AS SubTotal ")

                        ' The first condition carries no conjunction; each later one is joined
                        ' with AND_.
                        Dim Param As New UAU.DAL.WhereParameter("Empresa_Simc", Repositorio._ItensSimuladosConf.Parameters.Empresa_Simc, UAU.DAL.WhereParameter.Operand.Equal)
                        Param.Value = CodigoEmpresa
                        .AddWhereParemeter(Param)
                        Param = New UAU.DAL.WhereParameter("Cotacao_simc", Repositorio._ItensSimuladosConf.Parameters.Cotacao_simc, UAU.DAL.WhereParameter.Operand.Equal)
                        Param.Conjuction = DAL.WhereParameter.Conj.AND_
                        Param.Value = NumeroCotacao
                        .AddWhereParemeter(Param)
                        Param = New UAU.DAL.WhereParameter("NumSimu_Simc", Repositorio._ItensSimuladosConf.Parameters.NumSimu_Simc, UAU.DAL.WhereParameter.Operand.Equal)
                        Param.Conjuction = DAL.WhereParameter.Conj.AND_
                        Param.Value = NumeroSimulacao
                        .AddWhereParemeter(Param)

                        Param = New UAU.DAL.WhereParameter("Desconto_DescCot", Repositorio._DescCotacao.Parameters.Desconto_DescCot, UAU.DAL.WhereParameter.Operand.Different)
                        Param.Conjuction = DAL.WhereParameter.Conj.AND_
                        Param.Value = 0
                        .AddWhereParemeter(Param)

                        ' A supplier of -1 means all suppliers, while 0 is a valid supplier filter
                        ' here.
                        If CodigoFornecedor >= 0 Then
                            Param = New UAU.DAL.WhereParameter("CodForn_Simc", Repositorio._ItensSimuladosConf.Parameters.CodForn_Simc, UAU.DAL.WhereParameter.Operand.Equal)
                            Param.Conjuction = DAL.WhereParameter.Conj.AND_
                            Param.Value = CodigoFornecedor

                            .AddWhereParemeter(Param)
                        End If
                    End With
                    ' -- Inner Join com ItensManut 
                    ItensCotInnerItensSimulacaoConf(RepItens)

                    ' Every plain result column is repeated in GROUP BY, as SQL requires alongside
                    ' the SUM, so adding a result column means adding it here too. The join helper
                    ' runs before Load because the filters and columns refer to tables other than
                    ' ItensManut.
                    With .Query
                        .AddGroupBy("NumMnt_ItensMnt")
                        .AddGroupBy("NumPat_ItensMnt")
                        .AddGroupBy("CodPat_Pat")
                        .AddGroupBy("Empresa_Simc")
                        .AddGroupBy("CodForn_Simc")
                        .AddGroupBy("Cotacao_simc")
                        .AddGroupBy("NumSimu_Simc")
                        .AddGroupBy("Condicao_Simc")
                        .Load("AND")
                    End With
                End With
            Catch ex As Exception
                Throw
            End Try
            Return RepItens
        End Function
        ''' <summary>
        ''' Loads the DescCotacao rows for one quotation, simulation and condition. The supplier
        ''' filter applies only when the code is above 0, so here 0 means any supplier, unlike the
        ''' other queries. The result is returned as Object, and the caller relies on implicit
        ''' conversion to DescCotacao.
        ''' </summary>
        Public Function ConsultarDescontosCotacao(CodigoEmpresa As Integer, CodigoFornecedor As Integer, NumeroCotacao As Integer, NumeroSimulacao As Integer, CondicaoSimulacao As Byte) As Object
            Dim RepDescCot As New Repositorio.DescCotacao
            Try
                With RepDescCot
                    With .Where
                        .Empresa_DescCot.Value = CodigoEmpresa
                        If CodigoFornecedor > 0 Then
                            .CodForn_DescCot.Value = CodigoFornecedor
                        End If

                        .NumCot_DescCot.Value = NumeroCotacao
                        .NumSim_DescCot.Value = NumeroSimulacao
                        .Condicao_DescCot.Value = CondicaoSimulacao
                    End With
                    .Query.Load("AND")
                End With
            Catch ex As Exception
                Throw
            End Try
            Return RepDescCot
        End Function
        ''' <summary>
        ''' Distributes each supplier's quotation discount over that supplier's subtotal entries in
        ''' proportion to their values. Returns Nothing when the subtotal query yields no rows or
        ''' when the entries add up to 0.
        ''' </summary>
        Public Function CalcularDescProporcManutencao(CodigoEmpresa As Integer, NumeroCotacao As Integer, NumeroSimulacao As Integer, Optional CodigoFornecedor As Integer = -1) As List(Of Repositorio.DescAcrManutencaoInfo)

            Dim TotalDesconto As New Repositorio.ItensManut()
            Dim repDescCot As Repositorio.DescCotacao
            Dim ListDescAcr As New List(Of Repositorio.DescAcrManutencaoInfo)
            Dim ListFornecedoresDescontoItens As New List(Of DescontoPorFornecedor)
            Dim DescontoFornecedor As DescontoPorFornecedor
            Dim ValorJurosTotal As Double = 0
            Dim CodFornecedor = 0
            Try
                TotalDesconto = ConsultarSubTotalItensSimuladosConfirmados(CodigoEmpresa, NumeroCotacao, NumeroSimulacao, CodigoFornecedor)
                If TotalDesconto Is Nothing OrElse TotalDesconto.DefaultView.RecordCount = 0 Then Return Nothing
                ListDescAcr = ConverterRepItensManutEmDescAcrManutencaoInfo(TotalDesconto)
                ' This is the total of all entries across suppliers, and it only decides the early
                ' return after the supplier loop.
                ValorJurosTotal = ListDescAcr.Sum(Function(reg) reg.Valor_DescAcrMnt)
                For Each item As Repositorio.DescAcrManutencaoInfo In ListDescAcr
                    CodFornecedor = item.CodFornDescCot_DescAcrMnt
                    ' Each supplier is looked up once. The lambda reads CodFornecedor when ToList
                    ' runs, so it sees the current item's supplier.
                    If ListFornecedoresDescontoItens.Where(Function(forn) forn.CodigoFornecedor = CodFornecedor).ToList.Count = 0 Then
                        DescontoFornecedor = New DescontoPorFornecedor
                        DescontoFornecedor.CodigoFornecedor = CodFornecedor
                        DescontoFornecedor.ValorDesconto = 0
                        DescontoFornecedor.ValorItensTotal = 0
                        ' The company, quotation and simulation keys are read with GetColumn from
                        ' the current row of TotalDesconto; the condition comes from the item being
                        ' visited.
                        repDescCot = ConsultarDescontosCotacao(TotalDesconto.GetColumn("Empresa_Simc"), CodFornecedor, TotalDesconto.GetColumn("Cotacao_simc"),
                                  TotalDesconto.GetColumn("NumSimu_Simc"), item.CondicaoDescCot_DescAcrMnt)
                        ' When no discount row is found, the supplier keeps ValorDesconto 0 and is
                        ' skipped by the scaling below.
                        If Not repDescCot Is Nothing AndAlso repDescCot.DefaultView.RecordCount > 0 Then
                            DescontoFornecedor.ValorDesconto = repDescCot.GetInfoData.Desconto_DescCot
                            ' ValorItensTotal is the sum of that supplier's entries and serves as
                            ' the denominator of the proportion.
                            DescontoFornecedor.ValorItensTotal = ListDescAcr.Where(Function(item2) item2.CodFornDescCot_DescAcrMnt = CodFornecedor).Sum(Function(item2) item2.Valor_DescAcrMnt)
                        End If
                        ListFornecedoresDescontoItens.Add(DescontoFornecedor)
                    End If
                Next

                If ValorJurosTotal = 0 Then Return Nothing

                ' Scaling happens only if at least one supplier has a positive discount. In that
                ' case, suppliers without a positive discount keep their entries unchanged.
                If ListFornecedoresDescontoItens.Count > 0 AndAlso ListFornecedoresDescontoItens.Sum(Function(forn) forn.ValorDesconto) > 0 Then
                    For Each ForeDesconto As DescontoPorFornecedor In ListFornecedoresDescontoItens
                        If ForeDesconto.ValorDesconto > 0 Then
                            CodFornecedor = ForeDesconto.CodigoFornecedor
                            For Each Jur In ListDescAcr.Where(Function(reg) reg.CodFornDescCot_DescAcrMnt = CodFornecedor).ToList
                                ' Each entry becomes its share of the supplier's discount. For
                                ' example, entries of 300 and 100 with a discount of 40 give
                                ' ValorItensTotal 400 and become 300×40/400 = 30 and 100×40/400 =
                                ' 10, which add back to 40.
                                Jur.Valor_DescAcrMnt = Jur.Valor_DescAcrMnt * ForeDesconto.ValorDesconto / ForeDesconto.ValorItensTotal
                            Next
                        End If
                    Next
                Else
                    ' -- Caso não haja condições que justifiquem o rateio do desconto de cotação, ele expurga o 
                    ' -- valor do abatimento zerando ele.
                    For Each jur In ListDescAcr
                        jur.Valor_DescAcrMnt = 0
                    Next
                End If
            Catch ex As Exception
                Throw
            End Try

            ' The returned entries have Valor_DescAcrMnt holding each entry's discount share, or 0
            ' when no supplier had a discount to spread.
            Return ListDescAcr
        End Function

#End Region

End Class
