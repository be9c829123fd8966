' Builds the SQL that lists stock inputs available for requisition, with optional text search and
' paging. The inner row set comes from GerEstoque.QueryCarregaEstoqueDisponivel. That set is
' wrapped with category descriptions, a row number and a total count, then optionally cut to one
' page. Only text is returned; the caller executes it.
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Requisicoes.Queries.Shared

Namespace IntegracaoMobileAPI.RequisicaoEstoque.Queries
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class InsumoEstoque

        Private Sub New()
        End Sub

        ''' <summary>
        ''' empresaObra and categorias go to GerEstoque unchanged. The search text has its quotes
        ''' doubled and matches anywhere in the input code or description.
        ''' </summary>
        Public Shared Function InsumosDisponivelEstoque(empresaObra As String, insumoSearchText As String, categorias As String, Optional page As Integer = 0, Optional pageSize As Integer = 0) As String
            Dim searchCriteria As String = ""

            If (Not String.IsNullOrEmpty(insumoSearchText)) Then
                searchCriteria = String.Format(" WHERE (TabDados.Ins_Est LIKE '%{0}%' OR Descr_Ins LIKE '%{1}%') ", insumoSearchText.Replace("'", "''"), insumoSearchText.Replace("'", "''"))
            End If

            ' searchCriteria is reused. Before this line it holds only the WHERE filter; after it,
            ' it holds the whole query. RowN follows description then code. TotalPage comes from
            ' COUNT(*) OVER() after the filter, so it is the filtered row count, repeated on every
            ' row.
            searchCriteria = String.Format(
                "
                    SELECT * FROM (   
                        SELECT Empresa_est           AS CodigoEmpresa,
                               Obra_Est              AS CodigoObra,
                               Ins_Est               AS Codigo,
                               Descr_Ins             AS Descricao,
                               UnidProc_Item         AS Unidade,
                               Categ_ins			 AS Categoria,
                               Desc_cger			 AS CategoriaDescricao,
                               Qtde_Est              AS Saldo,
                               CasaDecQtde_ProcPar   AS CasasDecimalQtde,
                               CasaDecPreco_ProcPar  AS CasasDecimalPreco,
                               ValPrecoUnit_est      AS PrecoUnitario,
                               Total,	
                               ROW_NUMBER() OVER(ORDER BY Descr_Ins, Ins_Est ASC)    AS RowN,
                               COUNT(*) OVER()                                       AS TotalPage
                        FROM   (
                                    {0}
                                )                     AS TabDados
                        LEFT JOIN CategoriasDeInsumo ON TabDados.Categ_ins = CategoriasDeInsumo.Codigo_cger
                    {1}
                ) AS TabReq",
                New GerEstoque().QueryCarregaEstoqueDisponivel(empresaObra, "", categorias, "", 0, ""),
                searchCriteria)

            ' Pages are 1-based, and page 0 returns every row with pageSize ignored. For page 2
            ' and pageSize 20, @page is 1 and rows 21 to 40 are kept. A pageSize of 0 with page
            ' above 0 keeps no rows.
            If (page > 0) Then
                searchCriteria = String.Format("
                        DECLARE @page AS INT
                        SET @page = {0} 

                        {1} 
                        WHERE RowN >= 1+{2}*@page AND RowN <= {3}+{4}*@page", page - 1, searchCriteria, pageSize, pageSize, pageSize)
            End If

            Return searchCriteria
        End Function
    End Class
End Namespace
