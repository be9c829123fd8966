' Produces per-item financial rows for a company's contracts, and writes maintenance comments on a
' contract's attachment record when the contract's input links change.
' DadosItensAprovadosPagosPorEmpresa builds one SQL statement, runs it through the Contratos
' repository and maps each row to a DTOItensContrato. GerarComentInclusaoExclusaoVinculos is the
' entry point for comments. It stops unless ContratoJaTeveAlgumaAprovacao is true, then uses
' TipoVinculoContrato to choose which of the two Anexo helpers run. Each helper collects added and
' removed links and, only when either list is non-empty, calls a Gerar method. That method frees
' comment space, inserts the text through GerAnexo and refreshes the attachment links.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.TeldeLin
Imports Talledex.UAU.DAL.DataAcessLayer
Imports Talledex.UAU.Obras.CalculoFormulaProcedimento
Imports Newtonsoft.Json

Partial Public Class GerContratosCOM

    ''' <summary>
    ''' Returns one DTO per contract item of the given company, optionally narrowed by obra,
    ''' contract codes and situation codes, with approved, paid and remaining values per item,
    ''' ordered by company, obra and contract.
    ''' </summary>
    Private Function DadosItensAprovadosPagosPorEmpresa(
                                                        empresa As Short,
                                                        Optional obra As String = "",
                                                        Optional contratos As List(Of Integer) = Nothing,
                                                        Optional situacoes As List(Of Byte) = Nothing) As List(Of DTOItensContrato)
        Dim sql As New StringBuilder
        Dim repositorio As New Contratos

        Try
            ' The base query reads each contract with its contracted person and uses OUTER APPLY
            ' to expand it into its items. Inside the apply, valorPagoItem is the sum of
            ' ItemProcSI prices reached through payment processes, plus any advances in AdContSi.
            ' The inner GROUP BY exists so that SUM collapses those joined process rows back to
            ' one row per item. valorAprovadoItem adds, per approved measurement (status_med = 1),
            ' total minus discount plus adjustment, less the advance amortised in that
            ' measurement. The adjustment plan joins last through Reaj_itens.
            sql.AppendLine(
                "select itensAprovadosPagos.*, 
                                    contratoPrincipal.Empresa_cont, contratoPrincipal.Obra_cont, contratoPrincipal.Cod_cont, contratoPrincipal.Situacao_cont, 
                                    contratoPrincipal.CasaDecQtde_Cont, contratoPrincipal.CasaDecPreco_Cont, contratoPrincipal.Objeto_cont, contratoPrincipal.DtCriacao_cont, Freq_rc, Retro_rc, p.cod_pes, p.nome_pes
                        from contratos as contratoPrincipal
                        INNER JOIN Pessoas p 
	                        ON p.cod_pes = contratoPrincipal.CodPes_cont
                        outer apply (
                                    SELECT
                                        Item_itens,
                                        Serv_itens,
                                        Descr_itens,
                                        Unid_itens,
                                        Reaj_itens,
                                        ROUND(Qtde_itens, 2) Qtde_itens,
                                        ROUND(Preco_itens, 2) Preco_itens,
                                        ROUND(COALESCE(Qtde_itens * Preco_itens, 0), 2) subTotal,
	                                    ROUND(SomenteAprovadas.valorAprovadoItem, 2) valorAprovadoItem,
                                        ROUND(COALESCE(SUM(ips.Preco_itsi), 0) + COALESCE(valorAdiantamento, 0), 2) valorPagoItem,
	                                    ROUND(COALESCE(saldoItem.TOTAL, 0), 2) saldoItem,
							            CAST(Empresas.Codigo_emp AS VARCHAR) + ' - ' + Empresas.Desc_emp empresaDesc,
							            Obras.cod_obr + ' - ' + Obras.descr_obr obraDesc
                                    FROM ItensContrato AS ic
                                    INNER JOIN ItensContSi ics
                                        ON ics.empresa_itsi = ic.Empresa_itens
                                        AND ics.contrato_itsi = ic.Contrato_itens
                                        AND ics.item_itsi = ic.Item_itens
                                    LEFT JOIN (SELECT
				                                    dp.Empresa_proc,
				                                    dp.Obra_Proc,
				                                    dp.Num_Proc,
				                                    dp.Contrato_Proc
			                                    FROM Dados_Proc AS dp
			                                    UNION
			                                    SELECT
				                                    cp.Empresa_pag,
				                                    cp.ObraProc_Pag,
				                                    cp.NumProc_Pag,
				                                    cp.Contrato_Pag
			                                    FROM ContasPagas AS cp
			                                    GROUP BY cp.Empresa_pag,
					                                        cp.ObraProc_Pag,
					                                        cp.NumProc_Pag,
					                                        cp.Contrato_Pag) Dados_proc
                                        ON empresa_proc = empresa_itens
                                        AND contrato_proc = contrato_itens
                                    LEFT JOIN Itens_Proc ip
                                        ON ip.Empresa_item = ic.Empresa_itens
                                        AND ip.CodInsProc_Item = ic.Serv_itens
                                        AND ip.ItemContProc_Item = ic.Item_itens
                                        AND ip.NumProc_Item = Num_proc
                                        AND ObraProc_item = Obra_proc
                                    LEFT JOIN ItemProcSI ips
                                        ON ips.empresa_itsi = ip.Empresa_item
                                        AND ips.NumProc_itsi = ip.NumProc_Item
                                        AND ips.obra_itsi = ip.ObraProc_Item
                                        AND ips.InsumoProc_itsi = ip.CodInsProc_Item
                                        AND ics.empresa_itsi = ips.empresa_itsi
                                        AND ics.contratopl_itsi = ips.contrato_itsi
                                        AND ics.ins_itsi = ips.InsumoPL_itsi
                                        AND ics.obra_itsi = ips.obra_itsi
                                        AND ics.serv_itsi = ips.Comp_itsi
                                        AND ics.itempl_itsi = ips.item_itsi
                                        AND ics.produto_itsi = ips.Prod_itsi
                                    INNER JOIN Empresas ON Empresas.Codigo_emp = ic.Empresa_itens
						            INNER JOIN Obras ON Obras.Empresa_obr = ic.Empresa_itens AND Obras.cod_obr = ics.Obra_ItSi
                                    OUTER APPLY (SELECT
				                                    SUM(AdContSi.Preco_AdSi) AS valorAdiantamento
			                                        FROM AdContSi
			                                        WHERE AdContSi.Empresa_AdSi = ic.Empresa_itens
			                                        AND AdContSi.NumContrato_AdSi = ic.Contrato_itens
			                                        AND AdContSi.ItemCont_AdSi = ic.Item_itens) AS AdiantSI
                                    OUTER APPLY (SELECT SUM(porMedicao.valorMedicao) valorAprovadoItem FROM (SELECT 
				                                    COALESCE(SUM(im.total_item - im.Desc_Item + im.Reaj_item) - COALESCE(acsmed.TOTAL,0) ,0) valorMedicao
			                                    FROM ItensMedicao im					 
			                                    INNER JOIN Medicoes m
				                                    ON m.Empresa_med = im.Empresa_Item
				                                    AND m.Contrato_med = im.Contrato_Item
				                                    AND m.Cod_med = im.CodMed_Item
				                                OUTER APPLY(
                                                            SELECT SUM(acsm.Valor_AdSiMed) TOTAL FROM AdContSiMed acsm
	                                                            WHERE acsm.Empresa_AdSiMed = im.Empresa_Item
	                                                            AND acsm.Contrato_AdSiMed = im.Contrato_Item
	                                                            AND acsm.CodMed_AdSiMed = im.CodMed_Item
	                                                            AND acsm.ItemContrato_AdSiMed = im.ItensCont_Item
                                                            ) acsmed
			                                    WHERE m.status_med = 1
				                                    AND im.Empresa_Item = ic.Empresa_itens
				                                    AND im.Contrato_Item = ic.Contrato_itens
				                                    AND im.ItensCont_Item = ic.Item_itens
                                                GROUP BY im.CodMed_Item, acsmed.TOTAL) porMedicao) SomenteAprovadas
                                    OUTER APPLY (SELECT
				                                    CAST(ABS(CAST(Qtde_itens AS numeric(18, 4)) - COALESCE(SUM(CASE
					                                    WHEN AcompExecContrato.Status_aec = 2 THEN CAST(Qtde_aec AS numeric(18, 4))
					                                    ELSE 0
				                                    END), 0)) * CAST(Preco_itens AS numeric(18, 4)) + SaldoMedicao_itens AS numeric(18, 2)) AS TOTAL
			                                    FROM AcompExecContrato
			                                    RIGHT JOIN ItensContrato
				                                    ON AcompExecContrato.Item_aec = ItensContrato.Item_Itens
				                                    AND AcompExecContrato.Contrato_aec = ItensContrato.Contrato_itens
				                                    AND AcompExecContrato.Empresa_aec = ItensContrato.Empresa_itens
			                                    WHERE ItensContrato.Empresa_itens = ic.Empresa_itens
			                                    AND ItensContrato.Contrato_itens = ic.Contrato_itens
			                                    AND ItensContrato.Item_itens = ic.Item_itens
			                                    GROUP BY ItensContrato.Qtde_itens,
					                                     ItensContrato.Preco_itens,
					                                     ItensContrato.SaldoMedicao_itens) saldoItem

                                    WHERE ic.Empresa_itens = contratoPrincipal.Empresa_cont
                                    AND ic.Contrato_itens = contratoPrincipal.Cod_cont
                                    GROUP BY Empresa_itens,
                                                Contrato_itens,
                                                Item_itens,
                                                Serv_itens,
                                                Descr_itens,
                                                Unid_itens,
                                                Reaj_itens,
                                                Qtde_itens,
                                                Preco_itens,
                                                valorAdiantamento,
		                                        SomenteAprovadas.valorAprovadoItem,
			                                    saldoItem.TOTAL,
									            Codigo_emp,
									            Desc_emp,
									            cod_obr,
									            descr_obr) itensAprovadosPagos 
                            left join ReajusteContrato on Empresa_rc = contratoPrincipal.Empresa_cont
													  and Contrato_rc = contratoPrincipal.Cod_cont
													  and Cod_rc = Reaj_itens")

            ' A Nothing or empty list adds no join, so every contract of the company is kept.
            ' Otherwise the codes are joined with commas, e.g. {12, 15} becomes '12,15'. Only
            ' contracts whose Cod_cont matches an Item returned by Fn_SplitForTable remain.
            If Not (IsNothing(contratos) OrElse contratos.Count <= 0) Then
                sql.AppendLine(
                    $" inner join dbo.Fn_SplitForTable('{String.Join(",", contratos)}', ',') as fsft
								on fsft.Item = contratoPrincipal.Cod_cont ")
            End If
            ' Same pattern as the contract filter, applied to Situacao_cont. It uses its own alias
            ' fsft2, so both joins can appear together.
            If Not (IsNothing(situacoes) OrElse situacoes.Count <= 0) Then
                sql.AppendLine(
                    $" inner join dbo.Fn_SplitForTable('{String.Join(",", situacoes)}', ',') as fsft2
								on fsft2.Item = contratoPrincipal.Situacao_cont ")
            End If

            ' empresa is a Short, so it is interpolated as a bare number without quotes.
            sql.AppendLine($" WHERE contratoPrincipal.Empresa_cont = {empresa} ")

            ' An empty or Nothing obra leaves every obra in. Otherwise single quotes are doubled
            ' so the value stays inside its SQL string literal, e.g. O'B becomes 'O''B'.
            If (Not String.IsNullOrEmpty(obra)) Then
                sql.AppendLine($" AND contratoPrincipal.Obra_cont = '{obra.Replace("'", "''")}' ")
            End If

            ' A contract with no items still yields one row from OUTER APPLY, with all item
            ' columns NULL. This condition drops such rows, so every returned DTO describes a real
            ' item.
            sql.AppendLine("AND Item_itens IS NOT NULL
                            ORDER BY contratoPrincipal.Empresa_cont, contratoPrincipal.Obra_cont, contratoPrincipal.Cod_cont")

            ' loadDefaultView runs the statement, and the result is then read from the first table
            ' of the repository's DataSet.
            repositorio.loadDefaultView(sql.ToString)
            ' The mapping follows the rules of the SQL. Columns that can come back NULL, because
            ' of LEFT JOINs or a nullable contract field, are replaced: Objeto and Freq with an
            ' empty string, Retro, Plano and Aprovadas with 0. valorPagoItem and saldoItem are
            ' wrapped in COALESCE in the query and are read directly.
            Return repositorio.GetDataSet.Tables(0).AsEnumerable.Select(Function(item)
                                                                            Return New DTOItensContrato() With
                                                                        {
                                                                            .Empresa = item("Empresa_cont"),
                                                                            .Obra = item("Obra_cont"),
                                                                            .Contrato = item("Cod_cont"),
                                                                            .Objeto = If(item("Objeto_cont") Is DBNull.Value, "", item("Objeto_cont")),
                                                                            .DataCriacao = item("DtCriacao_cont"),
                                                                            .CodContratado = item("Cod_pes"),
                                                                            .Contratado = item("Nome_pes"),
                                                                            .Situacao = item("Situacao_cont"),
                                                                            .Freq = If(item("Freq_rc") Is DBNull.Value, "", item("Freq_rc")),
                                                                            .Retro = If(item("Retro_rc") Is DBNull.Value, 0, item("Retro_rc")),
                                                                            .CasaDecQtde = item("CasaDecQtde_Cont"),
                                                                            .CasaDecPreco = item("CasaDecPreco_Cont"),
                                                                            .Item = item("item_Itens"),
                                                                            .Codigo = item("Serv_Itens"),
                                                                            .Descricao = item("Descr_Itens"),
                                                                            .Unid = item("Unid_Itens"),
                                                                            .Plano = If(item("Reaj_Itens") Is DBNull.Value, 0, item("Reaj_Itens")),
                                                                            .Qtde = item("Qtde_Itens"),
                                                                            .Preco_Unit = item("Preco_Itens"),
                                                                            .SubTotal = item("SubTotal"),
                                                                            .Aprovadas = If(item("valorAprovadoItem") Is DBNull.Value, 0, item("valorAprovadoItem")),
                                                                            .Pagas = item("valorPagoItem"),
                                                                            .SaldoItem = item("saldoItem")
                                                                            }
                                                                        End Function).ToList()

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Entry point for the link-change comment. It returns the result without touching Sucesso when
    ''' the contract never had an approval. Otherwise Sucesso is true when at least one of the
    ''' helpers it ran wrote a comment.
    ''' </summary>
    Public Function GerarComentInclusaoExclusaoVinculos(empresa As Short, contrato As Integer, usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim vinculosItensAlterados As Boolean
        Dim vinculosContRemovidos As Boolean
        Try
            If Not (ContratoJaTeveAlgumaAprovacao(empresa, contrato)) Then
                Return resultado
            End If

            ' The code decides which helpers run, and in what order. 1 runs items only, 2 runs
            ' contract links only, 3 runs items then contract, and 4 runs contract then items. Any
            ' other value runs nothing, and both flags keep their Boolean default of False.
            Dim tipoMudanca As Byte = TipoVinculoContrato()
            Select Case tipoMudanca
                Case 1
                    vinculosItensAlterados = AnexoVinculosItensAlterados(empresa, contrato, usuario).Sucesso
                Case 2
                    ' Passes the literal 2 here, which AnexoVinculosContAlterados handles in the
                    ' same branch as 1. Cases 3 and 4 forward tipoMudanca, which selects a
                    ' different branch there.
                    vinculosContRemovidos = AnexoVinculosContAlterados(empresa, contrato, usuario, 2).Sucesso
                Case 3
                    vinculosItensAlterados = AnexoVinculosItensAlterados(empresa, contrato, usuario).Sucesso
                    vinculosContRemovidos = AnexoVinculosContAlterados(empresa, contrato, usuario, tipoMudanca).Sucesso
                Case 4
                    vinculosContRemovidos = AnexoVinculosContAlterados(empresa, contrato, usuario, tipoMudanca).Sucesso
                    vinculosItensAlterados = AnexoVinculosItensAlterados(empresa, contrato, usuario).Sucesso
            End Select

            ' Works as an OR of the two flags. For example, in case 3 with no item changes (False)
            ' and an added contract link (True), the result is True. In case 1 the contract flag
            ' stays False, so the item flag alone decides.
            resultado.Sucesso = If(vinculosContRemovidos = True, True, vinculosItensAlterados)

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Both lookups must return non-null lists, since Count is read on each. One comment covering
    ''' both additions and removals is written only when at least one list has entries. Sucesso is
    ''' set only then.
    ''' </summary>
    Private Function AnexoVinculosItensAlterados(empresa As Short, contrato As Integer, usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim vinculosItensRemovidos As List(Of ItensContSiInfo)
        Dim vinculosItensAdicionados As List(Of ItensContSiInfo)
        Try
            vinculosItensRemovidos = VinculosPorItemRemovidos(empresa, contrato)
            vinculosItensAdicionados = VinculosPorItemAdicionados(empresa, contrato)
            If vinculosItensRemovidos.Count > 0 OrElse vinculosItensAdicionados.Count > 0 Then
                GerarComentarioAlteracaoVinculosPorItem(empresa, contrato, vinculosItensAdicionados, vinculosItensRemovidos, usuario)
                resultado.Sucesso = True
            End If
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' tipoMudanca selects the lookups. 1 or 2 fetch both removed and added links with False. 3
    ''' fetches only added links with True, and 4 fetches only removed links with True. The lookups
    ''' receive neither empresa nor contrato. Lists not fetched stay empty, so an unknown value
    ''' writes nothing.
    ''' </summary>
    Private Function AnexoVinculosContAlterados(empresa As Short, contrato As Integer, usuario As String, tipoMudanca As Byte) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Dim vinculosContRemovidos As New List(Of String)
        Dim vinculosContAdicionados As New List(Of String)
        Try
            Select Case tipoMudanca
                Case 1, 2
                    vinculosContRemovidos = VinculosPorContratoRemovidos(False)
                    vinculosContAdicionados = VinculosPorContratoAdicionados(False)
                Case 3
                    vinculosContAdicionados = VinculosPorContratoAdicionados(True)
                Case 4
                    vinculosContRemovidos = VinculosPorContratoRemovidos(True)
            End Select

            ' The comment is written and Sucesso set only if at least one list has entries.
            If vinculosContRemovidos.Count > 0 OrElse vinculosContAdicionados.Count > 0 Then
                GerarComentarioAlteracaoVinculosPorContrato(empresa, contrato, vinculosContAdicionados, vinculosContRemovidos, usuario)
                resultado.Sucesso = True
            End If
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes one maintenance comment on the attachment named CONTRATO plus the code, listing added
    ''' and then removed inputs. For example, adding A and B gives the line "    Insumo(s): A, B".
    ''' </summary>
    Private Sub GerarComentarioAlteracaoVinculosPorContrato(empresa As Short, contrato As Integer, vinculosContAdicionados As List(Of String), vinculosContRemovidos As List(Of String), usuario As String)

        Try
            Dim textoComentario As New StringBuilder
            Dim nomeAnexo As String
            Dim gerAnexo As New GerAnexo
            Dim textoManutencao As String
            Const SPACING As String = "    "
            Try
                nomeAnexo = $"CONTRATO {contrato}"
                textoManutencao = "           *** Manutenção do contrato - Alterações de vínculos ***"
                ' LiberarEspacoComentario runs before the new comment is inserted, receiving the
                ' attachment name and the heading text as it is, with its leading spaces.
                LiberarEspacoComentario(empresa, nomeAnexo, textoManutencao)

                textoComentario.AppendLine(textoManutencao)

                ' Each section is written only when its list has entries. The heading line is
                ' always present, even if one section is absent.
                If vinculosContAdicionados.Count > 0 Then
                    textoComentario.AppendLine($" ")
                    textoComentario.AppendLine($"Vínculos adicionados ao contrato:")
                    textoComentario.AppendLine($" ")
                    textoComentario.AppendLine($"{SPACING}Insumo(s): {String.Join(", ", vinculosContAdicionados)}")
                End If

                If vinculosContRemovidos.Count > 0 Then
                    textoComentario.AppendLine($" ")
                    textoComentario.AppendLine($"Vínculos removidos do contrato:")
                    textoComentario.AppendLine($" ")
                    textoComentario.AppendLine($"{SPACING}Insumo(s): {String.Join(", ", vinculosContRemovidos)}")
                End If

                ' The comment is inserted first, then AtualizarVinculos refreshes the links of the
                ' contract attachment with the same name and company.
                gerAnexo.InserirComentario(GerAnexo.TipoComentario.Manutencao, nomeAnexo, textoComentario.ToString(), Now, usuario, empresa, Nothing, GerAnexo.TipoSelecaoComentario.Manual, Nothing)
                gerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Contrato, nomeAnexo, empresa, True)

            Catch ex As Exception
                Throw

            End Try

        Catch ex As Exception
            Throw
        End Try

    End Sub
    ''' <summary>
    ''' Same flow as the per-contract comment, but the inputs are grouped by contract item. The
    ''' heading passed to LiberarEspacoComentario is trimmed here, while the comment body keeps its
    ''' leading spaces.
    ''' </summary>
    Private Sub GerarComentarioAlteracaoVinculosPorItem(empresa As Short,
                                                        contrato As Integer,
                                                        vinculosItensAdicionados As List(Of ItensContSiInfo),
                                                        vinculosItensRemovidos As List(Of ItensContSiInfo),
                                                        usuario As String)
        Dim textoComentario As New StringBuilder
        Dim nomeAnexo As String
        Dim gerAnexo As New GerAnexo
        Dim textoManutencao As String
        Dim vinculosAgrupados As List(Of IGrouping(Of Short, ItensContSiInfo))
        Dim grupo As List(Of ItensContSiInfo)
        Const SPACING As String = "    "
        Try
            nomeAnexo = $"CONTRATO {contrato}"
            textoManutencao = "           *** Manutenção do contrato - Alterações de vínculos ***"
            LiberarEspacoComentario(empresa, nomeAnexo, Trim(textoManutencao))

            textoComentario.AppendLine(textoManutencao)

            If vinculosItensAdicionados.Count > 0 Then
                textoComentario.AppendLine($" ")
                textoComentario.AppendLine($"Vínculos adicionados ao item:")
                ' GroupBy keeps the order in which each Item_ItSi first appears. For example,
                ' added links (3, X), (3, Y), (5, Z) produce "Item: 3" with "Insumo(s): X, Y",
                ' then "Item: 5" with "Insumo(s): Z".
                vinculosAgrupados = vinculosItensAdicionados.GroupBy(Function(x) x.Item_ItSi).ToList()
                For Each item As IGrouping(Of Short, ItensContSiInfo) In vinculosAgrupados
                    grupo = item.ToList()
                    textoComentario.AppendLine($" ")
                    ' Every group holds at least one element, so reading grupo(0) for the item
                    ' number cannot go out of range.
                    textoComentario.AppendLine($"{SPACING}Item: {grupo(0).Item_ItSi}")
                    textoComentario.AppendLine($"{SPACING}Insumo(s): {String.Join(", ", grupo.Select(Function(x) x.Ins_ItSi).ToList())}")
                Next
            End If

            If vinculosItensRemovidos.Count > 0 Then
                textoComentario.AppendLine($" ")
                textoComentario.AppendLine($"Vínculos removidos do item:")

                ' Same grouping as the added section. Items that appear in both lists are listed
                ' once under each section.
                vinculosAgrupados = vinculosItensRemovidos.GroupBy(Function(x) x.Item_ItSi).ToList()
                For Each item As IGrouping(Of Short, ItensContSiInfo) In vinculosAgrupados
                    grupo = item.ToList()
                    textoComentario.AppendLine($" ")
                    textoComentario.AppendLine($"{SPACING}Item: {grupo(0).Item_ItSi}")
                    textoComentario.AppendLine($"{SPACING}Insumo(s): {String.Join(", ", grupo.Select(Function(x) x.Ins_ItSi).ToList())}")
                Next
            End If

            ' As in the per-contract variant, the comment is stored before the contract attachment
            ' links are refreshed. Any exception from either call is rethrown unchanged.
            gerAnexo.InserirComentario(GerAnexo.TipoComentario.Manutencao, nomeAnexo, textoComentario.ToString(), Now, usuario, empresa, Nothing, GerAnexo.TipoSelecaoComentario.Manual, Nothing)
            gerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Contrato, nomeAnexo, empresa, True)
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
