' Builds paged T-SQL search queries for choosing inputs in a purchase order. Each function covers
' one source: items of open asset maintenances, pending planned inputs, general inputs flagged as
' assets, and all active general inputs. Every function follows the same shape. It declares @page
' and @pageSize, then opens a derived table that numbers rows with ROW_NUMBER and repeats the
' total with COUNT(*) OVER(). A fixed WHERE clause follows, then optional " AND" filters added
' only for non-empty arguments. Finally the derived table is closed and only the requested page of
' rows is kept. The functions return text; they do not run it.
Namespace IntegracaoMobileAPI.PedidoCompra.Queries

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class InsumosPedidoCompra
        ''' <summary>
        ''' The private constructor prevents instances; only the shared members are used.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Doubles single quotes so a value cannot end its quoted literal early. Nothing passes
        ''' through unchanged and is written as an empty string by String.Format.
        ''' </summary>
        Private Shared Function EscaparAspas(valor As String) As String
            If valor Is Nothing Then Return valor
            Return valor.Replace("'", "''")
        End Function

        ''' <summary>
        ''' Searches input items of maintenance records that match Tipo_mnt = 1 and Status_Mnt = 0
        ''' for one company and work, limited to inputs with Conf_ins = 1. Optional filters can
        ''' narrow by category, default unit, maintenance number, asset number and text.
        ''' </summary>
        Public Shared Function TipoManutPatrimonio(SearchText As String, Page As Integer, PageSize As Integer,
                                                   Categoria As String, Unidade As String,
                                                   Empresa As Integer, Obra As String,
                                                   Manutencao As String, Patrimonio As String) As String

            Dim sql As String

            ' Page is 1-based: with Page 2 and PageSize 10, @page is 1 and the closing clause
            ' keeps RowN 11 to 20. Page 1 keeps rows 1 to 10. Page 0 gives @page -1 and a range of
            ' -9 to 0, so no rows are returned. Total is counted before the page cut, so it holds
            ' the number of matches across all pages.
            sql = String.Format("

                    DECLARE @page as int
                    SET @page = {0}
                    DECLARE @pageSize as int
                    SET @pageSize = {1}
                    SELECT *
                    FROM
                    (
                       SELECT 
                        CodIns_ItensMnt     AS CodInsumo,
                        Descr_ins           AS DescrInsumo,
                        CodUn_UnIns         AS UnidadeInsumo, 
                        Cap_ins             AS CapInsumo,
                        CAP.Desc_cger       AS CapDescricao,
                        Est_ins             AS EstoqueInsumo,
                        preco_ins           AS PrecoInsumo,
                        Categ_ins           AS CategoriaInsumo,
                        im.Qtde_ItensMnt    AS Quantidade,
                        InsumosGeral.CategMovFin_ins AS	 CodCatMovFin,
                        CategoriasDeMovFin.Desc_cmf  AS  DescCatMovFin,
                        ROW_NUMBER() OVER(ORDER BY CodIns_ItensMnt, Descr_ins ASC) AS RowN, 
                        COUNT(*) OVER()     AS Total
                       FROM Manutencao AS m 
                       INNER JOIN ItensManut AS im ON im.NumPat_ItensMnt = m.NumPat_Mnt AND im.NumMnt_ItensMnt = m.Num_Mnt
                       INNER JOIN InsumosGeral ON InsumosGeral.Cod_ins = CodIns_ItensMnt
                       LEFT  JOIN CAP ON CAP.Codigo_cger = InsumosGeral.Cap_ins
                       LEFT  JOIN UnidInsumoGeral ON InsumosGeral.Cod_ins = UnidInsumoGeral.CodIns_UnIns AND UnidInsumoGeral.Padrao_UnIns = 1
                       LEFT  JOIN CategoriasDeMovFin ON CategoriasDeMovFin.Codigo_cmf = InsumosGeral.CategMovFin_ins
                       WHERE 
                       Tipo_mnt = 1
                       AND Status_Mnt = 0   
                       AND Conf_ins = 1
                       AND Empresa_Mnt = '{2}'
                       AND Obra_Mnt = '{3}'
                   ", Page - 1, PageSize, Empresa, EscaparAspas(Obra))

            ' In Visual Basic, comparing a string with "" treats Nothing as empty, so both Nothing
            ' and "" skip this filter. The same holds for every string check below.
            If (Categoria <> "") Then
                sql = sql & String.Format(" AND Categ_ins = '{0}' ", EscaparAspas(Categoria))
            End If

            If (Unidade <> "") Then
                sql = sql & String.Format(" AND CodUn_UnIns = '{0}' ", EscaparAspas(Unidade))
            End If

            ' Val reads the leading number of the text. "12" gives 12 and adds the filter. "", "0"
            ' and text that does not start with a digit give 0, so no filter is added. The
            ' original text, not the parsed number, goes into the literal.
            If (Val(Manutencao) <> 0) Then
                sql = sql & String.Format(" AND Num_mnt = '{0}'", EscaparAspas(Manutencao))
            End If

            If (Val(Patrimonio) <> 0) Then
                sql = sql & String.Format(" AND NumPat_mnt = '{0}'", EscaparAspas(Patrimonio))
            End If

            ' Matches the text anywhere in the input code or description. The escaped value is
            ' inserted twice, once for each LIKE.
            If (SearchText <> "") Then
                sql = sql & String.Format(" AND (CodIns_ItensMnt LIKE '%{0}%' OR Descr_ins LIKE '%{1}%')", EscaparAspas(SearchText), EscaparAspas(SearchText))
            End If

            ' Must be appended after all filters, because it closes the derived table and applies
            ' the page window built from @page and @pageSize.
            sql &= "
                    ) as A 
                    WHERE A.RowN >= 1+@pageSize*@page AND A.RowN <= @pageSize+@pageSize*@page 
                        "

            Return sql

        End Function

        ''' <summary>
        ''' Searches pending planned inputs (SiPend) for one company and work. Results are grouped
        ''' so each plan item, input and month gives one row, then paged like the other searches.
        ''' </summary>
        Public Shared Function TipoPlanejado(SearchText As String, Page As Integer, PageSize As Integer, Categoria As String, Unidade As String, Empresa As Integer, Obra As String, MesPl As Date) As String

            Dim sql As String

            ' Because of the G1G2_ins = 1 condition, the CASE expressions yield MAX(Preco_si) as
            ' the price and SUM(Qdade_si) as the quantity. PlanTotal1 is matched on the item code
            ' with its last dot segment removed. For '01.02.03', REVERSE gives '30.20.10',
            ' CHARINDEX finds the dot at 3, and LEFT takes 8 - 3 = 5 characters, giving '01.02'. A
            ' code with no dot has CHARINDEX 0 and is used whole.
            sql = String.Format("

                    DECLARE @page as int
                    SET @page = {0}
                    DECLARE @pageSize as int
                    SET @pageSize = {1}
                    SELECT *
                    FROM
                    (
                       Select 
                          Contrato_si AS Contrato,
						  Prod_si AS Produto,
						  Item_si AS Item, 
                          Ins_si AS CodInsumo,
                          Insumos.Descr_ins	AS DescrInsumo,
                          Insumos.UNID_INS	AS UnidadeInsumo,
                          InsumosGeral.CategMovFin_ins AS	CodCatMovFin,
                          CategoriasDeMovFin.Desc_cmf  AS  DescCatMovFin,
                          CAP.Codigo_cger AS CapInsumo,
                          CAP.Desc_cger AS CapDescricao,
                          Estoque_ins AS EstoqueInsumo,
                          (CASE WHEN Insumos.G1G2_ins = 2 THEN SUM(Preco_si) ELSE MAX(Preco_si) END) AS PrecoInsumo,
                          CatIns_ins AS CategoriaInsumo,
                          PLMes_si AS MesPl,
                          (CASE WHEN Insumos.G1G2_ins = 1 THEN SUM(Qdade_si) ELSE 1 END) AS Quantidade,
                          ROW_NUMBER() OVER(ORDER BY Ins_si, Insumos.Descr_ins ASC) AS RowN, 
                          COUNT(*) OVER() AS Total
                          From  SiPend 
                            INNER JOIN [InsumoMes]    AS [InsumoMes] ON  [SiPend].[Empresa_si] = [InsumoMes].[Empresa_insm] 
                            AND [SiPend].[Obra_si] = [InsumoMes].[Obra_insm] AND [SiPend].[Ins_si] = [InsumoMes].[CodIns_insm] 
                            AND [SiPend].[PlMes_si] = [InsumoMes].[Mes_insm] INNER JOIN [Insumos]      AS [Insumos] ON  [SiPend].[Empresa_si] = [Insumos].[Empresa_ins] 
                            AND [SiPend].[Obra_si] = [Insumos].[Obra_ins] AND [SiPend].[Ins_si] = [Insumos].[Cod_ins] 
                            LEFT JOIN [PlanProd]      AS [PlanProd] ON  [SiPend].[Empresa_si] = [PlanProd].[Empresa_ppl] 
                            AND [SiPend].[Obra_si] = [PlanProd].[Obra_ppl] AND [SiPend].[Prod_si] = [PlanProd].[Prod_ppl] 
                            AND [SiPend].[Contrato_si] = [PlanProd].[Contrato_ppl] 
                            LEFT JOIN [Pessoas]       AS [Pessoas] ON  [PlanProd].[CodPes_ppl] = [Pessoas].[Cod_pes]
                            INNER JOIN [PlanTotal]    AS [PlanTotal] ON  [SiPend].[Empresa_si] = [PlanTotal].[Empresa_plt] AND [SiPend].[Obra_si] = [PlanTotal].[Obra_plt] 
                            AND [SiPend].[Contrato_si] = [PlanTotal].[Contrato_plt] 
                            AND [SiPend].[Prod_si] = [PlanTotal].[Prod_plt] AND [SiPend].[Item_si] = [PlanTotal].[Item_plt] 
                            AND [SiPend].[Comp_si] = [PlanTotal].[Serv_plt] 
                            LEFT JOIN [PlanTotal]    AS [PlanTotal1] ON  [SiPend].[Empresa_si] = [PlanTotal1].[Empresa_plt] 
                            AND [SiPend].[Obra_si] = [PlanTotal1].[Obra_plt] AND [SiPend].[Contrato_si] = [PlanTotal1].[Contrato_plt] 
                            AND [SiPend].[Prod_si] = [PlanTotal1].[Prod_plt] AND [PlanTotal1].[Item_plt] LIKE(LEFT((Item_si),(LEN(Item_si)) - CHARINDEX('.', REVERSE(Item_si)))) 
                            INNER JOIN InsumosGeral ON  InsumosGeral.Cod_ins = Insumos.Cod_ins
	                        LEFT  JOIN CategoriasDeMovFin ON CategoriasDeMovFin.Codigo_cmf = InsumosGeral.CategMovFin_ins
                            LEFT  JOIN CAP ON CAP.Codigo_cger = InsumosGeral.Cap_ins
                          WHERE 
                           [SiPend].[Empresa_si] = '{2}' 
                           AND [SiPend].[Obra_si] = '{3}' 
                           AND Insumos.Tipo_ins <> 0
                           AND Insumos.Tipo_ins <> 1
                           AND Insumos.G1G2_ins = 1
                        ", Page - 1, PageSize, Empresa, EscaparAspas(Obra))

            ' A Date compared with Nothing is compared with its default value, so the month filter
            ' is skipped only for that value. Year, month and day are written without zero
            ' padding, so month 3 and day 1 appear as 3 and 1.
            If (MesPl <> Nothing) Then
                sql = sql & String.Format(" AND PLMes_si = '{0}-{1}-{2}'", MesPl.Year, MesPl.Month, MesPl.Day)
            End If

            If (Categoria <> "") Then
                sql = sql & String.Format(" AND CatIns_ins = '{0}' ", EscaparAspas(Categoria))
            End If

            If (Unidade <> "") Then
                sql = sql & String.Format(" AND Insumos.UNID_INS = '{0}' ", EscaparAspas(Unidade))
            End If

            If (SearchText <> "") Then
                sql = sql & String.Format(" AND (Ins_si LIKE '%{0}%' OR Insumos.Descr_ins LIKE '%{1}%')", EscaparAspas(SearchText), EscaparAspas(SearchText))
            End If

            ' The filters above must be appended before this GROUP BY, since they extend the WHERE
            ' clause. Because ROW_NUMBER and COUNT(*) OVER() are evaluated after grouping, RowN
            ' and Total count groups rather than SiPend rows.
            sql &= "
                        GROUP BY 
                               PROD_SI,
                               CONTRATO_SI,
                               ITEM_SI,
                               INS_SI,
                               Insumos.UNID_INS,
                               PLANTOTAL.DESCR_PLT,
                               COMP_SI,
                               NOME_PES,
                               DESCRICAO_PPL,
                               Insumos.DESCR_INS,
                               PLMES_SI,
                               PLANTOTAL1.DESCR_PLT,
                               INTEXT_INS,
                               Insumos.G1G2_INS,
                               ESTOQUE_INS,
                               CATINS_INS,
                               VINCRECEITA_INS,
                               InsumosGeral.CategMovFin_ins,
                               CategoriasDeMovFin.Desc_cmf,
                               CAP.Codigo_cger,
							   CAP.Desc_cger
                    ) as A 
                    WHERE A.RowN >= 1+@pageSize*@page AND A.RowN <= @pageSize+@pageSize*@page 
                        "

            Return sql

        End Function

        ''' <summary>
        ''' Searches general inputs that are active, have Conf_ins = 1, are flagged with
        ''' Patrimonio_ins = 1 and have a default unit. Company and work take no part in this query.
        ''' </summary>
        Public Shared Function TipoPatrimonio(SearchText As String, Page As Integer, PageSize As Integer, Categoria As String, Unidade As String) As String

            Dim sql As String = String.Format("

                    DECLARE @page as int
                    SET @page = {0}
                    DECLARE @pageSize as int
                    SET @pageSize = {1}
                    SELECT *
                    FROM
                    (
                        SELECT 
                          Cod_ins           AS CodInsumo,
                          Descr_ins         AS DescrInsumo,
                          CodUn_UnIns       AS UnidadeInsumo,
                          Cap_ins           AS CapInsumo,
                          CAP.Desc_cger     AS CapDescricao,
                          Est_ins           AS EstoqueInsumo,
                          preco_ins         AS PrecoInsumo,
                          Categ_ins         AS CategoriaInsumo,
                          InsumosGeral.CategMovFin_ins AS	 CodCatMovFin,
                          CategoriasDeMovFin.Desc_cmf  AS  DescCatMovFin,
                          ROW_NUMBER() OVER(ORDER BY Cod_ins, Descr_ins ASC) AS RowN, 
                          COUNT(*) OVER()   AS Total
                        FROM 
                          InsumosGeral 
                          INNER JOIN UnidInsumoGeral AS UnidInsumoGeral ON InsumosGeral.Cod_ins = UnidInsumoGeral.CodIns_UnIns
                          LEFT  JOIN CAP ON CAP.Codigo_cger = InsumosGeral.Cap_ins
                          LEFT  JOIN CategoriasDeMovFin ON CategoriasDeMovFin.Codigo_cmf = InsumosGeral.CategMovFin_ins
                        WHERE 
                          UnidInsumoGeral.Padrao_UnIns = 1
                          AND InsumosGeral.AtInat_ins = 0
                          AND InsumosGeral.Conf_ins = 1
                          AND insumosGeral.Patrimonio_ins = 1
                        ", Page - 1, PageSize)

            If (Categoria <> "") Then
                sql = sql & String.Format(" AND Categ_ins = '{0}' ", EscaparAspas(Categoria))
            End If

            If (Unidade <> "") Then
                sql = sql & String.Format(" AND CodUn_UnIns = '{0}' ", EscaparAspas(Unidade))
            End If

            If (SearchText <> "") Then
                sql = sql & String.Format(" AND (Cod_ins LIKE '%{0}%' OR Descr_ins LIKE '%{1}%')", EscaparAspas(SearchText), EscaparAspas(SearchText))
            End If

            sql &= "
                    ) as A 
                    WHERE A.RowN >= 1+@pageSize*@page AND A.RowN <= @pageSize+@pageSize*@page"

            Return sql

        End Function

        ''' <summary>
        ''' Searches all active general inputs with Conf_ins = 1 and a default unit. Each row
        ''' carries the constant TipoInsumo 1 and the lowest price recorded for that input in
        ''' CInsOrca for the given company and work.
        ''' </summary>
        Public Shared Function TipoGeral(searchText As String, page As Integer, pageSize As Integer, categoria As String, unidade As String, empresa As Integer, obra As String) As String

            Dim sql As String

            ' The correlated subquery runs per input row; MIN gives NULL when CInsOrca has no row
            ' for that company, work and input. The company is placed unquoted at {2} and the
            ' escaped work code at {3}.
            sql = String.Format("

                    DECLARE @page as int
                    SET @page = {0}
                    DECLARE @pageSize as int
                    SET @pageSize = {1}
                    SELECT *
                    FROM
                    (
                        SELECT 
                          1                 AS TipoInsumo,
                          Cod_ins           AS CodInsumo,
                          Descr_ins         AS DescrInsumo,
                          CodUn_UnIns       AS UnidadeInsumo,
                          Cap_ins           AS CapInsumo,
                          CAP.Desc_cger     AS CapDescricao,
                          Est_ins           AS EstoqueInsumo,
                          preco_ins         AS PrecoInsumo,
                          Categ_ins         AS CategoriaInsumo,
                          InsumosGeral.CategMovFin_ins AS	 CodCatMovFin,
                          CategoriasDeMovFin.Desc_cmf  AS  DescCatMovFin,
                          (SELECT Min(preco_cio) AS Minpreco_cio FROM CInsOrca WHERE Empresa_cio = {2} AND Obra_cio = '{3}' AND Ins_cio = Cod_ins) AS minpreco_cio,
                          ROW_NUMBER() OVER(ORDER BY Cod_ins, Descr_ins ASC) AS RowN, 
                          COUNT(*) OVER()   AS Total
                        FROM 
                          InsumosGeral 
                          INNER JOIN UnidInsumoGeral AS UnidInsumoGeral ON InsumosGeral.Cod_ins = UnidInsumoGeral.CodIns_UnIns
                          LEFT  JOIN CAP ON CAP.Codigo_cger = InsumosGeral.Cap_ins
                          LEFT  JOIN CategoriasDeMovFin ON CategoriasDeMovFin.Codigo_cmf = InsumosGeral.CategMovFin_ins
                        WHERE 
                          UnidInsumoGeral.Padrao_UnIns = 1
                          AND InsumosGeral.AtInat_ins = 0
                          AND InsumosGeral.Conf_ins = 1
                        ", page - 1, pageSize, empresa, EscaparAspas(obra))


            If (categoria <> "") Then
                sql = sql & String.Format(" AND Categ_ins = '{0}' ", EscaparAspas(categoria))
            End If

            If (unidade <> "") Then
                sql = sql & String.Format(" AND CodUn_UnIns = '{0}' ", EscaparAspas(unidade))
            End If

            If (searchText <> "") Then
                sql = sql & String.Format(" AND (Cod_ins LIKE '%{0}%' OR Descr_ins LIKE '%{1}%')", EscaparAspas(searchText), EscaparAspas(searchText))
            End If

            ' Closes the derived table and keeps the rows of the requested page, with the same
            ' range arithmetic as the other searches.
            sql &= "
                    ) as A 
                    WHERE A.RowN >= 1+@pageSize*@page AND A.RowN <= @pageSize+@pageSize*@page"

            Return sql

        End Function

    End Class

End Namespace
