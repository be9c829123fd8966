' Holds purchase-process checks for delivery follow-up and the rules for setting or clearing the
' freight flag on processes. AtualizarStatusAtrasado moves purchase-order supplier-confirmation
' status between 0 and 2, using a query supplied by the caller, and only when a general setting is
' on. PodeAlterarFrete runs an ordered series of blocking checks. AlterarFlagFrete calls it before
' writing the flag to every process on the same purchase order. VerificaAlteracaoFlagFrete and
' BuscarFlagFreteProcesso read the flag back, and ObterDescricaoTipoDoc supplies the type labels
' used in the messages. Text values are embedded in the SQL with their single quotes doubled, and
' every Catch rethrows the exception unchanged.
Option Explicit On

Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL

Partial Public Class GerAcompEntrega

    ''' <summary>
    ''' The sql argument is placed inside a derived table through {0}, so it must be a complete
    ''' SELECT that exposes OrdemCompra_proc, empresa_proc, obra_proc and StatusConfirmaForn. Two
    ''' updates then sync OrdemCompra.StatusConfForn_Ocp with the StatusConfirmaForn value that the
    ''' query reports for each order.
    ''' </summary>
    Private Sub AtualizarStatusAtrasado(sql As String)
        Dim dal As New SqlClientEntity()
        Dim ger As New Comp.GerConfiguracoesUAU()

        Try
            ' The default "-1" is returned when the setting is absent. Only the exact text "Sim"
            ' continues, so any other value leaves the database untouched.
            Dim HabilitaFollowUP As String = ger.ConsultarConfigGerais("confgeral", "WHabilitaFollowUP", "-1")
            If HabilitaFollowUP <> "Sim" Then
                Exit Sub
            End If

            Dim sqlValidaStatusConfirma As String

            ' Orders that the query reports with StatusConfirmaForn = 1 and that still have status
            ' 0 are set to 2. Orders in any other stored state are left as they are.
            sqlValidaStatusConfirma = String.Format("UPDATE OC
                        SET OC.StatusConfForn_Ocp = 2
                        FROM OrdemCompra As OC
                        INNER JOIN (
				                       SELECT OrdemCompra_proc, empresa_proc, obra_proc, StatusConfirmaForn FROM ({0}) DadosAcompEntrega
			                       ) statusAcompEntrega
                        ON OC.Empresa_Ocp = statusAcompEntrega.empresa_proc
                        AND OC.Obra_Ocp = statusAcompEntrega.obra_proc
                        AND OC.NumeroOC_Ocp = statusAcompEntrega.OrdemCompra_proc
                        WHERE statusAcompEntrega.StatusConfirmaForn = 1
                        AND OC.StatusConfForn_Ocp = 0", sql)

            dal.ExecuteSql(sqlValidaStatusConfirma)

            ' This update reverses the first. An order stored as 2 whose query row now reports 0
            ' goes back to 0. It runs after the first update, so if the query returns both a 1 row
            ' and a 0 row for the same order at status 0, the order ends back at 0.
            sqlValidaStatusConfirma = String.Format("UPDATE OC
                        SET OC.StatusConfForn_Ocp = 0
                        FROM OrdemCompra As OC
                        INNER JOIN (
				                       SELECT OrdemCompra_proc, empresa_proc, obra_proc, StatusConfirmaForn FROM ({0}) DadosAcompEntrega
			                       ) statusAcompEntrega
                        ON OC.Empresa_Ocp = statusAcompEntrega.empresa_proc
                        AND OC.Obra_Ocp = statusAcompEntrega.obra_proc
                        AND OC.NumeroOC_Ocp = statusAcompEntrega.OrdemCompra_proc
                        WHERE statusAcompEntrega.StatusConfirmaForn = 0
                        AND OC.StatusConfForn_Ocp = 2", sql)

            dal.ExecuteSql(sqlValidaStatusConfirma)
        Catch
            ' A bare Throw keeps the original stack trace. The same pattern appears in every
            ' method here.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Success means the query built by MontarConsultaValidacaoParcelaDiferenteProcesso returned no
    ''' row for this process. That happens when the parcel and item totals agree within 0.5, or when
    ''' the process falls outside the query's filters.
    ''' </summary>
    Private Function ValidarParcelaDiferenteProcesso(empresa As Int16, obra As String, processo As Integer) As ResultadoExecucao
        Dim resultadoExec As New ResultadoExecucao()
        Dim parcProc As New Repositorio.Parc_Proc()

        Try
            parcProc.loadDefaultView(MontarConsultaValidacaoParcelaDiferenteProcesso(empresa, obra, processo))
            If parcProc.RowCount = 0 Then
                resultadoExec.Sucesso = True
                Return resultadoExec
            End If

            ' The figures come from the first loaded row and are formatted with "N2": two decimals
            ' with group separators.
            resultadoExec.Mensagem = String.Format("O total dos itens está diferente do total das parcelas do processo {0}.", processo)
            resultadoExec.Mensagem = " "
            resultadoExec.Mensagem = String.Format("Total dos itens: {0}", Format(parcProc.GetColumn("Total_Item"), "N2"))
            resultadoExec.Mensagem = String.Format("Total bruto das parcelas: {0}", Format(parcProc.GetColumn("ValorBruto"), "N2"))

            Return resultadoExec
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Per parcel row of VwProcessos, CROSS APPLY adds the process's summed Itens_Proc.Total_Item.
    ''' ROW_NUMBER partitioned by parcel number, filtered to indice = 1, keeps one row per parcel,
    ''' so a parcel repeated per item is summed once. The process must appear either in Dados_Proc
    ''' with parcels or in ContasPagas with Status_Pag = 1, and must have no ItemProcSI row with a
    ''' nonzero excluded value. It must also be dated after the fixed cutoff. HAVING keeps it only
    ''' if the rounded totals differ by more than 0.5. Example: parcels 600.00 + 400.30 against
    ''' items 1000.00 gives 0.30, so no row; 1001.00 would give a row.
    ''' </summary>
    Private Function MontarConsultaValidacaoParcelaDiferenteProcesso(empresa As Int16, obra As String, processo As Integer) As String
        Try
            ' Only obra is text, so its quotes are doubled (A'B becomes 'A''B'). empresa and
            ' processo are numeric and are formatted directly.
            Return String.Format("select * from 
                        (
	                        select d.Empresa_proc, d.Obra_proc, d.Num_proc, sum(d.ValorBruto) ValorBruto, d.Total_Item, d.qtde_cap_item, sum(d.ValorBruto)/d.Total_Item razao, qtde_parcelas
	                        from (
		                        select d.Empresa_proc, d.Obra_proc, d.Num_proc, d.ValorBruto, ip.Total_Item, ip.qtde_cap_item, 
					                        ROW_NUMBER() over(PARTITION by d.Empresa_proc, d.Obra_Proc, d.Num_Proc, d.NumParc_Proc order by d.Empresa_proc, d.Obra_Proc, d.Num_Proc, d.NumParc_Proc)  indice,
					                        count(*) over(partition by d.Empresa_proc, d.Obra_Proc, d.Num_Proc, d.CodItem_Proc) qtde_parcelas
		                        from VwProcessos d  with(nolock)
		                        CROSS APPLY (SELECT sum(ip.Total_Item) Total_Item, count(distinct ip.CapInsProc_Item) qtde_cap_item
							                        FROM Itens_Proc ip  with(nolock)
						                        WHERE ip.Empresa_item = d.Empresa_proc
						                        and ip.ObraProc_Item = d.Obra_proc
						                        and ip.NumProc_Item = d.Num_proc ) ip
		                        where 1=1
	                        ) d 
	                        inner join (
		                        SELECT
				                        Dados_Proc.Empresa_proc AS Empresa_dproc
			                           ,Dados_Proc.Obra_Proc AS Obra_dproc
			                           ,Dados_Proc.Num_Proc AS NumProc_dproc
			                           ,Dados_Proc.Data_Proc AS DataProc_dproc
			                        FROM Dados_Proc WITH (NOLOCK)
			                        INNER JOIN Parc_Proc WITH (NOLOCK)
				                        ON Parc_Proc.Empresa_Proc = Dados_Proc.Empresa_proc
				                        AND Parc_Proc.Obra_Proc = Dados_Proc.Obra_proc
				                        AND Parc_Proc.Num_Proc = Dados_Proc.Num_proc
			                        INNER JOIN DadosProcParam WITH (NOLOCK)
				                        ON Dados_Proc.Empresa_proc = DadosProcParam.Empresa_ProcPar
				                        AND Dados_Proc.Obra_Proc = DadosProcParam.Obra_ProcPar
				                        AND Dados_Proc.Num_Proc = DadosProcParam.NumProc_ProcPar
			                        GROUP BY Dados_Proc.Empresa_proc
					                        ,Dados_Proc.Obra_Proc
					                        ,Dados_Proc.Num_Proc
					                        ,Dados_Proc.CodForn_Proc
					                        ,Dados_Proc.Data_Proc
					                        ,Dados_Proc.NumCot_Proc
					                        ,Dados_Proc.TipoDoc_Proc
					                        ,Dados_Proc.CodMed_Proc
					                        ,Dados_Proc.Contrato_Proc
					                        ,Dados_Proc.OrdemCompra_Proc
					                        ,DadosProcParam.CasaDecQtde_ProcPar
					                        ,DadosProcParam.CasaDecPreco_ProcPar
					                        ,DadosProcParam.Adiantamento_ProcPar
					                        UNION 
					                        SELECT
				                        ContasPagas.Empresa_pag AS Empresa_dproc
			                           ,ContasPagas.ObraProc_Pag AS Obra_dproc
			                           ,ContasPagas.NumProc_Pag AS NumProc_dproc
			                           ,ContasPagas.DataProc_Pag AS DataProc_dproc
			                        FROM ContasPagas WITH (NOLOCK)
			                        INNER JOIN DadosProcParam WITH (NOLOCK)
				                        ON ContasPagas.Empresa_pag = DadosProcParam.Empresa_ProcPar
				                        AND ContasPagas.ObraProc_Pag = DadosProcParam.Obra_ProcPar
				                        AND ContasPagas.NumProc_Pag = DadosProcParam.NumProc_ProcPar
			                        WHERE (ContasPagas.Status_Pag = 1)
			                        GROUP BY ContasPagas.Empresa_pag
					                        ,ContasPagas.ObraProc_Pag
					                        ,ContasPagas.NumProc_Pag
					                        ,ContasPagas.CodForn_Pag
					                        ,ContasPagas.DataProc_Pag
					                        ,ContasPagas.NumCot_Pag
					                        ,ContasPagas.TipoProc_Pag
					                        ,ContasPagas.CodMed_Pag
					                        ,ContasPagas.Contrato_Pag
					                        ,ContasPagas.OrdemCompra_Pag
					                        ,DadosProcParam.CasaDecQtde_ProcPar
					                        ,DadosProcParam.CasaDecPreco_ProcPar
					                        ,DadosProcParam.Adiantamento_ProcPar
	                        ) v on v.Empresa_dproc = d.Empresa_proc and v.Obra_dproc = d.Obra_Proc and v.NumProc_dproc = d.Num_Proc
	                        and not exists (select null
					                         from ItemProcSI ips  with(nolock) where ips.Empresa_itsi = d.Empresa_proc and ips.Obra_itsi = d.Obra_Proc and ips.NumProc_itsi = d.Num_Proc and ips.ValParcelaExcluida_itsi <> 0 )
	                        where indice = 1 and v.DataProc_dproc > '01/01/2022'
	                        and d.Empresa_proc = {0} and d.Obra_Proc = '{1}' and d.Num_Proc = {2}
	                        group by d.Empresa_proc, d.Obra_proc, d.Num_proc, d.Total_Item, d.qtde_cap_item, qtde_parcelas
	                        having ABS(ROUND(SUM(d.ValorBruto), 2) - ROUND(d.Total_Item, 2)) > 0.5
                        ) processo", empresa, Replace(obra, "'", "''"), processo)
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The dictionary is rebuilt on each call and covers codes 0 to 26. The indexer throws
    ''' KeyNotFoundException for any other code. The Catch rethrows that exception, so a message
    ''' path in PodeAlterarFrete with an unknown type throws instead of returning.
    ''' </summary>
    Private Function ObterDescricaoTipoDoc(tipoDoc As Integer) As String
        Try
            Dim tipoDocs As New Dictionary(Of Integer, String)

            tipoDocs.Add(0, "Cotação")
            tipoDocs.Add(1, "Processo de pagamento")
            tipoDocs.Add(2, "Compra rápida")
            tipoDocs.Add(3, "Processo vinculado")
            tipoDocs.Add(4, "Processo transporte")
            tipoDocs.Add(5, "Processo interno")
            tipoDocs.Add(6, "Folha")
            tipoDocs.Add(7, "Medição")
            tipoDocs.Add(8, "Cotação sem estoque")
            tipoDocs.Add(9, "Inicialização de estoque")
            tipoDocs.Add(10, "Acomp. entr. s/ estoque")
            tipoDocs.Add(11, "Compra de patrimônio")
            tipoDocs.Add(12, "Manutenção de patrimônio")
            tipoDocs.Add(13, "Adiantamento de caixa de obra")
            tipoDocs.Add(14, "Repasse de aluguel")
            tipoDocs.Add(15, "Comissão")
            tipoDocs.Add(16, "Retenção contratual")
            tipoDocs.Add(17, "Distrato de venda")
            tipoDocs.Add(18, "Módulo folha de pagamento")
            tipoDocs.Add(19, "Medição complementar")
            tipoDocs.Add(20, "Adiantamento de comissão")
            tipoDocs.Add(21, "Contas e tributos")
            tipoDocs.Add(22, "Processo de securitização")
            tipoDocs.Add(23, "Impostos")
            tipoDocs.Add(24, "Devolução do sinal pago na proposta")
            tipoDocs.Add(25, "Devolução de receita")
            tipoDocs.Add(26, "Acomp. ordem de serviço")

            ' For example, 26 returns "Acomp. ordem de serviço", which is the only type
            ' PodeAlterarFrete lets through.
            Return tipoDocs(tipoDoc)
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The checks run in order, and the first one that fails returns its messages with Sucesso
    ''' never set to True here. Sucesso becomes True only after every check passes. The check at 225
    ''' tests frete = 1 exactly, so every other value, not only 0, takes the decategorize path
    ''' through EhProcessoFreteServicoComVinculo.
    ''' </summary>
    Public Function PodeAlterarFrete(empresa As Int16, obra As String, processo As Integer, tipoProcesso As Integer, frete As Byte) As ResultadoExecucao
        Dim dadosProc As New Repositorio.Dados_Proc()
        Dim dadosProcparam As New Repositorio.DadosProcParam()
        Dim resultadoExec As New ResultadoExecucao()

        Try
            ' The type is checked before any database access, so a process of the wrong type never
            ' triggers a query.
            If tipoProcesso <> 26 Then
                resultadoExec.AddMensagem(String.Format("O processo não pode ser {0} como frete.", If(frete = 0, "descategorizado", "categorizado")))
                resultadoExec.AddMensagem("Motivo: Modificações somente nos processos do tipo 26 - Acompanhamento de Ordem de Serviço.")
                resultadoExec.AddMensagem(" ")
                resultadoExec.AddMensagem(String.Format("Empresa: {0}", empresa))
                resultadoExec.AddMensagem(String.Format("Obra: {0}", obra))
                resultadoExec.AddMensagem(String.Format("Processo: {0}", processo))
                resultadoExec.AddMensagem(String.Format("Tipo: {0} - {1}", tipoProcesso, ObterDescricaoTipoDoc(tipoProcesso)))

                Return resultadoExec
            End If

            ' The existence check relies on a DadosProcParam row loaded by key, with arguments in
            ' the order empresa, processo, obra.
            dadosProcparam.LoadByPrimaryKey(empresa, processo, obra)
            If dadosProcparam.RowCount = 0 Then
                resultadoExec.AddMensagem("Não foi possível encontrar o processo.")
                resultadoExec.AddMensagem(" ")
                resultadoExec.AddMensagem(String.Format("Empresa: {0}", empresa))
                resultadoExec.AddMensagem(String.Format("Obra: {0}", obra))
                resultadoExec.AddMensagem(String.Format("Processo: {0}", processo))

                Return resultadoExec
            End If

            If frete = 1 Then
                ' The key is passed as one quoted literal joined by pipes. Example: empresa 1,
                ' obra "AB'C" and processo 55 become '1|AB''C|55'. Any returned row blocks the
                ' change, and the message reports that row's Num_Proc.
                dadosProc = ConsultarProcessoFretePorProcCotacao(String.Format("'{0}|{1}|{2}'", empresa, Replace(obra, "'", "''"), processo))

                If dadosProc.RowCount > 0 Then
                    resultadoExec.AddMensagem("O processo não pode ser categorizado como frete.")
                    resultadoExec.AddMensagem(String.Format("Motivo: Há o processo {0} de frete já vinculado.", dadosProc.Num_Proc))
                    resultadoExec.AddMensagem(" ")
                    resultadoExec.AddMensagem(String.Format("Empresa: {0}", empresa))
                    resultadoExec.AddMensagem(String.Format("Obra: {0}", obra))
                    resultadoExec.AddMensagem(String.Format("Processo: {0}", processo))
                    resultadoExec.AddMensagem(String.Format("Tipo: {0} - {1}", tipoProcesso, ObterDescricaoTipoDoc(tipoProcesso)))

                    Return resultadoExec
                End If
            Else
                ' A True result blocks clearing the flag, whatever the fiscal-document state.
                If EhProcessoFreteServicoComVinculo(empresa, obra, processo) Then
                    resultadoExec.AddMensagem("O processo não pode ser descategorizado como frete.")
                    resultadoExec.AddMensagem("Motivo: O processo possui vínculo com o planejamento.")
                    resultadoExec.AddMensagem(" ")
                    resultadoExec.AddMensagem(String.Format("Empresa: {0}", empresa))
                    resultadoExec.AddMensagem(String.Format("Obra: {0}", obra))
                    resultadoExec.AddMensagem(String.Format("Processo: {0}", processo))
                    resultadoExec.AddMensagem(String.Format("Tipo: {0} - {1}", tipoProcesso, ObterDescricaoTipoDoc(tipoProcesso)))

                    Return resultadoExec
                End If
            End If

            ' The query finds every process in the same empresa and obra that shares the given
            ' process's OrdemCompra_Proc and has a Notfisc_Proc row, including the process itself.
            ' A process appears once per matching Notfisc_Proc row.
            dadosProc.LoadFromSqlRepository(String.Format("
                                            SELECT *
                                            FROM Dados_Proc dp
                                            INNER JOIN
                                              (SELECT Empresa_proc,
                                                      Obra_Proc,
                                                      OrdemCompra_Proc
                                               FROM Dados_Proc
                                               WHERE Empresa_proc = {0}
                                                 AND Obra_Proc = '{1}'
                                                 AND Num_Proc = {2} ) dpAux ON dp.Empresa_proc = dpAux.Empresa_proc
                                            AND dp.Obra_Proc = dpAux.Obra_Proc
                                            AND dp.OrdemCompra_Proc = dpAux.OrdemCompra_Proc
                                            INNER JOIN Notfisc_Proc nf ON nf.Empresa_proc = dp.Empresa_proc
                                            AND nf.Obra_Proc = dp.Obra_Proc
                                            AND nf.Num_Proc = dp.Num_Proc", empresa, Replace(obra, "'", "''"), processo))

            If dadosProc.RowCount > 0 Then
                Dim processos As List(Of Repositorio.Dados_ProcInfo) = dadosProc.GetToList(Of Repositorio.Dados_ProcInfo)()

                resultadoExec.AddMensagem(String.Format("O processo não pode ser {0} como frete.", If(frete = 0, "descategorizado", "categorizado")))

                ' The first message is used only when the sole row found is the given process
                ' itself. Several rows, including one process with two fiscal-document rows, fall
                ' to the second message.
                If processos.Count = 1 AndAlso processos.FindIndex(Function(x) x.Num_Proc = processo) > -1 Then
                    resultadoExec.AddMensagem("Motivo: Processos com documento fiscal vinculado não podem ser modificados.")
                    resultadoExec.AddMensagem(" ")
                    resultadoExec.AddMensagem(String.Format("Empresa: {0}", empresa))
                    resultadoExec.AddMensagem(String.Format("Obra: {0}", obra))
                    ' dadosProc's column properties read the current, first loaded row.
                    resultadoExec.AddMensagem(String.Format("Ordem de compra: {0}", dadosProc.OrdemCompra_Proc))
                    resultadoExec.AddMensagem(String.Format("Processo: {0}", dadosProc.Num_Proc))
                Else
                    resultadoExec.AddMensagem("Motivo: A modificação somente é viável quando não há nenhum documento fiscal vinculado aos processos da mesma ordem de compra.")
                    resultadoExec.AddMensagem(" ")
                    resultadoExec.AddMensagem(String.Format("Empresa: {0}", empresa))
                    resultadoExec.AddMensagem(String.Format("Obra: {0}", obra))
                    resultadoExec.AddMensagem(String.Format("Ordem de compra: {0}", dadosProc.OrdemCompra_Proc))
                    ' Lists Num_Proc for each loaded row, for example "10, 12". A process with
                    ' several fiscal-document rows is repeated.
                    resultadoExec.AddMensagem(String.Format("Processos com documento fiscal: {0}", String.Join(", ", processos.Select(Function(x) x.Num_Proc).ToList())))
                End If

                Return resultadoExec
            End If

            resultadoExec.Sucesso = True

            Return resultadoExec
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The validation result is returned unchanged when it fails, so the caller sees the same
    ''' messages as from PodeAlterarFrete.
    ''' </summary>
    Public Function AlterarFlagFrete(empresa As Int16, obra As String, processo As Integer, tipoProcesso As Integer, frete As Byte) As ResultadoExecucao
        Dim dadosProcParam As New Repositorio.DadosProcParam()

        Try
            Dim resultadoExec As ResultadoExecucao = PodeAlterarFrete(empresa, obra, processo, tipoProcesso, frete)
            If Not resultadoExec.Sucesso Then
                Return resultadoExec
            End If

            ' dp2 pins the given process, and dp1 finds every process sharing its
            ' OrdemCompra_Proc. The flag is therefore written to the DadosProcParam row of each
            ' process on that purchase order, not only the one requested. frete is formatted as a
            ' plain number.
            dadosProcParam.ExecuteSql(String.Format("UPDATE DadosProcParam
                                        SET dadosProcParam.Frete_ProcPar = {0}
                                        FROM DadosProcParam dpp
                                        INNER JOIN Dados_Proc dp1 
                                            ON dp1.Empresa_proc = dpp.Empresa_ProcPar
                                           AND dp1.Obra_Proc = dpp.Obra_ProcPar
                                           AND dp1.Num_Proc = dpp.NumProc_ProcPar
                                        INNER JOIN Dados_Proc dp2 
                                            ON dp1.Empresa_proc = dp2.Empresa_proc
                                           AND dp1.Obra_Proc = dp2.Obra_Proc
                                           AND dp1.OrdemCompra_Proc = dp2.OrdemCompra_Proc
                                        WHERE dp2.Empresa_proc = {1}
                                           AND dp2.Obra_Proc = '{2}'
                                           AND dp2.Num_Proc = {3}", frete, empresa, Replace(obra, "'", "''"), processo))

            resultadoExec.Sucesso = True

            Return resultadoExec
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' processos is a comma-separated list of process numbers that Fn_SplitForTable turns into
    ''' rows. The result is True when the selected processes hold different flags, or when their
    ''' highest flag differs from tipoFreteOld. Example: flags 1 and 1 with old 0 give Diferentes 0
    ''' and a max of 1, so the result is True.
    ''' </summary>
    Public Function VerificaAlteracaoFlagFrete(empresa As Int16, obra As String, processos As String, tipoFreteOld As Byte)
        Dim dal As New SqlClientEntity()

        Try
            ' COUNT(DISTINCT) ignores NULL while MAX maps NULL to 0. So flags NULL and 1 count as
            ' one distinct value (Diferentes 0) with a max of 1.
            Dim sqlExisteFrete As String = String.Format("SELECT CASE
                            WHEN COUNT(DISTINCT dpp.Frete_ProcPar) > 1 THEN 1
                            ELSE 0
                        END AS Diferentes,
                        MAX(CAST(ISNULL(Frete_ProcPar, 0) AS INT)) Frete_ProcPar
                FROM DadosProcParam dpp
                INNER JOIN dbo.Fn_SplitForTable('{0}', ',') AS fsft ON fsft.Item = dpp.NumProc_ProcPar
                WHERE dpp.Empresa_ProcPar = {1}
                    AND dpp.Obra_ProcPar = '{2}'", Replace(processos, "'", "''"), empresa, Replace(obra, "'", "''"))

            Dim result As UAUADODB.Recordset
            result = dal.LoadSqlRecordset(sqlExisteFrete.ToString())

            If result.RecordCount = 0 Then
                Return False
            End If

            ' Mixed flags return True without comparing against tipoFreteOld.
            If result.Fields("Diferentes").Value = 1 Then
                Return True
            End If

            If result.Fields("Frete_ProcPar").Value <> tipoFreteOld Then
                Return True
            End If

            Return False
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The result is normalized to a 0/1 byte. A missing row, a NULL flag (turned into 0 by ISNULL)
    ''' or a false flag gives 0, and anything else gives 1.
    ''' </summary>
    Public Function BuscarFlagFreteProcesso(empresa As Int16, obra As String, processo As Integer) As Byte
        Dim dadosProcParam As New Repositorio.DadosProcParam()
        Dim objSql As New Text.StringBuilder

        Try
            objSql.AppendLine(String.Format("SELECT ISNULL(Frete_ProcPar, 0) Frete_ProcPar FROM DadosProcParam
                             WHERE Empresa_ProcPar = {0}
                               AND Obra_ProcPar = '{1}'
                               AND NumProc_ProcPar = {2}", empresa, Replace(obra, "'", "''"), processo))

            dadosProcParam.LoadFromSqlRepository(objSql.ToString)

            If dadosProcParam.RowCount = 0 OrElse Not dadosProcParam.Frete_ProcPar Then
                Return 0
            End If

            Return 1
        Catch
            Throw
        End Try

    End Function

#Region "Entidades"
    ''' <summary>
    ''' A plain holder that pairs a value with a month string. The constructor fills both public
    ''' fields.
    ''' </summary>
    Public Class ValorParcMes
        Public valor_Proc As Double
        Public mes_Proc As String

        Public Sub New(valor_Proc As Double, mes_Proc As String)
            Me.valor_Proc = valor_Proc
            Me.mes_Proc = mes_Proc
        End Sub
    End Class
#End Region
End Class
