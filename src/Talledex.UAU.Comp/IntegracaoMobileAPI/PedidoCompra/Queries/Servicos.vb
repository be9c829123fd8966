' Builds, without running it, paged SQL Server query text listing services that can be chosen for
' a purchase order. Three sources are merged with UNION ALL and tagged by origem: 0 for active
' general compositions, 1 for the obra's budget sheet (Planilha), and 2 for contract items from
' PlanTotal/PlanServ priced from CompIns. The fixed part of the query is left open inside a
' derived table. Filter conditions are appended after its "WHERE 1 = 1", and a closing tail
' applies the RowN page range.
Namespace IntegracaoMobileAPI.PedidoCompra.Queries

<System.Runtime.InteropServices.ComVisible(False)> _
Public Class Servicos
    ''' <summary>
    ''' The private constructor prevents instances; only the shared function is used.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Returns SQL text for the caller to run. empresa and obra restrict origens 1 and 2, while
    ''' origem 0 rows come from the general catalog regardless of company or obra. Each text filter
    ''' is exact equality on a result column, except searchText, which is a substring match. Empty
    ''' arguments add no condition.
    ''' </summary>
    Public Shared Function RetornaServicoPedidoCompra(searchText As String, page As Integer, pageSize As Integer, descricaoServico As String, unidade As String,
                                                      servicoFiscal As String, codigoCap As String, empresa As Integer, obra As String, orcamento As String,
                                                      categoria As String, origem As Integer) As String

        ' Slot {0} takes page minus one and slot {1} the page size; both are declared as T-SQL
        ' variables used by the tail. Slots {2}/{3} and {4}/{5} pass empresa and obra to origens 1
        ' and 2, with quotes in obra doubled. For origem 0, an input with Tipo_ins 1 and
        ' Encargo_ins 1 is priced as its coefficient times the summed coefficient×price of the
        ' composition's Tipo 1, Encargo 0 inputs. Other inputs are priced as coefficient×price.
        ' For origem 2, price sums CompIns coefficient×price for the matching month, and total
        ' multiplies it by Qdade_pls.
        Dim strOrderBy As String = String.Format("

                    DECLARE @page as int
                    SET @page = {0}
                    DECLARE @pageSize as int
                    SET @pageSize = {1}
                    SELECT *
                    FROM
                    (
                        SELECT *, ROW_NUMBER() OVER(ORDER BY servico, descricao ASC) AS RowN FROM (
	                            SELECT  0 AS origem,
			                            NULL								AS produto,
			                            NULL								AS Contrato,
			                            NULL								AS item,
			                            Cod_comp							AS servico,
			                            Descr_comp							AS descricao,
			                            status_comp							AS status,
			                            Unid_comp							AS unidade,
			                            Prod_comp							AS quantidade,
			                            ISNULL(SUM(Preco), 0)				AS Preco,
			                            ISNULL((Prod_comp * SUM(Preco)), 0) AS total,
			                            Cap_Comp							AS cap,
			                            Desc_cap						    AS capDescricao,
			                            NumCsf_comp 						AS codigoFiscal,
			                            Descr_csf 							AS descricaoFiscal,
			                            NULL								AS dataInicio,
			                            NULL								AS dataFim, NULL AS NumeroOrcamento, Categ_comp AS Categoria, CodCatMovFin, DescCatMovFin
	                            FROM   (
				                            SELECT Cod_comp,
						                            Descr_comp,
						                            Unid_comp,
						                            Prod_comp,
						                            Cap_Comp,
                                                    CAP.Desc_cger AS Desc_cap,
						                            Status_comp, Composicoes.Categ_comp,
						                            (
							                            CASE 
								                            WHEN (Tipo_ins = 1 AND Encargo_ins = 1) THEN (
										                            Coef_cins * (
											                            SELECT SUM(
														                            COALESCE(CompInsGeral.coef_cins, 0) * COALESCE(Ins.Preco_ins, 0)
													                            ) PrecoMao
											                            FROM   CompInsGeral
													                            INNER JOIN InsumosGeral Ins
														                            ON  CompInsGeral.Ins_cins = Ins.Cod_ins
											                            WHERE  Comp_cins = Composicoes.Cod_comp
													                            AND tipo_ins = 1
													                            AND encargo_ins = 0
										                            )
									                            )
								                            ELSE (Coef_cins * Preco_ins)
							                            END
						                            ) AS Preco,
						                            NumCsf_comp,
						                            Descr_csf, Composicoes.CategMovFin_comp AS	CodCatMovFin, CategoriasDeMovFin.Desc_cmf  AS  DescCatMovFin
				                            FROM   Composicoes
						                            LEFT JOIN CompInsGeral
							                            ON  Cod_Comp = comp_cins
						                            LEFT JOIN InsumosGeral
							                            ON  CompInsGeral.Ins_cins = InsumosGeral.Cod_ins
						                            LEFT JOIN CodigoServicoFiscal
							                            ON  CodigoServicoFiscal.Num_csf = Composicoes.NumCsf_comp
                                                    LEFT JOIN CAP ON CAP.Codigo_cger = Composicoes.Cap_Comp
                                                    LEFT  JOIN CategoriasDeMovFin ON CategoriasDeMovFin.Codigo_cmf = Composicoes.CategMovFin_comp
				                            WHERE  AtInat_comp = 0
						                           AND Status_comp = 1
			                            )                      AS TblDados
	                            GROUP BY
			                            Cod_comp, Descr_comp, Unid_comp, Prod_comp, Desc_cap,
			                            Cap_Comp, Status_Comp, NumCsf_comp, Descr_csf, Categ_comp, TblDados.CodCatMovFin, TblDados.DescCatMovFin
	                            UNION ALL
	                            SELECT * 
	                            FROM   (
				                            SELECT  1					AS origem,
						                            NULL				AS produto,
						                            NULL				AS Contrato,
						                            Item_pla			AS item,	
						                            Serv_pla			AS servico,
						                            Descr_pla			AS descricao,
						                            Status_comp			AS status,
						                            Unid_pla			AS unidade,
						                            Qdade_pla			AS quantidade,
						                            CustoUnit_pla		AS preco,
						                            CustoTot_pla		AS total,
						                            Cap_Comp			AS CAP,
						                            CAP.Desc_cger		AS capDescricao,
						                            NumCsf_comp			AS codigoFiscal,
						                            Descr_csf			AS descricaoFiscal,
						                            NULL				AS dataInicio,
						                            NULL				AS dataFim, Planilha.NumOrca_pla AS NumeroOrcamento, Composicoes.Categ_comp AS Categoria,
				                                    Composicoes.CategMovFin_comp AS	CodCatMovFin,
				                                    CategoriasDeMovFin.Desc_cmf  AS  DescCatMovFin
				                            FROM   Planilha
						                            LEFT JOIN Composicoes
							                            ON  Planilha.Serv_pla = Composicoes.Cod_Comp
						                            LEFT JOIN CodigoServicoFiscal
							                            ON  CodigoServicoFiscal.Num_csf = Composicoes.NumCsf_comp
						                            LEFT  JOIN CAP ON CAP.Codigo_cger = Composicoes.Cap_Comp
				                                    LEFT  JOIN CategoriasDeMovFin ON CategoriasDeMovFin.Codigo_cmf = Composicoes.CategMovFin_comp
				                            WHERE   Empresa_pla         = {2}
						                            AND Obra_pla        = '{3}'
						                            AND Serv_pla <> '-1'
			                            ) AS Planilha
	                            UNION ALL
	                            SELECT  2 AS Origem,
			                            Prod_pls				AS produto,
			                            Contrato_pls			AS contrato,
			                            Item_pls				AS item,
			                            Serv_pls				AS servico,
			                            Descr_plt				AS descricao,
			                            status_comp				AS status,
			                            Unid_plt				AS unidade,
			                            Qdade_pls				AS quantidade,
			                            COALESCE((SUM(Coef_Cins * Preco_Cins)), 0) AS preco,
			                            (COALESCE((SUM(Coef_Cins * Preco_Cins)), 0) * Qdade_pls) AS total,
			                            Cap_Comp				AS cap,
			                            CAP.Desc_cger 			AS capDescricao,
			                            NumCsf_comp				AS codigoFiscal,
			                            Descr_csf				AS descricaoFiscal,
			                            DataIni_plt				AS dataInicio,
			                            DataFim_plt				AS dataFim, NULL AS NumeroOrcamento, Composicoes.Categ_comp AS Categoria,
	                                    Composicoes.CategMovFin_comp AS	CodCatMovFin,
	                                    CategoriasDeMovFin.Desc_cmf  AS  DescCatMovFin
	                            FROM   PlanTotal
			                            INNER JOIN PlanServ WITH(NOLOCK)
				                            ON  PlanTotal.Empresa_plt = PlanServ.Empresa_pls
				                            AND PlanTotal.Obra_plt = PlanServ.Obra_pls
				                            AND PlanTotal.Contrato_plt = PlanServ.Contrato_pls
				                            AND PlanTotal.Prod_plt = PlanServ.Prod_pls
				                            AND PlanTotal.Item_plt = PlanServ.Item_pls
				                            AND PlanTotal.Serv_plt = PlanServ.Serv_pls
			                            LEFT JOIN Composicoes
				                            ON  PlanTotal.Serv_plt = Composicoes.Cod_Comp
			                            LEFT JOIN CodigoServicoFiscal
				                            ON  CodigoServicoFiscal.Num_csf = Composicoes.NumCsf_comp
                                        LEFT JOIN CAP ON CAP.Codigo_cger = Composicoes.Cap_Comp
			                            INNER JOIN CompIns
				                            ON  PlanServ.Empresa_pls = CompIns.Empresa_cins
				                            AND PlanServ.Obra_pls = CompIns.Obra_cins
				                            AND PlanServ.Contrato_pls = CompIns.Contrato_cins
				                            AND PlanServ.Prod_pls = CompIns.Prod_cins
				                            AND PlanServ.Item_pls = CompIns.Item_cins
				                            AND PlanServ.Serv_pls = CompIns.Comp_cins
				                            AND PlanServ.Mes_pls = CompIns.Mes_cins
                                        LEFT  JOIN CategoriasDeMovFin ON CategoriasDeMovFin.Codigo_cmf = Composicoes.CategMovFin_comp
	                            WHERE   Empresa_plt = {4}
			                            AND Obra_plt = '{5}'
	                            GROUP BY
			                            Prod_pls, Contrato_pls, Item_pls, Serv_pls, Descr_plt, Unid_plt, Qdade_pls, Composicoes.Categ_comp,
			                            Cap_Comp, DataIni_plt, DataFim_plt, Status_comp, NumCsf_comp, Descr_csf, CAP.Desc_cger,
                                        CategMovFin_comp, CategoriasDeMovFin.Desc_cmf
                            ) AS TabServ WHERE 1 = 1 ", page - 1, pageSize, empresa, Replace(obra, "'", "''"), empresa, Replace(obra, "'", "''"))

        ' In Visual Basic, a Nothing string compares equal to "", so Nothing here adds no
        ' condition, the same as IsNullOrEmpty below.
        If descricaoServico <> "" Then
            strOrderBy &= String.Format(" AND descricao = '{0}' ", Replace(descricaoServico, "'", "''"))
        End If
        If unidade <> "" Then
            strOrderBy &= String.Format(" AND unidade = '{0}' ", Replace(unidade, "'", "''"))
        End If
        If servicoFiscal <> "" Then
            strOrderBy &= String.Format(" AND codigoFiscal = '{0}' ", Replace(servicoFiscal, "'", "''"))
        End If
        If codigoCap <> "" Then
            strOrderBy &= String.Format(" AND cap = '{0}' ", Replace(codigoCap, "'", "''"))
        End If
        ' NumeroOrcamento is NULL for origens 0 and 2, so any value here leaves only origem 1
        ' rows.
        If Not String.IsNullOrEmpty(orcamento) Then
            strOrderBy &= String.Format(" AND NumeroOrcamento = '{0}' ", Replace(orcamento, "'", "''"))
        End If
        If Not String.IsNullOrEmpty(categoria) Then
            strOrderBy &= String.Format(" AND Categoria = '{0}' ", Replace(categoria, "'", "''"))
        End If

        ' Matches the text anywhere in the service code or description, with quotes doubled in
        ' both LIKE patterns.
        If Not String.IsNullOrEmpty(searchText) Then
            strOrderBy &= String.Format(" AND (servico LIKE '%{0}%' OR descricao LIKE '%{1}%') ", Replace(searchText, "'", "''"), Replace(searchText, "'", "''"))
        End If

        ' Values of 0 or below return all three sources together. 1 or 2 keep just that source, so
        ' origem 0 can never be selected alone.
        If origem > 0 Then
            strOrderBy &= String.Format(" And Origem = {0} ", origem)
        End If

        ' This tail closes the derived table A, so every filter must be appended before it. RowN
        ' runs over the merged, filtered rows ordered by servico then descricao. For example, page
        ' 2 with pageSize 10 gives @page 1 and keeps RowN 11 to 20. Page 0 gives @page -1 and
        ' keeps no rows.
        strOrderBy &= "
                    ) as A WHERE A.RowN >= 1+@pageSize*@page AND A.RowN <= @pageSize+@pageSize*@page "

        ' The finished text is returned without being executed.
        Return strOrderBy

    End Function

End Class
End Namespace
