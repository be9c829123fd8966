' Builds and runs the SQL reads that a payment-process manager needs: one installment's
' confirmation state, approval lists per user, processes found by planning key or by parent link,
' and the discount, link, invoice and report rows of given processes. It also keeps two in-memory
' accumulators for apportionment work. Callers queue generated processes with AddProcessoGerado
' and later call the public AtualizarValorParcelaProcessoRateado, which corrects each process's
' last installment and then empties the queue. Retention amounts are summed per key with
' AddValorRetencao, read with RetornarTotalPorRetencao and reset with LimparRateioRetencoes. Reads
' either return SQL text, an ADO recordset, or a repository entity filled through loadDefaultView.
Imports System.Text

Partial Public Class GerProcessoPagamento

    Implements IDisposable

    ''' <summary>
    ''' Queue of processes produced by apportionment, filled by AddProcessoGerado and drained by the
    ''' public AtualizarValorParcelaProcessoRateado; entries are kept in insertion order and never
    ''' merged.
    ''' </summary>
    Dim WithEvents _listaProcessoRateio As List(Of ProcessoGerado)

#Region "Parametros"

    ''' <summary>
    ''' Returns SQL text for a single installment, identified by company, process, site code and
    ''' installment number, so the caller can check its status, confirmation state, document type
    ''' and advance flag before issuing payment.
    ''' </summary>
    Private Function MontaConsultaConfirmadoParaEmissaoPgto(ByVal codigoEmpresa As Integer,
                                                            ByVal numeroProcesso As Integer,
                                                            ByVal codigoObra As String,
                                                            ByVal numeroParcela As Integer) As String

        Dim sqlconsulta As StringBuilder = New StringBuilder()

        sqlconsulta.Append("SELECT StatusParc_proc, Conf_proc, ")
        ' Net amount to pay is value plus additions minus discounts, e.g. 1000 + 50 - 100 gives
        ' 950.
        sqlconsulta.Append("((ValorParc_Proc + AcrescParc_Proc) - DescParc_Proc) AS ValPagar ")
        sqlconsulta.Append(", TipoDoc_Proc, Adiantamento_ProcPar")
        sqlconsulta.Append(" FROM Parc_Proc")
        sqlconsulta.Append(" INNER JOIN Dados_Proc")
        sqlconsulta.Append("    ON Dados_Proc.Empresa_proc=Parc_Proc.Empresa_proc")
        sqlconsulta.Append("      AND Dados_Proc.Num_Proc=Parc_Proc.Num_Proc")
        sqlconsulta.Append("      AND Dados_Proc.Obra_Proc=Parc_Proc.Obra_Proc")
        ' LEFT JOIN so a process with no DadosProcParam row is still returned, with
        ' Adiantamento_ProcPar coming back as NULL.
        sqlconsulta.Append(" LEFT JOIN DadosProcParam")
        sqlconsulta.Append("    ON Dados_Proc.Empresa_proc = DadosProcParam.Empresa_ProcPar")
        sqlconsulta.Append("      AND Dados_Proc.Num_Proc = DadosProcParam.NumProc_ProcPar")
        sqlconsulta.Append("      AND Dados_Proc.Obra_Proc = DadosProcParam.Obra_ProcPar")
        ' The numeric keys are concatenated straight into the text; only the site code is a string
        ' literal.
        sqlconsulta.Append(" WHERE Parc_Proc.Empresa_proc = " & codigoEmpresa)
        sqlconsulta.Append("  AND Parc_Proc.Num_Proc = " & numeroProcesso.ToString())
        ' Doubling single quotes keeps the site code inside its literal, so a code such as A'B is
        ' sent as 'A''B'.
        sqlconsulta.Append("  AND Parc_Proc.Obra_Proc = '" & Replace(codigoObra, "'", "''") & "'")
        sqlconsulta.Append("  AND Parc_Proc.NumParc_proc = " & numeroParcela.ToString())

        Return sqlconsulta.ToString()

    End Function

#End Region

#Region "Atualizar ValorPrevistoParcela do Processo DVQ"
    ''' <summary>
    ''' Only queues the process and its expected installment value; no database work happens until
    ''' AtualizarValorParcelaProcessoRateado runs, and adding the same process twice queues two
    ''' separate entries.
    ''' </summary>
    Public Sub AddProcessoGerado(ByVal empresa As Int16, ByVal obra As String, ByVal processo As Integer, ByVal valor As Double)

        _listaProcessoRateio.Add(New ProcessoGerado() With {.empresa = empresa, .obra = obra, .processo = processo, .valor = valor})

    End Sub

    ''' <summary>
    ''' Empties the retention totals, after which RetornarTotalPorRetencao returns 0 for every key
    ''' until AddValorRetencao adds new amounts.
    ''' </summary>
    Public Sub LimparRateioRetencoes()

        rateioRetencoes.Clear()

    End Sub
#End Region

#Region "Valor Prev Retencoes"
    ''' <summary>
    ''' Walks the queue in order and adjusts each process's last installment through the private
    ''' overload, then clears the queue so a later call does not repeat the same corrections.
    ''' </summary>
    Public Sub AtualizarValorParcelaProcessoRateado()
        'Atualizar o Valor da Parcela do processo gerado pela solicitação de Pagamento via rateio, pois os valores provisionados nessas parcelas
        'não levam em consideração os valores normalmente descontados como as retenções.
        Try

            ' The private overload does not touch _listaProcessoRateio, which keeps this For Each
            ' valid while it runs.
            For Each processo In Me._listaProcessoRateio
                AtualizarValorParcelaProcessoRateado(processo.empresa,
                                                      processo.obra,
                                                      processo.processo,
                                                      processo.valor)
            Next

            ' Reached only when every entry succeeded; if one adjustment throws, the whole queue,
            ' including entries already adjusted, is still there when the exception leaves this
            ' method.
            Me._listaProcessoRateio.Clear()


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Makes the process's stored installments add up to the expected value by pushing the whole
    ''' difference onto its last installment.
    ''' </summary>
    Private Sub AtualizarValorParcelaProcessoRateado(ByVal empresa As Int16, ByVal obra As String, ByVal processo As Integer, ByVal valorPrevistoParcela As Double)
        Dim parc_proc As Repositorio.Parc_Proc
        ' Total of the process's installments as computed by
        ' ConsultarValorTotalParcelasProcessoComRetencoes; it is fetched before the guard below,
        ' which depends on it.
        Dim valorTotal As Double = Me.ConsultarValorTotalParcelasProcessoComRetencoes(empresa, obra, processo)


        Try

            'Não está gerando o processo pelo rateio então não necessita atualizar o valor da categoria e da parcela, uma vez que será conforme as EDP.
            If valorTotal = 0 OrElse
               valorTotal = valorPrevistoParcela Then Return

            parc_proc = Me.ConsultarDadosParcProc(empresa, obra, processo)

            ' A process with no installment rows is left untouched.
            If parc_proc.RowCount = 0 Then Return
            ' Positions the underlying recordset on its last row, so the value read and written
            ' below belongs to the final installment.
            CType(parc_proc.DefaultView, UAUADODB.RecordsetClass).MoveLast()
            ' Adds the gap between expected and current total. Expected 1000 with a total of 950
            ' raises the last installment by 50; a total of 1050 lowers it by 50.
            parc_proc.ValorParc_Proc = parc_proc.ValorParc_Proc + (valorPrevistoParcela - valorTotal)

            ' Writes the changed row back through the repository entity; without this the
            ' adjustment stays in memory only.
            parc_proc.Alter(parc_proc.GetInfoData())

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Sums amounts per key: adding 100 and then 50 under the same key leaves 150, and a negative
    ''' value lowers the total.
    ''' </summary>
    Public Sub AddValorRetencao(ByVal chaveRetencao As String, ByVal valor As Double)

        Try

            ' The first amount for a key creates the entry; later ones add to it, so no key
            ' appears twice.
            If Me.rateioRetencoes.ContainsKey(chaveRetencao) Then
                Me.rateioRetencoes(chaveRetencao) += valor
            Else
                Me.rateioRetencoes.Add(chaveRetencao, valor)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns the accumulated total for the key, or 0 when the key was never added, so an absent
    ''' key and a key whose amounts cancel out look the same.
    ''' </summary>
    Public Function RetornarTotalPorRetencao(ByVal chaveRetencao As String) As Double

        Try

            If Not Me.rateioRetencoes.ContainsKey(chaveRetencao) Then Return 0

            Return Me.rateioRetencoes(chaveRetencao)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists the installments in DVQ confirmation state where the given user filled any of the
    ''' three confirmation user fields, limited to the company and site pairs that dbo.fn_ListEmpObr
    ''' yields for empresaObra, as an ADO recordset.
    ''' </summary>
    Public Function ConsultarDVQAprovadoPorUsuarioEmpresaObra(ByVal usuario As String,
                                                              ByVal empresaObra As String) As UAUADODB.Recordset

        Try

            Dim sSQL As New StringBuilder
            ' The Parc_Proc entity is used only to run the SQL text and return its recordset.
            Dim parcProcBE As New Repositorio.Parc_Proc

            sSQL.AppendLine(" SELECT dp.Anexos_proc, ")
            sSQL.AppendLine(" dp.Num_Proc, ")
            sSQL.AppendLine(" pp.NumParc_Proc, ")
            sSQL.AppendLine(" ((pp.ValorParc_Proc + pp.AcrescParc_Proc) - pp.DescParc_Proc)  AS ValPagar, ")
            sSQL.AppendLine(" pp.Conf_Proc, ")
            sSQL.AppendLine(" p.nome_pes AS NomeFornecedor, ")
            sSQL.AppendLine(" pp.ObsPag_Proc, ")
            sSQL.AppendLine(" dp.Empresa_proc, ")
            sSQL.AppendLine(" e.Desc_emp, ")
            sSQL.AppendLine(" dp.Obra_Proc, ")
            sSQL.AppendLine(" o.Descr_obr, ")
            ' TipoProcesso and PosicaoDoAprovador are fixed literals, letting a consumer tell
            ' these rows from the payment-approval rows of
            ' ConsultarPagamentoAprovadoPorUsuarioEmpresaObra.
            sSQL.AppendLine(" '0 - DVQ'        AS TipoProcesso, ")
            sSQL.AppendLine(" pp.DtPagParc_Proc, ")
            sSQL.AppendLine(" pp.DtVencParc_Proc, ")
            sSQL.AppendLine(" dp.TipoDoc_Proc, ")
            sSQL.AppendLine(" pp.StatusParc_proc, ")
            sSQL.AppendLine("1 AS PosicaoDoAprovador, ")
            ' DiasTotais counts days from the process date to the latest confirmation;
            ' DiasAprovacao counts days from that confirmation to today. With a process dated day
            ' 1, a last confirmation on day 4 and today on day 10, they are 3 and 6.
            sSQL.AppendLine("DATEDIFF(DAY, dp.Data_Proc, TabAprovacoes.DtUltimaAprovacao) AS [DiasTotais],
                            DATEDIFF(DAY,TabAprovacoes.DtUltimaAprovacao, GETDATE()) As DiasAprovacao ")

            sSQL.AppendLine(" FROM  Parc_Proc   AS pp ")
            sSQL.AppendLine(" INNER JOIN Dados_Proc  AS dp ")
            sSQL.AppendLine("    ON  dp.Empresa_proc = pp.Empresa_proc ")

            sSQL.AppendLine("    AND dp.Obra_Proc = pp.Obra_Proc ")
            sSQL.AppendLine("    AND dp.Num_Proc = pp.Num_Proc ")
            sSQL.AppendLine("  INNER JOIN Empresas    AS e ")
            sSQL.AppendLine("    ON  e.Codigo_emp = pp.Empresa_proc ")


            sSQL.AppendLine(" INNER JOIN Obras       AS o ")
            sSQL.AppendLine("    ON  o.Empresa_obr = dp.Empresa_proc ")
            sSQL.AppendLine("    AND o.cod_obr = dp.Obra_Proc ")

            ' Each single quote in empresaObra is doubled before it is sent as the first argument,
            ' with a comma as the second.
            sSQL.AppendLine("  INNER JOIN dbo.fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "', ',') AS EMP ")
            sSQL.AppendLine("    ON  e.Codigo_emp = EMP.Empresa ")
            sSQL.AppendLine("    AND o.cod_obr = EMP.obra ")

            ' LEFT JOIN so installments whose supplier has no Pessoas row still appear, with
            ' NomeFornecedor NULL.
            sSQL.AppendLine("  LEFT JOIN Pessoas p ")
            sSQL.AppendLine("    ON  dp.CodForn_Proc = p.cod_pes ")
            ' Takes the latest of the three per-installment confirmation dates; MAX skips NULLs,
            ' and when all three are NULL the apply still returns a row with a NULL date, which
            ' leaves both day counts NULL.
            sSQL.AppendLine(" OUTER APPLY (SELECT MAX(datasDVQ.dataDVQ) As DtUltimaAprovacao from (SELECT pp.DataConfDt_Proc dataDVQ 
											union all 
											SELECT pp.DataConfVl_Proc dataDVQ 
											union all 
											SELECT pp.DataConfQdade_Proc dataDVQ) datasDVQ) TabAprovacoes")
            ' The user may appear in any one of the three confirmation user fields; the same
            ' escaped value is placed in all three comparisons.
            sSQL.AppendLine(" WHERE pp.Conf_Proc = 'DVQ' AND (pp.UsrConfDt_Proc = '" & Replace(usuario, "'", "''") & "'  OR pp.UsrConfVl_Proc = '" & Replace(usuario, "'", "''") & "'  OR pp.UsrConfQdade_Proc = '" & Replace(usuario, "'", "''") & "' )")

            Return parcProcBE.LoadSqlRecordset(sSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists one row per approval record the given user made in AprovEmissao, joined to its
    ''' installment and process and limited to the pairs returned by dbo.fn_ListEmpObr, as an ADO
    ''' recordset.
    ''' </summary>
    Public Function ConsultarPagamentoAprovadoPorUsuarioEmpresaObra(ByVal usuario As String,
                                                           ByVal empresaObra As String) As UAUADODB.Recordset

        Try

            Dim sSQL As New StringBuilder
            Dim ocpBe As New Repositorio.Parc_Proc

            sSQL.AppendLine(" SELECT dp.Anexos_proc, ")
            sSQL.AppendLine(" dp.Num_Proc, ")
            sSQL.AppendLine(" pp.NumParc_Proc, ")
            sSQL.AppendLine(" ((pp.ValorParc_Proc + pp.AcrescParc_Proc) - pp.DescParc_Proc)  AS ValPagar, ")
            sSQL.AppendLine(" dp.Empresa_proc, ")
            sSQL.AppendLine(" e.Desc_emp, ")
            sSQL.AppendLine(" dp.Obra_Proc, ")
            sSQL.AppendLine(" o.descr_obr, ")
            sSQL.AppendLine(" '1 - Pagamento'        AS TipoProcesso, ")
            ' Carries the approval date of this user's own record under the DtPagParc_Proc column
            ' name.
            sSQL.AppendLine(" ae.DataAprov_apv       AS DtPagParc_Proc, ")
            sSQL.AppendLine(" dp.TipoDoc_Proc, ")
            sSQL.AppendLine(" 1 As PosicaoDoAprovador, ")
            ' When the installment has fewer approval records than the company's WNAprovEmissao
            ' setting (1 when there is no setting), DiasTotais runs up to today; otherwise it
            ' stops at the last approval. With the setting at 2 and one approval, 1 < 2 and today
            ' is used; with two approvals the last approval date is used.
            sSQL.AppendLine(" CASE 
	                           WHEN ((SELECT COUNT(*) AS QtdeAprovados
                                      FROM AprovEmissao ae3
                                      WHERE ae3.Empresa_apv = ae.Empresa_apv
                                          AND ae3.NumProc_apv = ae.NumProc_apv
                                          AND ae3.NumParc_apv = ae.NumParc_apv
                                          AND ae3.Obra_apv = ae.Obra_apv) < ISNULL(
                                                                                              (SELECT ce.Valor_cfg
                                                                                               FROM ConfigEmpresas ce
                                                                                               WHERE ce.Configuracao_cfg = 'WNAprovEmissao'
                                                                                                   AND ce.CodEmp_cfg = ae.Empresa_apv), 1)) THEN DATEDIFF(DAY, dataInicialEmissao.dataInicial, GETDATE())
	                           ELSE DATEDIFF(DAY, dataInicialEmissao.dataInicial, TabAprovacoes.DtUltimaAprovacao)											 
                             END [DiasTotais],
                             DATEDIFF(DAY, TabAprovacoes.DtUltimaAprovacao, GETDATE()) As DiasAprovacao")

            sSQL.AppendLine(" FROM   AprovEmissao           AS ae ")
            sSQL.AppendLine("    INNER JOIN Parc_Proc   AS pp ")
            sSQL.AppendLine("        ON  ae.Empresa_apv = pp.Empresa_proc ")
            sSQL.AppendLine("        AND ae.NumProc_apv = pp.Num_Proc ")
            sSQL.AppendLine("        AND ae.NumParc_apv = pp.NumParc_Proc ")
            sSQL.AppendLine("        AND ae.Obra_apv = pp.Obra_Proc ")
            sSQL.AppendLine("    INNER JOIN Dados_Proc  AS dp ")
            sSQL.AppendLine("        ON  dp.Empresa_proc = pp.Empresa_proc ")
            sSQL.AppendLine("        AND dp.Obra_Proc = pp.Obra_Proc ")
            sSQL.AppendLine("        AND dp.Num_Proc = pp.Num_Proc ")
            sSQL.AppendLine("    INNER JOIN Empresas    AS e ")
            sSQL.AppendLine("        ON  e.Codigo_emp = pp.Empresa_proc ")
            sSQL.AppendLine("    INNER JOIN Obras       AS o ")
            sSQL.AppendLine("        ON  o.Empresa_obr = dp.Empresa_proc ")
            sSQL.AppendLine("        AND o.cod_obr = dp.Obra_Proc ")
            sSQL.AppendLine("    INNER JOIN dbo.fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "', ',') AS EMP ")
            sSQL.AppendLine("        ON  e.Codigo_emp = EMP.Empresa ")
            sSQL.AppendLine("       AND o.cod_obr = EMP.obra ")
            ' The CROSS APPLY is an aggregate, so it always yields one row holding the latest
            ' approval date for the installment; the OUTER APPLY takes the latest of the three
            ' confirmation dates and the emission approval date as the start of the count.
            sSQL.AppendLine(" CROSS APPLY (SELECT MAX(DataAprov_apv) As DtUltimaAprovacao
			                 FROM AprovEmissao ae2 
				                WHERE ae2.Empresa_apv = ae.Empresa_apv
						                AND ae2.NumProc_apv = ae.NumProc_apv
						                AND ae2.NumParc_apv = ae.NumParc_apv
						                AND ae2.Obra_apv = ae.Obra_apv) As TabAprovacoes 
                              OUTER APPLY (select max(dataIniEmissao.dataini) dataInicial 
			                                from (select DataConfDt_Proc dataini union all 
					                              select DataConfVl_Proc dataini union all
					                              select DataConfQdade_Proc dataini union all
					                              select DataAprovEmissao_proc dataini) dataIniEmissao) dataInicialEmissao")
            ' Filters on the approver field only, so a user's several approvals of the same
            ' installment each give a row.
            sSQL.AppendLine(" WHERE  ae.Quem_apv = '" & Replace(usuario, "'", "''") & "' ")

            Return ocpBe.LoadSqlRecordset(sSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta os processos de pagamento
    ''' </summary>
    ''' <param name="empresa">Parametro para empresa</param>
    ''' <param name="obra">Parametro para obra</param>
    ''' <param name="chavePlanejamento">Parametro para chave do planejamento</param>
    ''' <returns>Retorna os processos encontrados utilizando o filtro passado por parametro</returns>
    Public Function ConsultarProcessosPorPlanejamento(ByVal empresa As Int16, ByVal obra As String, ByVal chavePlanejamento As String) As Repositorio.Dados_Proc

        ' Collects the company and site's processes that have at least one ItemProcSI item whose
        ' concatenated key appears in chavePlanejamento, from both Dados_Proc and ContasPagas, and
        ' loads them into a Dados_Proc entity.
        Dim dpBE As New Repositorio.Dados_Proc

        Try

            ' The ContasPagas half aliases its columns to the Dados_Proc names so both halves fit
            ' the same entity, and UNION drops rows that are equal in both. The item key joins
            ' company, site, product, contract, item, component and input with no separator, so
            ' chavePlanejamento must be a comma-separated list of quoted strings built the same
            ' way. The DISTINCT inside each CROSS APPLY gives at most one row per process, however
            ' many items match. LEFT JOIN with Empresa_Pat IS NULL drops processes that have a
            ' Patrimonio row, document types 11 and 12 are excluded, and ISNULL returns 0 as the
            ' order number when no OrdemCompra row matches. The list fills both {0} and {3};
            ' company and escaped site fill {1}/{4} and {2}/{5}.
            dpBE.loadDefaultView(String.Format(" SELECT DISTINCT Empresa_proc,
		                                        Num_Proc,
		                                        Obra_Proc,
		                                        User_Proc,
		                                        CodForn_Proc,
		                                        Data_Proc,
		                                        NumCot_Proc,
		                                        TipoDoc_Proc,
		                                        IntExt_Proc,
		                                        ObrFiscal_Proc,
		                                        CodMed_Proc,
		                                        EmpPaga_Proc,
		                                        EmpFatura_Proc,
		                                        Contrato_Proc,
		                                        ISNULL(NumeroOC_Ocp,0) AS OrdemCompra_Proc,
		                                        CategProc_proc,
		                                        NumEnt_Proc
                                           FROM Dados_Proc AS dp
                                            CROSS APPLY (SELECT DISTINCT ips.Empresa_itsi, ips.Obra_itsi, ips.NumProc_itsi 
                                                         FROM ItemProcSI AS ips
                                                         WHERE ips.Empresa_itsi = dp.Empresa_proc
			                                             AND ips.Obra_itsi = dp.Obra_Proc
			                                             AND ips.NumProc_itsi = dp.Num_Proc
			                                             AND CAST(ips.Empresa_itsi AS VARCHAR(5)) + ips.Obra_itsi + CAST(ips.Prod_itsi AS VARCHAR(10)) + CAST(ips.Contrato_itsi AS VARCHAR(10)) + ips.Item_itsi + ips.Comp_itsi + ips.InsumoPL_itsi IN ({0})
                                            ) ips
                                          LEFT JOIN OrdemCompra
                                            ON Empresa_Ocp = Empresa_proc
                                            AND Obra_Ocp = Obra_Proc
                                            AND NumeroOC_Ocp = OrdemCompra_Proc
                                          LEFT JOIN Patrimonio
                                            ON Empresa_proc = Empresa_Pat
                                            AND Obra_Proc = Obra_Pat
                                            AND Num_Proc = NumProc_Pat
                                          WHERE dp.Empresa_proc = {1}
                                            AND dp.Obra_Proc = '{2}'
                                            AND NOT TipoDoc_Proc IN (11, 12)
                                            AND Empresa_Pat IS NULL
                                 UNION 
                                         SELECT DISTINCT Empresa_pag 	Empresa_proc,
												NumProc_Pag Num_Proc,
												ObraProc_Pag Obra_Proc,
												User_Pag User_Proc,
												CodForn_Pag CodForn_Proc,
												DataProc_Pag Data_Proc,
												NumCot_Pag NumCot_Proc,
												TipoProc_Pag TipoDoc_Proc,
												IntExt_Pag IntExt_Proc,
												ObrFiscal_Pag  ObrFiscal_Proc,
												CodMed_Pag CodMed_Proc,
												EmpPaga_Pag   EmpPaga_Proc,
												EmpFatura_Pag EmpFatura_Proc,
												Contrato_Pag Contrato_Proc,
												ISNULL(NumeroOC_Ocp,0) AS OrdemCompra_Proc,
												CategProc_Pag CategProc_proc,
												NumEnt_Pag NumEnt_Proc
                                           FROM ContasPagas c
                                            CROSS APPLY (SELECT DISTINCT ips.Empresa_itsi, ips.Obra_itsi, ips.NumProc_itsi 
                                                         FROM ItemProcSI AS ips
                                                          WHERE ips.Empresa_itsi = c.Empresa_pag
			                                             AND ips.Obra_itsi = c.ObraProc_Pag
			                                             AND ips.NumProc_itsi = c.NumProc_Pag
			                                             AND CAST(ips.Empresa_itsi AS VARCHAR(5)) + ips.Obra_itsi + CAST(ips.Prod_itsi AS VARCHAR(10)) + CAST(ips.Contrato_itsi AS VARCHAR(10)) + ips.Item_itsi + ips.Comp_itsi + ips.InsumoPL_itsi IN ({3})
                                            ) ips
                                           LEFT JOIN OrdemCompra
                                             ON Empresa_Ocp = Empresa_pag
                                            AND Obra_Ocp = ObraProc_Pag
                                            AND NumeroOC_Ocp = OrdemCompra_Pag
                                           LEFT JOIN Patrimonio
                                             ON Empresa_pag = Empresa_Pat
                                            AND ObraProc_Pag = Obra_Pat
                                            AND NumProc_Pag = NumProc_Pat
                                            WHERE c.Empresa_pag = {4}
                                            AND c.ObraProc_Pag = '{5}'
                                            AND NOT c.TipoProc_Pag IN (11, 12)
                                            AND Empresa_Pat IS NULL ", chavePlanejamento, empresa, Replace(obra, "'", "''"), chavePlanejamento, empresa, Replace(obra, "'", "''")))

            ' The entity is returned with the loaded rows in its default view.
            Return dpBE

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta os processos que estão vinculados a um determinado processo
    ''' </summary>
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="obra">Código da obra</param>
    ''' <param name="processosPai">processos pai a serem buscados os vinculos</param>
    Public Function ConsultarProcessosVinculadosPorProcessosPai(ByVal empresa As Int16, ByVal obra As String, ByVal processosPai As String) As Repositorio.Dados_Proc

        ' Loads the company and site's processes that ProcVinc records as linked to any parent in
        ' processosPai, from both Dados_Proc and ContasPagas, into a Dados_Proc entity.
        Dim dpBE As New Repositorio.Dados_Proc

        Try

            ' processosPai goes into IN (...) as written, so it must be a comma-separated list of
            ' process numbers such as 10,12; an empty string produces IN () and the query fails.
            ' Matching is on NumProcVinc_PrVinc, so each row is the linked process, not the
            ' parent. Unlike ConsultarProcessosPorPlanejamento, OrdemCompra_Proc comes straight
            ' from the row with no ISNULL default. UNION removes duplicates between the open and
            ' paid halves.
            dpBE.loadDefaultView(String.Format(" SELECT Empresa_proc,
		                                        Num_Proc,
		                                        Obra_Proc,
		                                        User_Proc,
		                                        CodForn_Proc,
		                                        Data_Proc,
		                                        NumCot_Proc,
		                                        TipoDoc_Proc,
		                                        IntExt_Proc,
		                                        ObrFiscal_Proc,
		                                        CodMed_Proc,
		                                        EmpPaga_Proc,
		                                        EmpFatura_Proc,
		                                        Contrato_Proc,
		                                        OrdemCompra_Proc,
		                                        CategProc_proc,
		                                        NumEnt_Proc
                                           FROM Dados_Proc AS dp
                                           CROSS APPLY(SELECT DISTINCT pv.Empresa_PrVinc
                                                         FROM ProcVinc AS pv
                                                        WHERE dp.Empresa_proc = pv.Empresa_PrVinc
                                                          AND dp.Obra_Proc = pv.Obra_PrVinc
                                                          AND dp.Num_Proc =  pv.NumProcVinc_PrVinc
                                                          AND pv.NumProc_PrVinc IN ({0})) AS ProcVinc
                                          WHERE dp.Empresa_proc = {1}
                                            AND dp.Obra_Proc = '{2}'
                                 UNION 
                                         SELECT Empresa_pag 	Empresa_proc,
												NumProc_Pag Num_Proc,
												ObraProc_Pag Obra_Proc,
												User_Pag User_Proc,
												CodForn_Pag CodForn_Proc,
												DataProc_Pag Data_Proc,
												NumCot_Pag NumCot_Proc,
												TipoProc_Pag TipoDoc_Proc,
												IntExt_Pag IntExt_Proc,
												ObrFiscal_Pag  ObrFiscal_Proc,
												CodMed_Pag CodMed_Proc,
												EmpPaga_Pag   EmpPaga_Proc,
												EmpFatura_Pag EmpFatura_Proc,
												Contrato_Pag Contrato_Proc,
												OrdemCompra_Pag OrdemCompra_Proc,
												CategProc_Pag CategProc_proc,
												NumEnt_Pag NumEnt_Proc
                                           FROM ContasPagas c
                                            CROSS APPLY(SELECT DISTINCT pv.Empresa_PrVinc
                                                          FROM ProcVinc AS pv
                                                         WHERE c.Empresa_pag = pv.Empresa_PrVinc
                                                           AND c.ObraProc_Pag = pv.Obra_PrVinc
                                                           AND c.NumProc_Pag =  pv.NumProcVinc_PrVinc
                                                           AND pv.NumProc_PrVinc IN ({3})) AS ProcVinc
                                          WHERE c.Empresa_pag = {4}
                                            AND c.ObraProc_Pag = '{5}' ", processosPai, empresa, Replace(obra, "'", "''"), processosPai, empresa, Replace(obra, "'", "''")))

            Return dpBE

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta os descontos vinculados a um determinado processo
    ''' </summary>
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="obra">Código da obra</param>
    ''' <param name="processosPai">processos pai a serem buscados os descontos</param>
    Public Function ConsultarDescontosPorProcessosPai(ByVal empresa As Int16, ByVal obra As String, ByVal processosPai As String) As Repositorio.AcrescDesc_Proc

        ' Loads the AcrescDesc_Proc rows of the listed parent processes that have NumProcFilho_Acd
        ' set, so only additions and discounts tied to a child process are returned; processosPai
        ' is a comma-separated list of process numbers, and an empty one makes the SQL fail.
        Dim acrescDescBE As New Repositorio.AcrescDesc_Proc

        Try

            acrescDescBE.loadDefaultView(String.Format(" SELECT * 
                                           FROM AcrescDesc_Proc
                                          WHERE Empresa_acd = {0}
                                            AND Obra_acd = '{1}'
                                            AND NumProc_acd IN({2})
                                            AND NumProcFilho_Acd IS NOT NULL ", empresa, Replace(obra, "'", "''"), processosPai))

            Return acrescDescBE

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta os processos vinculados a um determinado processo
    ''' </summary>
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="obra">Código da obra</param>
    ''' <param name="processosPai">processos pai a serem buscados os vinculos</param>
    Public Function ConsultarProcVincPorProcessosPai(ByVal empresa As Int16, ByVal obra As String, ByVal processosPai As String) As Repositorio.ProcVinc

        ' Loads every ProcVinc row whose parent process is in the list for the given company and
        ' site; processosPai has the same comma-separated number format as in
        ' ConsultarProcessosVinculadosPorProcessosPai.
        Dim procVincBE As New Repositorio.ProcVinc

        Try

            procVincBE.loadDefaultView(String.Format(" SELECT * 
                                           FROM ProcVinc
                                          WHERE Empresa_PrVinc = {0}
                                            AND Obra_PrVinc =  '{1}'
                                            AND NumProc_PrVinc IN ({2}) ", empresa, Replace(obra, "'", "''"), processosPai))

            Return procVincBE

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta as notas fiscais dos processos de pagamento
    ''' </summary>
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="obra">Código da obra</param>
    ''' <param name="processos">processos pai a serem buscadas as notas fiscais</param>
    Public Function ConsultaraNotasFiscaisProcessosPagamentos(ByVal empresa As Int16, ByVal obra As String, ByVal processos As String) As Repositorio.Notfisc_Proc

        ' Loads all Notfisc_Proc rows of the listed processes for the company and site; processos
        ' must hold at least one process number, separated by commas.
        Dim notFiscBE As New Repositorio.Notfisc_Proc

        Try

            notFiscBE.loadDefaultView(String.Format("SELECT * 
                                            FROM Notfisc_Proc AS np
                                           WHERE np.Empresa_proc = {0}
                                             AND np.Obra_Proc = '{1}'
                                             AND np.Num_Proc IN({2})", empresa, Replace(obra, "'", "''"), processos))

            Return notFiscBE

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta os relatórios de administração de obra vinculados aos processos de pagamento
    ''' </summary>
    ''' <param name="empresa">Código da empresa</param>
    ''' <param name="obra">Código da obra</param>
    ''' <param name="processos">processos a serem buscados os relatórios vinculados</param>
    Public Function ConsultarRelatorioAdmObraVinculadoProcessosPagamento(ByVal empresa As Int16, ByVal obra As String, ByVal processos As String) As Repositorio.RelAdmObraProcVinc

        ' Loads the RelAdmObraProcVinc rows that link site administration reports to the listed
        ' processes of the company and site; processos uses the same comma-separated number list,
        ' and only the site value has its quotes doubled.
        Dim relAdmObraBE As New Repositorio.RelAdmObraProcVinc

        Try

            relAdmObraBE.loadDefaultView(String.Format("SELECT * 
                                            FROM RelAdmObraProcVinc AS relprocv
                                           WHERE relprocv.Empresa_RelProcVinc = {0}
                                             AND relprocv.ObraProc_RelProcVinc = '{1}'
                                             AND relprocv.NumProc_RelProcVinc IN({2})", empresa, Replace(obra, "'", "''"), processos))

            Return relAdmObraBE

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
