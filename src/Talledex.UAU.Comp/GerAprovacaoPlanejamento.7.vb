' Builds and runs the queries behind the planning approval screens. ConsultarSolicitacoesPorStatus
' writes raw SQL for the request grid, with optional cost and balance per work. The two items
' functions use the repository query builder to add joins, columns and filters before loading.
' MontarStringConcatenadaSolicitacaoAprovPL turns a request list into the comma-separated
' "Empresa-Obra/Num" text used by list-splitting SQL functions. In the raw query, an empty string
' argument switches its filter off.
Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Drawing
Imports Talledex.UAU.DocumentosDigitais
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Interfaces.Infra
Imports UAU.Recebimentos

Partial Public Class GerAprovacaoPlanejamento

    ''' <summary>
    ''' The SQL is assembled in pieces. cteDeclare gets the optional DECLARE and CTEs and then the
    ''' SELECT list. corpoPrincipalQuery gets the extra columns, FROM, joins and WHERE filters.
    ''' subConsultaAprovadores is a nested query placed inside the WHERE. The pieces are joined at
    ''' the end with the ORDER BY, so the order in which text is appended to each builder is the
    ''' order it appears in the SQL.
    ''' </summary>
    Public Function ConsultarSolicitacoesPorStatus(tipoStatus As String, usuarioLogado As String, dataInicialFiltroAprov As String, dataFinalFiltroAprov As String, solicitacoesPlanejamentoPendentes As String, filtroAprovacao As Boolean, usuariosSelecionados As String, usuarioAprovado As Boolean, empresasObras As String, visualizarValoresObra As Boolean) As Repositorio.SolicitacaoAprovacaoPlanejamento

        Try

            Dim solicPlan As New Repositorio.SolicitacaoAprovacaoPlanejamento
            Dim sQuery As String

            Dim cteDeclare As New StringBuilder
            Dim corpoPrincipalQuery As New StringBuilder
            Dim subConsultaAprovadores As New StringBuilder

            If (visualizarValoresObra) Then

                ' @IncluirCustos is 0 when no company/work list is given. The CTE filters WHERE
                ' @IncluirCustos = 1 then return no rows, and the cost and balance columns fall
                ' back to 0 through COALESCE. For example, empresasObras = "" gives both columns
                ' as 0.
                cteDeclare.Append(String.Format("DECLARE @IncluirCustos BIT = {0};", If(String.IsNullOrEmpty(empresasObras), 0, 1)))

                ' The statement before WITH must end with a semicolon, which the DECLARE above
                ' supplies. The CTEs are used only by the SELECT appended next, so nothing may be
                ' placed between them.
                cteDeclare.Append("WITH CustoObra AS (
                                        SELECT
                                            Empresa_cins,
                                            Obra_cins,
                                            ROUND(ISNULL(SUM(custoTotal), 0), 2) AS CustoTotalObra
                                        FROM VwCalculoCusto
                                        WHERE @IncluirCustos = 1
                                        GROUP BY Empresa_cins, Obra_cins
                                    ),
                                    RealizadoObra AS (
                                        SELECT
                                            Empresa_proc,
                                            Obra_proc,
                                            ROUND(ISNULL(SUM(TotalLiq_proc), 0), 2) AS ValorTotalRealizado
                                        FROM VwProcessos
                                        WHERE @IncluirCustos = 1
                                        GROUP BY Empresa_proc, Obra_proc )")

            End If

            ' Origins 0 to 15 map to labels, and any other origin gives NULL in Descricao_Sap.
            ' NumIdentificadorSolicitante shows the contract for origin 14 and "process /
            ' installment" for origin 15, e.g. "120 / 3". Any other origin shows the quotation
            ' number. The list ends without a comma, so columns added later must start with one.
            cteDeclare.AppendLine("SELECT DISTINCT
                            sap.Num_sap,
                            COALESCE(sap.NumCot_sap, 0) As NumCot_sap,
                            sap.Empresa_sap,
                            sap.Obra_sap,
                            CAST(emp.Codigo_emp As NVARCHAR) + ' - ' + emp.Desc_emp AS Desc_emp,
                            obr.cod_obr + ' - ' + obr.descr_obr AS DescObra_sap,
                            sap.Origem_sap,
                            sap.UsrCad_sap + ' - ' + usr.Nome_usr AS UsrCad_sap,
                            sap.DataCad_sap,
                            sap.ValorImpactoCustoObra_sap,
                            CASE 
                                WHEN sap.origem_sap = 0 THEN 'Planejamento'
                                WHEN sap.origem_sap = 1 THEN 'Fechamento de compra'
                                WHEN sap.origem_sap = 2 THEN 'Assistente de pagamento'
                                WHEN sap.origem_sap = 3 THEN 'Importação planejamento'
                                WHEN sap.origem_sap = 4 THEN 'Vinculo folha'
                                WHEN sap.origem_sap = 5 THEN 'Planejamento - Manutenção de serviço'
                                WHEN origem_sap = 6 THEN 'Planejamento - Manutenção de insumo'
                                WHEN origem_sap = 7 THEN 'Planejamento - Gantt'
                                WHEN origem_sap = 8 THEN 'Planejamento - Replanejamento'
                                WHEN origem_sap = 9 THEN 'Planejamento - Exportação para planejamento'
                                WHEN origem_sap = 10 THEN 'Processo folha pagamento'
                                WHEN origem_sap = 11 THEN 'Almoxarifado central'
                                WHEN origem_sap = 12 THEN 'Assistente de pedido'
                                WHEN origem_sap = 13 THEN 'Contrato de material e serviço'
                                WHEN origem_sap = 14 THEN 'Faturamento direto'
                                When origem_sap = 15 Then 'Acréscimo proc. pagamento'
                            END AS Descricao_Sap,
                            sap.StatusAprovacao_sap,
                            sap.Justificativa_sap,
                            sap.DataAprovacao_sap,
                            CASE 
                                WHEN sap.Origem_sap = 14 THEN CAST(sap.NumContrato_sap AS VARCHAR(10))
                                WHEN sap.Origem_sap = 15 THEN CAST(sap.NumProc_sap AS VARCHAR(10)) + ' / ' + CAST(sap.NumParc_sap AS VARCHAR(10))
                                ELSE CAST(sap.NumCot_sap AS VARCHAR(10))
                            END AS NumIdentificadorSolicitante, 
                            COALESCE(NumCot_sap, 0) AS NumCot_sap ")

            If visualizarValoresObra Then

                ' Balance is total cost minus realized value. For example, 1000.00 − 250.50 =
                ' 749.50. A work with no cost or process rows counts as 0 because the CTEs are
                ' left joined.
                corpoPrincipalQuery.Append(", COALESCE(CustoObra.CustoTotalObra, 0) As ValorCustoTotalObra,
                                  COALESCE(CustoObra.CustoTotalObra, 0) - COALESCE(RealizadoObra.ValorTotalRealizado, 0) As ValorSaldoObra ")
            End If

            corpoPrincipalQuery.Append(" FROM SolicitacaoAprovacaoPlanejamento sap")

            If Not String.IsNullOrEmpty(empresasObras) Then
                ' fn_ListEmpObr splits the comma-separated list. The inner join keeps only
                ' requests whose company and work pair appears in it. Quotes are doubled because
                ' the list sits inside a SQL literal.
                corpoPrincipalQuery.Append(String.Format(" INNER JOIN fn_ListEmpObr('{0}',',') AS EmpObr
                                    On  sap.Empresa_sap = EmpObr.Empresa
                                   And sap.Obra_sap = EmpObr.obra ", Replace(empresasObras, "'", "''")))
            End If

            ' TOP 1 lets each request match at most one ObrUsr row, so a request is not repeated
            ' for every user linked to its work. Requests for works with no link are dropped. When
            ' a user is given, only that user's link counts.
            corpoPrincipalQuery.Append(String.Format(" INNER JOIN EMPRESAS emp ON sap.Empresa_sap = emp.Codigo_emp
                             INNER Join OBRAS obr ON sap.Obra_sap = obr.cod_obr And sap.Empresa_sap = obr.Empresa_obr
                             CROSS APPLY( SELECT TOP 1  Emp_uo , Obr_uo, Usr_uo FROM  ObrUsr obrusr
                             WHERE sap.Empresa_sap = ObrUsr.Emp_uo And sap.Obra_sap = ObrUsr.Obr_uo
		                       {0}) AS TABOBR
                             INNER Join Usuarios usr ON sap.UsrCad_sap = usr.Login_usr ", If(usuarioLogado <> "", String.Format("And ObrUsr.Usr_uo = '{0}'", Replace(usuarioLogado, "'", "''")), "")))

            If visualizarValoresObra Then

                ' These joins name the CTEs, so they must stay under the same
                ' visualizarValoresObra condition that declares them.
                corpoPrincipalQuery.Append(" LEFT JOIN CustoObra ON CustoObra.Empresa_cins = sap.Empresa_sap
                                 AND CustoObra.Obra_cins = sap.Obra_sap
                                 LEFT JOIN RealizadoObra ON RealizadoObra.Empresa_proc = sap.Empresa_sap
                                 AND RealizadoObra.Obra_proc = sap.Obra_sap ")

            End If

            If dataInicialFiltroAprov <> "" Then

                ' DataAprov_ApPlan, used by the date filter below, comes from this join. For
                ' requests whose status is not 0, the left join yields NULL dates, and the date
                ' comparison then drops them. So the date filter returns only pending requests
                ' that have an approval in the range.
                corpoPrincipalQuery.AppendLine(" LEFT JOIN AprovacaoPlanejamento ON NumSap_ApPlan = Num_sap
                                     And StatusAprovacao_sap = 0 ")

            End If

            ' The constant condition lets every following filter begin with AND.
            corpoPrincipalQuery.AppendLine("WHERE 1=1 ")

            If usuarioLogado <> "" Then
                ' Repeats the user restriction on the applied ObrUsr row, using the same
                ' quote-doubled login.
                corpoPrincipalQuery.AppendLine(String.Format(" And TABOBR.Usr_uo = '{0}' ", Replace(usuarioLogado, "'", "''")))
            End If

            ' A start date with no end date matches neither branch. Such a call then applies no
            ' status and no date filter.
            If dataInicialFiltroAprov = "" Then

                'Status que serão carregados no grid.
                ' Utiliza a variável para alterar o filtro de status nos 3 botões de status (Pendente, Aprovado, Reprovado.)
                corpoPrincipalQuery.AppendLine(String.Format(" AND sap.StatusAprovacao_sap IN ({0}) ", tipoStatus))

                ' erro no qual o grid carregava todos os itens com o status 0 ao entrar na tela
                If solicitacoesPlanejamentoPendentes <> "" Then
                    ' The pending list is a comma-separated set of Num_sap values, inserted as it
                    ' is.
                    corpoPrincipalQuery.AppendLine(String.Format(" AND Num_sap IN ({0}) ", solicitacoesPlanejamentoPendentes))
                End If

            ElseIf ((dataInicialFiltroAprov <> "") And (dataFinalFiltroAprov <> "")) Then

                ' The dates are inserted without quoting, so the caller must pass them already
                ' written as SQL date literals.
                corpoPrincipalQuery.AppendLine(String.Format(" AND DataAprov_ApPlan >= {0} AND DataAprov_ApPlan <= {1} ", dataInicialFiltroAprov, dataFinalFiltroAprov))

            End If

            If filtroAprovacao Then


                ' The subquery lists every request that has at least one approval. With selected
                ' users, it is limited to approvals made by those logins, which arrive as a ready
                ' SQL list.
                subConsultaAprovadores.AppendLine(" SELECT NumSap_ApPlan FROM AprovacaoPlanejamento ")
                If usuariosSelecionados <> "" And Not IsNothing(usuariosSelecionados) Then
                    subConsultaAprovadores.AppendLine(String.Format(" WHERE UsrAprov_ApPlan IN ({0}) ", usuariosSelecionados))
                End If

                ' With a pending list, this excludes requests already approved by the selected
                ' users. Otherwise it keeps only those. String.Format takes the StringBuilder's
                ' text through ToString.
                If solicitacoesPlanejamentoPendentes <> "" Then
                    corpoPrincipalQuery.AppendLine(String.Format(" AND Num_sap NOT IN ({0}) ", subConsultaAprovadores))
                Else
                    corpoPrincipalQuery.AppendLine(String.Format(" AND Num_sap IN ({0}) ", subConsultaAprovadores))
                End If

            End If

            If usuarioAprovado Then

                ' Hides requests the logged-in user has already approved. The login is used even
                ' when empty, which then matches only approvals with an empty login.
                corpoPrincipalQuery.Append(String.Format(" AND NOT EXISTS ( 
						SELECT * FROM AprovacaoPlanejamento 
						WHERE AprovacaoPlanejamento.NumSap_ApPlan = sap.Num_sap
						AND AprovacaoPlanejamento.UsrAprov_ApPlan = '{0}') ", Replace(usuarioLogado, "'", "''")))

            End If

            ' Newest requests come first. Ties are broken by company, work and creator.
            sQuery = cteDeclare.ToString & vbCrLf & corpoPrincipalQuery.ToString & vbCrLf & " ORDER BY DataCad_sap DESC, Empresa_sap ASC, Obra_sap ASC, UsrCad_sap ASC "

            solicPlan.loadDefaultView(sQuery.ToString)

            Return solicPlan

        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Itens Solicitações pendentes detalhados, conforme DDL"


    ''' <summary>
    ''' Extends the query prepared by ConsultarItensSolicitacoesPendentesPorMes (called with False)
    ''' with columns, joins, grouping and order, then loads it. With filtroSolicPL = 1, rows are
    ''' grouped to one per request, month, item, product, contract and composition, without insumo
    ''' data. Any other value gives one row per insumo.
    ''' </summary>
    Public Function ConsultarItensSolicitacoesPendentesDetalhadosPorMes(codEmpresa As Integer, codObra As String, mesPL As Date, filtroSolicPL As Byte) As Repositorio.ItensSolicitacaoAprovacaoPlanejamento

        Try

            Dim solicPlan As New Repositorio.ItensSolicitacaoAprovacaoPlanejamento

            ' The object returned by the inner call replaces the one created just above, so its
            ' filters carry into everything added here.
            solicPlan = ConsultarItensSolicitacoesPendentesPorMes(codEmpresa, codObra, mesPL, filtroSolicPL, False)
            With solicPlan

                ' Insere as colunas da solicitação
                .Query.AddResultColumn("NumSap_isap")
                .Query.AddResultColumn("PLMes_isap")

                ' Insumo columns stay out when grouping, because they are not in the GROUP BY list
                ' below.
                If filtroSolicPL <> 1 Then

                    .Query.AddResultColumn("Ins_isap")
                    .Query.AddResultColumn("Descr_ins")
                    .Query.AddResultColumn("ValorSolicitado_isap")
                    .Query.AddResultColumn("G1G2_ins")

                End If

                .Query.AddResultColumn("Item_isap")
                .Query.AddResultColumn("Prod_isap")

                ' Items with no matching product row come from the left join with a NULL
                ' description and show as 'INDIRETO'.
                .Query.AddResultColumn("COALESCE(Descricao_ppl, 'INDIRETO')", "Descricao_ppl")
                .Query.AddResultColumn("Contrato_isap")
                .Query.AddResultColumn("COALESCE(Nome_pes, 'INDIRETO')", "Nome_pes")
                .Query.AddResultColumn("Comp_isap")
                .Query.AddResultColumn("Descr_plt")
                .Query.AddResultColumn("CodForn_sap")
                .Query.AddResultColumn("NumSimu_sap")
                .Query.AddResultColumn("NumCot_sap")

                .Query.AddResultColumn("SelecaoAprovacao_isap")

                'Adiciona a junção "InnerJoin com a tabela "PlanilhaTotal" para trazer a descrição, linha e categoria da composição específica do item da planilha total
                .Joins.Add("PlanTotal", JoinParameter.enumJoinType.InnerJoin)
                ' The inner join on six keys drops items that have no matching PlanTotal row.
                .Joins("PlanTotal").Empresa_isap.JoinColumn = "Empresa_plt"
                .Joins("PlanTotal").Obra_isap.JoinColumn = "Obra_plt"
                .Joins("PlanTotal").Item_isap.JoinColumn = "Item_plt"
                .Joins("PlanTotal").Comp_isap.JoinColumn = "Serv_plt"
                .Joins("PlanTotal").Prod_isap.JoinColumn = "Prod_plt"
                .Joins("PlanTotal").Contrato_isap.JoinColumn = "Contrato_plt"

                'Adiciona a junção "LeftJoin com a tabela "PlanilhaProduto" para associar o responsável pelo produto da solicitação
                .Joins.Add("PlanProd", JoinParameter.enumJoinType.LeftJoin)
                .Joins("PlanProd").Empresa_isap.JoinColumn = "Empresa_ppl"
                .Joins("PlanProd").Obra_isap.JoinColumn = "Obra_ppl"
                .Joins("PlanProd").Prod_isap.JoinColumn = "Prod_ppl"
                .Joins("PlanProd").Contrato_isap.JoinColumn = "Contrato_ppl"

                'Adiciona a junção "LeftJoin com a tabela "Pessoas" para associar o nome do responsável pelo produto
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.LeftJoin)
                ' Pessoas is joined through PlanProd's person code, so a missing product row also
                ' leaves the name NULL, shown as 'INDIRETO'.
                .Joins("Pessoas").AddJoinCondition(.Joins("PlanProd"), Repositorio.PlanProd.Parameters.CodPes_ppl).JoinColumn = "Cod_pes"


                If filtroSolicPL = 1 Then
                    ' This list must match the non-aggregated columns added above for
                    ' filtroSolicPL = 1. Any column added there must also be added here.
                    .Query.AddGroupBy("NumSap_isap")
                    .Query.AddGroupBy("PLMes_isap")
                    .Query.AddGroupBy("Item_isap")
                    .Query.AddGroupBy("Prod_isap")
                    .Query.AddGroupBy("Descricao_ppl")
                    .Query.AddGroupBy("Contrato_isap")
                    .Query.AddGroupBy("Nome_pes")
                    .Query.AddGroupBy("Comp_isap")
                    .Query.AddGroupBy("Descr_plt")
                    .Query.AddGroupBy("CodForn_sap")
                    .Query.AddGroupBy("NumSimu_sap")
                    .Query.AddGroupBy("NumCot_sap")
                    .Query.AddGroupBy("SelecaoAprovacao_isap")
                Else
                    ' Insumo order only applies when rows are per insumo.
                    .Query.AddOrderBy("Ins_isap", WhereParameter.Dir.ASC)
                End If

                .Query.AddOrderBy("Item_isap", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("Prod_isap", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("Contrato_isap", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("Comp_isap", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("CodForn_sap", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("NumSimu_sap", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("NumCot_sap", WhereParameter.Dir.ASC)

                .Query.Load("AND")
            End With

            Return solicPlan

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Buscar solicitações com base nos insumos "

    ''' <summary>
    ''' Returns items of pending requests (status 0) that match one company, work, contract, item,
    ''' product and insumo. Each row carries "code - description" labels for the insumo and the
    ''' service.
    ''' </summary>
    Private Function BuscarSolicitacaoPendenteConformeInsumo(CodigoEmpresa As Integer, CodigoObra As String, CodigoContrato As Integer, CodigoItem As String, CodigoProduto As Integer, CodigoInsumo As String, Usuario As String) As Repositorio.ItensSolicitacaoAprovacaoPlanejamento


        Dim itensSolAprPL As New Repositorio.ItensSolicitacaoAprovacaoPlanejamento
        Dim itensSolAprPLInfo As New Repositorio.ItensSolicitacaoAprovacaoPlanejamentoInfo

        Try

            With itensSolAprPL
                ' These expressions read columns that only exist through the InsumosGeral and
                ' Composicoes joins below.
                .Query.AddResultExpression(" Cod_ins + ' - ' + Descr_ins AS Insumo")
                .Query.AddResultExpression(" Cod_comp + ' - ' + Descr_comp AS Servico")

                ' All three joins are inner, so an item whose request, insumo or composition row
                ' is missing is not returned.
                .Joins.Add("SolicitacaoAprovacaoPlanejamento", JoinParameter.enumJoinType.InnerJoin)
                .Joins("SolicitacaoAprovacaoPlanejamento").NumSap_isap.JoinColumn = "Num_sap"

                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.InnerJoin)
                .Joins("InsumosGeral").Ins_isap.JoinColumn = "Cod_ins"

                .Joins.Add("Composicoes", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Composicoes").Comp_isap.JoinColumn = "Cod_comp"

                .Where.Empresa_isap.Value = CodigoEmpresa
                .Where.Obra_isap.Value = CodigoObra
                .Where.Contrato_isap.Value = CodigoContrato
                .Where.Item_isap.Value = CodigoItem
                .Where.Prod_isap.Value = CodigoProduto
                .Where.Ins_isap.Value = CodigoInsumo

                Dim solicPlan As New Repositorio.SolicitacaoAprovacaoPlanejamento

                ' A separate request object is used only to build a status condition on the joined
                ' request table. That condition is then added to the items query.
                solicPlan.Where.StatusAprovacao_sap.Value = 0

                .Query.AddWhereParemeter(solicPlan.Where.StatusAprovacao_sap)

                .Query.Load("AND")
            End With

            Return itensSolAprPL

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Monta a string concatenada com os itens pendentes"

    ''' <summary>
    ''' Writes each request as Empresa-Obra/Num, separated by commas. For example, two requests give
    ''' "1-OB01/15,2-OB02/7". An empty list gives "".
    ''' </summary>
    Public Function MontarStringConcatenadaSolicitacaoAprovPL(listaSolicitacoesPl As System.Collections.Generic.List(Of ClsSolicitacaoAprovacaoPlanejamento)) As String

        Try
            Dim stringSolicFormatada As String = ""
            For Each solicPendente In listaSolicitacoesPl
                stringSolicFormatada &= String.Format("{0}-{1}/{2},", solicPendente.Empresa_sap, solicPendente.Obra_sap, solicPendente.Num_Sap)
            Next

            If Not String.IsNullOrEmpty(stringSolicFormatada) Then
                ' Removes the trailing comma. The emptiness check keeps Substring from receiving a
                ' length of −1.
                stringSolicFormatada = stringSolicFormatada.Substring(0, stringSolicFormatada.Length - 1)
            End If

            Return stringSolicFormatada


        Catch ex As Exception
            Throw
        End Try


    End Function

#End Region

End Class
