' Builds T-SQL text for the purchase-order mobile API's lookups of planned inputs. Both public
' functions return a query string; neither runs it. Caller values are spliced into the text with
' String.Format: integers go in as they are, and string values pass through EscaparAspas and sit
' inside quotes. InsumoPlanejadoVinculado lists one purchase-order item line together with its
' linked input, plan, product and contract descriptions. VinculoItemPedidoCompra lists the pending
' planned rows of one input in one planning month, joined to the plan items they belong to.
Imports System.Text

Namespace IntegracaoMobileAPI.PedidoCompra.Queries

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class InsumoPlanejado
        ''' <summary>
        ''' The private constructor prevents instances, so callers can only use the shared builder
        ''' functions.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Doubles every single quote so the value stays inside one T-SQL string literal: a'b
        ''' becomes a''b. Nothing is returned unchanged, and String.Format renders it as an empty
        ''' string, so the literal becomes ''.
        ''' </summary>
        Private Shared Function EscaparAspas(valor As String) As String
            If valor Is Nothing Then Return valor
            Return valor.Replace("'", "''")
        End Function

        ''' <summary>
        ''' Returns every ItemPedSI row for the given company, work, order number and item number,
        ''' with descriptive columns from the left joins added. The insumo argument does not appear
        ''' in the text. RowN and TotalPage are computed, but no page window is applied, so the
        ''' caller receives all matching rows.
        ''' </summary>
        Public Shared Function InsumoPlanejadoVinculado(empresa As Integer,
                                                        obra As String,
                                                        insumo As String,
                                                        item As Integer,
                                                        pedido As Integer) As String

            Dim sb As New StringBuilder

            sb.AppendLine("SELECT ItemPedSI.Insumo_pedsi    AS Insumo, ")
            sb.AppendLine("       InsumosGeral.Descr_ins    AS Descricao, ")
            sb.AppendLine("       ItemPedSI.PlMes_pedsi     AS MesReferencia, ")
            sb.AppendLine("       ItemPedSI.Qtde_pedsi      AS Quantidade, ")
            sb.AppendLine("       ItemPedSI.Produto_pedsi   AS Produto, ")
            sb.AppendLine("       PlanProd.descricao_ppl    AS DescricaoProduto, ")
            sb.AppendLine("       ItemPedSI.Servico_pedsi   AS Servico, ")
            sb.AppendLine("       PlanTotal.Descr_plt       AS DescricaoServico, ")
            sb.AppendLine("       ItemPedSI.Contrato_pedsi  AS Contrato, ")
            sb.AppendLine("       Pessoas.nome_pes          AS DescricaoContrato, ")
            ' When no Insumos row matches, G1G2_ins is NULL, the WHEN test fails and the row is
            ' labelled '2 - Verba'.
            sb.AppendLine("       CASE  ")
            sb.AppendLine("            WHEN Insumos.G1G2_ins = '1' THEN '1 - Qtde' ")
            sb.AppendLine("            ELSE '2 - Verba' ")
            sb.AppendLine("       END                       AS DescricaoTipoSI, ")
            sb.AppendLine("       Insumos.G1G2_ins          AS Tipo, ")
            sb.AppendLine("       ItemPedSI.InsVinc_pedsi   AS CodigoInsumoVinculado, ")
            sb.AppendLine("       InsGeralVinc.Descr_ins    AS DescrInsumoVinculado, ")
            ' Takes the unit recorded for the input on this work first. If that is NULL or there
            ' is no Insumos row, it falls back to the general default unit from UnidInsumoGeral,
            ' which may also be NULL.
            sb.AppendLine("       COALESCE(Insumos.Unid_ins, UnidInsumoGeral.CodUn_UnIns) AS Unidade, ")
            sb.AppendLine("       InsumosGeral.preco_ins    AS Preco, ")
            sb.AppendLine("       PlanTotal.Item_plt        AS Item, ")
            sb.AppendLine("       PlanTotal.Id_plt		  AS NumeroItemContrato, ")
            sb.AppendLine("       Insumos.CatIns_ins        AS CategoriaInsumo, ")
            sb.AppendLine("       ci.Desc_cger              AS DescricaoCategoria, ")
            ' Rows are numbered by input description with the input code as the tie-breaker.
            ' COUNT(*) OVER() repeats the total number of matched rows on every row.
            sb.AppendLine("       ROW_NUMBER() OVER( ")
            sb.AppendLine("           ORDER BY InsumosGeral.Descr_ins, ")
            sb.AppendLine("           ItemPedSI.Insumo_pedsi ASC ")
            sb.AppendLine("       )                         AS RowN, ")
            sb.AppendLine("       COUNT(*) OVER()           AS TotalPage ")
            sb.AppendLine("FROM   ItemPedSI ")
            sb.AppendLine("       LEFT JOIN ItensCot_temp ")
            sb.AppendLine("            ON  ItemPedSI.Empresa_pedsi = ItensCot_temp.Empresa_temp ")
            sb.AppendLine("            AND ItemPedSI.Obra_pedsi = ItensCot_temp.Obra_temp ")
            sb.AppendLine("            AND ItemPedSI.NumPedido_pedsi = ItensCot_temp.NumPedido_temp ")
            sb.AppendLine("            AND ItemPedSI.Insumo_pedsi = ItensCot_temp.Insumo_temp ")
            sb.AppendLine("            AND ItemPedSI.ItemPed_pedsi = ItensCot_temp.ItemPed_Temp ")
            ' This is the only inner join, so an order line whose input code has no InsumosGeral
            ' record is left out of the result.
            sb.AppendLine("       INNER JOIN InsumosGeral ")
            sb.AppendLine("            ON  ItemPedSI.Insumo_pedsi = InsumosGeral.Cod_ins ")
            ' Insumos is matched on the linked input code (InsVinc_pedsi), not on the ordered
            ' input. Tipo, Unidade, CategoriaInsumo and DescricaoCategoria therefore describe the
            ' linked input.
            sb.AppendLine("       LEFT JOIN Insumos ")
            sb.AppendLine("            ON  ItemPedSI.Empresa_pedsi = Insumos.Empresa_ins ")
            sb.AppendLine("            AND ItemPedSI.Obra_pedsi = Insumos.Obra_ins ")
            sb.AppendLine("            AND ItemPedSI.InsVinc_pedsi = Insumos.Cod_ins ")
            ' All six keys must match for Item, NumeroItemContrato and DescricaoServico to be
            ' filled; otherwise these columns are NULL.
            sb.AppendLine("       LEFT JOIN PlanTotal ")
            sb.AppendLine("            ON  ItemPedSI.Empresa_pedsi = PlanTotal.Empresa_plt ")
            sb.AppendLine("            AND ItemPedSI.Obra_pedsi = PlanTotal.Obra_plt ")
            sb.AppendLine("            AND ItemPedSI.Item_pedsi = PlanTotal.Item_plt ")
            sb.AppendLine("            AND ItemPedSI.Servico_pedsi = PlanTotal.Serv_plt ")
            sb.AppendLine("            AND ItemPedSI.Produto_pedsi = PlanTotal.Prod_plt ")
            sb.AppendLine("            AND ItemPedSI.Contrato_pedsi = PlanTotal.Contrato_plt ")
            sb.AppendLine("       LEFT JOIN PlanProd ")
            sb.AppendLine("            ON  ItemPedSI.Empresa_pedsi = PlanProd.Empresa_ppl ")
            sb.AppendLine("            AND ItemPedSI.Obra_pedsi = PlanProd.Obra_ppl ")
            sb.AppendLine("            AND ItemPedSI.Produto_pedsi = PlanProd.Prod_ppl ")
            sb.AppendLine("            AND ItemPedSI.Contrato_pedsi = PlanProd.Contrato_ppl ")
            ' The person is reached only through PlanProd, so DescricaoContrato is NULL whenever
            ' the product or contract has no PlanProd row.
            sb.AppendLine("       LEFT JOIN Pessoas ")
            sb.AppendLine("            ON  PlanProd.CodPes_ppl = Pessoas.cod_pes ")
            sb.AppendLine("       LEFT JOIN InsumosGeral    AS InsGeralVinc ")
            sb.AppendLine("            ON  ItemPedSI.InsVinc_pedsi = InsGeralVinc.Cod_ins ")
            ' The Padrao_UnIns = 1 condition sits in the ON clause, so only the default unit row
            ' can match and the left join still keeps order lines that have none.
            sb.AppendLine("       LEFT JOIN UnidInsumoGeral ")
            sb.AppendLine("            ON  ItemPedSI.InsVinc_pedsi = UnidInsumoGeral.CodIns_UnIns ")
            sb.AppendLine("            AND UnidInsumoGeral.Padrao_UnIns = 1 ")
            sb.AppendLine("       LEFT  JOIN CategoriasDeInsumo ci ")
            sb.AppendLine("            ON  ci.Codigo_cger = Insumos.CatIns_ins ")
            ' These unqualified columns belong to ItemPedSI. The two integers are formatted
            ' directly, and only the work code is escaped and quoted.
            sb.AppendLine(String.Format("WHERE  Empresa_pedsi = {0}", empresa))
            sb.AppendLine(String.Format("       AND Obra_pedsi = '{0}'", EscaparAspas(obra)))
            sb.AppendLine(String.Format("       AND ItemPed_pedsi = {0}", item))
            sb.AppendLine(String.Format("       AND NumPedido_pedsi = {0}", pedido))

            Return sb.ToString()

        End Function

        ''' <summary>
        ''' Returns one row per distinct combination of pending plan data (SiPend) for the given
        ''' input, company, work and month, enriched with service and product descriptions. Rows
        ''' come back ordered by planning month.
        ''' </summary>
        Public Shared Function VinculoItemPedidoCompra(empresa As Integer, obra As String, insumo As String, mesPl As DateTime) As String

            Try

                ' The date returned by RetornaInicioFimMes with InicioMes replaces mesPl before
                ' any text is produced, so every later use sees the adjusted value.
                mesPl = MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, mesPl)
                ' The pattern puts the zero-padded month first. In a .NET custom format, the "/"
                ' is replaced by the current culture's date separator.
                Dim mesPlStr = mesPl.ToString("MM/dd/yyyy")

                ' Placeholders map as follows: {0}, {6} and {7} take the month text; {1}, {3} and
                ' {8} take the company; {2}, {4} and {9} take the escaped work code; {5} takes the
                ' escaped input code. {0} and {7} must receive the same text, because SQL Server
                ' accepts the COALESCE in the SELECT list only if it matches the GROUP BY
                ' expression. Grouping by every selected expression collapses duplicate rows. A
                ' contract or product code of '-3' is shown as 'Indireto'. The outer inner join to
                ' PlanTotal drops rows with no plan item for that service.
                Dim query As String = String.Format("
                        SELECT Dados.Prod_si		AS Produto,
	                           Dados.Contrato_si	AS Contrato,
	                           Dados.Item_si		AS Item,
	                           PlanTotal.Serv_plt	AS Servico,
	                           Dados.PlMes_si		AS MesReferencia,
	                           Dados.Ins_si			AS Insumo,
	                           Dados.Qdade_si		AS Quantidade,
	                           PlanTotal.Id_plt		AS NumeroItemContrato,
	                           Dados.Descr_ins		AS Descricao,
	                           PlanTotal.Descr_plt  AS DescricaoServico,
	                           Dados.Descricao_ppl	AS DescricaoProduto,
                               Dados.Unid_ins       AS Unidade,
                               Dados.CatIns_ins     AS CategoriaInsumo,
                               Dados.G1G2_ins       AS Tipo,
                               Dados.Desc_cger		AS DescricaoCategoria
                        FROM   (
                                   SELECT Descr_ins,
                                          Unid_ins,
                                          CatIns_ins,
                                          G1G2_ins,
                                          VincReceita_ins,
                                          COALESCE(Qdade_si, 0)     Qdade_si,
                                          COALESCE(Preco_si, 0)     Preco_si,
                                          COALESCE(PlMes_si, '{0}') PlMes_si,
                                          COALESCE(Porc_si, 0)      Porc_si,
                                          COALESCE(Ins_si, Ins_cins) Ins_si,
                                          COALESCE(Comp_si, Comp_cins) Comp_si,
                                          COALESCE(Item_si, Item_cins) Item_si,
                                          COALESCE(Contrato_si, Contrato_cins) Contrato_si,
                                          COALESCE(Prod_si, Prod_cins) Prod_si,
                                          (
                                              CASE COALESCE(Contrato_si, Contrato_cins)
                                                   WHEN '-3' THEN 'Indireto'
                                                   ELSE Nome_pes
                                              END
                                          )                      AS Nome_pes,
                                          (
                                              CASE COALESCE(Prod_si, Prod_cins)
                                                   WHEN '-3' THEN 'Indireto'
                                                   ELSE Descricao_ppl
                                              END
                                          )                      AS Descricao_ppl,
                                          CategoriasDeInsumo.Desc_cger
                                   FROM   InsumoMes
                                          INNER JOIN Insumos WITH(NOLOCK)
                                               ON  InsumoMes.Empresa_insm = Insumos.Empresa_ins
                                               AND InsumoMes.Obra_insm = Insumos.Obra_ins
                                               AND InsumoMes.CodIns_insm = Insumos.Cod_ins
                                          LEFT  JOIN CategoriasDeInsumo
                                               ON  Codigo_cger = Insumos.CatIns_ins
                                          INNER JOIN CompIns     AS CompIns
                                               ON  InsumoMes.Empresa_insm = CompIns.Empresa_cins
                                               AND InsumoMes.Obra_insm = CompIns.Obra_cins
                                               AND InsumoMes.CodIns_insm = CompIns.Ins_cins
                                               AND InsumoMes.Mes_insm = CompIns.Mes_cins
                                          INNER JOIN SiPend
                                               ON  SiPend.Empresa_si = CompIns.Empresa_cins
                                               AND SiPend.Obra_si = CompIns.Obra_cins
                                               AND SiPend.Contrato_si = CompIns.Contrato_cins
                                               AND SiPend.Prod_si = CompIns.Prod_cins
                                               AND SiPend.Item_si = CompIns.Item_cins
                                               AND SiPend.Comp_si = CompIns.Comp_cins
                                               AND SiPend.PlMes_si = CompIns.Mes_cins
                                               AND SiPend.Ins_si = CompIns.Ins_cins
                                          INNER JOIN Obras
                                               ON  InsumoMes.Empresa_insm = obras.Empresa_obr
                                               AND InsumoMes.Obra_insm = obras.cod_obr
                                          LEFT JOIN PlanProd
                                               ON  PlanProd.Empresa_ppl = {1}
                                               AND PlanProd.Obra_ppl = '{2}'
                                               AND PlanProd.Prod_ppl = CompIns.Prod_cins
                                               AND Contrato_ppl = CompIns.Contrato_cins
                                          LEFT JOIN Pessoas
                                               ON  Pessoas.Cod_pes = PlanProd.CodPes_ppl
                                   WHERE  Empresa_insm = {3}
                                          AND Obra_insm IN ('{4}')
                                          AND CodIns_insm = '{5}'
                                          AND Mes_insm IN ('{6}')
                                   GROUP BY
                                          Descr_ins,
                                          Unid_ins,
                                          CatIns_ins,
                                          G1G2_ins,
                                          VincReceita_ins,
                                          COALESCE(Qdade_si, 0),
                                          COALESCE(Preco_si, 0),
                                          COALESCE(PlMes_si, '{7}'),
                                          COALESCE(Porc_si, 0),
                                          COALESCE(Ins_si, Ins_cins),
                                          COALESCE(Comp_si, Comp_cins),
                                          COALESCE(Item_si, Item_cins),
                                          COALESCE(Contrato_si, Contrato_cins),
                                          COALESCE(Prod_si, Prod_cins),
                                          (
                                              CASE COALESCE(Contrato_si, Contrato_cins)
                                                   WHEN '-3' THEN 'Indireto'
                                                   ELSE Nome_pes
                                              END
                                          ),
                                          (
                                              CASE COALESCE(Prod_si, Prod_cins)
                                                   WHEN '-3' THEN 'Indireto'
                                                   ELSE Descricao_ppl
                                              END
                                          ), Desc_cger
                               ) Dados
                               INNER JOIN PlanTotal
                                    ON  PlanTotal.Empresa_plt = {8}
                                    AND PlanTotal.Obra_plt = '{9}'
                                    AND PlanTotal.Contrato_plt = Dados.Contrato_si
                                    AND PlanTotal.Prod_plt = Dados.Prod_si
                                    AND PlanTotal.Item_plt = Dados.Item_si
                                    AND PlanTotal.Serv_plt = Dados.Comp_si
                        ORDER BY
                               PlMes_si",
                              mesPlStr, empresa, EscaparAspas(obra), empresa, EscaparAspas(obra), EscaparAspas(insumo), mesPlStr, mesPlStr, empresa, EscaparAspas(obra)
                              )

                Return query
            Catch ex As Exception
                Throw ex
            End Try

        End Function

    End Class

End Namespace
