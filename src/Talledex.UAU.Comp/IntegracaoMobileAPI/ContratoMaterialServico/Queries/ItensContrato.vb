' Builds SQL text for the mobile contract screens by formatting the arguments straight into the
' statement; nothing here opens a connection, and callers hand the returned string to a
' repository. One statement lists a contract's items with their category. The other lists planned
' inputs (SiPend rows) linked to chosen contract items for one planning month, grouped per input,
' service and planning item. That second statement can wrap itself in a paging query that filters
' on its own RowN column, and both members are Shared.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp.Planejamento

Namespace IntegracaoMobileAPI.ContratoMaterialServico.Queries

  <ComVisible(False)>
  Public Class ItensContrato

    ''' <summary>
    ''' Private constructor: every member is Shared, so no instance can be created from outside the
    ''' class.
    ''' </summary>
    Private Sub New()

    End Sub

    ''' <summary>
    ''' Both arguments are integers, so the formatted WHERE clause holds only digits; the INNER JOIN
    ''' drops items whose contract row is missing, while the LEFT JOIN keeps items with no category
    ''' and leaves DescricaoCategoria NULL.
    ''' </summary>
    Public Shared Function ItensContratoPorContrato(empresa As Integer, contrato As Integer) As String
      Return String.Format(
                    "
                    SELECT ItensContrato.item_itens			AS Codigo,
                           ItensContrato.Serv_itens			AS Servico,
                           ItensContrato.Descr_itens		AS Descricao,
                           ItensContrato.Unid_itens			AS Unidade,
                           ItensContrato.Categ_itens		AS CodigoCategoria,
                           CategoriasDeInsumo.Desc_cger		AS DescricaoCategoria,
                           ItensContrato.Contrato_itens		AS Contrato,
                           Contratos.Objeto_cont			AS Objeto,
                           ItensContrato.Empresa_itens		AS Empresa,
                           Contratos.Obra_cont				AS Obra
                    FROM   ItensContrato
                           INNER JOIN Contratos
                                ON  ItensContrato.Empresa_itens = Contratos.Empresa_cont
                                AND ItensContrato.Contrato_itens = Contratos.Cod_cont
                           LEFT JOIN CategoriasDeInsumo
                                ON  ItensContrato.Categ_itens = CategoriasDeInsumo.Codigo_cger
                    WHERE  Empresa_itens = {0}
                           AND Contrato_itens = {1}",
                    empresa,
                    contrato
                )
    End Function
    ''' <summary>
    ''' page is one-based, and with page 0 or below no paging is applied and pageSize is ignored.
    ''' itensDoContrato must not be Nothing, because ToArray is called on it, and it should hold at
    ''' least one number, since its values are joined with commas into the IN list: {3, 7} gives IN
    ''' (3,7).
    ''' </summary>
    Public Shared Function InsumosPlanejadosPorItensDoContrato(empresa As Integer, obra As String, contrato As Integer, itensDoContrato As List(Of Integer), mesPL As Date, Optional page As Integer = 0, Optional pageSize As Integer = 0) As String
      ' Quantity sums QDADE_SI only when G1G2_INS is 1 and is 1 otherwise, price sums PRECO_SI for
      ' type 2 and takes MAX otherwise, and TOTAL sums quantity times price in every case. The
      ' DISTINCT subquery filters ItensContSi by contract item number but joins on the planning
      ' keys, collapsing links that differ only in unselected columns so the sums are not
      ' multiplied. Single quotes in obra are doubled so the value stays inside its string
      ' literal, Nothing becomes an empty string, and the month is compared in the form
      ' MetodosGerais.FormatarDataBD produces.
      Dim queryDeConsulta As String = String.Format(
                      "
                    SELECT INS_SI                        AS Insumo,
                           INSUMOS.DESCR_INS             AS Descricao,
                           PLMES_SI                      AS MesReferencia,
                           (
                               CASE 
                                    WHEN INSUMOS.G1G2_INS = 1 THEN SUM(QDADE_SI)
                                    ELSE 1
                               END
                           )                             AS Quantidade,
                           CompIns.Prod_cins             AS Produto,
                           NULL                          AS DescricaoProduto,
                           CompIns.Comp_cins             AS Servico,
                           Composicoes.Descr_comp        AS DescricaoServico,
                           (
                               CASE 
                                    WHEN INSUMOS.G1G2_INS = 2 THEN SUM(PRECO_SI)
                                    ELSE MAX(PRECO_SI)
                               END
                           )                             AS Preco,
                           SUM(QDADE_SI * PRECO_SI)      AS TOTAL,
                           INTEXT_INS,
                           CASE 
                                WHEN INSUMOS.G1G2_INS = '1' THEN '1 - Qtde'
                                ELSE '2 - Verba'
                           END                           AS DescricaoTipoSI,
                           INSUMOS.G1G2_INS              AS Tipo,
                           CATINS_INS                    AS CategoriaInsumo,
                           INSUMOS.UNID_INS              AS Unidade,
                           ItensContSi.ItemPl_ItSi       AS Item,
                           ItensContSi.Contrato_ItSi     AS Contrato,
                           CategoriasDeInsumo.Desc_cger  AS DescricaoCategoria,
                           ItensContSi.Ins_ItSi          AS NumeroItemContrato,
                            ROW_NUMBER() OVER(ORDER BY INSUMOS.DESCR_INS, INS_SI	 ASC) AS RowN,
                            COUNT(*) OVER()         AS TotalPage
                    FROM   SiPend
                           INNER JOIN InsumoMes          AS InsumoMes
                                ON  SiPend.Empresa_si = InsumoMes.Empresa_insm
                                AND SiPend.Obra_si = InsumoMes.Obra_insm
                                AND SiPend.Ins_si = InsumoMes.CodIns_insm
                                AND SiPend.PlMes_si = InsumoMes.Mes_insm
                           INNER JOIN Insumos            AS Insumos
                                ON  SiPend.Empresa_si = Insumos.Empresa_ins
                                AND SiPend.Obra_si = Insumos.Obra_ins
                                AND SiPend.Ins_si = Insumos.Cod_ins
                           INNER JOIN InsumosGeral       AS InsumosGeral
                                ON  SiPend.Ins_si = InsumosGeral.Cod_ins
                           INNER JOIN (
                                    SELECT DISTINCT Empresa_ItSi,
                                           Obra_ItSi,
                                           Ins_ItSi,
                                           Serv_ItSi,
                                           ItemPl_ItSi,
                                           Produto_ItSi,
                                           ContratoPl_ItSi,
                                           Contrato_ItSi
                                    FROM   ItensContSi
                                    WHERE  ItensContSi.Empresa_ItSi = {0}
                                           AND ItensContSi.Obra_ItSi = '{1}'
                                           AND ItensContSi.Contrato_ItSi = {2}
                                           AND ItensContSi.Item_ItSi IN ({3})
                                )                        AS ItensContSi
                                ON  SiPend.Empresa_si = ItensContSi.Empresa_ItSi
                                AND SiPend.Obra_si = ItensContSi.Obra_ItSi
                                AND SiPend.Contrato_si = ItensContSi.ContratoPl_ItSi
                                AND SiPend.Prod_si = ItensContSi.Produto_ItSi
                                AND SiPend.Item_si = ItensContSi.ItemPl_ItSi
                                AND SiPend.Comp_si = ItensContSi.Serv_ItSi
                                AND SiPend.Ins_si = ItensContSi.Ins_ItSi
                           INNER JOIN CompIns            AS CompIns
                                ON  InsumoMes.Empresa_insm = CompIns.Empresa_cins
                                AND InsumoMes.Obra_insm = CompIns.Obra_cins
                                AND InsumoMes.CodIns_insm = CompIns.Ins_cins
                                AND InsumoMes.Mes_insm = CompIns.Mes_cins
                           INNER JOIN Composicoes
                                ON  Composicoes.Cod_comp = CompIns.Comp_cins
                           LEFT  JOIN CategoriasDeInsumo
                                ON  Codigo_cger = Insumos.CatIns_ins
                    WHERE  SiPend.PlMes_si = {4}
                           AND (Insumos.Tipo_ins) <> 1
                           AND ((Insumos.Descr_ins) LIKE '%' OR (Insumos.Cod_ins) LIKE '%')
                    GROUP BY
                           INS_SI,
                           INSUMOS.DESCR_INS,
                           PLMES_SI,
                           INSUMOS.UNID_INS,
                           INTEXT_INS,
                           INSUMOS.G1G2_INS,
                           ESTOQUE_INS,
                           CATINS_INS,
                           VINCRECEITA_INS,
                           CompIns.Comp_cins,
                           Composicoes.Descr_comp,
                           ItensContSi.ItemPl_ItSi,
                           ItensContSi.Contrato_ItSi,
                           CategoriasDeInsumo.Desc_cger,
                           ItensContSi.Ins_ItSi, CompIns.Prod_cins",
                      empresa,
                      If(obra, "").Replace("'", "''"),
                      contrato,
                      String.Join(",", itensDoContrato.ToArray),
                      MetodosGerais.FormatarDataBD(mesPL, False)
                  )
      ' Paging relies on the inner RowN, ordered by description then input code, and on TotalPage,
      ' the grouped row count, which is worked out before this filter and so still reports the
      ' full total. @page holds page minus one, and rows 1+pageSize*@page through
      ' pageSize+pageSize*@page are kept: page 3 with pageSize 10 gives @page 2 and rows 21 to 30.
      ' A pageSize of 0 with page above 0 keeps no rows, because RowN starts at 1.
      If (page > 0) Then
        queryDeConsulta = String.Format(
                  "
                        DECLARE @page AS INT
                        SET @page = {0} 
                        SELECT * FROM (
                        {1} ) AS TabSI
                        WHERE TabSI.RowN >= 1+{2}*@page AND TabSI.RowN <= {3}+{4}*@page",
                  page - 1,
                  queryDeConsulta,
                  pageSize,
                  pageSize,
                  pageSize
          )
      End If

      ' Returns either the plain grouped query or its paged wrapper, and the caller still has to
      ' run it.
      Return queryDeConsulta
    End Function

  End Class

End Namespace
