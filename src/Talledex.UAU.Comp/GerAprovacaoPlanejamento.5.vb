' Reads planning-approval requests and their items for the screens that list and approve them.
' Three queries by request number are built as SQL text and filled through loadDefaultView: a
' summary per service, a service view with the whole-work cost, and a per-input view. Three others
' set filters, result columns and joins on the data objects and run Query.Load("AND"), so every
' condition set must hold. Each call creates and returns its own data object, keeps no state
' between calls, and rethrows any exception unchanged.
Option Strict Off
Option Explicit On
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerAprovacaoPlanejamento

#Region "Métodos Privados"

#End Region

#Region "Métodos Públicos"


#Region "SolicitacaoAprovacaoPlanejamento"

    ''' <summary>
    ''' Returns one row per product, contract, plan item, service and plan month of request
    ''' numSolicitacao, with planned and requested values summed and labels filled in where planning
    ''' rows are missing. Rows are chosen in the WHERE clause by request number.
    ''' </summary>
    Public Function ConsultarSolicitacoesResumidasPorObraSolicitacao(codEmpresa As Integer, codObra As String,
                                                                     numSolicitacao As Integer) As ItensSolicitacaoAprovacaoPlanejamento
        Dim objItensSolicitacaoAprovacaoPlanejamento = New ItensSolicitacaoAprovacaoPlanejamento
        Dim stSQL As New StringBuilder

        Try
            ' indicePorServico numbers the rows of each
            ' Empresa/Obra/Produto/Contrato/ItemPl/Composicao group from 1. For example, one
            ' service with rows for two plan months gives 1 and 2. The window is ordered by its
            ' own partition keys, so the data does not fix which of those rows gets 1.
            stSQL.AppendLine("SELECT *, ROW_NUMBER() OVER (PARTITION BY TabSolicit.Empresa, TabSolicit.Obra, TabSolicit.Produto, TabSolicit.Contrato, TabSolicit.ItemPl, TabSolicit.Composicao ORDER BY TabSolicit.Empresa, TabSolicit.Obra, TabSolicit.Produto, TabSolicit.Contrato, TabSolicit.ItemPl, TabSolicit.Composicao) indicePorServico ")
            stSQL.AppendLine("FROM   (SELECT DISTINCT isap.Empresa_isap AS Empresa, isap.Obra_isap  AS Obra, ")
            ' Labels take the form '<code> - <name>'. With no PlanProd or Pessoas match, product 7
            ' becomes '7 - INDIRETO'. The code is cast to VARCHAR so that '+' concatenates instead
            ' of adding.
            stSQL.AppendLine("CAST(isap.Prod_isap AS VARCHAR) + ' - ' + COALESCE(pp.Descricao_ppl, 'INDIRETO') AS Produto, ")
            stSQL.AppendLine("CAST(isap.Contrato_isap AS VARCHAR) + ' - ' + COALESCE(Nome_pes, 'INDIRETO') AS Contrato, ")
            ' When no PlanTotal row matched, ItemPl and Composicao carry these fixed texts instead
            ' of codes. Items whose planning entry no longer exists still appear, and they sort by
            ' this text.
            stSQL.AppendLine("COALESCE(plantotal.Item_plt, 'Item Excluído no Planejamento') AS ItemPl, ")
            stSQL.AppendLine("COALESCE(plantotal.Serv_plt, 'Serviço Excluído no Planejamento') AS Composicao, ")
            ' The description comes from the matched PlanTotal row, else from Composicoes by the
            ' item's service code. The subquery gives NULL when that code is also absent.
            stSQL.AppendLine("COALESCE(PlanTotal.Descr_plt, (SELECT c.Descr_comp FROM Composicoes c WHERE c.Cod_comp = isap.Comp_isap))  AS DescComposicao, ")
            ' A PlanTotal row whose Serv_plt is '-1' is admitted by the join below. Such a row
            ' blanks the month and sets every amount, quantity and status in the row to 0.
            stSQL.AppendLine("CASE WHEN plantotal.Serv_plt = '-1' THEN NULL ELSE  isap.PLMes_isap END      AS MesPL, ")
            stSQL.AppendLine("CASE WHEN plantotal.Serv_plt = '-1' THEN 0 ELSE COALESCE(SUM(isap.TotalPlanejado_isap), 0) END AS TotalPlanejado_isap, ")
            stSQL.AppendLine("CASE WHEN plantotal.Serv_plt = '-1' THEN 0 ELSE COALESCE(SUM(isap.ValorSolicitado_isap), 0) END AS ValorSolicitado_isap, ")
            ' Quantities are not summed. QdadeSolicitada_isap and QdadeAnterior_isap are grouping
            ' columns, so different quantities give separate rows.
            stSQL.AppendLine("CASE WHEN plantotal.Serv_plt = '-1' THEN 0 ELSE COALESCE(isap.QdadeSolicitada_isap, 0) END AS QdadeSolicitada_isap, ")
            stSQL.AppendLine("CASE WHEN plantotal.Serv_plt = '-1' THEN 0 ELSE COALESCE(isap.QdadeAnterior_isap, 0) END AS QdadeAnterior_isap, ")
            stSQL.AppendLine("CASE WHEN plantotal.Serv_plt = '-1' THEN 0 ELSE COALESCE(sap.StatusAprovacao_sap, 0) END AS StatusAprovacao_sap, isap.NumSap_isap  AS Num_sap, ")
            stSQL.AppendLine("Anexo_sap ")
            stSQL.AppendLine("FROM   ItensSolicitacaoAprovacaoPlanejamento isap ")
            stSQL.AppendLine("LEFT JOIN PlanTotal ON  PlanTotal.Empresa_plt = isap.Empresa_isap AND PlanTotal.Obra_plt = isap.Obra_isap  ")
            stSQL.AppendLine("AND PlanTotal.Prod_plt = isap.Prod_isap AND PlanTotal.Contrato_plt = isap.Contrato_isap  ")
            ' The item match is a prefix test. Item_isap '01.02.003' matches Item_plt '01',
            ' '01.02' and '01.02.003', so one request item can join several PlanTotal rows and
            ' yield one row per match. The service may match its own code or '-1'.
            stSQL.AppendLine("AND (PlanTotal.Serv_plt = isap.Comp_isap OR PlanTotal.Serv_plt = '-1') AND isap.Item_isap LIKE PlanTotal.Item_plt + '%' ")
            stSQL.AppendLine("LEFT JOIN PlanProd pp ON  pp.Empresa_ppl = isap.Empresa_isap AND pp.Obra_ppl = isap.Obra_isap ")
            stSQL.AppendLine("AND pp.Prod_ppl = isap.Prod_isap  AND pp.Contrato_ppl = isap.Contrato_isap ")
            stSQL.AppendLine("LEFT JOIN Pessoas p ON  p.cod_pes = pp.CodPes_ppl ")
            ' The LEFT JOIN keeps items that have no request header row; their StatusAprovacao
            ' then falls back to 0 through COALESCE.
            stSQL.AppendLine("LEFT JOIN SolicitacaoAprovacaoPlanejamento sap ON  sap.Num_sap = isap.NumSap_isap ")
            ' numSolicitacao is an Integer, so the appended text is always a plain number.
            stSQL.AppendLine("WHERE isap.NumSap_isap = " & numSolicitacao)
            ' Grouping keeps each distinct item, service, month and quantity apart. Planned and
            ' requested values are added together only for rows equal in all these columns.
            stSQL.AppendLine("GROUP BY PlanTotal.Empresa_plt, PlanTotal.Obra_plt, PlanTotal.Prod_plt, isap.Empresa_isap, isap.Obra_isap, isap.Prod_isap, ")
            stSQL.AppendLine("isap.Contrato_isap, isap.Item_isap, isap.Comp_isap,  pp.descricao_ppl, PlanTotal.Contrato_plt, p.nome_pes, ")
            stSQL.AppendLine("PlanTotal.Descr_plt, PlanTotal.Item_plt, PlanTotal.Serv_plt, isap.PLMes_isap, isap.QdadeSolicitada_isap,  ")
            stSQL.AppendLine("isap.QdadeAnterior_isap, sap.StatusAprovacao_sap, isap.NumSap_isap, Anexo_sap) AS TabSolicit ")
            stSQL.AppendLine("ORDER BY TabSolicit.Produto, TabSolicit.Contrato, TabSolicit.ItemPl, TabSolicit.MesPL, TabSolicit.Composicao")

            ' The finished SQL text is passed to loadDefaultView, which fills the object that this
            ' method returns.
            objItensSolicitacaoAprovacaoPlanejamento.loadDefaultView(stSQL.ToString)
            ConsultarSolicitacoesResumidasPorObraSolicitacao = objItensSolicitacaoAprovacaoPlanejamento
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its stack trace intact; nothing is
            ' logged or wrapped here.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Service-level view of one request: one row per product, contract, item, service and month,
    ''' with the month's planned and requested sums and the cost of that service over the whole
    ''' work. Unlike the summary query, PlanTotal must match the service code exactly, and the '-1'
    ''' alternative is not accepted.
    ''' </summary>
    Public Function ConsultarSolicitacoesServicoPorChave(numSolicitacao As Integer) As ItensSolicitacaoAprovacaoPlanejamento
        Try
            Dim objItensSolicitacaoAprovacaoPlanejamento As New ItensSolicitacaoAprovacaoPlanejamento

            Dim stSQL As String
            ' String.Format replaces {0} with numSolicitacao; the SQL holds no other braces, which
            ' String.Format would read as placeholders. The OUTER APPLY sums custoTotal in
            ' VwCalculoCusto for the same company, work, product, contract, item and service, and
            ' gives 0 when nothing matches. CustoTotal is in the GROUP BY because it is selected
            ' without aggregation.
            stSQL = String.Format("SELECT *  
                      FROM    
                      (SELECT DISTINCT CAST(isap.Empresa_isap AS VARCHAR) + ' | ' + isap.Obra_isap  AS EmpObra, 
                    	  	  CAST(isap.Prod_isap AS VARCHAR) + ' - ' + COALESCE(pp.Descricao_ppl, 'INDIRETO') AS Produto, 
                			  CAST(isap.Contrato_isap AS VARCHAR) + ' - ' + COALESCE(Nome_pes, 'INDIRETO') AS Contrato,  
                			  COALESCE(plantotal.Item_plt, 'Item Excluído no Planejamento') AS ItemPl,  
                			  COALESCE(plantotal.Serv_plt, 'Serviço Excluído no Planejamento') AS Composicao, 
                			  COALESCE(PlanTotal.Descr_plt, (SELECT c.Descr_comp FROM Composicoes c WHERE c.Cod_comp = isap.Comp_isap))  AS DescComposicao, 
                			  isap.PLMes_isap AS MesPL,  
                			  COALESCE(SUM(isap.TotalPlanejado_isap), 0) AS TotalPlanejadoMes, 
                			  (TotalObra.CustoTotal) TotalPlanejadoObra, 
                			  COALESCE(SUM(isap.ValorSolicitado_isap), 0) AS TotalSolicitado, 
                			  isap.NumSap_isap AS Num_sap
                        FROM ItensSolicitacaoAprovacaoPlanejamento isap 
                        LEFT JOIN PlanTotal  
                          ON PlanTotal.Empresa_plt = isap.Empresa_isap 
                         AND PlanTotal.Obra_plt = isap.Obra_isap   
                         AND PlanTotal.Prod_plt = isap.Prod_isap  
                         AND PlanTotal.Contrato_plt = isap.Contrato_isap 
                         AND (PlanTotal.Serv_plt = isap.Comp_isap )  
                         AND isap.Item_isap LIKE PlanTotal.Item_plt + '%' 
                        LEFT JOIN PlanProd pp ON  pp.Empresa_ppl = isap.Empresa_isap AND pp.Obra_ppl = isap.Obra_isap 
                         AND pp.Prod_ppl = isap.Prod_isap   
                         AND pp.Contrato_ppl = isap.Contrato_isap 
                        LEFT JOIN Pessoas p ON  p.cod_pes = pp.CodPes_ppl 
                        LEFT JOIN SolicitacaoAprovacaoPlanejamento sap ON  sap.Num_sap = isap.NumSap_isap 
                       OUTER APPLY (SELECT coalesce(SUM(custoTotal),0) CustoTotal  
                                      FROM VwCalculoCusto  
                				      WHERE Empresa_cins = Empresa_isap 
                				        AND Obra_cins = Obra_isap 
                				        AND Prod_cins = Prod_isap 
                				        AND Contrato_cins = Contrato_isap 
                				        AND Item_cins = Item_isap 
                				        AND Comp_cins = Comp_isap) TotalObra 
                       WHERE isap.NumSap_isap = {0}
                       GROUP BY PlanTotal.Empresa_plt, PlanTotal.Obra_plt, PlanTotal.Prod_plt, isap.Empresa_isap, isap.Obra_isap, isap.Prod_isap,
                                isap.Contrato_isap, isap.Item_isap, isap.Comp_isap, pp.descricao_ppl, PlanTotal.Contrato_plt, p.nome_pes,
                                PlanTotal.Descr_plt, PlanTotal.Item_plt, PlanTotal.Serv_plt, isap.PLMes_isap, isap.QdadeSolicitada_isap,
                                isap.NumSap_isap, CustoTotal 
                      ) As TabSolicit  
                ORDER BY TabSolicit.Produto, TabSolicit.Contrato, TabSolicit.ItemPl, TabSolicit.MesPL, TabSolicit.Composicao", numSolicitacao)
            objItensSolicitacaoAprovacaoPlanejamento.loadDefaultView(stSQL)
            ConsultarSolicitacoesServicoPorChave = objItensSolicitacaoAprovacaoPlanejamento
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Input-level view of one request. There is no GROUP BY and Num_isap is selected, so each
    ''' request item row gives its own line. Rows are ordered as in the service view, with the input
    ''' code added.
    ''' </summary>
    Public Function ConsultarSolicitacoesInsumoPorChave(numSolicitacao As Integer) As ItensSolicitacaoAprovacaoPlanejamento
        Try
            Dim objItensSolicitacaoAprovacaoPlanejamento As New ItensSolicitacaoAprovacaoPlanejamento

            Dim stSQL As String
            ' Here the item must equal Item_plt exactly. The request header is an INNER JOIN, so
            ' items without a SolicitacaoAprovacaoPlanejamento row are left out. Missing planning
            ' rows keep their code in the label: item '0102' with no PlanTotal match gives '0102 -
            ' Item Excluído no Planejamento'. The input description is taken from the work's
            ' Insumos first, then from InsumosGeral. TotalObra is summed inside the APPLY and set
            ' to 0 outside it when no cost row exists.
            stSQL = String.Format("SELECT *       
                      FROM   (SELECT DISTINCT CAST(isap.Empresa_isap AS VARCHAR) + ' | ' + isap.Obra_isap  AS EmpObra,  		         
		                             CAST(isap.Prod_isap AS VARCHAR) + ' - ' + COALESCE(PlanProd.Descricao_ppl, 'INDIRETO') AS Produto, 
				                     CAST(isap.Contrato_isap AS VARCHAR) + ' - ' + COALESCE(Nome_pes, 'INDIRETO') AS Contrato, 
				                     COALESCE(plantotal.Item_plt, isap.Item_isap + ' - Item Excluído no Planejamento') AS ItemPl, 
			                         COALESCE(plantotal.Serv_plt, isap.Comp_isap + ' - Serviço Excluído no Planejamento') AS Composicao,	
			                         COALESCE(PlanTotal.Descr_plt, (SELECT c.Descr_comp FROM Composicoes c WHERE c.Cod_comp = isap.Comp_isap))  AS DescComposicao,
			                         COALESCE(isap.Ins_isap, '') AS Insumo, 
				                     COALESCE(Insumos.Descr_ins, (SELECT ig.Descr_ins FROM InsumosGeral ig WHERE ig.Cod_ins = isap.Ins_isap)) AS DescInsumo, 				 
				                     isap.PLMes_isap AS MesPL, 		
				                     COALESCE(isap.ValorSolicitado_isap, 0) TotalSolicitado,		  				 
				                     COALESCE(isap.TotalPlanejado_isap, 0) TotalPlanejadoMes, 			 
				                     COALESCE(TotalObra, 0) TotalPlanejadoObra,
				                     sap.Num_sap, isap.Num_isap
		                        FROM ItensSolicitacaoAprovacaoPlanejamento isap 
		                        LEFT OUTER JOIN PlanTotal 
		                          ON PlanTotal.Empresa_plt = isap.Empresa_isap 
		                         AND PlanTotal.Obra_plt = isap.Obra_isap 
		                         AND PlanTotal.Prod_plt = isap.Prod_isap  
		                         AND PlanTotal.Contrato_plt = isap.Contrato_isap 
		                         AND (PlanTotal.Serv_plt = isap.Comp_isap ) 
		                         AND isap.Item_isap = PlanTotal.Item_plt 
   		                        LEFT JOIN PlanProd  
   		                          ON Empresa_ppl = isap.Empresa_isap 
   		                         AND PlanProd.Obra_ppl = isap.Obra_isap 
   		                         AND PlanProd.Prod_ppl = isap.Prod_isap 
   		                         AND PlanProd.Contrato_ppl = isap.Contrato_isap  
		                        LEFT JOIN Pessoas   
		                          ON Pessoas.cod_pes = PlanProd.CodPes_ppl 
		                        LEFT JOIN Insumos 
		                          ON Insumos.Empresa_ins = isap.Empresa_isap 
		                         AND Insumos.Obra_ins = isap.Obra_isap 
		                         AND Insumos.Cod_ins = isap.Ins_isap 
		                       INNER JOIN SolicitacaoAprovacaoPlanejamento sap 
		                          ON sap.Num_sap = isap.NumSap_isap  
		                       OUTER APPLY (SELECT SUM(custoTotal) TotalObra  
                                              FROM VwCalculoCusto  
    				                         WHERE Empresa_cins = Empresa_isap 
    				                           AND Obra_cins = Obra_isap 
    				                           AND Prod_cins = Prod_isap 
    				                           AND Contrato_cins = Contrato_isap 
    				                           AND Item_cins = Item_isap 
    				                           AND Comp_cins = Comp_isap
                                               AND Ins_cins = Ins_isap) TotalObra
		                       WHERE isap.NumSap_isap = {0}
                             ) AS Tab
                    ORDER BY Produto, Contrato, ItemPl, MesPL, Composicao, Insumo", numSolicitacao)
            objItensSolicitacaoAprovacaoPlanejamento.loadDefaultView(stSQL)
            ConsultarSolicitacoesInsumoPorChave = objItensSolicitacaoAprovacaoPlanejamento
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the history rows of one request item, matched on NumIsap_his; with a single condition,
    ''' the "AND" argument joins nothing.
    ''' </summary>
    Public Function ConsultarHistoricoItensSolicitacaoPorItemSolicitacao(ItemSolicitacao As Integer) As HistoricoItensSolicitacao
        Try
            Dim objHistoricoItensSolicitacao As New HistoricoItensSolicitacao()

            With objHistoricoItensSolicitacao.Where
                .NumIsap_his.Value = ItemSolicitacao
            End With

            ' Load("AND") runs the query with the Where values set above and fills the object in
            ' place.
            objHistoricoItensSolicitacao.Query.Load("AND")

            ConsultarHistoricoItensSolicitacaoPorItemSolicitacao = objHistoricoItensSolicitacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the item rows of one request in the given company and work, each with its plan
    ''' month, input, item, product, contract, service and values. The rows are read through the
    ''' data object's query builder rather than SQL text.
    ''' </summary>
    Public Function ConsultarItensSolicitacoesDetalhadosPorObraSolicitacao(codEmpresa As Integer, codObra As String, numSolicitacao As Integer) As ItensSolicitacaoAprovacaoPlanejamento
        Try
            Dim objItensSolicitacaoAprovacaoPlanejamento As New ItensSolicitacaoAprovacaoPlanejamento

            With objItensSolicitacaoAprovacaoPlanejamento.Query
                .AddResultColumn("PLMes_isap")
                .AddResultColumn("Ins_isap")
                ' Descr_ins can come only from InsumosGeral, the only input table joined here,
                ' unlike the per-work Insumos used by the input query above.
                .AddResultColumn("Descr_ins")
                .AddResultColumn("Item_isap")
                .AddResultColumn("Prod_isap")
                ' The two-argument form selects an expression under the alias given second, so the
                ' column keeps the name Descricao_ppl.
                .AddResultColumn("COALESCE(Descricao_ppl, 'INDIRETO')", "Descricao_ppl")
                .AddResultColumn("Contrato_isap")
                .AddResultColumn("COALESCE(Nome_pes, 'INDIRETO')", "Nome_pes")
                .AddResultColumn("Comp_isap")
                .AddResultColumn("Descr_plt")
                .AddResultColumn("NumSap_isap")
                .AddResultColumn("TotalPlanejado_isap")
                .AddResultColumn("SaldoPlanejado_isap")
                .AddResultColumn("ValorSolicitado_isap")
                .AddResultColumn("SelecaoAprovacao_isap")
            End With

            With objItensSolicitacaoAprovacaoPlanejamento
                ' PlanTotal is matched on the exact item and service, and PlanProd also on
                ' Item_ppl. The person name is read from Pessoas through PlanProd.CodPes_ppl,
                ' as in the SQL queries above.
                ' Missing product and person names fall back to 'INDIRETO' in the result
                ' columns.
                .Joins.Add("PlanTotal", JoinParameter.enumJoinType.LeftJoin)
                .Joins("PlanTotal").Empresa_isap.JoinColumn = "Empresa_plt"
                .Joins("PlanTotal").Obra_isap.JoinColumn = "Obra_plt"
                .Joins("PlanTotal").Item_isap.JoinColumn = "Item_plt"
                .Joins("PlanTotal").Comp_isap.JoinColumn = "Serv_plt"
                .Joins("PlanTotal").Prod_isap.JoinColumn = "Prod_plt"
                .Joins("PlanTotal").Contrato_isap.JoinColumn = "Contrato_plt"

                .Joins.Add("PlanProd", JoinParameter.enumJoinType.LeftJoin)
                .Joins("PlanProd").Empresa_isap.JoinColumn = "Empresa_ppl"
                .Joins("PlanProd").Obra_isap.JoinColumn = "Obra_ppl"
                .Joins("PlanProd").Prod_isap.JoinColumn = "Prod_ppl"
                .Joins("PlanProd").Contrato_isap.JoinColumn = "Contrato_ppl"
                .Joins("PlanProd").Item_isap.JoinColumn = "Item_ppl"

                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.LeftJoin)
                .Joins("InsumosGeral").Ins_isap.JoinColumn = "Cod_ins"

                .Joins.Add("Pessoas", JoinParameter.enumJoinType.LeftJoin)
                ' AddJoinCondition ties Pessoas to a column of the PlanProd join, so PlanProd has
                ' to be in Joins before this line runs.
                .Joins("Pessoas").AddJoinCondition(.Joins("PlanProd"), Repositorio.PlanProd.Parameters.CodPes_ppl).JoinColumn = "Cod_pes"
            End With

            ' Company, work and request number all have to match, because Load is called with
            ' "AND".
            With objItensSolicitacaoAprovacaoPlanejamento.Where
                .Empresa_isap.Value = codEmpresa
                .Obra_isap.Value = codObra
                .NumSap_isap.Value = numSolicitacao
            End With

            objItensSolicitacaoAprovacaoPlanejamento.Query.Load("AND")

            ConsultarItensSolicitacoesDetalhadosPorObraSolicitacao = objItensSolicitacaoAprovacaoPlanejamento
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the requests of one quotation in the given company and work that have no approval
    ''' status yet.
    ''' </summary>
    Public Function ConsultarSolicitacoesPendentesPorCotacao(codigoEmpresa As Integer, codigoObra As String, numCotacao As Integer) As SolicitacaoAprovacaoPlanejamento
        Try
            Dim objSolicitacaoAprovacaoPlanejamento As New SolicitacaoAprovacaoPlanejamento

            With objSolicitacaoAprovacaoPlanejamento.Where
                .Empresa_sap.Value = codigoEmpresa
                .Obra_sap.Value = codigoObra
                .NumCot_sap.Value = numCotacao
                ' Pending means StatusAprovacao_sap is NULL. The condition uses the IsNull
                ' operator, and a Value is assigned as well.
                .StatusAprovacao_sap.Operator = WhereParameter.Operand.IsNull
                .StatusAprovacao_sap.Value = 0
            End With

            ' Requests come back in ascending request number, so the oldest number is first.
            objSolicitacaoAprovacaoPlanejamento.Query.AddOrderBy("Num_sap", WhereParameter.Dir.ASC)

            objSolicitacaoAprovacaoPlanejamento.Query.Load("AND")

            ConsultarSolicitacoesPendentesPorCotacao = objSolicitacaoAprovacaoPlanejamento
        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

#End Region

End Class
