' Works out a rate and value for discounts of types 15, 16 and 17 on one contract measurement
' item, and rewrites the class's discount list with the results. It does this by building a SQL
' text query, running it, and copying the first row onto the discount. It also queues advance
' records in two in-memory lists through the AdicionarAdiantamento overloads.
' ExcluirAdiantamentoMedicao and AlterarAdiantamentoMedicao then apply those lists inside one
' thread transaction and recalculate measurement discounts and additions before commit. Both
' methods empty the queued lists on success and on failure, so records must be queued again before
' each run.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras.ContratosServicos.Classes
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class MedicaoContrato

#Region " Constructores"

#End Region

#Region " Properties"


#End Region

#Region "Métodos"

    ''' <summary>
    ''' Only builds SQL text and does not run it. Valor is ValorBase times Aliquota/100, and Taxa is
    ''' Aliquota/100; both are 0 when no positive rate is found. ValorBase is the item total minus
    ''' the item's share of measurement-level discounts. Example: item total 1000, measurement value
    ''' 4000, discounts 400 gives 1000 - (1000/4000)*400 = 900. At rate 10 that yields Valor 90 and
    ''' Taxa 0.1.
    ''' </summary>
    Public Function MontarConsultaDescontosReformaTributariaMedicaoPorChave(empresa As Short, contrato As Integer, medicao As Integer, itemMedicao As Integer, codImposto As String) As String
        ' The StringBuilder receives a single AppendLine, so the result is that one formatted
        ' statement plus a line break.
        Dim Consulta = New StringBuilder
        Try

            ' Placeholder {0} is codImposto as an integer, or 0 if it does not parse, and is
            ' matched to CodigoImposto.Num_Cimp. Placeholder {1} is codImposto with single quotes
            ' doubled, inside a quoted literal for DescontoContrato.Cod_DescCon. Placeholders {2}
            ' to {5} are the numeric item keys. Tax types 15, 16 and 17 are mapped to 9, 10 and 11
            ' so both sources join on the same code. Each rate table gives its latest row dated on
            ' or before the first day of the current month. The state rate is keyed by UF and the
            ' municipal rate by city number, both from one TOP 1 city row drawn from the
            ' measurement, the project or the company. The rate is then cut by summed reduction
            ' percentages: rate 20 with reduction 60 gives 20*(1-0.6)=8.
            Consulta.AppendLine(String.Format("SELECT ISNULL(TabImpReformaTribMedicao.Fornecedor,nome_pes) As Nominal,
	                        CASE 
		                        WHEN TabCalculoImposto.Aliquota > 0  THEN TabMedicao.ValorBase * (ISNULL(TabCalculoImposto.Aliquota, 0) / 100)
			                     ELSE 0 
		                     END Valor,
		                     CASE 
		                        WHEN TabCalculoImposto.Aliquota > 0  THEN  ISNULL(TabCalculoImposto.Aliquota, 0) / 100
			                     ELSE 0  
							      END Taxa 
	                     FROM ItensMedicao
		                     INNER JOIN Contratos ON Contratos.empresa_cont = ItensMedicao.Empresa_Item AND Contratos.cod_cont = ItensMedicao.Contrato_Item
		                     INNER JOIN Pessoas ON Pessoas.cod_pes = Contratos.CodPes_cont
                           CROSS APPLY ( SELECT SUM(ItemMed.Total_Item) - ((SUM(ItemMed.Total_Item)/SUM(Medicoes.Valor_med)) * ISNULL(SUM(Aux.Valor_DescM),0)) As ValorBase FROM ItensMedicao ItemMed
											INNER JOIN Medicoes 
												ON Medicoes.Empresa_med = ItemMed.Empresa_Item
													AND Medicoes.Cod_med =  ItemMed.CodMed_Item
													AND Medicoes.Contrato_med = ItemMed.Contrato_Item
											OUTER APPLY (SELECT SUM(DescMedicao.Valor_DescM) AS Valor_DescM FROM DescMedicao
												WHERE DescMedicao.Empresa_DescM = ItemMed.Empresa_Item
													AND DescMedicao.CodMed_DescM = ItemMed.CodMed_Item
													AND DescMedicao.Contrato_DescM = ItemMed.Contrato_Item
													AND DescMedicao.Tipo_DescM = 0 
													AND DescMedicao.CalcDesc_DescM = 1
													AND Item_descM IS NULL) Aux
                                            WHERE ItemMed.Empresa_Item = ItensMedicao.Empresa_Item
                                              AND ItemMed.Contrato_Item = ItensMedicao.Contrato_Item
                                              AND ItemMed.CodMed_Item = ItensMedicao.CodMed_Item
                                              AND ItemMed.ItensCont_Item = ItensMedicao.ItensCont_Item
											  GROUP BY ItemMed.ItensCont_Item
									) As TabMedicao
		                     OUTER APPLY (
					                     SELECT CodigoImposto.NominalProc_Cimp AS Fornecedor
							                     ,CASE 
							                     WHEN TipoImposto.TipoImposto_imp = 15 THEN 9
							                     WHEN TipoImposto.TipoImposto_imp = 16 THEN 10
							                     WHEN TipoImposto.TipoImposto_imp = 17 THEN 11
							                     END AS TipoImposto
					                     FROM TipoImposto
						                     INNER JOIN CodigoImposto ON CodigoImposto.NumImp_Cimp = TipoImposto.Num_Imp
						                     WHERE TipoImposto_imp IN (15,16,17)
						                        AND CodigoImposto.Num_Cimp = {0}
					                     UNION ALL
					                     SELECT DescontoContrato.ChqNominal_DescCon AS Fornecedor,DescontoContrato.Tipo_DescCon AS TipoImposto
						                     FROM DescontoContrato
						                     WHERE DescontoContrato.Tipo_DescCon IN (9,10,11)
							                     AND DescontoContrato.Cod_DescCon = '{1}'
					                     ) AS TabImpReformaTribMedicao
				                     OUTER APPLY (SELECT TOP 1 *
								                     FROM(SELECT Cidades.Num_cid AS NumCidade,Cidades.DescUF_cid AS UF
										                     FROM Cidades
											                     INNER JOIN Medicoes ON Medicoes.NumCid_med = Cidades.Num_cid
										                     WHERE Empresa_med = ItensMedicao.Empresa_Item
											                     AND Contrato_med = ItensMedicao.Contrato_Item
											                     AND Cod_med = ItensMedicao.CodMed_Item
									                     UNION ALL
									                     SELECT Cidades.Num_cid AS NumCidade,Cidades.DescUF_cid AS UF
										                     FROM Cidades
											                     INNER JOIN Obras ON Obras.NumCid_obr = Cidades.Num_cid
											                     INNER JOIN Contratos ON Contratos.Empresa_cont = ItensMedicao.Empresa_Item AND Contratos.Cod_cont = ItensMedicao.Contrato_Item
												                     WHERE Empresa_obr = Contratos.Empresa_cont
												                     AND cod_obr = Contratos.Obra_cont
									                     UNION ALL
									                     SELECT Cidades.Num_cid AS NumCidade,Cidades.DescUF_cid AS UF
										                     FROM Cidades
											                     INNER JOIN Empresas ON Empresas.NumCid_emp = Cidades.Num_cid
										                     WHERE Codigo_emp = ItensMedicao.Empresa_Item
									                     ) TabCidades
							                     ) TabCidades
				                     OUTER APPLY (SELECT TabImposto.DataInicio,TabImposto.TipoImposto
									                     ,CASE 
										                     WHEN TabImposto.TipoImposto = 9 THEN TabImposto.Aliquota * (1 - (ISNULL(SUM(TabReducaoImposto.PorcentReducaoCBS_csf), 0) / 100.0))
										                     WHEN TabImposto.TipoImposto IN (10,11) THEN ISNULL(TabImposto.Aliquota, 0) * (1 - (ISNULL(SUM(TabReducaoImposto.PorcentReducaoIBS_csf), 0) / 100.0))
									                     END AS Aliquota
								                     FROM (
									                     SELECT DataInicio,Aliquota,TipoImposto
									                     FROM (SELECT TOP 1 DataInicio_tcbs AS DataInicio,Aliquota_tcbs AS Aliquota,9 AS TipoImposto
											                     FROM TabCBS
												                     WHERE DataInicio_tcbs <= CAST(DATEADD(MONTH, DATEDIFF(MONTH, 0, GETDATE()), 0) AS DATE)
											                     ORDER BY DataInicio_tcbs DESC
										                     ) AS CBS
									                     UNION ALL
									                     SELECT DataInicio,Aliquota,TipoImposto
									                     FROM (SELECT TOP 1 DataInicio_tibse AS DataInicio,Aliquota_tibse AS Aliquota,10 AS TipoImposto
											                     FROM TabIBSEstadual
												                     WHERE DataInicio_tibse <= CAST(DATEADD(MONTH, DATEDIFF(MONTH, 0, GETDATE()), 0) AS DATE)
													                     AND DescUF_tibse = TabCidades.UF
											                     ORDER BY DataInicio_tibse DESC
										                     ) AS IBSMun
									                     UNION ALL
									                     SELECT DataInicio,Aliquota,TipoImposto
										                     FROM (SELECT TOP 1 DataInicio_tibsm AS DataInicio,Aliquota_tibsm AS Aliquota,11 AS TipoImposto
												                     FROM TabIBSMunicipal
													                     WHERE DataInicio_tibsm <= CAST(DATEADD(MONTH, DATEDIFF(MONTH, 0, GETDATE()), 0) AS DATE)
														                     AND NumCid_tibsm = TabCidades.NumCidade
												                     ORDER BY DataInicio_tibsm DESC
											                      ) AS IBSMun
								                     ) AS TabImposto
								                     OUTER APPLY (SELECT CodigoServicoFiscal.PorcentReducaoCBS_csf,CodigoServicoFiscal.PorcentReducaoIBS_csf
												                     FROM CodigoServicoFiscal
													                     INNER JOIN Composicoes ON CodigoServicoFiscal.Num_csf = Composicoes.NumCsf_comp
													                     INNER JOIN ItensMedicao Aux ON Ins_Item = Cod_comp
																  INNER JOIN Contratos ON Contratos.Empresa_cont = Aux.Empresa_Item AND Contratos.Cod_cont = Aux.Contrato_Item 
											                     WHERE Aux.Empresa_Item = ItensMedicao.Empresa_Item
												                     AND Aux.CodMed_Item = ItensMedicao.CodMed_Item
												                     AND Aux.Contrato_Item = ItensMedicao.Contrato_Item
															      AND Aux.ItensCont_Item = ItensMedicao.ItensCont_Item
															      AND Contratos.ContratoAtual_cont = 1
											                     ) TabReducaoImposto
								                     WHERE TabImposto.TipoImposto = TabImpReformaTribMedicao.TipoImposto
									                     GROUP BY TabImposto.DataInicio,TabImposto.TipoImposto,TabImposto.Aliquota
		                     ) TabCalculoImposto
		                     WHERE ItensMedicao.Empresa_Item = {2}
			                     AND ItensMedicao.Contrato_Item = {3}
			                     AND ItensMedicao.CodMed_Item = {4}
			                     AND ItensMedicao.ItensCont_Item = {5}
	                     GROUP BY TabImpReformaTribMedicao.Fornecedor,Pessoas.nome_pes,TabCalculoImposto.Aliquota,TabMedicao.ValorBase", If(Integer.TryParse(codImposto, Nothing), CInt(codImposto), 0), Replace(codImposto, "'", "''"), empresa, contrato, medicao, itemMedicao))

            ' Nominal is also selected, but the caller shown here reads only Taxa and Valor.
            Return Consulta.ToString
        Catch ex As Exception
            ' Rethrows unchanged so the caller sees the original stack.
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Mutates and returns the same discount object it receives. Its company, contract,
    ''' measurement, item and discount code become the query keys. When the query returns no rows,
    ''' taxa and valorimposto keep their previous values.
    ''' </summary>
    Public Function CalcularImpostoReformaTributariaMedicaoPorChave(desconto As DescontosMedicao) As DescontosMedicao
        Dim business As New SqlClientEntity
        Try

            Dim consulta = MontarConsultaDescontosReformaTributariaMedicaoPorChave(desconto.empresa, desconto.contrato, desconto.medicao, desconto.itemmedicao, desconto.codigodesconto)
            Dim recordset = business.LoadSqlRecordset(consulta, Nothing, CommandTypeEnum.adCmdText)
            ' Only the first row is read, even if the grouping produces several.
            If Not recordset.EOF Then
                desconto.taxa = Dbl(recordset.Fields("Taxa").Value)
                desconto.valorimposto = Dbl(recordset.Fields("Valor").Value)
            End If
            Return desconto
        Catch ex As Exception
            Throw
        End Try

    End Function


    ''' <summary>
    ''' Rebuilds _listaDescontosMedicao.Itens in place and returns it. Items of types 15, 16 and 17
    ''' get a computed tax and a "** " marker. Then every item, of any type, with valorimposto not
    ''' above zero is dropped, and the rest are sorted by nominal.
    ''' </summary>
    Public Function ListaDescontosMedComImpReformaTrib() As ListaDescontosMedicao
        Try
            ' Kept as strings because tipodesconto is compared through CStr, so a value of 15
            ' matches "15".
            Dim codigosreformatributaria = New String() {"15", "16", "17"}

            For Each desconto In _listaDescontosMedicao.Itens
                If codigosreformatributaria.Contains(CStr(desconto.tipodesconto)) Then
                    ' The returned object is the same desconto, so the copies below reassign its
                    ' own values.
                    Dim impostoreformatrib = CalcularImpostoReformaTributariaMedicaoPorChave(desconto)
                    desconto.taxa = impostoreformatrib.taxa
                    desconto.valorimposto = impostoreformatrib.valorimposto
                    desconto.valorbase = impostoreformatrib.valorbase
                    'procura codigo (**) na coluna descrição e no nominal
                    desconto.nominal = "** " + desconto.nominal
                    ' The "** " prefix on nominal also moves these items together in the sort by
                    ' nominal below.
                    desconto.descricaodesconto = "** " + desconto.descricaodesconto

                End If
            Next

            'remove registros com valor 0
            Dim listafinal = (From x In _listaDescontosMedicao.Itens
                              Where x.valorimposto > 0
                              Order By x.nominal).ToList

            ' Safe to clear here only because ToList already materialized the filtered items; a
            ' deferred query would read the emptied list and yield nothing.
            _listaDescontosMedicao.Itens.Clear()
            For Each item In listafinal
                _listaDescontosMedicao.Itens.Add(item)
            Next
            ' The same list object is returned, so any other holder of _listaDescontosMedicao sees
            ' the filtered result.
            Return _listaDescontosMedicao
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Queues an item-level advance link in _listaAdiantamentosItem and writes nothing to the
    ''' database. The write happens when ExcluirAdiantamentoMedicao or AlterarAdiantamentoMedicao
    ''' runs.
    ''' </summary>
    Public Sub AdicionarAdiantamento(codEmpresa As Short, codObra As String, codCont As Integer, codMed As Integer, codInsumoMed As String, prodPL As Integer, contPl As Integer, itemPL As String, itemContrato As Integer, compPL As String, codInsumoPL As String, numAd As Integer, numAdVinc As Integer, valorAdiant As Double, Optional usuario As String = "")
        Try

            Dim adiantamento = New AdContSiMedInfo()

            adiantamento.Empresa_AdSiMed = codEmpresa
            adiantamento.Obra_AdSiMed = codObra
            adiantamento.Contrato_AdSiMed = codCont
            adiantamento.CodMed_AdSiMed = codMed
            adiantamento.InsMed__AdSiMed = codInsumoMed
            adiantamento.Prod_AdSiMed = prodPL
            adiantamento.ContratoPl_AdSiMed = contPl
            adiantamento.ItemPl_AdSiMed = itemPL
            adiantamento.ItemContrato_AdSiMed = itemContrato
            adiantamento.Comp_AdSiMed = compPL
            adiantamento.InsumoPl_AdSiMed = codInsumoPL
            adiantamento.NumAdContSi_AdSiMed = numAd
            adiantamento.NumAdiantVinc_AdSiMed = numAdVinc
            adiantamento.Valor_AdSiMed = valorAdiant
            ' An empty usuario leaves UsrAlt_AdSiMed at its default rather than blanking it.
            If usuario <> "" Then adiantamento.UsrAlt_AdSiMed = usuario
            ' Stamps the alteration date with the current local time.
            adiantamento.DataAlt_AdSiMed = Date.Parse(Now())

            _listaAdiantamentosItem.Add(adiantamento)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Queues a measurement-level advance link in _listaAdiantamentos, keyed only by company,
    ''' contract, measurement and advance number.
    ''' </summary>
    Public Sub AdicionarAdiantamento(codEmpresa As Short, codCont As Integer, codMed As Integer, numAd As Integer)
        Try

            Dim adiantamento = New VincAdiantMedicaoInfo()

            adiantamento.Empresa_AdMed = codEmpresa
            adiantamento.Contrato_AdMed = codCont
            adiantamento.CodMed_AdMed = codMed
            adiantamento.NumAdiant_AdMed = numAd

            _listaAdiantamentos.Add(adiantamento)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Empties both queues; the two processing methods call this on success and on failure.
    ''' </summary>
    Public Sub LimparListaDeAdiantamentos()
        _listaAdiantamentosItem.Clear()
        _listaAdiantamentos.Clear()
    End Sub

    ''' <summary>
    ''' Deletes the queued item-level advances, adds each one's value back to its linked measurement
    ''' advance, and deletes the queued measurement links. It then removes zero-valued links and
    ''' recalculates discounts and additions. All of this happens in one transaction that is rolled
    ''' back on any exception.
    ''' </summary>
    Public Function ExcluirAdiantamentoMedicao() As ResultadoExecucao
        Dim resultado = New ResultadoExecucao()
        Dim gerMedicao As New GerMedicao
        Dim gerContratos As New GerContratos

        Dim empresa As Integer
        Dim contrato As Integer
        Dim medicao As Integer

        ' Begin, commit and rollback on this per-thread manager bracket every write in the method.
        Dim transactionMgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()
        Try
            resultado.Sucesso = False

            transactionMgr.BeginTransaction()

            For Each adiantamento In _listaAdiantamentosItem

                '*****Excluir adiantamento contrato vinculado a medição

                _EventosAcoesValue.onExecutarAcao("Exluindo os adiantamentos selecionados. " & adiantamento.NumAdContSi_AdSiMed, _listaAdiantamentosItem.Count)

                ' These variables are overwritten on each pass. The clean-up and recalculation
                ' after the loops therefore use only the keys of the last queued record, or 0 if
                ' both queues are empty.
                empresa = adiantamento.Empresa_AdSiMed
                contrato = adiantamento.Contrato_AdSiMed
                medicao = adiantamento.CodMed_AdSiMed

                ' This Sucesso is replaced when the next line assigns a new resultado. The value
                ' finally returned comes from the zero-link deletion.
                resultado.Sucesso = gerMedicao.ExcluirAdContSiMed(adiantamento)

                _EventosAcoesValue.onExecutarAcao("Atualizando vínculo adiantamento medição. " & adiantamento.NumAdContSi_AdSiMed, _listaAdiantamentosItem.Count)
                ' somarValor returns the removed advance's value to the linked measurement
                ' advance.
                resultado = gerMedicao.AtualizarVincAdiantMedicao(empresa, contrato, medicao, adiantamento.NumAdiantVinc_AdSiMed, adiantamento.Valor_AdSiMed, TipoAtualizacao.somarValor)

            Next

            For Each adiantamento In _listaAdiantamentos

                '*****Excluir adiantamento contrato vinculado a medição
                _EventosAcoesValue.onExecutarAcao("Exluindo os adiantamentos selecionados. " & adiantamento.NumAdiant_AdMed, _listaAdiantamentos.Count)

                empresa = adiantamento.Empresa_AdMed
                contrato = adiantamento.Contrato_AdMed
                medicao = adiantamento.CodMed_AdMed

                ' The return value of this deletion is not checked.
                gerContratos.ExcluirVincAdiantMedicao(adiantamento)

            Next
            '*****Excluir vínculo de adiantamento contrato com valor zerado
            _EventosAcoesValue.onExecutarAcao("Excluindo vínculos de adiantamento com valor zerado. ", 1)
            ' Runs once, after both loops, for the last measurement seen.
            resultado = gerMedicao.ExcluirVincAdiantMedicaoZerado(empresa, contrato, medicao)

            '******Calcular percentual e valor de desconto não isento
            CalcularDescontosEAcrescimos(empresa, contrato, medicao, 0, "", False, False, 0)
            CalcularValorAcrescimo(empresa, contrato, medicao, 0, "", 0)

            ' Committed before the lists are cleared. A failure anywhere above skips the commit
            ' and reaches the rollback instead.
            transactionMgr.CommitTransaction()

            LimparListaDeAdiantamentos()
            Return resultado
        Catch ex As Exception
            ' Cleared before rollback so a retry must queue its records again.
            LimparListaDeAdiantamentos()
            transactionMgr.RollbackTransaction()
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Applies valorAlterar with the given update mode to each queued advance link. Item-level
    ''' records first update the contract-advance link and then the measurement link.
    ''' Measurement-level records update the link and recalculate that measurement's discounts and
    ''' additions.
    ''' </summary>
    Public Function AlterarAdiantamentoMedicao(tipoAtualizacao As TipoAtualizacao, valorAlterar As Double) As ResultadoExecucao
        Dim resultado = New ResultadoExecucao()
        Dim gerMedicao As New GerMedicao
        Dim gerContratos As New GerContratos

        Dim transactionMgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()
        Try
            ' Stays False if both queues are empty, since no call then replaces resultado.
            resultado.Sucesso = False

            transactionMgr.BeginTransaction()

            For Each adiantamento In _listaAdiantamentosItem

                _EventosAcoesValue.onExecutarAcao("Atualizando o adiantamento selecionado. " & adiantamento.NumAdContSi_AdSiMed, _listaAdiantamentosItem.Count)
                'Atualizar o adiatamento contrato
                gerContratos.AlterarVinculoAdContSiMedDoAdiantamentoContrato(adiantamento)

                _EventosAcoesValue.onExecutarAcao("Atualizando vínculo adiantamento medição. " & adiantamento.NumAdContSi_AdSiMed, _listaAdiantamentosItem.Count)
                'Atualizar o adiantamento medição
                resultado = gerMedicao.AtualizarVincAdiantMedicao(adiantamento.Empresa_AdSiMed, adiantamento.Contrato_AdSiMed, adiantamento.CodMed_AdSiMed, adiantamento.NumAdiantVinc_AdSiMed, valorAlterar, tipoAtualizacao)
            Next

            For Each adiantamento In _listaAdiantamentos

                _EventosAcoesValue.onExecutarAcao("Atualizando os adiantamentos selecionados. " & adiantamento.NumAdiant_AdMed, _listaAdiantamentos.Count)
                'Atualizar o adiatamento medição
                resultado = gerMedicao.AtualizarVincAdiantMedicao(adiantamento.Empresa_AdMed, adiantamento.Contrato_AdMed, adiantamento.CodMed_AdMed, adiantamento.NumAdiant_AdMed, valorAlterar, tipoAtualizacao)

                ' Recalculates inside the transaction, so the new totals commit or roll back
                ' together with the update. The item-level loop above does not recalculate.
                CalcularDescontosEAcrescimos(adiantamento.Empresa_AdMed, adiantamento.Contrato_AdMed, adiantamento.CodMed_AdMed, 0, "", False, False, 0)
                CalcularValorAcrescimo(adiantamento.Empresa_AdMed, adiantamento.Contrato_AdMed, adiantamento.CodMed_AdMed, 0, "", 0)
            Next

            ' All updates and recalculations become durable together here.
            transactionMgr.CommitTransaction()

            LimparListaDeAdiantamentos()
            Return resultado

        Catch ex As Exception
            ' The queues are emptied whether or not the rollback succeeds in restoring state, then
            ' the exception is rethrown.
            LimparListaDeAdiantamentos()
            transactionMgr.RollbackTransaction()
            Throw ex
        End Try
    End Function

#End Region

End Class
