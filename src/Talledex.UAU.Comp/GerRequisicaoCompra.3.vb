' Builds and runs the general purchase-requisition listing. ConsultarRequisicoesGeral sets up the
' Pedidos query object with computed columns, joins and optional filters, and renders it to SQL
' text. It then appends origin filters and ordering as raw text and loads the result into the same
' Pedidos object it returns. ListaInteiros normalizes each comma-separated numeric filter before
' it is written into the SQL as literal text. Every column, join and Where setting must be made
' before GenerateSQL, because text appended afterwards is only concatenated onto its output.
#Region "Imports"

Imports System.Data.SqlClient
Imports System.Text
Imports System.Linq
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Web.Services
Imports Talledex

#End Region

Partial Public Class GerRequisicaoCompra

	''' <summary>
	''' Empty strings, -1 and False mean "no filter" for the optional arguments. Every returned row
	''' is restricted to Tipo_ped 8 or 14 and to the empresa/obra pairs produced from empresaObra;
	''' it carries one row per order joined to its requisition, supplier, company and work.
	''' </summary>
	Public Function ConsultarRequisicoesGeral(ByVal empresaObra As String, Optional ByVal codForn As String = "", Optional ByVal dataInicio As String = "", Optional ByVal dataFim As String = "", Optional ByVal estagioReq As String = "",
											  Optional ByVal numOC_ReqComp As Integer = -1, Optional ByVal montaSqlFiltro As Boolean = False, Optional ByVal possuiItensExtrapolados As Boolean = False, Optional ByVal tipoRequisicao As String = "",
											  Optional ByVal origemRequisicao As String = "", Optional ByVal filtraPorJustificativa As Boolean = False) As Global.Talledex.UAU.Repositorio.Pedidos
		' Declaração do objeto Pedidos e RequisicaoCompra
		Dim pedidos As New Global.Talledex.UAU.Repositorio.Pedidos
		' Used only as a source of torn-off Where conditions on RequisicaoCompra columns; its own
		' query is never loaded.
		Dim requisicaoCompra As New Global.Talledex.UAU.Repositorio.RequisicaoCompra
		' Reused by each optional filter below; each filter assigns a fresh torn-off condition
		' before setting it.
		Dim strWhere As DAL.WhereParameter
		Dim strSQL As New StringBuilder

		Try

			' All settings inside this block only configure the query; nothing reaches the
			' database until loadDefaultView.
			With pedidos

				.Query.AddResultColumn("NumPed_ReqComp")
				.Query.AddResultColumn("Num_ReqComp")
				.Query.AddResultColumn("CodForn_ReqComp")
				.Query.AddResultColumn("Tipo_ReqComp")
				.Query.AddResultColumn("Estagio_ReqComp")
				.Query.AddResultColumn("NumAc_ReqComp")
				.Query.AddResultColumn("Confirmada_ReqComp")
				.Query.AddResultColumn("NumReqG_ReqComp")
				.Query.AddResultColumn("Origem_ReqComp")
				.Query.AddResultColumn("Objeto_ac")
				' Freight label. With a corporate agreement, a linked freight order means 'FOB - A
				' pagar para transp.', otherwise CIF. For origin 3, the label depends on
				' TabItens.TipoFreteItem (0 CIF, 1 FOB, 2 mixed) and on whether a freight order
				' exists. For example, origin 3 with no freight order and all items FOB gives 'FOB
				' - Material a retirar'. Origin 3 with no cotation items yields NULL, because
				' TabItens then returns no row.
				.Query.AddResultColumn("CASE WHEN RequisicaoCompra.NumAc_ReqComp IS NOT NULL THEN
				                                  CASE WHEN RequisicaoCompra.NumPedFrete_ReqComp IS NOT NULL THEN 'FOB - A pagar para transp.' ELSE 'CIF - Por conta do emitente' END
			                                 WHEN RequisicaoCompra.Origem_ReqComp = 3 THEN /*Faturamento direto - Regular*/
				                                  CASE WHEN RequisicaoCompra.NumPedFrete_ReqComp IS NOT NULL AND TabItens.TipoFreteItem = 1   /*FOB*/ THEN 'FOB - A pagar para transp.' 
				                                       WHEN RequisicaoCompra.NumPedFrete_ReqComp IS NULL AND TabItens.TipoFreteItem = 1   /*FOB*/ THEN 'FOB - Material a retirar'
					                                   WHEN RequisicaoCompra.NumPedFrete_ReqComp IS NOT NULL AND TabItens.TipoFreteItem = 2   /*CIF/FOB*/ THEN 'CIF - Por conta do emitente / FOB - A pagar para transp.' 
				                                       WHEN RequisicaoCompra.NumPedFrete_ReqComp IS NULL AND TabItens.TipoFreteItem = 2   /*CIF/FOB*/ THEN 'CIF - Por conta do emitente / FOB - Material a retirar'
					                                   WHEN TabItens.TipoFreteItem = 0 /*CIF*/ THEN 'CIF - Por conta do emitente' END
                                             ELSE 'FOB - Material a retirar' END", "TipoFrete")
				' A stored 0 is reported as NULL so callers see "no OC" instead of OC number zero.
				.Query.AddResultColumn("CASE WHEN RequisicaoCompra.NumOC_ReqComp = 0 THEN NULL ELSE NumOC_ReqComp END", "NumOC_ReqComp")
				' Flags freight requisitions (origin 4) as 1, everything else as 0.
				.Query.AddResultColumn("CASE WHEN RequisicaoCompra.Origem_ReqComp = 4 THEN 1 ELSE 0 END", "ReqFrete")
				.Query.AddResultColumn("Anexos_ped")
				.Query.AddResultColumn("CasaDecPreco_Ped")
				.Query.AddResultColumn("CasaDecQtde_Ped")
				.Query.AddResultColumn("Cod_ped")
				.Query.AddResultColumn("DtPedido_ped")
				.Query.AddResultColumn("Empresa_ped")
				.Query.AddResultColumn("Obra_ped")
				.Query.AddResultColumn("Quem_ped")
				.Query.AddResultColumn("ObsPedido_ped")
				' Round-trips through dd/mm/yyyy text (style 103) to drop the time part and keep
				' only the date.
				.Query.AddResultColumn("CONVERT(DATETIME,CONVERT(VARCHAR(10), Pedidos.DtPedido_ped, 103),103)", "DtPedido")
				' Style 108 gives the time as hh:mi:ss text, which complements the date-only
				' columns.
				.Query.AddResultColumn("CONVERT(VARCHAR,DtPedido_Ped,108)", "HoraPedido")
				' Also drops the time, this time through mm/dd/yyyy text (style 101).
				.Query.AddResultColumn("CAST(CONVERT(VARCHAR, DtPedido_ped, 101) AS DATETIME)", "Data")
				' Falls back to the work's own city field when no Cidades row matched the left
				' join.
				.Query.AddResultColumn("CASE WHEN Desc_cid Is NULL THEN cid_obr ELSE desc_cid END", "cidade_obr")
				.Query.AddResultColumn("Nome_pes")
				.Query.AddResultColumn("Desc_emp")
				.Query.AddResultColumn("Codigo_emp")
				.Query.AddResultColumn("Descr_obr")
				.Query.AddResultColumn("Uf_obr")
				' For a freight requisition, the number of the requisition whose freight order
				' points at this one, as found by the ReqComFrete apply; NULL for other origins.
				.Query.AddResultColumn("CASE WHEN RequisicaoCompra.Origem_ReqComp = 4 THEN ReqComFrete.ReqOrigemFrete ELSE NULL END ", "ReqOrigem")
				.Query.AddResultColumn("Contrato", "Contrato_rfd")
				' Empty when the supplier has no address of type 0, since the PesEnd apply then
				' returns nothing.
				.Query.AddResultColumn("COALESCE(PesEnd.UfFornecedor, '')", "UfFornecedor")
				.Query.AddResultColumn("COALESCE(DiasPgtoAposEmissaoNF_ReqComp, '')", "DiasPgtoAposEmissaoNF_ReqComp")
				.Query.AddResultColumn("COALESCE(ControlaEst_ReqComp, '')", "ControlaEst_ReqComp")
				.Query.AddResultColumn("COALESCE(AcompEnt_ReqComp, '')", "AcompEnt_ReqComp")
				.Query.AddResultColumn("DtPrevisaoEnt_ReqComp", "DtPrevisaoEnt_ReqComp")
				.Query.AddResultColumn("DtVencimento_ReqComp", "DtVencimento_ReqComp")
				.Query.AddResultColumn("COALESCE(Num_jrfd, '')", "Num_jrfd")
				.Query.AddResultColumn("COALESCE(Justificativa_jrfd, '')", "Justificativa_jrfd")
				.Query.AddResultColumn("COALESCE(TipoJus_jrfd, '')", "TipoJus_jrfd")
				.Query.AddResultColumn("COALESCE(NumJusPadrao_jrfd, '')", "NumJusPadrao_jrfd")
				.Query.AddResultColumn("COALESCE(Descricao_jp, '')", "Descricao_jp")
				' Best-price total is reported only for origin 3 (the comments in the freight CASE
				' mark it as faturamento direto); other origins get NULL.
				.Query.AddResultColumn("CASE 
		                                  WHEN RequisicaoCompra.Origem_ReqComp = 3  THEN ISNULL(TabTotalRequisicao.TotalMelhorPreco,0)
		                                  ELSE NULL
                                     END ", "TotalMelhorPreco")
				' Best-price total minus budget total, also origin 3 only; a negative value means
				' the best prices are below the budget-based total.
				.Query.AddResultColumn("CASE 
		                                  WHEN RequisicaoCompra.Origem_ReqComp = 3 THEN ISNULL(TabTotalRequisicao.TotalMelhorPreco,0) - ISNULL(TabTotalRequisicao.TotalReq,0)
                                        ELSE NULL
                                     END ", "DiferencaTotal")
				' Budget-based total of the non-excluded items, reported for every origin and 0
				' when the order has no cotation items.
				.Query.AddResultColumn("ISNULL(TabTotalRequisicao.TotalReq,0) ", "TotalReq")

				' Adiciona TabJoin e define as condições de junção
				.Joins.Add("RequisicaoCompra", DAL.JoinParameter.enumJoinType.InnerJoin)
				' Inner join on company, work and order number, so orders without a requisition
				' are not listed.
				.Joins("RequisicaoCompra").Empresa_ped.JoinColumn = "Empresa_ReqComp"
				.Joins("RequisicaoCompra").Obra_ped.JoinColumn = "Obra_ReqComp"
				.Joins("RequisicaoCompra").Cod_ped.JoinColumn = "NumPed_ReqComp"

				' Left join, so requisitions not linked to a direct-billing record still appear,
				' with that record's columns NULL.
				.Joins.Add("RequisicoesFaturamentoDireto", DAL.JoinParameter.enumJoinType.LeftOuterJoin)
				.Joins("RequisicoesFaturamentoDireto").Empresa_ped.JoinColumn = "Empresa_rfd"
				' Matches on company plus the requisition's ReqFatDireto_ReqComp against Num_rfd.
				.Joins("RequisicoesFaturamentoDireto").AddJoinCondition(.Joins("RequisicaoCompra"), _RequisicaoCompra.Parameters.ReqFatDireto_ReqComp, DAL.WhereParameter.Operand.Equal).JoinColumn = "Num_rfd"

				' TOP 1 ordered by DataCad_jrfd DESC picks only the most recent justification per
				' order, so multiple justifications never duplicate rows. Its Num_jrfd drives the
				' justification filter appended after GenerateSQL.
				.Joins.Add("SELECT TOP 1 *
                            FROM JustificativaReqCompFatDireto JRFD
                            WHERE JRFD.Empresa_jrfd = Pedidos.Empresa_ped
	                        AND JRFD.Obra_jrfd = Pedidos.Obra_ped
	                        AND JRFD.NumPed_jrfd = Pedidos.cod_ped
                            ORDER BY JRFD.DataCad_jrfd DESC", "JustificativaReqCompFatDireto", DAL.JoinParameter.enumJoinType.OuterApply, True)


				.Joins.Add("JustificativasPadrao", DAL.JoinParameter.enumJoinType.LeftOuterJoin)
				' Resolves the standard-justification description from the latest justification;
				' this depends on the JustificativaReqCompFatDireto apply having been added first.
				.Joins("JustificativasPadrao").AddJoinCondition(.Joins("JustificativaReqCompFatDireto"), _JustificativaReqCompFatDireto.Parameters.NumJusPadrao_jrfd, DAL.WhereParameter.Operand.Equal).JoinColumn = "Num_jp"

				.Joins.Add("AcordoCorporativo", DAL.JoinParameter.enumJoinType.LeftOuterJoin)
				' Left join so requisitions without a corporate agreement keep NULL agreement
				' data.
				.Joins("AcordoCorporativo").AddJoinCondition(.Joins("RequisicaoCompra"), _RequisicaoCompra.Parameters.NumAc_ReqComp, DAL.WhereParameter.Operand.Equal).JoinColumn = "Num_ac"

				'Inclui na query a condição para filtrar somente as cotações com itens extrapolados
				If possuiItensExtrapolados Then
					' DISTINCT keeps one row per order, so this inner join only removes orders
					' with no item where PercExtrapolado_temp > 0 and never multiplies rows.
					.Joins.Add("SELECT DISTINCT Empresa_temp, Obra_temp, NumPedido_temp 
                                  FROM ItensCot_temp AS ict 
                                 WHERE ict.PercExtrapolado_temp > 0", "PedidosExtrapolados", DAL.JoinParameter.enumJoinType.InnerJoin, True)
					.Joins("PedidosExtrapolados").Empresa_ped.JoinColumn = "Empresa_temp"
					.Joins("PedidosExtrapolados").Obra_ped.JoinColumn = "Obra_temp"
					.Joins("PedidosExtrapolados").Cod_ped.JoinColumn = "NumPedido_temp"
				End If
				' Inner join: requisitions whose supplier code has no Pessoas row are dropped from
				' the result.
				.Joins.Add("Pessoas", DAL.JoinParameter.enumJoinType.InnerJoin)


				.Joins("Pessoas").AddJoinCondition(.Joins("RequisicaoCompra"), _RequisicaoCompra.Parameters.CodForn_ReqComp, DAL.WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"

				' Correlated on the requisition's supplier and address type 0, so it must come
				' after the RequisicaoCompra join it references.
				.Joins.Add("SELECT UF_pend As UfFornecedor
                           FROM PesEndereco PesEnd
                            WHERE PesEnd.CodPes_pend =   RequisicaoCompra.CodForn_ReqComp 
                               AND PesEnd.Tipo_pend = 0", "PesEnd", DAL.JoinParameter.enumJoinType.OuterApply, True)

				' Inner joins with Empresas and Obras also drop orders whose company or work has
				' no matching row.
				.Joins.Add("Empresas", DAL.JoinParameter.enumJoinType.InnerJoin)
				.Joins("Empresas").Empresa_ped.JoinColumn = "Codigo_emp"
				'-Define TabJoin de relacionamento entre Pedidos e Obras
				.Joins.Add("Obras", DAL.JoinParameter.enumJoinType.InnerJoin)
				.Joins("Obras").Empresa_ped.JoinColumn = "Empresa_obr"
				.Joins("Obras").Obra_ped.JoinColumn = "Cod_obr"

				'-Define TabJoin de relacionamento entre Obras e Cidades
				.Joins.Add("Cidades", DAL.JoinParameter.enumJoinType.LeftOuterJoin)
				' Left join through the work's NumCid_obr, so a work without a city still appears.
				.Joins("Cidades").AddJoinCondition(.Joins("Obras"), _Obras.Parameters.NumCid_obr, DAL.WhereParameter.Operand.Equal).JoinColumn = "Num_cid"

				' Finds another requisition in the same company and work whose NumPedFrete_ReqComp
				' equals this requisition's order number, that is, the requisition this freight
				' one serves.
				.Joins.Add("SELECT Num_ReqComp As ReqOrigemFrete
                           FROM RequisicaoCompra ReqAux
	                           WHERE ReqAux.Empresa_ReqComp =   RequisicaoCompra.Empresa_ReqComp 
                                    AND ReqAux.Obra_ReqComp =   RequisicaoCompra.Obra_ReqComp 
                                    AND ReqAux.NumPedFrete_ReqComp IS NOT NULL
                                    AND ReqAux.NumPedFrete_ReqComp = RequisicaoCompra.NumPed_ReqComp", "ReqComFrete", DAL.JoinParameter.enumJoinType.OuterApply, True)

				' The UNION collapses freight types shared between material and service items.
				' Exactly one distinct type returns that type; two or more return 2. For example,
				' materials 0 and services 0 give 0, while materials 0 and services 1 give 2. The
				' HAVING makes the apply return no row when there are no items.
				.Joins.Add("SELECT CASE WHEN COUNT(TabItens.tipoFrete) = 1 THEN  MIN(tipoFrete) ELSE 2 END TipoFreteItem
                              FROM(SELECT TipoFrete_temp tipoFrete 
	                                 FROM ItensCot_temp
				                    WHERE Empresa_temp = RequisicaoCompra.Empresa_ReqComp
				                      AND Obra_temp = RequisicaoCompra.Obra_ReqComp
				                      AND NumPedido_temp = RequisicaoCompra.NumPed_ReqComp
				                 GROUP BY TipoFrete_temp
				                   UNION
				                   SELECT TipoFrete_ServTemp TipoFrete
				                     FROM ItensCotServ_temp
					                WHERE Empresa_ServTemp = RequisicaoCompra.Empresa_ReqComp
					                  AND Obra_ServTemp = RequisicaoCompra.Obra_ReqComp
						              AND NumPedido_ServTemp = RequisicaoCompra.NumPed_ReqComp
						         GROUP BY TipoFrete_ServTemp) AS TabItens HAVING COUNT(TabItens.tipoFrete) > 0", "TabItens", DAL.JoinParameter.enumJoinType.OuterApply, True)

				' Single quotes in empresaObra are doubled so the value stays inside the SQL
				' string literal. The inner join limits orders to the Empresa/Obra pairs the
				' function returns.
				.Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')", "EmpObras", DAL.JoinParameter.enumJoinType.InnerJoin, True)
				.Joins("EmpObras").Empresa_ped.JoinColumn = "Empresa"
				.Joins("EmpObras").Obra_ped.JoinColumn = "Obra"

				' Per order, TotalReq sums quantity times budget price, with excluded items
				' counted as 0. For each item, the best price is the lowest positive value among
				' four comparative prices, summed over its comparative rows. TotalMelhorPreco sums
				' quantity times best price and falls back to TotalReq when that sum is 0.
				' Example: quantity 10, budget 5, prices 4, 0, 4.5 and NULL give TotalReq 50, best
				' price 4, TotalMelhorPreco 40 and DiferencaTotal -10.
				.Joins.Add("SELECT * 
                              FROM (
                                  SELECT 
                                      TabPedidos.EmpresaPedido,
                                      TabPedidos.ObraPedido,
                                      TabPedidos.NumPedido,
                                      TabPedidos.Contrato,
                                      SUM(TabPedidos.TotalItem) AS TotalReq,
                                      CASE
                                     	WHEN SUM(TabPedidos.QtdPedido * ISNULL(TabMelhorPreco.MelhorPreco, 0)) = 0 THEN SUM(TabPedidos.TotalItem)
			                              ELSE SUM(TabPedidos.QtdPedido * ISNULL(TabMelhorPreco.MelhorPreco, 0))  END AS TotalMelhorPreco
                                  FROM (
                                      SELECT
                                          Empresa_temp AS EmpresaPedido,
                                          Obra_temp AS ObraPedido,
                                          Insumo_temp AS ItemPedido,
                                          NumPedido_temp AS NumPedido,
                                          QtdeCot_temp AS QtdPedido,
                                          CASE WHEN Excluido_temp = 0 THEN
                                            SUM(QtdeCot_temp * PrecoOrc_temp) 
                                          ELSE
                                            0
                                          END AS TotalItem,
                                          NumContServico_temp  AS Contrato
                                      FROM 
                                          ItensCot_temp
                                      GROUP BY 
                                          Empresa_temp,
                                          Obra_temp,
                                          Insumo_temp,
                                          NumPedido_temp,
                                          QtdeCot_temp,
										  NumContServico_temp,
                                          Excluido_temp   
                                      UNION
                                      SELECT
                                          Empresa_ServTemp AS EmpresaPedido,
                                          Obra_ServTemp AS ObraPedido,
                                          Serv_ServTemp AS Item_temp,
                                          NumPedido_ServTemp AS NumPedido,
                                          QtdeCot_ServTemp AS QtdPedido,
                                          CASE WHEN Excluido_Servtemp = 0 THEN  
                                            SUM(QtdeCot_ServTemp * PrecoOrc_ServTemp)
                                          ELSE
                                            0
                                          END AS TotalItem,
										  Contrato_ServTemp AS Contrato
                                      FROM 
                                          ItensCotServ_temp
                                      GROUP BY 
                                          Empresa_ServTemp,
                                          Obra_ServTemp,
                                          Serv_ServTemp,
                                          NumPedido_ServTemp,
                                          QtdeCot_ServTemp,
										  Contrato_ServTemp,
                                          Excluido_Servtemp
                                  ) AS TabPedidos
                                  LEFT JOIN (
                                      SELECT 
                                          Empresa_CompTemp,
                                          Obra_CompTemp,
                                          NumPed_CompTemp,
                                          Sub.InsServ_CompTemp,
                                          SUM(ValorMinimo) AS MelhorPreco
                                      FROM (
                                          SELECT 
                                              ItensCotComparativos_temp.Empresa_CompTemp,
                                              ItensCotComparativos_temp.Obra_CompTemp,
                                              ItensCotComparativos_temp.NumPed_CompTemp,
                                              ItensCotComparativos_temp.InsServ_CompTemp,
                                              (
                                                  SELECT MIN(Valor)
                                                  FROM (
                                                      VALUES 
                                                          (CASE WHEN PrecoMin_CompTemp > 0 THEN PrecoMin_CompTemp ELSE NULL END),
                                                          (CASE WHEN PrecoMeta_CompTemp > 0 THEN PrecoMeta_CompTemp ELSE NULL END),
                                                          (CASE WHEN PrecoFat_CompTemp > 0 THEN PrecoFat_CompTemp ELSE NULL END),
                                                          (CASE WHEN PrecoMinGeral_CompTemp > 0 THEN PrecoMinGeral_CompTemp ELSE NULL END)
                                                  ) AS Precos(Valor)
                                                  WHERE Valor IS NOT NULL
                                              ) AS ValorMinimo
                                          FROM 
                                              ItensCotComparativos_temp
                                      ) AS Sub
                                      GROUP BY 
                                          Empresa_CompTemp,
                                          Obra_CompTemp,
                                          NumPed_CompTemp,
                                          InsServ_CompTemp
                                  ) AS TabMelhorPreco
                                  ON TabMelhorPreco.Empresa_CompTemp = TabPedidos.EmpresaPedido
                                      AND TabMelhorPreco.Obra_CompTemp = TabPedidos.ObraPedido
                                      AND TabMelhorPreco.NumPed_CompTemp = TabPedidos.NumPedido
                                      AND TabMelhorPreco.InsServ_CompTemp = TabPedidos.ItemPedido
                                  WHERE 
                                      TabPedidos.EmpresaPedido =  RequisicaoCompra.Empresa_ReqComp
                                      AND TabPedidos.ObraPedido = RequisicaoCompra.Obra_ReqComp
                                      AND TabPedidos.NumPedido = RequisicaoCompra.NumPed_ReqComp
                                  GROUP BY 
                                      TabPedidos.EmpresaPedido,
                                      TabPedidos.ObraPedido,
                                      TabPedidos.NumPedido,
                                      TabPedidos.Contrato
                              ) AS ValoresReq", "TabTotalRequisicao", DAL.JoinParameter.enumJoinType.OuterApply, True)

				' Estabelece as condições da requisição

				.Where.Tipo_ped.Operator = DAL.WhereParameter.Operand.IN
				' Literal list written straight into the SQL. Because this condition is always
				' set, the generated query always has a WHERE clause for the AND fragments
				' appended later.
				.Where.Tipo_ped.Value = "8, 14"
				.Where.Tipo_ped.UseParameter = False

				' Torn-off conditions from requisicaoCompra must be registered with
				' AddWhereParemeter to take part in the Pedidos query.
				If codForn <> "" Then
					' Adiciona uma condição para o parâmetro
					strWhere = requisicaoCompra.Where.TearOff.CodForn_ReqComp
					strWhere.UseParameter = False
					strWhere.Operator = DAL.WhereParameter.Operand.IN
					' The list is embedded as literal text, so ListaInteiros re-renders it as
					' integers first; a non-numeric entry raises an exception instead of producing
					' SQL.
					strWhere.Value = ListaInteiros(codForn)
					pedidos.Query.AddWhereParemeter(strWhere)
				End If

				' Stage filter, handled the same way as the supplier list.
				If estagioReq <> "" Then
					' Adiciona uma condição para o parâmetro
					strWhere = requisicaoCompra.Where.TearOff.Estagio_ReqComp
					strWhere.UseParameter = False
					strWhere.Operator = DAL.WhereParameter.Operand.IN
					strWhere.Value = ListaInteiros(estagioReq)
					pedidos.Query.AddWhereParemeter(strWhere)
				End If

				' Requisition-type filter. Setting it also decides the origin-4 exclusion further
				' down when no origin list is given.
				If tipoRequisicao <> "" Then
					' Adiciona uma condição para o parâmetro
					strWhere = requisicaoCompra.Where.TearOff.Tipo_ReqComp
					strWhere.UseParameter = False
					strWhere.Operator = DAL.WhereParameter.Operand.IN
					strWhere.Value = ListaInteiros(tipoRequisicao)
					pedidos.Query.AddWhereParemeter(strWhere)
				End If

				' Both date bounds are sent as parameters. dataFim is only applied when dataInicio
				' is non-empty; the end bound needs a second, torn-off DtPedido_ped condition
				' because the built-in one holds the start bound.
				If dataInicio <> "" Then
					.Where.DtPedido_ped.Operator = DAL.WhereParameter.Operand.GreaterThanOrEqual
					.Where.DtPedido_ped.Value = dataInicio
					.Where.DtPedido_ped.UseParameter = True
					strWhere = pedidos.Where.TearOff.DtPedido_ped
					strWhere.Operator = DAL.WhereParameter.Operand.LessThanOrEqual
					strWhere.Value = dataFim
					strWhere.UseParameter = True
				End If

				'Insere na query a condição para filtrar por num_OC do Acordo Compra

				If numOC_ReqComp <> -1 Then
					' -1 is the "no filter" value; any other number, including 0, is matched
					' exactly against the stored NumOC_ReqComp.
					strWhere = requisicaoCompra.Where.TearOff.NumOC_ReqComp
					' Adiciona uma condição para o parâmetro
					strWhere.UseParameter = False
					strWhere.Operator = DAL.WhereParameter.Operand.Equal
					strWhere.Value = numOC_ReqComp
					pedidos.Query.AddWhereParemeter(strWhere)
				End If
			End With

			' Everything appended after this line is raw SQL text and must start with AND to
			' continue the generated WHERE clause.
			strSQL.AppendLine(pedidos.Query.GenerateSQL("AND"))

			If origemRequisicao <> "" Then

				' Normalized so the origins can be concatenated into the IN lists below.
				origemRequisicao = ListaInteiros(origemRequisicao)

				' The first result (RemoverValoresString with 3 and 4) is matched without further
				' condition. The second (with 0, 1 and 2) is only matched when the order has a
				' justification. With both non-empty, say A and B, the text becomes AND (Origem IN
				' (A) Or (Origem In (B) And ISNULL(Num_jrfd,0) > 0)).
				If filtraPorJustificativa Then

					Dim strRequisicoesSemFatDireto As String = ""
					Dim strOrigens As String

					strOrigens = RemoverValoresString(origemRequisicao, New String() {"3", "4"})

					If strOrigens <> "" Then
						' This opens a parenthesis that is closed either at the end of the OR
						' fragment or by the ")" appended in the last branch.
						strRequisicoesSemFatDireto = " AND (RequisicaoCompra.Origem_ReqComp IN (" & strOrigens & ")"
					End If

					strOrigens = RemoverValoresString(origemRequisicao, New String() {"0", "1", "2"})

					If strOrigens <> "" Then
						If strRequisicoesSemFatDireto <> "" Then
							strSQL.AppendLine(strRequisicoesSemFatDireto)
							strSQL.AppendLine(" Or (RequisicaoCompra.Origem_ReqComp In (" & strOrigens & ") And ISNULL(Num_jrfd,0) > 0)) ")
						Else
							' Only justification-gated origins remain, so the fragment is
							' self-contained with balanced parentheses.
							strSQL.AppendLine(" AND (RequisicaoCompra.Origem_ReqComp In (" & strOrigens & ") And ISNULL(Num_jrfd,0) > 0) ")
						End If
					ElseIf strRequisicoesSemFatDireto <> "" Then
						' Only unconditional origins remain; the missing closing parenthesis is
						' added here.
						strSQL.AppendLine(strRequisicoesSemFatDireto & ")")
					End If
				Else
					' Without the justification rule, all requested origins are matched directly.
					strSQL.AppendLine($" AND (RequisicaoCompra.Origem_ReqComp In ({origemRequisicao})) ")
				End If
			ElseIf tipoRequisicao <> "" Then
				' When a type filter is given but no origin list, freight requisitions (origin 4)
				' are excluded.
				strSQL.AppendLine(" AND RequisicaoCompra.Origem_ReqComp <> 4")
			End If

			' ORDER BY is left off when montaSqlFiltro is True; otherwise rows are sorted by
			' company, work and requisition number.
			If montaSqlFiltro = False Then
				strSQL.AppendLine(" ORDER BY Empresa_ReqComp ASC, Obra_ReqComp ASC, Num_ReqComp ASC")
			End If

			' Runs the assembled text and fills the Pedidos object, which is then returned with
			' its loaded view.
			pedidos.loadDefaultView(strSQL.ToString)

			' Retorna um objeto da coleção de Requisições
			Return pedidos
		Catch ex As Exception
			' Rethrows unchanged, keeping the original stack trace; no error is handled here.
			Throw
		End Try

	End Function

	''' <summary>
	''' Splits on commas, trims and parses each entry as Integer, then rejoins. For example, "007,
	''' 14" becomes "7,14". An empty entry (such as in "1,,2"), a non-numeric entry or a value
	''' beyond Integer's range throws an exception, and a Nothing argument fails on Split.
	''' </summary>
	Private Shared Function ListaInteiros(ByVal valores As String) As String
		Return String.Join(",", valores.Split(","c).Select(Function(v) Integer.Parse(v.Trim()).ToString()))
	End Function

End Class
