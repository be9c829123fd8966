' Reads, filters and checks planning approval data for a construction job.
' ConsultarInsumosPlanejamentoPlanTotal builds one SQL statement. It joins planned service and
' item totals (PlanTotal, PlanServ, CompIns) with the input query returned by GerPlanejamento,
' then runs it through the repository. GerarAnexoExclusaoInsumo posts a comment on each pending
' request tied to a deleted input. BuscarSolicitacaoPendenteAprovacaoUsuario keeps the requests
' the user may approve, checking the job filter, the permission and the approval structure in that
' order. AtualizarAprovacaoPlanejamento records an approval and reports success once the number of
' recorded approvals equals the number required.
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports Talledex.UAU.XS


Partial Public Class GerAprovacaoPlanejamento


    ''' <summary>
    ''' Configuration key passed to BuscarNumeroAprovacaoCadEmpresaObra. It is used only when the
    ''' value-range lookup in AtualizarAprovacaoPlanejamento returns zero.
    ''' </summary>
    Private Const ConfigAprovEmpPlanejamento As String = "WstrAprovacaoPlanejamento"

    ''' <summary>
    ''' Returns a recordset that unions service and item rows from PlanTotal with the input rows of
    ''' the given months. If the job does not exist or MesIncidenciaPLCompleto is Nothing, it
    ''' returns the empty, unopened recordset created below.
    ''' </summary>
    Public Function ConsultarInsumosPlanejamentoPlanTotal(
        ByVal CodigoEmpresa As Short,
        ByVal CodigoObra As String,
        ByVal CodigoContrato As Integer,
        ByVal CodigoProduto As Integer,
        ByVal MesIncidenciaPLCompleto As String) As UAUADODB.Recordset
        Try

            Dim planejamento As New GerPlanejamento
            Dim gerObra As New GerObras


            Dim CodigoTipoIns As String
            Dim SqlTipoIns As String
            Dim ConditionalString As String
            Dim query As New StringBuilder

            ' Returned as it stands when either guard below fails. Otherwise it first holds the
            ' result of ConsultarSiPendComDescricaoItem, and then the final query's result.
            Dim recsPlanTotal As UAUADODB.Recordset = New UAUADODB.Recordset

            Dim SolicitacaoAprovacaoPlanejamento As New Repositorio.SolicitacaoAprovacaoPlanejamento

            If Not IsNothing(gerObra.ConsultarObraChave(CodigoEmpresa, CodigoObra)) Then

                ' Ins_si is aliased to Ins_plt so that the input branch has the same column
                ' position as the empty Ins_plt of the PlanTotal branch in the UNION.
                CodigoTipoIns = "IN"
                SqlTipoIns = "Ins_si as Ins_plt, Descr_ins as Descr_ins"

                ' Select list handed to ConsultarSiPendComDescricaoItem. Its 24 columns must stay
                ' in the same order and count as the 24 columns of the PlanTotal branch further
                ' down, because UNION pairs columns by position. Adding or moving a column on one
                ' side only breaks the statement.
                ConditionalString = " plantotal.Empresa_plt, PlanTotal.Obra_plt,CAST(PlanTotal.Prod_plt AS VARCHAR) + ' - ' + " &
                                    "  COALESCE(PlanProd.Descricao_ppl, 'INDIRETO') AS Produto," &
                                    " CAST(PlanTotal.Contrato_plt AS VARCHAR) + ' - ' + " &
                                    "             COALESCE(Pessoas.Nome_pes, 'INDIRETO') AS Contrato," &
                                    " plantotal.Item_plt, PlanTotal.Serv_plt, "

                ' Quantity, price and total depend on G1G2_ins. For two rows with quantity 2 and 3
                ' at price 10: type 1 gives Qdade 5, Preco 10 (MAX) and Total 5; type 2 gives
                ' Qdade 1, Preco 20 and Total 50; any other type gives Qdade 1, Preco 10 and Total
                ' 50. CustoPlanejado multiplies Qtde_plt by the summed quantity times price.
                ConditionalString += " " & SqlTipoIns & ", Prod_plt,	Contrato_plt, PLMes_si, Unid_ins," &
                                        " (CASE WHEN Insumos.G1G2_ins = 1 THEN SUM(Qdade_si) ELSE 1 END) AS Qdade_si, " &
                                        "(CASE WHEN Insumos.G1G2_ins = 2 THEN SUM(Preco_si) ELSE MAX(Preco_si) END) AS Preco_si, " &
                                        "CASE WHEN G1G2_ins = 1 THEN SUM(Qdade_si) ELSE SUM((Qdade_si * Preco_si)) END AS Total," &
                                        " IntExt_ins, G1G2_ins, Estoque_ins, CatIns_ins, VincReceita_ins," &
                                        " plantotal.Qtde_plt * SUM(Qdade_si * Preco_si)  AS CustoPlanejado," &
                                        " CASE WHEN G1G2_ins = 1 THEN SUM(Qdade_si) ELSE SUM((Qdade_si * Preco_si)) END AS SaldoSi," &
                                        " coef_cins, preco_cins"

                ' Only a Nothing list skips the query. An empty string passes this check and ends
                ' up inside the IN clauses below.
                If IsNothing(MesIncidenciaPLCompleto) = False Then

                    'Utiliza função do SP_ConsultarSiPend para buscar a descrição do insumo disponível apenas no PlanItens
                    recsPlanTotal = planejamento.ConsultarSiPendComDescricaoItem(
                                    CodigoEmpresa,
                                    CodigoObra,
                                    ConditionalString,
                                    MesIncidenciaPLCompleto,
                                    0,
                                    "%", 0,
                                    False,
                                    CodigoTipoIns,
                                    0, "",
                                    False,
                                    CodigoContrato,
                                    False,
                                    True,
                                    CodigoProduto,
                                    True, "",
                                    "")

                    ' Quotes the job code for inline SQL by doubling single quotes, so O'1 becomes
                    ' 'O''1'. A Nothing job code becomes ''.
                    Dim obraSql As String = "'" & If(CodigoObra, "").Replace("'", "''") & "'"

                    ' Layout: SELECT * FROM (PlanTotal branch UNION input branch) AS TAB,
                    ' left-joined to the per-item totals TotalItem, then filtered and ordered. The
                    ' result takes its column names from this first branch, so the outer clauses
                    ' use Empresa and Obra.
                    query.Append(" SELECT * FROM  (")

                    query.Append("SELECT * ")
                    query.Append("FROM   ( ")
                    ' Service and item rows. They have an empty Ins_plt, G1G2_ins set to -1 and
                    ' zero price. Their quantity, total and composition values come from the
                    ' TotaisServ subquery.
                    query.Append("SELECT DISTINCT PlanTotal.Empresa_plt  AS Empresa, ")
                    query.Append("	   PlanTotal.Obra_plt              AS Obra, ")
                    query.Append("	   CAST(PlanTotal.Prod_plt AS VARCHAR) + ' - ' + ")
                    query.Append("	   COALESCE(pp.Descricao_ppl, 'INDIRETO') AS Produto, ")
                    query.Append("	   CAST(PlanTotal.Contrato_plt AS VARCHAR) + ' - ' + ")
                    query.Append("	   COALESCE(Nome_pes, 'INDIRETO')  AS Contrato, ")
                    query.Append("	   PlanTotal.Item_plt, ")
                    query.Append("	   PlanTotal.Serv_plt, ")
                    query.Append("	   '' AS                              Ins_plt, ")
                    query.Append("	   PlanTotal.Descr_plt             AS Descr_ins, ")
                    query.Append("	   PlanTotal.Prod_plt, ")
                    query.Append("	   plantotal.Contrato_plt, ")
                    ' Rows whose Serv_plt is '-1' get a NULL month instead of the month from
                    ' TotaisServ.
                    query.Append("     CASE WHEN PlanTotal.Serv_plt = '-1' THEN NULL ELSE TotaisServ.Mes_pls END  AS PlMes_si,  ")
                    query.Append("	   PlanTotal.Unid_plt              AS Unid_ins, ")
                    query.Append("                  Qtde_plt             AS Qdade_si , ")
                    query.Append("	   0                               AS Preco_si, ")
                    query.Append("	   ISNULL(Total, 0)                AS Total, ")
                    query.Append("	   '' AS                              IntExt_si, ")
                    query.Append("	   -1                              AS G1G2_ins, ")
                    query.Append("	   0                               AS Estoque_si, ")
                    query.Append("	   '' AS                              CatIns_si, ")
                    query.Append("	   0                               AS VincReceita_si, ")
                    query.Append("	   0                               AS CustoPlanejado, ")
                    query.Append("	   0                               AS SaldoSi, ")
                    query.Append("	   ISNULL(Qtde, 0)                 AS coef_cins, ")
                    query.Append("	   ISNULL(Preco, 0)                AS preco_cins ")
                    query.Append("FROM   PlanTotal ")
                    query.Append("	   LEFT JOIN PlanProd pp ")
                    query.Append("			ON  pp.Empresa_ppl = PlanTotal.Empresa_plt")
                    query.Append("			AND pp.Obra_ppl = PlanTotal.Obra_plt ")
                    query.Append("			AND pp.Prod_ppl = PlanTotal.Prod_plt ")
                    query.Append("			AND pp.Contrato_ppl = PlanTotal.Contrato_plt ")
                    query.Append("	   LEFT JOIN Pessoas p ")
                    query.Append("			ON  p.cod_pes = pp.CodPes_ppl ")
                    ' TotaisServ, per item, composition and month. QTDE is the largest planned
                    ' service quantity, Total is the sum of quantity × coefficient × price, and
                    ' Preco = Total / QTDE, or 0 when QTDE is 0. Example: quantity 4, coefficient
                    ' 2, price 5 gives Total 40 and Preco 10.
                    query.Append("	   LEFT JOIN ( ")
                    query.Append("				SELECT MAX(ps.qdade_pls) AS QTDE, ")
                    query.Append("					   SUM(ps.qdade_pls * ci.coef_cins * ci.preco_cins) Total, ")
                    query.Append("					   CASE WHEN MAX(ps.qdade_pls) = 0 THEN 0 ELSE SUM(ps.qdade_pls * ci.coef_cins * ci.preco_cins) / MAX(ps.qdade_pls)  END AS ")
                    query.Append("					   Preco, ")
                    query.Append("					   ps.Empresa_pls, ")
                    query.Append("					   ps.Obra_pls, ")
                    query.Append("					   ps.Contrato_pls, ")
                    query.Append("					   ps.Mes_pls, ")
                    query.Append("					   ps.Prod_pls, ")
                    query.Append("					   ci.Comp_cins, ")
                    query.Append("					   ps.Item_pls  ")
                    query.Append("				FROM   PlanServ ps ")
                    query.Append("					   INNER JOIN CompIns ci ")
                    query.Append("							ON  ci.Contrato_cins = ps.Contrato_pls ")
                    query.Append("							AND ci.Empresa_cins = ps.Empresa_pls ")
                    query.Append("							AND ci.Obra_cins = ps.Obra_pls ")
                    query.Append("							AND ci.Item_cins = ps.Item_pls ")
                    query.Append("							AND ci.Mes_cins = ps.Mes_pls ")
                    query.Append("							AND ci.Comp_cins = ps.Serv_pls ")
                    query.Append("							AND ci.Prod_cins = ps.Prod_pls ")
                    query.Append("WHERE ")
                    query.AppendFormat("				      ps.Empresa_pls =  {0} ", CodigoEmpresa)
                    query.AppendFormat("					   AND ps.Obra_pls = {0} ", obraSql)
                    query.AppendFormat("					   AND ps.Contrato_pls =  {0} ", CodigoContrato)
                    ' The month list is concatenated verbatim inside IN (...), so it must already
                    ' be a SQL-ready, comma-separated list. Because it passes through
                    ' AppendFormat, a brace in that text would make formatting throw.
                    query.AppendFormat("					   AND ps.Mes_pls IN  (" & MesIncidenciaPLCompleto & ") ")
                    query.AppendFormat("					   AND ps.Prod_pls = {0} ", CodigoProduto)
                    query.Append("				GROUP BY ")
                    query.Append("					   ps.Empresa_pls, ")
                    query.Append("					   ps.Obra_pls, ")
                    query.Append("					   ps.Contrato_pls, ")
                    query.Append("					   ps.Mes_pls, ")
                    query.Append("					   ps.Prod_pls, ")
                    query.Append("					   ci.Comp_cins, ")
                    query.Append("					   ps.Item_pls ")
                    query.Append("			)                          AS TotaisServ ")
                    query.Append("			ON  TotaisServ.Empresa_pls = PlanTotal.Empresa_plt ")
                    query.Append("			AND TotaisServ.Obra_pls = PlanTotal.Obra_plt ")
                    query.Append("			AND TotaisServ.Contrato_pls = PlanTotal.Contrato_plt ")
                    query.Append("			AND TotaisServ.Prod_pls = PlanTotal.Prod_plt ")
                    query.Append("			AND TotaisServ.Comp_cins = PlanTotal.Serv_plt ")
                    query.Append("			AND TotaisServ.Item_pls = PlanTotal.Item_plt ")
                    query.Append("WHERE ")
                    query.AppendFormat("PlanTotal.Empresa_plt =  {0} ", CodigoEmpresa)
                    query.AppendFormat("AND  PlanTotal.Obra_plt = {0} ", obraSql)
                    query.AppendFormat("AND[PlanTotal].[Contrato_plt] = {0} ", CodigoContrato)
                    query.AppendFormat("AND[PlanTotal].[Prod_plt] = {0} ", CodigoProduto)
                    query.Append("       ) AS TabPlanTotal ")
                    ' Drops PlanTotal rows that have no service or item code before they enter the
                    ' UNION.
                    query.Append("WHERE  TabPlanTotal.Serv_plt IS NOT NULL ")
                    query.Append("       AND TabPlanTotal.Item_plt IS NOT NULL")
                    ' UNION, not UNION ALL, so rows that are identical in both branches appear
                    ' only once.
                    query.Append(" UNION ")
                    ' Reuses the SQL text of the recordset returned by
                    ' ConsultarSiPendComDescricaoItem as the second branch. That recordset is used
                    ' only for this Source text.
                    query.Append("  " & recsPlanTotal.Source & " ")
                    query.Append(" )  AS TAB ")
                    ' TotalItem is the sum of quantity × coefficient × price per item, counted
                    ' only for products that have a PlanTotal row with Serv_plt '-1'. HAVING drops
                    ' items whose total is not positive, so those items get NULL after the LEFT
                    ' JOIN.
                    query.Append("	LEFT JOIN  ( ")
                    query.Append("	       SELECT SUM(ps.qdade_pls * ci.coef_cins * ci.preco_cins)  ")
                    query.Append("	              TotalItem, ")
                    query.Append("	              ps.Empresa_pls, ")
                    query.Append("	              ps.Obra_pls, ")
                    query.Append("	              ps.Contrato_pls, ")
                    query.Append("	              ps.Prod_pls, ")
                    query.Append("	              Item_plt ")
                    query.Append("	       FROM   PlanServ ps ")
                    query.Append("	              INNER JOIN CompIns ci ")
                    query.Append("	       ON  ci.Contrato_cins = ps.Contrato_pls ")
                    query.Append("	       AND ci.Empresa_cins = ps.Empresa_pls ")
                    query.Append("	       AND ci.Obra_cins = ps.Obra_pls ")
                    query.Append("	       AND ci.Item_cins = ps.Item_pls ")
                    query.Append("	       AND ci.Mes_cins = ps.Mes_pls ")
                    query.Append("	       AND ci.Comp_cins = ps.Serv_pls ")
                    query.Append("	       AND ci.Prod_cins = ps.Prod_pls ")
                    query.Append("	              INNER JOIN PlanTotal pt ")
                    query.Append("	       ON  pt.Empresa_plt = ps.Empresa_pls ")
                    query.Append("	       AND pt.Obra_plt = ps.Obra_pls ")
                    query.Append("	       AND pt.Serv_plt = '-1' ")
                    query.Append("	       AND pt.Prod_plt = ps.Prod_pls ")
                    query.Append("	       AND pt.Contrato_plt = ps.Contrato_pls ")
                    query.Append("	       WHERE   ")
                    query.AppendFormat("	   			  ps.Empresa_pls =  {0} ", CodigoEmpresa)
                    query.AppendFormat("	              AND ps.Obra_pls = {0} ", obraSql)
                    query.AppendFormat("	              AND ps.Contrato_pls = {0} ", CodigoContrato)
                    query.AppendFormat("	              AND ps.Mes_pls IN  (" & MesIncidenciaPLCompleto & ") ")
                    query.AppendFormat("	              AND ps.Prod_pls = {0} ", CodigoProduto)
                    query.Append("	       GROUP BY ")
                    query.Append("	              ps.Empresa_pls, ")
                    query.Append("	              ps.Obra_pls, ")
                    query.Append("	              ps.Contrato_pls, ")
                    query.Append("	              ps.Prod_pls, ")
                    query.Append("	              Item_plt ")
                    query.Append("	       HAVING SUM(ps.qdade_pls * ci.coef_cins * ci.preco_cins) > 0 ")
                    query.Append("	   )  AS TotalItem ")
                    query.Append("	   ON  TAB.Empresa = TotalItem.Empresa_pls ")
                    query.Append("	   AND tab.Obra = TotalItem.Obra_pls ")
                    query.Append("	   AND tab.Contrato_plt = totalitem.Contrato_pls ")
                    query.Append("	   AND tab.Prod_plt = TotalItem.Prod_pls ")
                    query.Append("	   AND TAB.Item_plt = TotalItem.Item_plt ")

                    ' Removes service rows (empty Ins_plt, Serv_plt not '-1') whose coef_cins is
                    ' 0. This is the case when no TotaisServ row matched, because ISNULL turned
                    ' Qtde into 0. Input rows have a non-empty Ins_plt and always pass.
                    query.Append(" WHERE CASE WHEN ins_plt =''  and Serv_plt <> '-1' and coef_cins = 0 THEN 0 ELSE 1 END = 1")
                    ' Removes '-1' rows whose item has no positive TotalItem, including items that
                    ' did not match at all.
                    query.Append(" AND CASE WHEN TAB.Serv_plt = '-1' AND ISNULL(TotalItem.TotalItem,0) = 0 THEN 0 ELSE 1 END  = 1 ")


                    ' Sorts by item, then month, then input. Within an item, service rows sort
                    ' before inputs because their Ins_plt is empty.
                    query.Append(" ORDER BY TAB.Item_plt ")
                    query.Append(" , TAB.PlMes_si ")
                    query.Append(" , TAB.Ins_plt ")

                    ' Closes the first recordset once its Source text has been copied into the
                    ' query and before the variable is reassigned.
                    recsPlanTotal.Close()

                    ' Runs the combined text through the repository's LoadSqlRecordset, passing
                    ' the command type shown. The resulting recordset replaces the one that was
                    ' closed.
                    recsPlanTotal = SolicitacaoAprovacaoPlanejamento.LoadSqlRecordset(query.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                End If

            End If

            Return recsPlanTotal

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds an audit comment about a deleted input to every pending approval request returned by
    ''' BuscarSolicitacaoPendenteConformeInsumo. If that lookup returns no rows, nothing is written.
    ''' </summary>
    Public Sub GerarAnexoExclusaoInsumo(CodigoEmpresa As Integer, CodigoObra As String, CodigoContrato As Integer, CodigoItem As String, CodigoProduto As Integer, CodigoInsumo As String, Usuario As String)

        Dim gerAnexos As New GerAnexo
        Try
            Dim txtLable As String
            Dim mensagemComentario As String

            Dim SolicitacoesDeAprovacao As ItensSolicitacaoAprovacaoPlanejamento = BuscarSolicitacaoPendenteConformeInsumo(CodigoEmpresa, CodigoObra, CodigoContrato, CodigoItem, CodigoProduto, CodigoInsumo, Usuario)

            While Not SolicitacoesDeAprovacao.DefaultView.EOF

                ' The label identifies the request item (Num_isap). The same label must reach both
                ' InserirComentario and AtualizarVinculos so that the comment and its links refer
                ' to the same request.
                txtLable = "PAINELAPROVACAO " & SolicitacoesDeAprovacao.GetColumn("Num_isap")

                ' The message has three lines separated by CRLF: the deletion notice, the service
                ' and the input, all taken from the current row.
                mensagemComentario = "Insumo de planejamento excluído." & vbCrLf

                mensagemComentario &= "Serviço: " & SolicitacoesDeAprovacao.GetColumn("Servico") & vbCrLf

                mensagemComentario &= "Insumo: " & SolicitacoesDeAprovacao.GetColumn("Insumo") & vbCrLf

                ' Public comment dated with the current local time and authored by Usuario, with
                ' group selection.
                gerAnexos.InserirComentario(GerAnexo.TipoComentario.Publica, txtLable, mensagemComentario, Now(), Usuario, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)


                ' Runs after the comment insert for the same label, so the links are updated once
                ' the new comment exists.
                gerAnexos.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, txtLable, 0, True)

                ' Advances to the next request. Without this the EOF test above would never become
                ' true.
                SolicitacoesDeAprovacao.MoveNext()

            End While

            SolicitacoesDeAprovacao = Nothing

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds the list of approval requests the user may act on. It reads the requests by status,
    ''' keeps only the requested empresa|obra pairs, then keeps rows that pass both the permission
    ''' check and ValidarEstruturaDeAprovacao. Rows that pass are mapped to
    ''' ClsSolicitacaoAprovacaoPlanejamento.
    ''' </summary>
    Public Function BuscarSolicitacaoPendenteAprovacaoUsuario(
                                                               ByVal usuario As String,
                                                               ByVal tipoAprovacao As Aprovacao.Enumeradores.EnTipoConsultaAprovacao,
                                                               Optional ByVal departamento As String = "",
                                                               Optional ByVal cargo As String = "",
                                                               Optional ByVal tipoStatus As Integer = 0,
                                                               Optional ByVal empresasObras As String = "",
                                                               Optional ByVal visualizarValoresObra As Boolean = False) As List(Of ClsSolicitacaoAprovacaoPlanejamento)

        Dim objPermissoes As New GerPermissoes

        Dim dados As New List(Of ClsSolicitacaoAprovacaoPlanejamento)
        Dim dadosAprovacao As New DtoDadosAprovacaoPainel
        Dim dadosMedicao As New GerMedicao
        Dim objAprovacao As New GerAprovacao

        Dim resultado As New ResultadoExecucao

        Dim solicitacoes As Repositorio.SolicitacaoAprovacaoPlanejamento
        Dim SolicitacaoAprovacao As ClsSolicitacaoAprovacaoPlanejamento

        Dim empresasObrasSeparadas As New List(Of String)

        Try

            ' Eight positional arguments. The flag in eighth position is True only when
            ' tipoAprovacao is Pendentes, and visualizarValoresObra is passed through so the value
            ' columns read below are requested.
            solicitacoes = ConsultarSolicitacoesPorStatus(
                        tipoStatus,
                        usuario,
                        "",
                        "",
                        "",
                        False,
                        "",
                        tipoAprovacao = Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes,
                        empresasObras,
                        visualizarValoresObra)

            ' empresasObras is a comma-separated list of "empresa|obra" keys, for example
            ' "1|OB01,2|OB02". A blank value means no filter. Entries are not trimmed, so "1|OB01,
            ' 2|OB02" would not match job 2.
            If Trim(empresasObras) <> "" Then
                empresasObrasSeparadas = Split(empresasObras, ",").ToList
            End If

            Do While Not solicitacoes.DefaultView.EOF

                ' Builds the key in the same "empresa|obra" form as the filter entries, so
                ' Contains compares them directly.
                Dim empresaObra As String = solicitacoes.GetColumn("Empresa_sap") & "|" & solicitacoes.GetColumn("Obra_sap")

                If empresasObrasSeparadas.Count = 0 OrElse empresasObrasSeparadas.Contains(empresaObra) Then
                    ' resultado is shared across rows and may have been set to False or replaced
                    ' by the previous row's validation. It must be reset to True for every row.
                    resultado.Sucesso = True

                    ' One dadosAprovacao instance is reused for every row. Each field is
                    ' overwritten here before validation, so no value carries over from the
                    ' previous row.
                    dadosAprovacao.TipoDoProcesso = EnTipoAprovacao.Planejamento
                    dadosAprovacao.EstruturaAprovacao = EnTipoAprovacaoDepto.Planejamento
                    dadosAprovacao.Acao = EnAcao.Aprovacao
                    dadosAprovacao.ValorImpactoSolicitacaoPlanejamento = solicitacoes.GetColumn("ValorImpactoCustoObra_sap")
                    dadosAprovacao.NumeroDaSolicitacao = solicitacoes.GetColumn("Num_sap")
                    dadosAprovacao.CodigoDaEmpresa = solicitacoes.GetColumn("Empresa_sap")
                    dadosAprovacao.UsuarioLogado = usuario
                    dadosAprovacao.CodigoDepartamento = departamento
                    dadosAprovacao.CodigoCargo = cargo
                    dadosAprovacao.CodigoDaObra = solicitacoes.GetColumn("Obra_sap")

                    Dim empresa As Short = CType(solicitacoes.DefaultView.Fields("Empresa_sap").Value, Short)
                    Dim obra As String = CType(solicitacoes.DefaultView.Fields("Obra_sap").Value, String)

                    ' A user without the Autorizacao_Aprovacao permission on OBPAINELAPROVACAO for
                    ' this company and job has the row skipped, and ValidarEstruturaDeAprovacao is
                    ' never called for it.
                    If Not objPermissoes.UsuarioPossuiPermissao(usuario, empresa, obra, "OBPAINELAPROVACAO", EnumPermissaoUAU.Autorizacao_Aprovacao).TemPermissao Then
                        resultado.Sucesso = False
                    End If

                    If resultado.Sucesso Then
                        ' Replaces resultado with the validation result, which decides whether the
                        ' row is added to the list.
                        resultado = objAprovacao.ValidarEstruturaDeAprovacao(dadosAprovacao, tipoAprovacao)
                    End If

                    If resultado.Sucesso Then

                        SolicitacaoAprovacao = New ClsSolicitacaoAprovacaoPlanejamento
                        With SolicitacaoAprovacao

                            .Num_Sap = solicitacoes.DefaultView.Fields("Num_sap").Value
                            .Empresa_sap = solicitacoes.DefaultView.Fields("Empresa_sap").Value
                            .Obra_sap = solicitacoes.DefaultView.Fields("Obra_sap").Value
                            .Desc_emp = solicitacoes.DefaultView.Fields("Desc_emp").Value
                            .DescObra_sap = solicitacoes.DefaultView.Fields("DescObra_sap").Value
                            .Origem_sap = solicitacoes.DefaultView.Fields("Origem_sap").Value
                            .UsrCad_sap = solicitacoes.DefaultView.Fields("UsrCad_sap").Value
                            .DataCad_sap = solicitacoes.DefaultView.Fields("DataCad_sap").Value
                            .ValorImpactoCustoObra_sap = solicitacoes.DefaultView.Fields("ValorImpactoCustoObra_sap").Value
                            .Descricao_sap = solicitacoes.DefaultView.Fields("Descricao_sap").Value
                            .StatusAprovacao_sap = solicitacoes.DefaultView.Fields("StatusAprovacao_sap").Value
                            ' Nullable columns are turned from DBNull into Nothing. The other
                            ' fields are copied straight from the recordset.
                            .Justificativa_sap = If(IsDBNull(solicitacoes.DefaultView.Fields("Justificativa_sap").Value), Nothing, solicitacoes.DefaultView.Fields("Justificativa_sap").Value)
                            .DataAprovacao_sap = If(IsDBNull(solicitacoes.DefaultView.Fields("DataAprovacao_sap").Value), Nothing, solicitacoes.DefaultView.Fields("DataAprovacao_sap").Value)

                            ' The cost and balance columns are read only when this flag is set,
                            ' the same flag that was passed to ConsultarSolicitacoesPorStatus.
                            If visualizarValoresObra Then
                                .ValorCustoTotalObra = CType(solicitacoes.DefaultView.Fields("ValorCustoTotalObra").Value, Decimal)
                                .ValorSaldoObra = CType(solicitacoes.DefaultView.Fields("ValorSaldoObra").Value, Decimal)
                            End If

                        End With

                        dados.Add(SolicitacaoAprovacao)
                    End If

                End If

                ' Moves to the next row on every path, including filtered-out rows, so the loop
                ' always reaches EOF.
                solicitacoes.DefaultView.MoveNext()
            Loop


            Return dados

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Records the approval, then compares the stored approval count with the number required. The
    ''' required number comes from the value range or, failing that, from the company and job
    ''' setting, with a minimum of 1. Sucesso is set to True only when the two counts match exactly.
    ''' </summary>
    Public Function AtualizarAprovacaoPlanejamento(info As Repositorio.AprovacaoPlanejamentoInfo, empresa As Short, valorImpacto As Double, obra As String) As ResultadoExecucao
        Dim result As New ResultadoExecucao
        Dim numeroAprovacaoVariavel As Integer
        Dim GerAprovacao As New GerAprovacao
        Try


            ' The insert comes first, so the count below already includes this approval.
            InserirAprovacaoPlanejamento(info)


            Dim totalAprovacoes As Integer = ConsultarAprovacaoPlanejamentoPorSolicitacao(info.NumSap_ApPlan).RowCount

            ' Required approvals for valorImpacto from the value-range table. Zero means no range
            ' applies.
            Dim numeroAprovacaoVariavelCalculada As Integer = GerAprovacao.ConsultarNumeroDeAprovacaoPorFaixa(empresa, obra,
                 valorImpacto, EnTipoAprovacaoDepto.Planejamento)

            If numeroAprovacaoVariavelCalculada = 0 Then

                ' Falls back to the company and job setting. Zero or negative values become 1.
                ' Example: range 0 and setting 0 give 1, so the first approval inserted makes
                ' Sucesso True.
                numeroAprovacaoVariavel = GerAprovacao.BuscarNumeroAprovacaoCadEmpresaObra(empresa, obra, ConfigAprovEmpPlanejamento, EnTipoAprovacaoDepto.Planejamento)
                If numeroAprovacaoVariavel <= 0 Then
                    numeroAprovacaoVariavel = 1
                End If

            Else
                numeroAprovacaoVariavel = numeroAprovacaoVariavelCalculada
            End If

            ' Equality, not >=. With 3 required and 2 recorded, or with more recorded than
            ' required, Sucesso is not set here.
            If totalAprovacoes = numeroAprovacaoVariavel Then
                result.Sucesso = True
            End If


            Return result

        Catch ex As Exception
            Throw
        End Try
    End Function

    Partial Public Class DTOSolicitacaoAprovPl

#Region "Propriedades"

        ''' <summary>
        ''' Backing fields for the DTO properties below, which only store and return values.
        ''' PosicaoDoAprovador is a Byte, so it holds values 0 to 255.
        ''' </summary>
        Private _EmpresaPl As Integer
        Private _ObraPl As String
        Private _NumeroSolicitacaoAprovPl As Integer
        Private _PosicaoDoAprovador As Byte

        Public Property EmpresaPl As Integer
            Get
                Return _EmpresaPl
            End Get
            Set(ByVal value As Integer)
                _EmpresaPl = value
            End Set
        End Property

        Public Property ObraPl As String
            Get
                Return _ObraPl
            End Get
            Set(ByVal value As String)
                _ObraPl = value
            End Set
        End Property

        Public Property NumeroSolicitacaoAprovPl As Integer
            Get
                Return _NumeroSolicitacaoAprovPl
            End Get
            Set(ByVal value As Integer)
                _NumeroSolicitacaoAprovPl = value
            End Set
        End Property

        Public Property PosicaoDoAprovador As Byte
            Get
                Return _PosicaoDoAprovador
            End Get
            Set(ByVal value As Byte)
                _PosicaoDoAprovador = value
            End Set
        End Property

#End Region
    End Class

End Class
