' Builds, without running it, the SQL Server query text that lists pending purchase-request items
' (SiPend) for one company and obra, for use in purchase orders. Each row is joined to its input,
' month, category, product and contract-item data. Rows are then grouped per input, month and
' contract item. Optional filters are rendered as SQL fragments and spliced into fixed slots of
' one query template. When a page is requested, that query is wrapped in a RowN range.
Namespace IntegracaoMobileAPI.PedidoCompra.Queries
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class SIsPendentes

    ''' <summary>
    ''' The private constructor blocks instantiation, so the class is used only through its shared
    ''' function.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Returns SQL text for the caller to execute. Each optional argument left at its default
    ''' (Nothing date, empty text, False, 0) adds no condition. page 0 returns every matching row.
    ''' </summary>
    Public Shared Function SIsPendentesPedidoCompra(empresa As Integer, obra As String, tipo As Integer, Optional mesPl As Date = Nothing,
                                                    Optional textoPesquisa As String = "", Optional comQuantidade As Boolean = False,
                                                    Optional page As Integer = 0, Optional pageSize As Integer = 0) As String
        Try

            ' Null or empty search text is left as is, and String.Format renders it as nothing.
            ' Any other text becomes a LIKE condition on input code or description, with single
            ' quotes doubled so the text stays inside the SQL literal.
            textoPesquisa = IIf(String.IsNullOrEmpty(textoPesquisa), textoPesquisa, String.Format(" AND (Cod_ins LIKE '%{0}%' OR Descr_ins LIKE '%{1}%') ", Replace(textoPesquisa, "'", "''"), Replace(textoPesquisa, "'", "''")))
            ' tipo 0 adds no filter. Any other value is matched against G1G2_ins; for example,
            ' tipo 2 adds "AND [Insumos].[G1G2_ins] = 2".
            Dim tipoSQL As String = IIf(tipo = 0, "", String.Format(" AND [Insumos].[G1G2_ins] = {0} ", tipo))
            Dim mesPqlSQL As String = ""
            Dim comQtdeSQL As String = ""

            ' A Date parameter defaulted to Nothing holds Date.MinValue, so the month filter is
            ' added only when the caller passes a real date.
            If mesPl <> Nothing AndAlso mesPl <> Nothing Then
                ' The date is passed through RetornaInicioFimMes with InicioMes before use. It is
                ' then written in month/day/year order and compared to PlMes_si by equality, so it
                ' must equal the stored month value exactly.
                mesPl = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesPl)
                mesPqlSQL = String.Format(" AND [SiPend].[PlMes_si] = '{0}' ", mesPl.ToString("MM/dd/yyyy"))
            End If

            ' This fragment fills slot {5}, after the TabAux derived table, so it tests the
            ' aggregated Qdade_si. Rows with G1G2_ins = 1 are tested on their summed quantity.
            ' Other rows always carry 1 there and pass.
            If comQuantidade Then
                comQtdeSQL = " WHERE Qdade_si > 0 "
            End If

            ' Slots {2} to {4} (month, tipo, search) go into the inner WHERE before grouping, and
            ' {5} filters the grouped rows. Quantity is summed only when G1G2_ins = 1. Price is
            ' summed when G1G2_ins = 2 and is MAX otherwise. Total always sums quantity times
            ' price over the ungrouped rows. TotalPage counts every row left after {5}, before any
            ' paging. RowN orders by description, then input code, so pages are stable.
            Dim strQuery As String = String.Format("
                    SELECT TabSI.Ins_si		AS Insumo,
                        TabSI.Item_si		AS Item,
                        TabSI.Prod_si		AS Produto,
                        TabSI.Contrato_si	AS Contrato,
                        TabSI.Serv_plt		AS Servico,
                        TabSI.PLMes_si		AS MesReferencia,
                        TabSI.Qdade_si		AS Quantidade,
                        TabSI.Id_plt		AS NumeroItemContrato,
                        TabSI.Descr_ins		AS Descricao,
                        TabSI.Descr_plt		AS DescricaoServico,
                        TabSI.descricao_ppl	AS DescricaoProduto,
                        TabSI.Unid_ins		AS Unidade,
                        TabSI.Preco_si		AS Preco,
                        TabSI.CatIns_ins	AS CategoriaInsumo,
                        TabSI.Desc_cger		AS DescricaoCategoria,
                        TabSI.G1G2_ins		AS Tipo,
                        TabSI.Total,
                        TabSI.TotalPage,
                        TabSI.RowN
                    FROM   (
                            SELECT *,
                                    ROW_NUMBER() OVER(ORDER BY Descr_ins, Ins_si	 ASC) AS RowN,
                                    COUNT(*) OVER()         AS TotalPage
                            FROM (
                                SELECT Ins_si,
                                        SiPend.Item_si,
                                        SiPend.Prod_si,
                                        SiPend.Contrato_si,
                                        Insumos.Descr_ins,
                                        PLMes_si,
                                        Insumos.Unid_ins,
                                        (
                                            CASE 
                                                WHEN Insumos.G1G2_ins = 1 THEN SUM(Qdade_si)
                                                ELSE 1
                                            END
                                        )                       AS Qdade_si,
                                        (
                                            CASE 
                                                WHEN Insumos.G1G2_ins = 2 THEN SUM(Preco_si)
                                                ELSE MAX(Preco_si)
                                            END
                                        )                       AS Preco_si,
                                        SUM(Qdade_si * Preco_si) AS Total,
                                        IntExt_ins,
                                        Insumos.G1G2_ins,
                                        Estoque_ins,
                                        CatIns_ins,
                                        VincReceita_ins,
                                        [PlanTotal].Serv_plt,
                                        [PlanTotal].Id_plt,
                                        [PlanTotal].Descr_plt,
                                        [PlanProd].descricao_ppl,
                                        CategoriasDeInsumo.Desc_cger
                                FROM   SiPend
                                        INNER JOIN [InsumoMes]  AS [InsumoMes]
                                            ON  [SiPend].[Empresa_si] = [InsumoMes].[Empresa_insm]
                                            AND [SiPend].[Obra_si] = [InsumoMes].[Obra_insm]
                                            AND [SiPend].[Ins_si] = [InsumoMes].[CodIns_insm]
                                            AND [SiPend].[PlMes_si] = [InsumoMes].[Mes_insm]
                                        INNER JOIN [Insumos]    AS [Insumos]
                                            ON  [SiPend].[Empresa_si] = [Insumos].[Empresa_ins]
                                            AND [SiPend].[Obra_si] = [Insumos].[Obra_ins]
                                            AND [SiPend].[Ins_si] = [Insumos].[Cod_ins]
                                        LEFT  JOIN CategoriasDeInsumo  ON Codigo_cger = Insumos.CatIns_ins  
                                        LEFT JOIN [PlanProd]    AS [PlanProd]
                                            ON  [SiPend].[Empresa_si] = [PlanProd].[Empresa_ppl]
                                            AND [SiPend].[Obra_si] = [PlanProd].[Obra_ppl]
                                            AND [SiPend].[Prod_si] = [PlanProd].[Prod_ppl]
                                            AND [SiPend].[Contrato_si] = [PlanProd].[Contrato_ppl]
                                        LEFT JOIN [Pessoas]     AS [Pessoas]
                                            ON  [PlanProd].[CodPes_ppl] = [Pessoas].[Cod_pes]
                                        INNER JOIN [PlanTotal]  AS [PlanTotal]
                                            ON  [SiPend].[Empresa_si] = [PlanTotal].[Empresa_plt]
                                            AND [SiPend].[Obra_si] = [PlanTotal].[Obra_plt]
                                            AND [SiPend].[Contrato_si] = [PlanTotal].[Contrato_plt]
                                            AND [SiPend].[Prod_si] = [PlanTotal].[Prod_plt]
                                            AND [SiPend].[Item_si] = [PlanTotal].[Item_plt]
                                            AND [SiPend].[Comp_si] = [PlanTotal].[Serv_plt]
                                WHERE  [SiPend].[Empresa_si] = {0}
                                        AND [SiPend].[Obra_si] = '{1}'
                                        AND [Insumos].[Tipo_ins] <> 0
                                        AND [Insumos].[Tipo_ins] <> 1
                                        {2}
                                        {3}
                                        {4}
                                GROUP BY
                                        [INS_SI],
                                        [DESCR_INS],
                                        [PLMES_SI],
                                        [UNID_INS],
                                        [INTEXT_INS],
                                        [G1G2_INS],
                                        [ESTOQUE_INS],
                                        [CATINS_INS],
                                        [VINCRECEITA_INS],
                                        [Item_si],
                                        [Prod_si],
                                        [Contrato_si],
                                        [Serv_plt],
                                        [Id_plt],
                                        [Descr_plt],
                                        [descricao_ppl], [Desc_cger]
                            ) AS TabAux {5}
                        ) AS TabSI  ", empresa, Replace(obra, "'", "''"), mesPqlSQL, tipoSQL, textoPesquisa, comQtdeSQL)

            ' The paging WHERE is appended after "AS TabSI", where the outer SELECT has no WHERE
            ' of its own. @page is page minus one. For example, page 3 with pageSize 20 gives
            ' @page 2 and keeps RowN 41 to 60. A pageSize of 0 keeps no rows.
            If page > 0 Then
                strQuery = String.Format("
                        DECLARE @page AS INT
                        SET @page = {0} 

                        {1} 
                        WHERE TabSI.RowN >= 1+{2}*@page AND TabSI.RowN <= {3}+{4}*@page",
                        page - 1, strQuery, pageSize, pageSize, pageSize)
            End If

            ' The text is returned unexecuted; running it and reading columns such as Total and
            ' TotalPage is left to the caller.
            Return strQuery

        Catch ex As Exception
            ' Any exception from building the string is thrown on to the caller.
            Throw ex
        End Try
    End Function

End Class
End Namespace
