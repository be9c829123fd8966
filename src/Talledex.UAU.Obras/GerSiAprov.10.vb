' Checks whether a planning cost line still has enough pending cost to cover a new SI approval,
' and recalculates for one month the share that each SI item holds within its process.
' PodeAprovarInsumo runs one query that derives the planned cost of a single insumo from
' PlanTotal, PlanServ and CompIns and adds up what ItemProcSI already approved against it, then
' compares the remaining cost with the requested amount net of discount.
' AtualizarPercentItemProcSIPorMes loads every item of each process touching the month through
' MontarConsultaAtualizacaoVinculosPorMes and computes Porc_itsi and PorcItem_itsi ratios. It
' queues the UPDATEs built by the Montar helpers into one ProjecaoSI batch, executed only after
' every process passes validation. It then passes processes whose ApropDataPgto_procpar is zero to
' EliminarItemProcSIZeroProcessos and, for works with automatic closing, hands the grouped items
' to DistribuirDescontoAcrescimoPorListaDeProcessos.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Obras.MobileIntegration.AplicacaoMaterial.Utilitarios
Imports Talledex.UAU.Repositorio
Imports UAUADODB

Partial Public Class GerSiAprov

#Region "PARTE 10"

#Region "Métodos de Verificação"

    ''' <summary>
    ''' Returns a ResultadoExecucao rather than raising validation errors: Sucesso is False with
    ''' explanatory messages when the coefficient is zero or the pending cost is short, and True
    ''' otherwise, including when no planning row matches. For example, CustoPendente 1000, Aprovado
    ''' 600, request 450 and discount 50 give 1000 - 600 - (450 - 50) = 0, which is accepted, while
    ''' the same request with discount 0 gives -50 and is refused.
    ''' </summary>
    Public Function PodeAprovarInsumo(ByVal empresa As Short, ByVal obra As String, ByVal produto As Integer, ByVal contrato As Integer, ByVal mesPL As String, ByVal itemPL As String, ByVal servPL As String, ByVal InsumoPL As String, ByVal valorParaAprovar As Double, Optional desconto As Double = 0.0) As ResultadoExecucao
        Try
            Dim consultaCustoPendentePlanejamento As String
            Dim rsResultadoConsulta As New Recordset
            Dim campoAprovados As String
            Dim entGeneric As New UAU.DAL.SqlClientEntity
            Dim configuracao As New GerConfiguracoesUAU
            Dim obra_ As New UAU.Repositorio.Obras
            Dim resultado As New ResultadoExecucao

            valorParaAprovar = MetodosGerais.Dec(valorParaAprovar)

            'Quando o processo é de ADIANTAMENTO, os valor retornado de [Aprovados /  Pendentes / Saldo a Utilizar] sempre serão 0 devido ao fato que descontos podem ser aplicados mais de uma vez nas SIÂ´s
            If MobileIntegration.Utilitarios.UAUObras.FechamentoMesAutomaticoObra(empresa, obra) Then
                ' With automatic month closing, the approved amount is the net value: price plus
                ' surcharge minus discount and excluded installment. The discount parameter is
                ' kept so it is also taken off the new request.
                campoAprovados = "(SUM(COALESCE(Preco_itsi, 0)) + " &
                                          " SUM(COALESCE(ValAcrescimo_itsi, 0)) - " &
                                          "(SUM(COALESCE(ValDesconto_itsi, 0)) + " &
                                          " SUM(COALESCE(ValParcelaExcluida_itsi, 0))))"
            Else
                ' Without automatic closing, only the gross price counts as approved. The discount
                ' is zeroed so the request is compared in full.
                campoAprovados = "SUM(COALESCE(Preco_itsi, 0))"
                desconto = 0
            End If

            ' The inner query yields Custo per planning line. For G1G2_ins = 1 it is a quantity,
            ' Qdade_pls times the summed coefficient. Otherwise it is a value, Qdade_pls times the
            ' summed coefficient times price, rounded to 2 decimals. For Tipo_ins 1 or 2 the
            ' result is divided by ProdEq_plt, or by 1 when that is null. The outer LEFT JOIN sums
            ' existing SI items, as quantities or as campoAprovados values, so a line with no SI
            ' yet gets Aprovado 0. Custo is exposed again as CustoPendente.
            consultaCustoPendentePlanejamento = " SELECT Empresa, Obra, Produto, Contrato, Item, Servico, Insumo, Mes, Custo, " & " CASE WHEN G1G2_ins = 1 THEN SUM(COALESCE(Qtde_itsi, 0)) ELSE " & campoAprovados & " END as Aprovado, Custo as CustoPendente, G1G2_ins , Coef_cins" &
                               " FROM ( " & " SELECT Empresa_plt as Empresa, Obra_plt as Obra, Item_plt as Item, Serv_plt as Servico, Prod_plt as Produto, Mes_pls as Mes, Contrato_plt as Contrato, G1G2_ins," & " CASE WHEN G1G2_ins = 1 THEN   " & " (CASE WHEN Tipo_ins = 1 Or Tipo_ins = 2 " & "         THEN Qdade_pls * (SUM(Coef_cins)/ COALESCE(ProdEq_plt, 1)) " & "         ELSE Qdade_pls * (SUM(Coef_cins)) END) ELSE " & "   ROUND((CASE WHEN Tipo_ins = 1 Or Tipo_ins = 2 " & "          THEN Qdade_pls * (SUM(Coef_cins * Preco_cins)/ COALESCE(ProdEq_plt, 1)) " & "         ELSE Qdade_pls * (SUM(Coef_cins * Preco_cins)) END),2) END Custo, " &
                                "    CompIns.Ins_cins as Insumo, sum(Coef_cins) as Coef_cins " &
                               " FROM PlanTotal " &
                                   Relacionamentos.RetornarJOIN(ENUM_TABJOINS.PlanTotal_Com_PlanServ, EnumJoinType.INNER, "", "", "") &
                                   Relacionamentos.RetornarJOIN(ENUM_TABJOINS.PlanServ_Com_CompIns, EnumJoinType.INNER, "", "", "") &
                                   Relacionamentos.RetornarJOIN(ENUM_TABJOINS.CompIns_Com_Insumos, EnumJoinType.INNER, "", "", "")



            ' The filters narrow the query to one company, works, product, contract, month, item,
            ' service and insumo. Text values have their quotes doubled, and the month goes
            ' through FormatarDataBD.
            consultaCustoPendentePlanejamento &= " WHERE (Empresa_pls = " & empresa & " AND Obra_pls = '" & Replace(obra, "'", "''") & "') " &
                                                              " AND Prod_pls = " & produto &
                                                              " AND Contrato_pls = " & contrato &
                                                              " AND Mes_pls = " & MetodosGerais.FormatarDataBD(mesPL, 0) &
                                                              " AND Item_pls = '" & Replace(itemPL, "'", "''") & "'" &
                                                              " AND Serv_pls = '" & Replace(servPL, "'", "''") & "'" &
                                                              " AND Ins_cins = '" & Replace(InsumoPL, "'", "''") & "'" &
                                                              " GROUP BY Empresa_plt, Obra_plt, Item_plt, Serv_plt, Prod_plt, Contrato_plt, Mes_pls, Qdade_pls, Tipo_ins, ProdEq_plt, Ins_cins, G1G2_ins " &
                                                              " ) AS Tab " &
                                                              " LEFT JOIN ItemProcSI ON Empresa_itsi = Empresa AND Obra_itsi = Obra AND Contrato_itsi = Contrato AND Prod_itsi = Produto AND Item_itsi = Item AND Comp_itsi = Servico AND PlMes_itsi = Mes AND InsumoPL_itsi = Insumo" &
                                                              " GROUP BY Empresa, Obra, Produto, Contrato, Item, Servico, Insumo, Mes, Custo, G1G2_ins, Coef_cins"

            ' Only the first returned row is read below. The rest of the method depends on the
            ' filters producing one row per insumo.
            rsResultadoConsulta = entGeneric.LoadSqlRecordset(consultaCustoPendentePlanejamento, Nothing, CommandTypeEnum.adCmdStoredProc)
            Dim custoPendente As Decimal

            ' Starts as failure, so every early return below reports False; only the fall-through
            ' at the end sets True.
            resultado.Sucesso = False

            ' When no planning row matches, the checks are skipped entirely and the approval is
            ' allowed.
            If Not rsResultadoConsulta.EOF Then
                obra_.LoadByPrimaryKey(obra, empresa)
                ' A zero insumo coefficient blocks approval only for works that appropriate cost
                ' by payment date. The message then identifies the planning line and the requested
                ' amount.
                If obra_.ApropriarCustoDtPgto_Obr AndAlso MetodosGerais.Dec(rsResultadoConsulta.Fields("Coef_cins").Value) = 0D Then
                    resultado.Mensagem = "O coeficiente do insumo listado a seguir está zerado. Antes de prosseguir é necessário ajustar o planejamento. "
                    resultado.AddMensagem(" ")
                    resultado.AddMensagem(New ValidacoesContrato().RetornarMensagemPlanejamento(empresa,
                                                                        True, obra,
                                                                        True, produto,
                                                                        True, contrato,
                                                                        True, itemPL,
                                                                        True, servPL,
                                                                        True, InsumoPL,
                                                                        True, mesPL,
                                                                        True, "", 0))
                    resultado.AddMensagem(" ")
                    resultado.AddMensagem($"Verba Solicitada: {FormatNumber(valorParaAprovar, 2)}")
                    Return resultado
                Else
                    ' Pending cost minus approved, minus the request net of discount, is rounded
                    ' to 2 decimals through FormatNumber before being converted back. This keeps
                    ' tiny floating remainders from failing the check.
                    custoPendente = MetodosGerais.Dec(FormatNumber(
                                        (MetodosGerais.Dec(rsResultadoConsulta.Fields("CustoPendente").Value) -
                                         MetodosGerais.Dec(rsResultadoConsulta.Fields("Aprovado").Value)) -
                                         (MetodosGerais.Dec(valorParaAprovar) -
                                          MetodosGerais.Dec(desconto)), 2))

                    ' A remainder of exactly zero counts as enough cost.
                    If custoPendente >= 0 Then resultado.Sucesso = True
                    If Not resultado.Sucesso Then
                        resultado.Mensagem = "Custo pendente insuficiente para cobrir SI Aprovada! Favor entrar em contato com o suporte!"
                        resultado.AddMensagem(" ")
                        resultado.AddMensagem(New ValidacoesContrato().RetornarMensagemPlanejamento(empresa,
                                                                            True, obra,
                                                                            True, produto,
                                                                            True, contrato,
                                                                            True, itemPL,
                                                                            True, servPL,
                                                                            True, InsumoPL,
                                                                            True, mesPL,
                                                                            True, "", 0))
                        resultado.AddMensagem("O total do custo pendente deve suprir o valor aprovado mais o valor solicitado!")
                        resultado.AddMensagem($"Custo Pendente: {MetodosGerais.Dec(rsResultadoConsulta.Fields("CustoPendente").Value)}")
                        resultado.AddMensagem($"Aprovado: {MetodosGerais.Dec(rsResultadoConsulta.Fields("Aprovado").Value)}")
                        ' G1G2_ins = 1 means the request is a quantity, so it is shown with the
                        ' configured quantity decimals. Otherwise it is shown as a value with 2
                        ' decimals.
                        resultado.AddMensagem(If(rsResultadoConsulta.Fields("G1G2_ins").Value = 1, $"Quantidade Solicitada: {FormatNumber(valorParaAprovar, configuracao.ObterConfiguracaoDeCasasDecimais().Qtde)}", $"Verba Solicitada: {FormatNumber(valorParaAprovar, 2)}"))
                        ' This Diferença subtracts the request without the discount, so it equals
                        ' custoPendente only when desconto is zero.
                        resultado.AddMensagem($"Diferença: {MetodosGerais.Dec(FormatNumber(MetodosGerais.Dec(MetodosGerais.Dec(rsResultadoConsulta.Fields("CustoPendente").Value) - MetodosGerais.Dec(rsResultadoConsulta.Fields("Aprovado").Value)) - MetodosGerais.Dec(valorParaAprovar), 2))}")
                        Return resultado
                    End If
                End If
            End If

            ' Reached when there is no planning row.
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Métodos de Atualização"

#Region "Internos"

    ''' <summary>
    ''' Selects every ItemProcSi row of any process that has at least one item in the given month,
    ''' so the same processes' rows from other months are returned too. TotalSiAp is Qtde × Preco;
    ''' only when the process appropriates by payment date, ValDesconto + ValAcrescimo −
    ''' ValParcelaExcluida is also subtracted. TotalPorItem sums it over the process and InsumoProc,
    ''' and TotalSiApDoProcesso over the whole process. ProcessosVinculados is a comma-prefixed list
    ''' from ProcVinc, such as ",15,18", cut to 500 characters. The mes string is parsed with
    ''' DateTime.Parse and written as MM/dd/yyyy.
    ''' </summary>
    Private Function MontarConsultaAtualizacaoVinculosPorMes(ByVal empresa As Short, ByVal obra As String, ByVal mes As String) As String
        Try
            Return $"SELECT * 
                        FROM (
	                        SELECT Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, Item_itsi, Prod_itsi, Contrato_itsi, Comp_itsi, PlMes_itsi, InsumoPL_itsi, 
		                            Qtde_itsi, Preco_itsi, Porc_itsi, ValDesconto_itsi, ValAcrescimo_itsi, ValParcelaExcluida_itsi, PorcItem_itsi, 
                                    ISNULL(dpp.ApropDataPgto_procpar, 0) ApropDataPgto_procpar,
                                    ISNULL((Qtde_itsi * Preco_Itsi) - (CASE WHEN ISNULL(dpp.ApropDataPgto_procpar, 0) = 0 THEN 0 ELSE ValDesconto_itsi + ValAcrescimo_itsi - ValParcelaExcluida_itsi END), 0) TotalSiAp,
                                    ISNULL(SUM((Qtde_itsi * Preco_Itsi) - (CASE WHEN ISNULL(dpp.ApropDataPgto_procpar, 0) = 0 THEN 0 ELSE ValDesconto_itsi + ValAcrescimo_itsi - ValParcelaExcluida_itsi END)) OVER (PARTITION BY ItemProcSi.Empresa_itsi, ItemProcSi.Obra_itsi, ItemProcSi.NumProc_itsi, ItemProcSi.InsumoProc_itsi), 0) TotalPorItem,
                                    ISNULL(SUM((Qtde_itsi * Preco_Itsi) - (CASE WHEN ISNULL(dpp.ApropDataPgto_procpar, 0) = 0 THEN 0 ELSE ValDesconto_itsi + ValAcrescimo_itsi - ValParcelaExcluida_itsi END)) OVER (PARTITION BY ItemProcSi.Empresa_itsi, ItemProcSi.Obra_itsi, ItemProcSi.NumProc_itsi), 0) TotalSiApDoProcesso,
			                        SUBSTRING(ISNULL(ProcVinc.ProcessosVinculados, ''), 1, 500) ProcessosVinculados, ISNULL(v.status_vo, 0) status_vo
	                        FROM ItemProcSi
	                        LEFT JOIN DadosProcParam AS dpp
	                        ON dpp.Empresa_ProcPar = ItemProcSi.Empresa_itsi
	                        AND dpp.Obra_ProcPar = ItemProcSi.Obra_itsi
	                        AND dpp.NumProc_ProcPar = ItemProcSi.NumProc_itsi
	                        LEFT JOIN Volta AS v
	                        ON v.Empresa_vo = ItemProcSi.Empresa_itsi
	                        AND v.Obra_vo = ItemProcSi.Obra_itsi
	                        AND v.Mes_vo = ItemProcSi.PLMes_itsi
	                        OUTER APPLY (SELECT (SELECT ',' + CAST(NumProcVinc_PrVinc AS VARCHAR(10)) AS 'text()' 
						                        FROM ProcVinc 
						                        WHERE NumProc_PrVinc = ItemProcSi.NumProc_itsi
						                        AND Obra_PrVinc = ItemProcSi.Obra_itsi
						                        AND Empresa_PrVinc = ItemProcSi.Empresa_itsi
						                        GROUP BY NumProcVinc_PrVinc
						                        FOR XML PATH('')) ProcessosVinculados) ProcVinc
	                        WHERE ItemProcSi.Empresa_itsi = {empresa}
	                        AND ItemProcSi.Obra_itsi = '{Replace(obra, "'", "''")}'
	                        AND ItemProcSi.NumProc_itsi IN (SELECT ips2.NumProc_itsi 
									                        FROM ItemProcSI AS ips2
									                        WHERE ips2.Empresa_itsi = {empresa} 
									                        AND ips2.Obra_itsi = '{Replace(obra, "'", "''")}'
									                        AND ips2.PLMes_itsi = '{DateTime.Parse(mes).ToString("MM/dd/yyyy")}'
									                        GROUP BY ips2.NumProc_itsi)
                        ) Vinculos
                        OUTER APPLY (SELECT ISNULL(SUM(CASE WHEN Tipo_acd = 0 THEN Valor_acd ELSE 0 END), 0) AS ValorAcrescimo,
					                        ISNULL(SUM(CASE WHEN Tipo_acd = 1 AND Modo_acd = 0 THEN Valor_acd ELSE 0 END), 0) AS ValorDesconto	 
					                        FROM AcrescDesc_Proc
                                      INNER JOIN (SELECT VALUE AS num_proc FROM dbo.fnSplit(CAST(Vinculos.NumProc_itsi AS VARCHAR(10)) + Vinculos.ProcessosVinculados, ',', 0, ''))  AS Processos
                                              ON NumProc_acd = Processos.num_proc
					                        WHERE Empresa_acd = Vinculos.Empresa_itsi
					                        AND Obra_acd = Vinculos.Obra_itsi
			                        ) AcrescDesc_Proc"
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Writes both recalculated percentages back to exactly one ItemProcSi row. Str always emits a
    ''' period as the decimal separator whatever the culture, so a value like 0.3 reaches SQL as "
    ''' .3".
    ''' </summary>
    Private Function MontarUpdateAtualizacaoPercentualDosVinculos(ByVal vinculo As VinculoSIProcesso) As String
        Try
            Return " UPDATE ItemProcSi " &
                   " SET Porc_itsi = " & Str(vinculo.Porc_itsi) &
                   "    ,PorcItem_itsi = " & Str(vinculo.PorcItem_itsi) &
                   MontarCondicaoAtualizacaoDosVinculos(vinculo)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes discount, surcharge and the process percentage for one row. It uses the same key
    ''' condition as the percentage update.
    ''' </summary>
    Private Function MontarUpdateAtualizacaoDescontoEAcrescimosDosVinculos(ByVal vinculo As VinculoSIProcesso) As String
        Try


            Return " UPDATE ItemProcSi " &
                   " SET ValDesconto_itsi = " & Str(vinculo.ValDesconto_itsi) &
                   "    ,ValAcrescimo_itsi = " & Str(vinculo.ValAcrescimo_itsi) &
                   "    ,Porc_itsi = " & Str(vinculo.Porc_itsi) &
                   MontarCondicaoAtualizacaoDosVinculos(vinculo)
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Matches the full key of an ItemProcSi row: company, process, works, process insumo, item,
    ''' product, contract, composition, planning insumo and planning month. Text parts have their
    ''' quotes doubled, and the month is formatted as MM/dd/yyyy.
    ''' </summary>
    Private Function MontarCondicaoAtualizacaoDosVinculos(ByVal vinculo As VinculoSIProcesso) As String
        Try
            Return " WHERE Empresa_itsi = " & vinculo.Empresa_itsi &
                   "    And NumProc_itsi = " & vinculo.NumProc_itsi &
                   "    And Obra_itsi = '" & Replace(vinculo.Obra_itsi, "'", "''") & "'" &
                   "    AND InsumoProc_itsi = '" & Replace(vinculo.InsumoProc_itsi, "'", "''") & "'" &
                   "    AND Item_itsi = '" & Replace(vinculo.Item_itsi, "'", "''") & "'" &
                   "    AND Prod_itsi = " & vinculo.Prod_itsi &
                   "    AND Contrato_itsi = " & vinculo.Contrato_itsi &
                   "    AND Comp_itsi = '" & Replace(vinculo.Comp_itsi, "'", "''") & "'" &
                   "    AND InsumoPL_itsi = '" & Replace(vinculo.InsumoPL_itsi, "'", "''") & "'" &
                   "    AND PLMes_itsi = '" & Format(vinculo.PLMes_itsi, "MM/dd/yyyy") & "'"
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Públicos"

    ''' <summary>
    '''     Atualiza o percentual dos vínculos de SI dos processos.            
    ''' </summary>
    Public Function AtualizarPercentItemProcSIPorMes(ByVal empresa As Short, ByVal obra As String, ByVal mes As String) As ResultadoExecucao
        ' Nothing is written to the database until every process has passed the zero-total check.
        ' Updates are only queued in projecao and executed together after the loop. Deletion of
        ' the zero-ApropDataPgto processes and discount distribution happen only after that batch.
        Try
            Dim itensProcSI As New ItemProcSI
            Dim gerenciadorObras As New GerObras
            Dim comandoConsulta As String
            Dim vinculos As List(Of VinculoSIProcesso)
            Dim fechamentoAutomatico As Boolean = False
            Dim resultado As New ResultadoExecucao
            Dim projecao As New ProjecaoSI
            Dim porcProcesso As Double = 0, porcItem As Double = 0
            Dim comandoUpdate As String
            Dim comandoDeletar As String = ""
            Dim qtdeItens As Integer

            resultado.Sucesso = True

            'Vendo se a obra possui fechamento automático, para isto será utilizado um método já existe no gerobras que verifica se a obra possui algum processo de fechamento automático
            fechamentoAutomatico = gerenciadorObras.VerificarFechamentoAutomatico(empresa, obra)

            ' Queued first, so the month's Volta status is reset to 0 in the same batch as the
            ' percentage updates. It is never reset when a process fails validation.
            projecao.AdicionarComando($"UPDATE volta SET Status_vo = 0 WHERE Empresa_vo = {empresa} AND Obra_vo = '{Replace(obra, "'", "''")}' AND Mes_vo = '{DateTime.Parse(mes).ToString("MM/dd/yyyy")}'")

            'Retorna a monstagem do comando select
            comandoConsulta = MontarConsultaAtualizacaoVinculosPorMes(empresa, obra, mes)
            itensProcSI.loadDefaultView(comandoConsulta)

            'Pegando os resultados
            vinculos = itensProcSI.GetToList(Of VinculoSIProcesso)

            'Agrupamento dos vínculos por desconto
            'Que será utilizada para aplicar um percentual nas SIs de cada processo do Acrescimos/Desconto
            Dim listaDeProcessos = vinculos.GroupBy(Function(x) (
                                                    x.Empresa_itsi,
                                                    x.Obra_itsi,
                                                    x.NumProc_itsi,
                                                    x.ApropDataPgto_procpar
                                                    )).ToList

            'Para cada processo atualizar os vínculos de SI, realizar o rateio e calcular o percentual
            For Each processo In listaDeProcessos
                ' Reset per process so no values leak from the previous group. qtdeItens keeps
                ' counting across groups to drive progress.
                porcProcesso = 0
                porcItem = 0
                comandoUpdate = String.Empty
                qtdeItens += 1

                ' Reports progress as the current group number out of the total number of groups,
                ' using the process number from the grouping key.
                _EventosAcoesValue.onExecutarAcao($"Atualizando os percentuais do processo {processo.Key.Item3}. {qtdeItens} de {listaDeProcessos.Count}.", qtdeItens, listaDeProcessos.Count)

                resultado.Sucesso = True
                ' The process total, used below as divisor, is checked, and a zero total aborts the whole month.
                ' This return comes before ExecutarComandos, so the commands queued so far,
                ' including the Volta reset, are not executed here.
                If processo.First.TotalSiApDoProcesso = 0 Then
                    resultado.Mensagem = $"O valor total das SIs Aprovadas do processo [{processo.Key.Item3}] são iguais a zero!{vbNewLine}Entre em contato com o suporte da Talledex."
                    resultado.Sucesso = False
                    Return resultado
                End If

                For Each vinculo In processo.ToList
                    ' Processes appropriated by payment date use the net TotalSiAp; others use
                    ' gross quantity × price. Either way the denominator is built the same way by
                    ' the query. For example, items of 300 and 700 in a process totalling 1000 get
                    ' 0.3 and 0.7.
                    If vinculo.ApropDataPgto_procpar Then
                        porcProcesso = MetodosGerais.Dbl(vinculo.TotalSiAp) / vinculo.TotalSiApDoProcesso
                    Else
                        porcProcesso = (vinculo.Qtde_itsi * vinculo.Preco_itsi) / vinculo.TotalSiApDoProcesso
                    End If

                    ' An item total of zero would divide by zero, so the item share defaults to 1.
                    ' The process total needs no such guard because a zero total was already
                    ' rejected above.
                    If vinculo.TotalPorItem = 0 Then
                        porcItem = 1
                    Else
                        If vinculo.ApropDataPgto_procpar Then
                            porcItem = MetodosGerais.Dbl(vinculo.TotalSiAp) / vinculo.TotalPorItem
                        Else
                            porcItem = (vinculo.Qtde_itsi * vinculo.Preco_itsi) / vinculo.TotalPorItem
                        End If
                    End If

                    ' The computed ratios are stored on the vinculo object before its UPDATE text
                    ' is built from those properties.
                    vinculo.Porc_itsi = porcProcesso
                    vinculo.PorcItem_itsi = porcItem

                    'Obtem o update que será utiliza o comando para realizar a atualiazação
                    comandoUpdate = MontarUpdateAtualizacaoPercentualDosVinculos(vinculo)

                    ' Only queued here; each update runs in the single ExecutarComandos call after
                    ' all groups are processed.
                    projecao.AdicionarComando(comandoUpdate)
                Next
            Next

            'Executando a atualização do percentual
            projecao.ExecutarComandos()

            'Aqui é feita a checagem para ver se existe algum processo que não possua data de pagamento está lançado
            'Até ponto que eu testei sempre quando um processo não possui é gerado um VinculoSI com numproc_itsi = 0
            'Então aqui será feito um filtro no agrupamento para encontrar os processos que não possuam numproc diferente de zero
            For Each grupo In listaDeProcessos
                ' Collects groups whose key has ApropDataPgto_procpar = 0 as quoted
                ' "empresa|obra|numproc" entries, each followed by a comma. For processes 5 and 9
                ' of works OB1 in company 1, the list is '1|OB1|5','1|OB1|9',.
                If grupo.Key.ApropDataPgto_procpar = 0 Then
                    comandoDeletar &= $"'{empresa}|{obra}|{grupo.Key.NumProc_itsi}',"
                End If
            Next

            If Not String.IsNullOrEmpty(comandoDeletar) Then
                ' Drops the trailing comma left by the loop, so the list passed on is
                ' comma-separated without an empty last entry.
                comandoDeletar = Mid(comandoDeletar, 1, Len(comandoDeletar) - 1)

                EliminarItemProcSIZeroProcessos(comandoDeletar, 1, False, "")
            End If

            ' Discount and surcharge distribution applies only to works with automatic closing.
            ' For the rest, the method ends after the percentage updates and the zero-process
            ' handling.
            If Not fechamentoAutomatico Then
                Return resultado
            End If

            'Aqui é uma implementação que resolve por completo a questão
            Dim listaDeProcessosDesconto = vinculos.GroupBy(Function(x) (
                                                x.Empresa_itsi,
                                                x.Obra_itsi,
                                                x.NumProc_itsi,
                                                x.ApropDataPgto_procpar
                                                )).ToList

            ' The regrouping uses the same keys over the same list. It is empty only when the
            ' month query returned no rows.
            If listaDeProcessosDesconto.Count = 0 Then
                Return resultado
            End If

            ' Receives the processes grouped with the percentages already assigned to their items
            ' in the loop above.
            DistribuirDescontoAcrescimoPorListaDeProcessos(listaDeProcessosDesconto, fechamentoAutomatico)

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#End Region

#End Region

End Class
