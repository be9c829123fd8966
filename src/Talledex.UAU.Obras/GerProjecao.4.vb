' Computes and stores projected cost and payment data for contract measurements. The query
' builders read three things: the projected measurements with each one's share of the contract's
' open installment balance, the installments of one measurement, and installment totals.
' GravarCustoProjecaoMedicao walks the projected measurements and inserts the MedicaoPL rows that
' CalcularCustoProjecaoMedicao returns, while AtualizarCustoProjecaoMedicao deletes and rebuilds
' those rows for one plan line. CalcularPagamentosSIMedicao spreads an SI value across a
' measurement's open installments, adding apportioned surcharge and supplier discount entries, and
' RetonarSaldoSiPend lists the SI balances linked to a contract.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class GerProjecao

#Region "Métodos privados"

    ''' <summary>
    ''' Splits valorSIMedicao across the open installments of one measurement in proportion to each
    ''' installment's balance over the measurement value. It then apportions valorAcrescimoContrato
    ''' by each resulting value's share of the contract total. Entries that compare equal through
    ''' PagamentosSIInfo.Equals are merged by summing Valor_psi.
    ''' </summary>
    Private Function CalcularPagamentosSIMedicao(empresa As Integer, contrato As Integer, numeromedicao As Integer, obra As String,
                                                 insumo As String, mes As String, valorSIMedicao As Double, valorAcrescimoContrato As Double) As List(Of PagamentosSIInfo)

        Dim result As New List(Of PagamentosSIInfo)
        Dim resultDesconto As List(Of PagamentosSIInfo)
        Dim resultDescontoFornecedor As List(Of PagamentosSIInfo)

        Try

            Dim rsMedicoesPagamentos As UAUADODB.Recordset = ObterMedicoesPagamentos(empresa, contrato, numeromedicao)
            ' The last argument is True when the first installment row has no measured value yet;
            ' only that first row is inspected, because the recordset has not been moved at this
            ' point.
            Dim valorMedicao As Double = ObterValorMedicao(empresa, contrato, numeromedicao, rsMedicoesPagamentos("ValorMedido_medpag").Value = 0)
            Dim valorTotalPagamentos As Double = ObterValorTotal(empresa, contrato)

            While Not rsMedicoesPagamentos.EOF

                Dim porcParcela As Double
                Dim valorParcela As Double
                Dim porcRateioParcela As Double
                Dim valorAcrescimoRateadoParcela As Double

                ' Installments with a balance of zero or less produce neither a payment entry nor
                ' discount entries.
                If (CDbl(rsMedicoesPagamentos("Saldo_medpag").Value) > 0) Then

                    ' Worked example: a balance of 500 against valorMedicao 2000 gives porcParcela
                    ' 0.25. A valorSIMedicao of 1000 then gives 250.00, which is 0.025 of a
                    ' contract total of 10000, so a surcharge of 400 yields 10 for this
                    ' installment.
                    porcParcela = CDbl(rsMedicoesPagamentos("Saldo_medpag").Value) / valorMedicao
                    ' Format rounds to two decimals before the value is stored back as Double, so
                    ' the apportioning share below is computed from the rounded amount.
                    valorParcela = Format(valorSIMedicao * porcParcela, "###,###,###,###,##0.00")
                    porcRateioParcela = valorParcela / valorTotalPagamentos
                    valorAcrescimoRateadoParcela = valorAcrescimoContrato * porcRateioParcela

                    Dim objPagamentosSI As New PagamentosSIInfo
                    objPagamentosSI.Empresa_psi = empresa
                    objPagamentosSI.Obra_psi = obra
                    objPagamentosSI.Ins_psi = insumo
                    objPagamentosSI.PlMes_psi = mes
                    objPagamentosSI.Valor_psi = valorParcela
                    objPagamentosSI.Acresc_psi = valorAcrescimoRateadoParcela
                    objPagamentosSI.DataPgto_psi = DateTime.Parse(rsMedicoesPagamentos("DataPag_medpag").Value)
                    objPagamentosSI.CodCont_psi = contrato
                    objPagamentosSI.CodForn_psi = rsMedicoesPagamentos("CodPes_cont").Value
                    ' Bank and account keep their PagamentosSIInfo defaults when the contract row
                    ' has none.
                    If (Not IsDBNull(rsMedicoesPagamentos("Banco_cont").Value)) Then
                        objPagamentosSI.Banco_psi = rsMedicoesPagamentos("Banco_cont").Value
                    End If
                    If (Not IsDBNull(rsMedicoesPagamentos("Conta_cont").Value)) Then
                        objPagamentosSI.Conta_psi = rsMedicoesPagamentos("Conta_cont").Value
                    End If
                    objPagamentosSI.CategMovFin_psi = rsMedicoesPagamentos("CategMovFin_cont").Value
                    objPagamentosSI.Sequencia_psi = 0

                    ' Discount entries are derived from this installment entry, using the same
                    ' apportioning percentage and the date of the projected measurement.
                    resultDesconto = CalcularPagamentosSIDescontoMedicao(objPagamentosSI, porcRateioParcela, DateTime.Parse(rsMedicoesPagamentos("DataMed_medproj").Value))

                    ' Only discount entries whose supplier code, passed through Dbl, is above zero
                    ' are kept; the others are dropped.
                    resultDescontoFornecedor = resultDesconto.FindAll(Function(x) Dbl(x.CodForn_psi) > 0)

                    Dim idx As Integer
                    ' FindIndex uses this entry's Equals as the predicate, so what counts as a
                    ' duplicate is whatever PagamentosSIInfo.Equals compares. On a match only
                    ' Valor_psi is added; the existing entry's Acresc_psi and other fields stay as
                    ' they were.
                    idx = result.FindIndex(AddressOf objPagamentosSI.Equals)
                    If (idx = -1) Then
                        result.Add(objPagamentosSI)
                    Else
                        result(idx).Valor_psi = result(idx).Valor_psi + objPagamentosSI.Valor_psi
                    End If


                    ' Discount entries are merged into the same list by the same rule, so a
                    ' discount equal to an existing entry adds to its value instead of adding a
                    ' row.
                    For Each item As PagamentosSIInfo In resultDescontoFornecedor

                        idx = result.FindIndex(AddressOf item.Equals)
                        If (idx = -1) Then
                            result.Add(item)
                        Else
                            result(idx).Valor_psi = result(idx).Valor_psi + item.Valor_psi
                        End If

                    Next

                End If

                rsMedicoesPagamentos.MoveNext()
            End While

            CalcularPagamentosSIMedicao = result

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Reads the SI items linked to the contract through GerContratos and copies each row into a
    ''' SiPendInfo. The row's Mes column goes to PlMes_si and its SaldoSI balance goes to Preco_si.
    ''' </summary>
    Private Function RetonarSaldoSiPend(empresa As Integer, contrato As Integer) As List(Of SiPendInfo)

        Dim boContrato As New GerContratos

        Try

            Dim rs As UAUADODB.Recordset
            rs = boContrato.ConsultarSiVinculadasContrato(empresa, contrato).UAURecordset

            Dim result As New List(Of SiPendInfo)

            While Not rs.EOF

                Dim siVinculado As New SiPendInfo
                siVinculado.Empresa_si = rs("Empresa_si").Value
                siVinculado.Obra_si = rs("Obra_si").Value
                siVinculado.Prod_si = rs("Prod_si").Value
                siVinculado.Contrato_si = rs("Contrato_si").Value
                siVinculado.Item_si = rs("Item_si").Value
                siVinculado.Comp_si = rs("Comp_si").Value
                siVinculado.Ins_si = rs("Ins_si").Value
                siVinculado.PlMes_si = rs("Mes").Value
                siVinculado.Preco_si = rs("SaldoSI").Value

                result.Add(siVinculado)

                rs.MoveNext()
            End While

            RetonarSaldoSiPend = result

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#Region "Métodos públicos"

    ''' <summary>
    ''' Walks the contract's projected measurements in measurement-number order and inserts every
    ''' MedicaoPL row computed for each one. The first failed insert ends the method and returns
    ''' that insert's result; rows inserted earlier in the call are not removed here. A contract
    ''' with no projected measurements still returns success.
    ''' </summary>
    Public Function GravarCustoProjecaoMedicao(empresa As Integer, contrato As Integer) As ResultadoExecucao

        Dim result As New ResultadoExecucao
        Dim rs As UAUADODB.Recordset
        Dim resultCalculo As List(Of MedicaoPLInfo)

        Try

            rs = ConsultarMedicoesProjetadas(empresa, contrato).UAURecordset
            While Not rs.EOF

                ' Measurements whose share of the open balance is zero or less are skipped.
                If (CDbl(rs("PorcMedicao").Value) > 0) Then

                    resultCalculo = CalcularCustoProjecaoMedicao(empresa, contrato, rs("Num_medproj").Value, rs("PorcMedicao").Value, DateTime.Parse(rs("DataMed_medproj").Value))

                    For Each itemCalculo As MedicaoPLInfo In resultCalculo

                        result = InserirMedicaoPL(itemCalculo)

                        If (Not result.Sucesso) Then
                            GravarCustoProjecaoMedicao = result
                            Exit Function
                        End If

                    Next

                End If

                rs.MoveNext()

            End While

            result.Sucesso = True
            result.Tipo = ResultadoExecucao.TipoMensagemResultadoExecucao.Sucesso
            result.Mensagem = "Custos das medições gravado com sucesso!"
            GravarCustoProjecaoMedicao = result

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Lists the contract's projected measurements, one row per measurement. PorcMedicao is the
    ''' fraction of the contract's open installment balance that belongs to that measurement.
    ''' </summary>
    Public Function ConsultarMedicoesProjetadas(empresa As Short, contrato As Integer) As MedicoesProjetadas

        Try

            Dim result As New MedicoesProjetadas

            result.Query.AddResultColumn("Empresa_medproj")
            result.Query.AddResultColumn("CodCont_medproj")
            result.Query.AddResultColumn("Num_medproj")
            result.Query.AddResultColumn("DataMed_medproj")
            ' Balance is ValorParc minus ValorMedido, with a missing measured value counted as 0.
            ' For example, an open balance of 3000 in this measurement and 12000 across the
            ' contract gives PorcMedicao 0.25. The CASE returns 0 when the measurement's balance
            ' sums to zero, so no division is done in that case.
            result.Query.AddResultColumn("CASE WHEN SUM(ValorParc_medpag - COALESCE(ValorMedido_medpag,0)) = 0 THEN 0 ELSE SUM(ValorParc_medpag - COALESCE(ValorMedido_medpag,0)) / (SELECT SUM(ValorParc_medpag - COALESCE(ValorMedido_medpag,0)) FROM MedicoesPagamentos AS MPAG WHERE MPAG.Empresa_medpag = Empresa_medproj AND MPAG.CodCont_medpag = CodCont_medproj) END", "PorcMedicao")

            ' Join
            result.Joins.Add("MedicoesPagamentos", JoinParameter.enumJoinType.InnerJoin)
            ' Because the join is inner, projected measurements with no installment rows are left
            ' out.
            result.Joins("MedicoesPagamentos").Empresa_medproj.JoinColumn = "Empresa_medpag"
            result.Joins("MedicoesPagamentos").CodCont_medproj.JoinColumn = "CodCont_medpag"
            result.Joins("MedicoesPagamentos").Num_medproj.JoinColumn = "NumMed_medpag"

            ' Where
            result.Where.Empresa_medproj.Value = empresa
            result.Where.Empresa_medproj.Operator = WhereParameter.Operand.Equal
            result.Where.CodCont_medproj.Value = contrato
            result.Where.CodCont_medproj.Operator = WhereParameter.Operand.Equal

            ' Group
            result.Query.AddGroupBy("Empresa_medproj")
            result.Query.AddGroupBy("CodCont_medproj")
            result.Query.AddGroupBy("Num_medproj")
            result.Query.AddGroupBy("DataMed_medproj")

            result.Query.AddOrderBy("Num_medproj", WhereParameter.Dir.ASC)
            ' Load runs the query with the Where conditions joined by AND, so company and contract
            ' must both match.
            result.Query.Load("AND")

            ConsultarMedicoesProjetadas = result

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the installments of one measurement, ordered by installment number, with each one's
    ''' open balance as Saldo_medpag. The two inner joins attach the contract's supplier, bank,
    ''' account and financial category, plus the projected measurement date. These are the column
    ''' names CalcularPagamentosSIMedicao reads from its installment recordset.
    ''' </summary>
    Public Function ConsultarMedicoesPagamentos(empresa As Short, contrato As Integer, numeromedicao As Integer) As MedicoesPagamentos

        Try

            Dim result As New MedicoesPagamentos

            result.Query.AddResultColumn("Empresa_medpag")
            result.Query.AddResultColumn("CodCont_medpag")
            result.Query.AddResultColumn("NumMed_medpag")
            result.Query.AddResultColumn("NumParc_medpag")
            result.Query.AddResultColumn("DataPag_medpag")
            result.Query.AddResultColumn("PorcParc_medpag")
            result.Query.AddResultColumn("ValorParc_medpag")
            result.Query.AddResultColumn("ValorMedido_medpag")
            result.Query.AddResultColumn("ValorParc_medpag - COALESCE(ValorMedido_medpag,0)", "Saldo_medpag")
            result.Query.AddResultColumn("CodPes_cont")
            result.Query.AddResultColumn("Banco_cont")
            result.Query.AddResultColumn("Conta_cont")
            result.Query.AddResultColumn("CategMovFin_cont")
            result.Query.AddResultColumn("DataMed_medproj")

            ' Join
            result.Joins.Add("Contratos", JoinParameter.enumJoinType.InnerJoin)
            ' Because both joins are inner, installments whose contract row or projected
            ' measurement row is missing drop out.
            result.Joins("Contratos").Empresa_medpag.JoinColumn = "Empresa_cont"
            result.Joins("Contratos").CodCont_medpag.JoinColumn = "Cod_cont"

            ' Join
            result.Joins.Add("MedicoesProjetadas", JoinParameter.enumJoinType.InnerJoin)
            result.Joins("MedicoesProjetadas").Empresa_medpag.JoinColumn = "Empresa_medproj"
            result.Joins("MedicoesProjetadas").CodCont_medpag.JoinColumn = "CodCont_medproj"
            result.Joins("MedicoesProjetadas").NumMed_medpag.JoinColumn = "Num_medproj"

            ' Where
            result.Where.Empresa_medpag.Value = empresa
            result.Where.Empresa_medpag.Operator = WhereParameter.Operand.Equal
            result.Where.CodCont_medpag.Value = contrato
            result.Where.CodCont_medpag.Operator = WhereParameter.Operand.Equal
            result.Where.NumMed_medpag.Value = numeromedicao
            result.Where.NumMed_medpag.Operator = WhereParameter.Operand.Equal

            result.Query.AddOrderBy("NumParc_medpag", WhereParameter.Dir.ASC)
            result.Query.Load("AND")
            ConsultarMedicoesPagamentos = result

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Sums the installments of the whole contract. By default it sums the full installment value;
    ''' when considerarSaldo is True it sums only the still-unmeasured balance. The outer COALESCE
    ''' makes ValorTotal 0 instead of null when the contract has no installments.
    ''' </summary>
    Public Function ConsultarMedicoesTotalProjetado(empresa As Integer, contrato As Integer, Optional ByVal considerarSaldo As Boolean = False) As Double

        Try

            Dim result As New MedicoesPagamentos
            With result
                If considerarSaldo = True Then
                    .Query.AddResultColumn("COALESCE(SUM(MedicoesPagamentos.ValorParc_medpag - COALESCE(MedicoesPagamentos.ValorMedido_medpag,0)),0)", "ValorTotal")
                Else
                    .Query.AddResultColumn("COALESCE(SUM(MedicoesPagamentos.ValorParc_medpag),0)", "ValorTotal")
                End If
                ' Where
                .Where.Empresa_medpag.Value = empresa
                .Where.Empresa_medpag.Operator = WhereParameter.Operand.Equal
                .Where.CodCont_medpag.Value = contrato
                .Where.CodCont_medpag.Operator = WhereParameter.Operand.Equal

                .Query.Load("AND")
            End With

            ConsultarMedicoesTotalProjetado = result.UAURecordset.Fields("ValorTotal").Value

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Gives the same totals restricted to a single measurement number. With considerarSaldo, an
    ''' installment measured beyond its value lowers the sum, since each balance is not floored at
    ''' zero.
    ''' </summary>
    Public Function ConsultarMedicoesTotalProjetado(empresa As Short, contrato As Integer, numeromedicao As Integer, Optional ByVal considerarSaldo As Boolean = False) As Double

        Try

            Dim result As New MedicoesPagamentos

            With result
                If considerarSaldo = True Then
                    .Query.AddResultColumn("COALESCE(SUM(ValorParc_medpag - COALESCE(ValorMedido_medpag,0)),0)", "ValorTotal")
                Else
                    .Query.AddResultColumn("COALESCE(SUM(ValorParc_medpag),0)", "ValorTotal")
                End If

                .Where.Empresa_medpag.Value = empresa
                .Where.Empresa_medpag.Operator = WhereParameter.Operand.Equal
                .Where.CodCont_medpag.Value = contrato
                .Where.CodCont_medpag.Operator = WhereParameter.Operand.Equal
                .Where.NumMed_medpag.Value = numeromedicao
                .Where.NumMed_medpag.Operator = WhereParameter.Operand.Equal

                .Query.Load("AND")
            End With

            ConsultarMedicoesTotalProjetado = result.UAURecordset.Fields("ValorTotal").Value

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds the MedicaoPL rows of one plan line, identified by work, product, contract, item,
    ''' service, input and month. For each measurement cost row found, the rows tied to that SI and
    ''' measurement are deleted and recalculated; new keys are inserted and existing keys get the
    ''' computed value added. The returned array lists each input and month pair that received an
    ''' insert once, filled only with company, work, input and month.
    ''' </summary>
    Public Function AtualizarCustoProjecaoMedicao(empresa As Integer, obra As String, produto As Integer, contrato As Integer, item As String,
                                                   servico As String, insumo As String, mes As String) As MedicaoPLInfo()

        Dim resultCalculo As List(Of MedicaoPLInfo)
        ' With an upper bound of -1 the array starts empty and grows by one element on each ReDim
        ' Preserve.
        Dim resultPlanoFisicoProjecao(-1) As MedicaoPLInfo

        Try

            ' mes must be parseable by DateTime.Parse here, yet the same string is passed unparsed
            ' to ExcluirMedicaoPLPorSI.
            Dim rs As UAUADODB.Recordset = ConsultarCustosMedicaoPorPL(empresa, obra, produto, contrato, item, servico, insumo, DateTime.Parse(mes)).UAURecordset
            Dim insumos As String = ""

            While Not rs.EOF
                ' The stored rows for this SI and measurement are removed before they are
                ' recalculated and written again below.
                ExcluirMedicaoPLPorSI(empresa, obra, produto, contrato, item, servico, insumo, mes, rs("CodCont_medpl").Value, rs("NumMed_medpl").Value)

                resultCalculo = CalcularCustoProjecaoMedicao(empresa, rs("CodCont_medpl").Value,
                                                             rs("NumMed_medpl").Value, rs("ValorMedicao").Value, DateTime.Parse(rs("DataMed_medproj").Value), produto, contrato, item, servico, insumo, DateTime.Parse(mes))

                For Each itemCalculo As MedicaoPLInfo In resultCalculo
                    ' Verifico se já existe o registro para a medição gerada devido à redução de valor,
                    ' respnsável por dar prosseguimento ao loop
                    Dim SucessoConsultaMedicaoPL As MedicaoPL = ConsultarMedicaoPLPorChave(itemCalculo.Empresa_medpl, itemCalculo.Obra_medpl, itemCalculo.CodCont_medpl, itemCalculo.NumMed_medpl, itemCalculo.Ins_medpl, itemCalculo.Serv_medpl, itemCalculo.Item_medpl, itemCalculo.Produto_medpl, itemCalculo.Contrato_medpl, itemCalculo.Mes_medpl)
                    If SucessoConsultaMedicaoPL.RowCount = 0 Then
                        InserirMedicaoPL(itemCalculo)
                        ' insumos is a running string of "input-month|" keys already added to the
                        ' result. For example, after input 10 in month M it holds "10-M|", so
                        ' another insert for that pair adds nothing to the array.
                        If Not insumos.Contains(itemCalculo.Ins_medpl & "-" & itemCalculo.Mes_medpl & "|") Then
                            ReDim Preserve resultPlanoFisicoProjecao(resultPlanoFisicoProjecao.Length)
                            resultPlanoFisicoProjecao(resultPlanoFisicoProjecao.Length - 1) = New MedicaoPLInfo
                            resultPlanoFisicoProjecao(resultPlanoFisicoProjecao.Length - 1).Empresa_medpl = itemCalculo.Empresa_medpl
                            resultPlanoFisicoProjecao(resultPlanoFisicoProjecao.Length - 1).Obra_medpl = itemCalculo.Obra_medpl
                            resultPlanoFisicoProjecao(resultPlanoFisicoProjecao.Length - 1).Ins_medpl = itemCalculo.Ins_medpl
                            resultPlanoFisicoProjecao(resultPlanoFisicoProjecao.Length - 1).Mes_medpl = itemCalculo.Mes_medpl
                            insumos = insumos & itemCalculo.Ins_medpl & "-" & itemCalculo.Mes_medpl & "|"
                        End If
                    Else
                        ' Fazer o update de incremento do valor, não o insert
                        Dim itemMedicaoPL As MedicaoPLInfo = SucessoConsultaMedicaoPL.GetInfoData()
                        ' The computed value is added to the stored one instead of replacing it.
                        itemMedicaoPL.Valor_medpl = itemMedicaoPL.Valor_medpl + itemCalculo.Valor_medpl
                        AlterarMedicaoPL(itemMedicaoPL)
                    End If
                Next

                Dim resultCodContMedpl As Integer = rs("CodCont_medpl").Value
                rs.MoveNext()
            End While

            AtualizarCustoProjecaoMedicao = resultPlanoFisicoProjecao
        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

End Class
