' Reads the items of plan-approval requests for display, returning them in an
' ItensSolicitacaoAprovacaoPlanejamento collection. The month query builds its filters and joins
' on that collection's own query builder and keeps only items whose request header has
' StatusAprovacao_sap equal to 0. The two request queries instead assemble raw SQL as a UNION of a
' service-level summary set and an input-level detail set. Both sets use one shared column list,
' so the rows land in a single result ordered by product, contract, item, month and input. The
' methods share no state; each call creates and fills its own collection, and one method only
' delegates to another.
Imports System.Text
Imports Talledex.UAU.Repositorio

Partial Public Class GerAprovacaoPlanejamento

#Region "Métodos"

    ''' <summary>
    ''' Consultar os itens das solicitações pendentes
    ''' </summary>
    Public Function ConsultarItensSolicitacoesPendentesPorMes(empresa As Short, obra As String, mesPL As DateTime, Optional filtroSolicPL As Byte = 0, Optional innerComServico As Boolean = False) As ItensSolicitacaoAprovacaoPlanejamento

        ' The Catch only rethrows with Throw, so a database error reaches the caller with its
        ' original stack.
        Try
            ' ItensSolicitacao is both the query being built and the result returned; Load fills
            ' it in place.
            Dim ItensSolicitacao As New ItensSolicitacaoAprovacaoPlanejamento()
            Dim ItemAuxiliar As New ItensSolicitacaoAprovacaoPlanejamento()
            ' This header object is never loaded; it only supplies its StatusAprovacao_sap where
            ' parameter to the query below.
            Dim SolicitacaoAprovacaoPlanejamento As New SolicitacaoAprovacaoPlanejamento()

            With ItensSolicitacao
                ' Company, site and plan month are always set as filters; filtroSolicPL can only
                ' narrow the result further.
                .Where.Empresa_isap.Value = empresa
                .Where.Obra_isap.Value = obra
                .Where.PLMes_isap.Value = mesPL

                ' Value 1 keeps items where only a quantity was requested: quantity different from
                ' 0 while coefficient and price are both 0. Any value other than 1 or 2, including
                ' the default 0, leaves the requested values unfiltered.
                If filtroSolicPL = 1 Then
                    .Query.AddWhereParemeter(DAL.WhereParameter.Conj.AND_, " QdadeSolicitada_isap ", Data.SqlDbType.VarChar, DAL.WhereParameter.Operand.DIFERENTE, 0)
                    .Where.CoefSolicitado_isap.Value = 0
                    .Where.PrecoSolicitado_isap.Value = 0

                ElseIf filtroSolicPL = 2 Then
                    ' Value 2 is the reverse case. The explicit parentheses keep the OR inside one
                    ' group, so the condition reads QdadeSolicitada = 0 AND (CoefSolicitado <> 0
                    ' OR PrecoSolicitado <> 0); an item with quantity 0 and price 15 passes, one
                    ' with quantity 3 does not.
                    .Where.QdadeSolicitada_isap.Value = 0
                    .Query.AddConjunction(DAL.WhereParameter.Conj.AND_)
                    .Query.OpenParenthesis()

                    .Where.CoefSolicitado_isap.Operator = DAL.WhereParameter.Operand.DIFERENTE
                    .Where.CoefSolicitado_isap.Value = 0
                    .Query.AddWhereParemeter(DAL.WhereParameter.Conj.OR_, " PrecoSolicitado_isap ", Data.SqlDbType.VarChar, DAL.WhereParameter.Operand.DIFERENTE, 0)

                    .Query.CloseParenthesis()

                End If

                ' The INNER join on company, site and input code drops items whose input has no
                ' Insumos row for that same company and site.
                .Joins.Add("Insumos", DAL.JoinParameter.enumJoinType.INNER)
                .Joins("Insumos").Empresa_isap.JoinColumn = "Empresa_ins"
                .Joins("Insumos").Obra_isap.JoinColumn = "Obra_ins"
                .Joins("Insumos").Ins_isap.JoinColumn = "Cod_ins"
                ' With innerComServico, the INNER join also drops items whose company, site, item,
                ' product, contract and service (Comp_isap against Serv_plt) no longer match a
                ' PlanTotal row.
                If innerComServico Then
                    .Joins.Add("PlanTotal", DAL.JoinParameter.enumJoinType.INNER)
                    .Joins("PlanTotal").Empresa_isap.JoinColumn = "Empresa_plt"
                    .Joins("PlanTotal").Obra_isap.JoinColumn = "Obra_plt"
                    .Joins("PlanTotal").Item_isap.JoinColumn = "Item_plt"
                    .Joins("PlanTotal").Prod_isap.JoinColumn = "Prod_plt"
                    .Joins("PlanTotal").Contrato_isap.JoinColumn = "Contrato_plt"
                    .Joins("PlanTotal").Comp_isap.JoinColumn = "Serv_plt"
                End If

                ' Links each item to its request header through NumSap_isap = Num_sap, which the
                ' status filter needs.
                .Joins.Add("SolicitacaoAprovacaoPlanejamento", DAL.JoinParameter.enumJoinType.INNER)
                .Joins("SolicitacaoAprovacaoPlanejamento").AddJoinCondition(.Joins("ItensSolicitacaoAprovacaoPlanejamento"), .Parameters.NumSap_isap, DAL.WhereParameter.Operand.IGUAL).JoinColumn = "Num_sap"

                SolicitacaoAprovacaoPlanejamento.Where.StatusAprovacao_sap.Value = DAL.WhereParameter.Operand.IGUAL
                ' Status 0 is the value treated as pending here, the same value the outer filter
                ' of ConsultarItemAprovacaoPendenteSolicitacoes uses.
                SolicitacaoAprovacaoPlanejamento.Where.StatusAprovacao_sap.Value = 0

                ' Adding the header's parameter puts the status condition on the joined header
                ' table, not on the item columns.
                .Query.AddWhereParemeter(SolicitacaoAprovacaoPlanejamento.Where.StatusAprovacao_sap)

                ' Ordering by request number keeps each request's items together for the caller.
                .Query.AddOrderBy("NumSap_isap", DAL.WhereParameter.Dir.ASC)
                ' Load runs everything accumulated above, so every join and filter must be set
                ' before this call.
                .Query.Load("AND")

            End With

            Return ItensSolicitacao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta o item da solicitação de aprovação com saldo independente do status
    ''' </summary>
    Public Function ConsultarItemAprovacaoPendenteComSaldoSiPendente(numSolicAprov As Integer) As ItensSolicitacaoAprovacaoPlanejamento

        Try
            Dim ISAP As New ItensSolicitacaoAprovacaoPlanejamento()
            ' Returns exactly what ConsultarItemAprovacaoPendente returns for the same number,
            ' which already includes the SiPend balance column SaldoTotalSiPendente and applies no
            ' status filter.
            Return ConsultarItemAprovacaoPendente(numSolicAprov)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta o item da solicitação de aprovação
    ''' </summary>
    Public Function ConsultarItemAprovacaoPendente(numSolicAprov As Integer) As ItensSolicitacaoAprovacaoPlanejamento

        Try
            Dim itensSolicitacao As New ItensSolicitacaoAprovacaoPlanejamento()
            ' The SQL is built as text, so the collection's columns are exactly the aliases of the
            ' outer SELECT.
            Dim sb As New StringBuilder()
            With sb

                ' First half of the UNION: summary rows per plan item and service. Money,
                ' coefficient and price columns are literal 0 and Insumo is '', so under the final
                ' ORDER BY each summary row sorts ahead of the input rows of the same product,
                ' contract, item and month. Both halves must list the same columns in the same
                ' order, because UNION pairs them by position.
                .AppendLine("SELECT * FROM   (SELECT DISTINCT isap.Empresa_isap AS Empresa, isap.Obra_isap AS Obra, ")
                ' A product or contract with no PlanProd or Pessoas match is labelled INDIRETO;
                ' product 5 without a PlanProd row shows as '5 - INDIRETO'.
                .AppendLine(" CAST(isap.Prod_isap AS VARCHAR) + ' - ' + COALESCE(pp.Descricao_ppl, 'INDIRETO') AS Produto, ")
                .AppendLine(" CAST(isap.Contrato_isap AS VARCHAR) + ' - ' + COALESCE(Nome_pes, 'INDIRETO') AS Contrato, ")
                ' If the plan row is gone, the item and service still show, with a
                ' deleted-from-plan suffix instead of NULL.
                .AppendLine(" COALESCE(plantotal.Item_plt, isap.Item_isap + ' - Item Excluído no Planejamento') AS ItemPl, ")
                .AppendLine("COALESCE(plantotal.Serv_plt, isap.Comp_isap + ' - Serviço Excluído no Planejamento') AS Composicao,  ")
                ' A summary row's description is the plan description, falling back to the
                ' service's description in Composicoes.
                .AppendLine("'' AS     Insumo, COALESCE(PlanTotal.Descr_plt, (SELECT c.Descr_comp FROM Composicoes c WHERE c.Cod_comp = isap.Comp_isap)) AS DescInsumo, ")
                ' A matched PlanTotal row whose Serv_plt is '-1' yields a row with NULL month and
                ' zero quantities; the selection flag below is zeroed the same way.
                .AppendLine("CASE WHEN plantotal.Serv_plt = '-1' THEN NULL ELSE isap.PLMes_isap END AS MesPL, 0 AS Num_isap, 0 AS TotalPlanejado_isap, 0 AS SaldoPlanejado_isap, 0 AS ValorSolicitado_isap, 0 AS ValorAprovado_isap, ")
                .AppendLine("CASE WHEN plantotal.Serv_plt = '-1' THEN 0 ELSE COALESCE(isap.QdadeAnterior_isap, 0) END AS QdadeAnterior_isap, ")
                .AppendLine("CASE WHEN plantotal.Serv_plt = '-1' THEN 0 ELSE COALESCE(isap.QdadeSolicitada_isap, 0) END AS QdadeSolicitada_isap, ")
                .AppendLine("CASE WHEN plantotal.Serv_plt = '-1' THEN 0 ELSE COALESCE(isap.QdadeAprovada_isap, 0) END AS QdadeAprovada_isap, 0 AS CoefAnterior_isap, ")
                .AppendLine("0 AS CoefSolicitado_isap, 0 AS CoefAprovado_isap, 0 AS PrecoAnterior_isap, 0 AS PrecoSolicitado_isap, 0 AS PrecoAprovado_isap, ")
                .AppendLine("'' AS Observacao_isap, 0 AS SaldoTotalSiPendente, 0 AS G1G2_ins, '' AS UsrCad_sap, NULL AS DataCad_sap, 0 AS StatusAprovacao_sap, ")
                .AppendLine("0 AS QdadeServico, 0 AS QdadeServicoAnt, 0 AS QdadeServicoAprov, 0 AS ReajusteSolicitacao_isap, 0 AS Anexo, ")
                ' When no plan row matched, the item's own Comp_isap decides whether the selection
                ' flag is forced to 0.
                .AppendLine("CASE WHEN COALESCE(plantotal.Serv_plt, isap.Comp_isap) = '-1' THEN 0 ELSE SelecaoAprovacao_isap END AS SelecaoAprovacao_isap")
                .AppendLine("FROM   ItensSolicitacaoAprovacaoPlanejamento isap ")
                .AppendLine("LEFT JOIN PlanTotal ON  PlanTotal.Empresa_plt = isap.Empresa_isap AND PlanTotal.Obra_plt = isap.Obra_isap AND PlanTotal.Prod_plt = isap.Prod_isap  ")
                ' The join admits both the exact service row and any '-1' row of the same product
                ' and contract, and the LIKE treats Item_plt as a prefix: Item_plt '01.02' matches
                ' Item_isap '01.02.003'. One request item can therefore match several plan rows;
                ' DISTINCT collapses identical results.
                .AppendLine("AND PlanTotal.Contrato_plt = isap.Contrato_isap  AND (PlanTotal.Serv_plt = isap.Comp_isap OR PlanTotal.Serv_plt = '-1')  ")
                .AppendLine("AND isap.Item_isap LIKE PlanTotal.Item_plt + '%' ")
                .AppendLine("LEFT JOIN PlanProd pp  ON  pp.Empresa_ppl = isap.Empresa_isap AND pp.Obra_ppl = isap.Obra_isap  AND pp.Prod_ppl = isap.Prod_isap  ")
                .AppendLine("AND pp.Contrato_ppl = isap.Contrato_isap  ")
                .AppendLine("LEFT JOIN Pessoas p  ON  p.cod_pes = pp.CodPes_ppl ")
                ' numSolicAprov is an Integer, so the appended text holds only digits and possibly
                ' a minus sign.
                .AppendLine("WHERE isap.NumSap_isap = " & numSolicAprov)

                ' UNION, unlike UNION ALL, also removes rows that come out identical in both
                ' halves.
                .AppendLine("UNION ")

                ' Second half: one row per requested input with its real values. Coefficients are
                ' also exposed under the Qdade* aliases, so in the combined set those columns hold
                ' service quantities on summary rows and coefficients on input rows, while
                ' QdadeServico* carry the item's real quantities.
                .AppendLine("SELECT DISTINCT isap.Empresa_isap AS Empresa, isap.Obra_isap AS Obra,  ")
                .AppendLine("CAST(isap.Prod_isap AS VARCHAR) + ' - ' + COALESCE(pp.Descricao_ppl, 'INDIRETO') AS Produto, ")
                .AppendLine("CAST(isap.Contrato_isap AS VARCHAR) + ' - ' + COALESCE(Nome_pes, 'INDIRETO') AS Contrato, ")
                .AppendLine("COALESCE(plantotal.Item_plt, isap.Item_isap + ' - Item Excluído no Planejamento') AS ItemPl, ")
                .AppendLine("COALESCE(plantotal.Serv_plt, isap.Comp_isap + ' - Serviço Excluído no Planejamento') AS Composicao,	COALESCE(isap.Ins_isap, '') AS Insumo, ")
                .AppendLine("COALESCE(i.Descr_ins, (SELECT ig.Descr_ins FROM InsumosGeral ig WHERE ig.Cod_ins = isap.Ins_isap)) AS DescInsumo, ")
                .AppendLine("isap.PLMes_isap AS MesPL, isap.Num_isap, isap.TotalPlanejado_isap, isap.SaldoPlanejado_isap, isap.ValorSolicitado_isap,	isap.ValorAprovado_isap,  ")
                .AppendLine("isap.CoefAnterior_isap AS QdadeAnterior_isap, isap.CoefSolicitado_isap AS QdadeSolicitada_isap,	isap.CoefAprovado_isap AS QdadeAprovada_isap, ")
                .AppendLine("isap.CoefAnterior_isap, isap.CoefSolicitado_isap, isap.CoefAprovado_isap, isap.PrecoAnterior_isap, isap.PrecoSolicitado_isap, isap.PrecoAprovado_isap, ")
                ' SaldoTotalSiPendente is pending quantity times price from SiPend, and 0 when no
                ' SiPend row matches on all eight key columns.
                .AppendLine("COALESCE(isap.Observacao_isap, '') AS Observacao_isap, COALESCE((Qdade_si * Preco_si), 0) AS SaldoTotalSiPendente, COALESCE(i.G1G2_ins, 0) AS G1G2_ins, ")
                .AppendLine("sap.UsrCad_sap, sap.DataCad_sap, sap.StatusAprovacao_sap, isap.QdadeSolicitada_isap AS QdadeServico, isap.QdadeAnterior_isap AS QdadeServicoAnt, ")
                .AppendLine("isap.QdadeAprovada_isap AS QdadeServicoAprov, isap.ReajusteSolicitacao_isap, ISNULL(ISAP.Anexo_isap, 0) AS Anexo, SelecaoAprovacao_isap ")
                .AppendLine("FROM   ItensSolicitacaoAprovacaoPlanejamento isap ")
                .AppendLine("LEFT OUTER JOIN PlanTotal ON  PlanTotal.Empresa_plt = isap.Empresa_isap AND PlanTotal.Obra_plt = isap.Obra_isap AND PlanTotal.Prod_plt = isap.Prod_isap  ")
                ' Here the plan join is exact on service and item, so no '-1' rows or prefix
                ' matches are pulled in.
                .AppendLine("AND PlanTotal.Contrato_plt = isap.Contrato_isap AND PlanTotal.Serv_plt = isap.Comp_isap AND isap.Item_isap = PlanTotal.Item_plt ")
                .AppendLine("LEFT JOIN PlanProd pp ON  pp.Empresa_ppl = isap.Empresa_isap AND pp.Obra_ppl = isap.Obra_isap AND pp.Prod_ppl = isap.Prod_isap AND pp.Contrato_ppl = isap.Contrato_isap  ")
                .AppendLine("LEFT JOIN Pessoas p  ON  p.cod_pes = pp.CodPes_ppl ")
                .AppendLine("LEFT JOIN Insumos i ON  i.Empresa_ins = isap.Empresa_isap AND i.Obra_ins = isap.Obra_isap AND i.Cod_ins = isap.Ins_isap ")
                ' The INNER join means input rows require an existing request header; the summary
                ' half has no such join and takes literal header values.
                .AppendLine("INNER JOIN SolicitacaoAprovacaoPlanejamento sap ON  sap.Num_sap = isap.NumSap_isap ")
                .AppendLine("LEFT JOIN SiPend sp ON  sp.Empresa_si = isap.Empresa_isap AND sp.Obra_si = isap.Obra_isap AND sp.Prod_si = isap.Prod_isap AND sp.Contrato_si = isap.Contrato_isap ")
                .AppendLine("AND sp.Item_si = isap.Item_isap AND sp.Comp_si = isap.Comp_isap AND sp.Ins_si = isap.Ins_isap AND sp.PlMes_si = isap.PLMes_isap ")
                .AppendLine("WHERE isap.NumSap_isap = " & numSolicAprov)
                .AppendLine(") AS TabCompleta ")
                ' In SQL Server, NULL months sort first in ascending order, placing '-1' summary
                ' rows before dated rows of the same item.
                .AppendLine("ORDER BY TabCompleta.Produto, TabCompleta.Contrato, TabCompleta.ItemPl, TabCompleta.MesPL, TabCompleta.Insumo ")
            End With

            ' loadDefaultView runs the text exactly as built and fills the collection from the
            ' outer SELECT.
            itensSolicitacao.loadDefaultView(sb.ToString())

            Return itensSolicitacao
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta o item da solicitação de aprovação
    ''' </summary>
    Public Function ConsultarItemAprovacaoPendenteSolicitacoes(solicitacoes As String, empresaObra As String) As ItensSolicitacaoAprovacaoPlanejamento

        Try
            Dim itensSolicitacao As New ItensSolicitacaoAprovacaoPlanejamento()

            ' Each comma-separated part is trimmed of spaces and single quotes and kept only if it
            ' parses as an Integer, then rewritten from the parsed value: "'12', 7, x" becomes
            ' "12,7", with "x" dropped silently.
            Dim numerosSolicitacoes As New List(Of String)()
            If solicitacoes IsNot Nothing Then
                For Each parte As String In solicitacoes.Split(","c)
                    Dim numero As Integer
                    If Integer.TryParse(parte.Trim().Trim("'"c), numero) Then
                        numerosSolicitacoes.Add(numero.ToString())
                    End If
                Next
            End If
            ' With no valid number the list becomes NULL, and IN(NULL) matches no rows.
            Dim listaSolicitacoes As String = If(numerosSolicitacoes.Count = 0, "NULL", String.Join(",", numerosSolicitacoes))
            ' Single quotes are doubled so the value stays one literal inside the quoted
            ' fn_ListEmpObr argument.
            Dim empresaObraSql As String = Replace(empresaObra, "'", "''")

            Dim sb As New StringBuilder()
            With sb
                ' The outer SELECT indents the description by G1G2_ins: 0 stays flush, 3 gets
                ' three leading spaces, any other value six. The subquery's own DescInsumo also
                ' comes through *, next to the indented one.
                .AppendLine("SELECT CASE WHEN G1G2_ins = 0 THEN DescInsumo WHEN G1G2_ins = 3 THEN '   ' + DescInsumo ELSE '      ' + DescInsumo END AS DescInsumo, * ")
                .AppendLine(" FROM   (SELECT DISTINCT isap.Empresa_isap AS Empresa, isap.Obra_isap AS Obra, ")
                .AppendLine(" CAST(isap.Prod_isap AS VARCHAR) + ' - ' + COALESCE(pp.Descricao_ppl, 'INDIRETO') AS Produto, ")
                .AppendLine(" CAST(isap.Contrato_isap AS VARCHAR) + ' - ' + COALESCE(Nome_pes, 'INDIRETO') AS Contrato, ")
                .AppendLine(" COALESCE(plantotal.Item_plt, isap.Item_isap + ' - Item Excluído no Planejamento') AS ItemPl, ")
                .AppendLine("COALESCE(plantotal.Serv_plt, isap.Comp_isap + ' - Serviço Excluído no Planejamento') AS Composicao,  ")
                .AppendLine("'' AS     Insumo, COALESCE(PlanTotal.Descr_plt, (SELECT c.Descr_comp FROM Composicoes c WHERE c.Cod_comp = isap.Comp_isap)) AS DescInsumo, ")
                .AppendLine("CASE WHEN plantotal.Serv_plt = '-1' THEN NULL ELSE isap.PLMes_isap END AS MesPL, 0 AS Num_isap, 0 AS TotalPlanejado_isap, 0 AS SaldoPlanejado_isap, 0 AS ValorSolicitado_isap, 0 AS ValorAprovado_isap, ")
                .AppendLine("CASE WHEN plantotal.Serv_plt = '-1' THEN 0 ELSE COALESCE(isap.QdadeAnterior_isap, 0) END AS QdadeAnterior_isap, ")
                .AppendLine("CASE WHEN plantotal.Serv_plt = '-1' THEN 0 ELSE COALESCE(isap.QdadeSolicitada_isap, 0) END AS QdadeSolicitada_isap, ")
                .AppendLine("CASE WHEN plantotal.Serv_plt = '-1' THEN 0 ELSE COALESCE(isap.QdadeAprovada_isap, 0) END AS QdadeAprovada_isap, 0 AS CoefAnterior_isap, ")
                .AppendLine("0 AS CoefSolicitado_isap, 0 AS CoefAprovado_isap, 0 AS PrecoAnterior_isap, 0 AS PrecoSolicitado_isap, 0 AS PrecoAprovado_isap, ")
                ' Summary rows get G1G2_ins 0 when their service is '-1' and 3 otherwise, which
                ' sets the indentation above; input rows take G1G2_ins from Insumos, defaulting to
                ' 0.
                .AppendLine("'' AS Observacao_isap, 0 AS SaldoTotalSiPendente, CASE WHEN COALESCE(plantotal.Serv_plt, isap.Comp_isap) = '-1' THEN 0 ELSE 3 END AS G1G2_ins, '' AS UsrCad_sap, NULL AS DataCad_sap, 0 AS StatusAprovacao_sap, ")
                .AppendLine("0 AS QdadeServico, 0 AS QdadeServicoAnt, 0 AS QdadeServicoAprov, 0 AS ReajusteSolicitacao_isap, 0 AS Anexo, ")
                ' NumSap_isap is added to both halves so rows from several requests stay
                ' distinguishable in the merged set.
                .AppendLine("CASE WHEN COALESCE(plantotal.Serv_plt, isap.Comp_isap) = '-1' THEN 0 ELSE SelecaoAprovacao_isap END AS SelecaoAprovacao_isap, isap.NumSap_isap")
                .AppendLine("FROM   ItensSolicitacaoAprovacaoPlanejamento isap ")
                .AppendLine("LEFT JOIN PlanTotal ON  PlanTotal.Empresa_plt = isap.Empresa_isap AND PlanTotal.Obra_plt = isap.Obra_isap AND PlanTotal.Prod_plt = isap.Prod_isap  ")
                .AppendLine("AND PlanTotal.Contrato_plt = isap.Contrato_isap  AND (PlanTotal.Serv_plt = isap.Comp_isap OR PlanTotal.Serv_plt = '-1')  ")
                .AppendLine("AND isap.Item_isap LIKE PlanTotal.Item_plt + '%' ")
                .AppendLine("LEFT JOIN PlanProd pp  ON  pp.Empresa_ppl = isap.Empresa_isap AND pp.Obra_ppl = isap.Obra_isap  AND pp.Prod_ppl = isap.Prod_isap  ")
                .AppendLine("AND pp.Contrato_ppl = isap.Contrato_isap  ")
                .AppendLine("LEFT JOIN Pessoas p  ON  p.cod_pes = pp.CodPes_ppl ")
                ' The INNER join to fn_ListEmpObr limits rows to the company and site pairs listed
                ' in empresaObra, split on commas.
                .AppendLine("INNER Join( ")
                .AppendLine("SELECT * ")
                .AppendLine("From fn_ListEmpObr('" & empresaObraSql & "', ',') ")
                .AppendLine(")                    AS EmpObr ")
                .AppendLine("On isap.Empresa_isap = EmpObr.Empresa ")
                .AppendLine("And isap.Obra_isap = EmpObr.obra ")
                ' listaSolicitacoes holds only parsed integers joined by commas, or NULL when none
                ' parsed.
                .AppendLine("WHERE isap.NumSap_isap IN(" & listaSolicitacoes & ")")

                .AppendLine("UNION ")

                .AppendLine("SELECT DISTINCT isap.Empresa_isap AS Empresa, isap.Obra_isap AS Obra,  ")
                .AppendLine("CAST(isap.Prod_isap AS VARCHAR) + ' - ' + COALESCE(pp.Descricao_ppl, 'INDIRETO') AS Produto, ")
                .AppendLine("CAST(isap.Contrato_isap AS VARCHAR) + ' - ' + COALESCE(Nome_pes, 'INDIRETO') AS Contrato, ")
                .AppendLine("COALESCE(plantotal.Item_plt, isap.Item_isap + ' - Item Excluído no Planejamento') AS ItemPl, ")
                .AppendLine("COALESCE(plantotal.Serv_plt, isap.Comp_isap + ' - Serviço Excluído no Planejamento') AS Composicao,	COALESCE(isap.Ins_isap, '') AS Insumo, ")
                .AppendLine("COALESCE(i.Descr_ins, (SELECT ig.Descr_ins FROM InsumosGeral ig WHERE ig.Cod_ins = isap.Ins_isap)) AS DescInsumo, ")
                .AppendLine("isap.PLMes_isap AS MesPL, isap.Num_isap, isap.TotalPlanejado_isap, isap.SaldoPlanejado_isap, isap.ValorSolicitado_isap,	isap.ValorAprovado_isap,  ")
                .AppendLine("isap.CoefAnterior_isap AS QdadeAnterior_isap, isap.CoefSolicitado_isap AS QdadeSolicitada_isap,	isap.CoefAprovado_isap AS QdadeAprovada_isap, ")
                .AppendLine("isap.CoefAnterior_isap, isap.CoefSolicitado_isap, isap.CoefAprovado_isap, isap.PrecoAnterior_isap, isap.PrecoSolicitado_isap, isap.PrecoAprovado_isap, ")
                .AppendLine("COALESCE(isap.Observacao_isap, '') AS Observacao_isap, COALESCE((Qdade_si * Preco_si), 0) AS SaldoTotalSiPendente, COALESCE(i.G1G2_ins, 0) AS G1G2_ins, ")
                .AppendLine("sap.UsrCad_sap, sap.DataCad_sap, sap.StatusAprovacao_sap, isap.QdadeSolicitada_isap AS QdadeServico, isap.QdadeAnterior_isap AS QdadeServicoAnt, ")
                .AppendLine("isap.QdadeAprovada_isap AS QdadeServicoAprov, isap.ReajusteSolicitacao_isap, ISNULL(ISAP.Anexo_isap, 0) AS Anexo, SelecaoAprovacao_isap, isap.NumSap_isap ")
                .AppendLine("FROM   ItensSolicitacaoAprovacaoPlanejamento isap ")
                .AppendLine("LEFT OUTER JOIN PlanTotal ON  PlanTotal.Empresa_plt = isap.Empresa_isap AND PlanTotal.Obra_plt = isap.Obra_isap AND PlanTotal.Prod_plt = isap.Prod_isap  ")
                .AppendLine("AND PlanTotal.Contrato_plt = isap.Contrato_isap AND PlanTotal.Serv_plt = isap.Comp_isap AND isap.Item_isap = PlanTotal.Item_plt ")
                .AppendLine("LEFT JOIN PlanProd pp ON  pp.Empresa_ppl = isap.Empresa_isap AND pp.Obra_ppl = isap.Obra_isap AND pp.Prod_ppl = isap.Prod_isap AND pp.Contrato_ppl = isap.Contrato_isap  ")
                .AppendLine("LEFT JOIN Pessoas p  ON  p.cod_pes = pp.CodPes_ppl ")
                .AppendLine("LEFT JOIN Insumos i ON  i.Empresa_ins = isap.Empresa_isap AND i.Obra_ins = isap.Obra_isap AND i.Cod_ins = isap.Ins_isap ")
                .AppendLine("INNER JOIN SolicitacaoAprovacaoPlanejamento sap ON  sap.Num_sap = isap.NumSap_isap ")
                .AppendLine("LEFT JOIN SiPend sp ON  sp.Empresa_si = isap.Empresa_isap AND sp.Obra_si = isap.Obra_isap AND sp.Prod_si = isap.Prod_isap AND sp.Contrato_si = isap.Contrato_isap ")
                .AppendLine("AND sp.Item_si = isap.Item_isap AND sp.Comp_si = isap.Comp_isap AND sp.Ins_si = isap.Ins_isap AND sp.PlMes_si = isap.PLMes_isap ")
                ' The same company and site restriction is repeated here, since each half of the
                ' UNION is filtered on its own.
                .AppendLine("INNER Join( ")
                .AppendLine("SELECT * ")
                .AppendLine("From fn_ListEmpObr('" & empresaObraSql & "', ',') ")
                .AppendLine(")                    AS EmpObr ")
                .AppendLine("On isap.Empresa_isap = EmpObr.Empresa ")
                .AppendLine("And isap.Obra_isap = EmpObr.obra ")
                .AppendLine("WHERE isap.NumSap_isap IN(" & listaSolicitacoes & ")")

                .AppendLine(") AS TabCompleta ")
                ' The status filter runs after the UNION: summary rows carry a literal 0 and
                ' always pass, while input rows pass only when their request header has status 0.
                .AppendLine(" WHERE TabCompleta.StatusAprovacao_sap = 0")

                .AppendLine("ORDER BY TabCompleta.Produto, TabCompleta.Contrato, TabCompleta.ItemPl, TabCompleta.MesPL, TabCompleta.Insumo ")


            End With

            ' The text runs through loadDefaultView as in ConsultarItemAprovacaoPendente, so the
            ' collection has the outer SELECT's columns.
            itensSolicitacao.loadDefaultView(sb.ToString())

            Return itensSolicitacao
        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

End Class
