' Builds the month-closing SQL that finds records still tied to temporary stock (EstoqueTemp) so
' they can move to another planning month, plus two recordset queries that list quoted order and
' freight links and temporary order items with the later month they would move to. Each method
' fills its own StringBuilder and inlines empresa as a number, obra with doubled quotes, and the
' month as an MM/dd/yyyy literal or through FormatarDataBD. It then runs the text once. No state
' is shared, so call order does not matter. The month test is equal, strictly later or
' equal-or-later, set by a flag or fixed per method.
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers.Entities
Imports Talledex.UAU.DAL.Interfaces
Imports Talledex.TeldeLin.Dal.Interfaces
Imports Talledex.UAU.Helpers.Services
Imports Talledex.Framework.Injection.Injector
Imports Talledex.UAU.ContratosObras.Entidades
Imports Talledex.UAU.ContratosObras.Services
Imports Newtonsoft.Json
Imports Talledex.UAU.Helpers.Utils
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.Reports.Services.Interfaces
Partial Public Class GerFechamentoMes

    ''' <summary>
    ''' Returns ItemProcSI rows for the obra that still have EstoqueTemp rows, so the closing can
    ''' move them. The three branches differ in which months they read and in whether the stock
    ''' month must equal the item month.
    ''' </summary>
    Public Function ConsultarItemProcSIComEstoqueTempParaTransferencia(ByVal empresa As Integer,
                                                                       ByVal obra As String,
                                                                       ByVal mes As String,
                                                                       ByVal buscarMesApos As Boolean,
                                                                       Optional ByVal processo As Integer = 0,
                                                                       Optional fechamentoAutomatico As Boolean = False) As ItemProcSI
        ' Each branch writes a complete statement into this one builder, and nothing is added
        ' after the If block. Each branch must therefore end with its own ORDER BY: inline in the
        ' automatic branch, appended separately in the other two.
        Dim sql As New StringBuilder
        ' The same instance is loaded and then returned, so even a query with no matching rows
        ' hands the caller this object and never Nothing.
        Dim itemProc As New ItemProcSI

        ' Automatic closing reads only the given month. It counts stock rows of any month, and
        ' processo is not applied here.
        If fechamentoAutomatico Then
            ' OUTER APPLY with COUNT(*) yields one row per item, so stock rows never duplicate
            ' items. The count is not limited to Mes_tmp, so stock left in any month keeps the
            ' item.
            sql.Append($"SELECT DISTINCT Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, Item_itsi, Contrato_itsi, Prod_itsi, Comp_itsi, InsumoPL_itsi, PlMes_itsi, Qtde_itsi,
                                    Preco_itsi, Porc_itsi, ValDesconto_itsi, ValAcrescimo_itsi, ValParcelaExcluida_itsi, PorcItem_itsi
                            FROM ItemProcSI
                            OUTER APPLY (SELECT COUNT(*) qtde FROM EstoqueTemp
                                WHERE Empresa_tmp = Empresa_itsi
                                AND Obra_tmp = Obra_itsi
                                AND Item_tmp = Item_itsi
                                AND Contrato_tmp = Contrato_itsi
                                AND Prod_tmp = Prod_itsi
                                AND Comp_tmp = Comp_itsi
                                AND Ins_tmp = InsumoPL_itsi
                                AND InsumoProc_tmp = InsumoProc_itsi
                                AND NumProc_tmp = NumProc_itsi) EstoqueTemp
                            WHERE Empresa_itsi = {empresa} 
                            AND Obra_itsi = '{Replace(obra, "'", "''")}' 
                            AND PlMes_itsi = '{Date.Parse(CStr(CDate(mes))).ToString("MM/dd/yyyy")}'
                            AND ISNULL(EstoqueTemp.qtde, 0) > 0 
                            ORDER BY Empresa_itsi, Obra_itsi, PlMes_itsi")
        ElseIf buscarMesApos Then
            ' Later months only (PlMes_itsi > mes). As in the automatic branch, stock of any month
            ' counts, not only stock in the item's own month.
            sql.Append($"SELECT DISTINCT Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, Item_itsi, Contrato_itsi, Prod_itsi, Comp_itsi, InsumoPL_itsi, PlMes_itsi, Qtde_itsi,
                                    Preco_itsi, Porc_itsi, ValDesconto_itsi, ValAcrescimo_itsi, ValParcelaExcluida_itsi, PorcItem_itsi
                            FROM ItemProcSI
                            OUTER APPLY (SELECT COUNT(*) qtde FROM EstoqueTemp
                                WHERE Empresa_tmp = Empresa_itsi
                                AND Obra_tmp = Obra_itsi
                                AND Item_tmp = Item_itsi
                                AND Contrato_tmp = Contrato_itsi
                                AND Prod_tmp = Prod_itsi
                                AND Comp_tmp = Comp_itsi
                                AND Ins_tmp = InsumoPL_itsi
                                AND InsumoProc_tmp = InsumoProc_itsi
                                AND NumProc_tmp = NumProc_itsi) EstoqueTemp
                            WHERE Empresa_itsi = {empresa} 
                            AND Obra_itsi = '{Replace(obra, "'", "''")}' 
                            AND PlMes_itsi > '{Format(CDate(mes), "MM/dd/yyyy")}'
                            AND ISNULL(EstoqueTemp.qtde, 0) > 0 ")

            ' Zero or a negative value means all processes.
            If processo > 0 Then
                ' The filter is on the item's process, not the stock row's. The OUTER APPLY
                ' already ties NumProc_tmp to NumProc_itsi, so with processo 12 only items of
                ' process 12 remain, and only their own stock is counted.
                sql.Append($" AND NumProc_itsi = {processo} ")
            End If

            ' There is no leading space, but the text before it ends with a space in both cases
            ' ("> 0 " or "{processo} "). This keeps ORDER BY as the last clause and separated.
            sql.Append("ORDER BY Empresa_itsi, Obra_itsi, PlMes_itsi")
        Else
            ' Reached only when both flags are False, so the operator built below is always "=".
            sql.Append(" SELECT DISTINCT Empresa_itsi, Obra_itsi, NumProc_itsi, InsumoProc_itsi, Item_itsi, Contrato_itsi, Prod_itsi, Comp_itsi, InsumoPL_itsi, PlMes_itsi, Qtde_itsi, Preco_itsi, Porc_itsi, ValDesconto_itsi, ValAcrescimo_itsi, ValParcelaExcluida_itsi, PorcItem_itsi")
            ' ItemProcSI drives the query. No EstoqueTemp column is selected, so every output row
            ' describes an item, and stock rows only decide whether it appears.
            sql.Append(" FROM ItemProcSI")
            ' The inner join yields one row per matching stock row. DISTINCT folds those back to
            ' one row per item.
            sql.Append("     INNER JOIN EstoqueTemp")
            ' These are the same nine key columns the OUTER APPLY branches use, so an item is
            ' paired with its stock the same way in all three branches.
            sql.Append("     ON Empresa_tmp = Empresa_itsi")
            sql.Append("     AND Obra_tmp = Obra_itsi")
            sql.Append("     AND Item_tmp = Item_itsi")
            sql.Append("     AND Contrato_tmp = Contrato_itsi")
            sql.Append("     AND Prod_tmp = Prod_itsi")
            sql.Append("     AND Comp_tmp = Comp_itsi")
            ' EstoqueTemp keeps the planned input in Ins_tmp, which is why it pairs with
            ' InsumoPL_itsi. The process input is compared separately against InsumoProc_tmp on
            ' the next line.
            sql.Append("     AND Ins_tmp = InsumoPL_itsi")
            sql.Append("     AND InsumoProc_tmp = InsumoProc_itsi")
            sql.Append("     AND NumProc_tmp = NumProc_itsi")
            ' Unlike the OUTER APPLY branches, the stock must sit in the same planning month as
            ' the item.
            sql.Append("     AND Mes_tmp = PLMes_itsi")
            ' The obra has its quotes doubled so a name with an apostrophe stays inside the
            ' literal. The date is written month first, as in the other queries here.
            sql.AppendFormat(" WHERE Empresa_itsi = {0} AND Obra_itsi = '{1}' AND PlMes_itsi {3} '{2}'", empresa, Replace(obra, "'", "''"), Format(CDate(mes), "MM/dd/yyyy"), If(buscarMesApos, ">", "="))

            ' Here a positive processo narrows the result to one process. The automatic branch
            ' never applies it, whatever value is passed.
            If processo > 0 Then
                sql.Append($" AND NumProc_itsi = {processo} ")
            End If

            ' The leading space is needed because the text before may be the WHERE clause that
            ' ends with the quoted date and no trailing space.
            sql.Append(" ORDER BY Empresa_itsi, Obra_itsi, PlMes_itsi")

        End If

        ' The query text is only run here. Callers receive the loaded entity, not a recordset.
        itemProc.loadDefaultView(sql.ToString)
        ' Callers read the loaded rows through the ItemProcSI entity. The column list above is
        ' what they get: stock counts and stock columns are not returned.
        Return itemProc

    End Function

    ''' <summary>
    ''' Returns advances (AdContSi) for the obra whose stock sits in the same planning month.
    ''' buscarMesApos switches to later months only. There is no process filter.
    ''' </summary>
    Public Function ConsultarAdContSiComEstoqueTempParaTransferencia(ByVal empresa As Integer,
                                                                     ByVal obra As String,
                                                                     ByVal mes As String,
                                                                     ByVal buscarMesApos As Boolean) As AdContSi
        ' Only empresa, obra, the month and the comparison operator vary. This method has no
        ' optional clauses, so the statement always has the same shape.
        Dim strSQL As New StringBuilder
        Dim objAdContSI As New AdContSi

        ' Num_adsi is selected because AdContSiMed rows point to an advance through
        ' NumAdContSi_AdSiMed, the join used by
        ' ConsultarAdContSiMedComEstoqueTempParaTransferencia.
        strSQL.Append(" SELECT DISTINCT Empresa_adsi, Obra_adsi, NumProc_adsi, InsumoProc_adsi, Item_adsi, Contrato_adsi, Prod_adsi, Comp_adsi,")
        strSQL.Append("                 InsumoPL_adsi, PlMes_adsi, Preco_adsi, NumContrato_adsi, NumAd_adsi, ItemCont_adsi, Num_adsi")

        ' AdContSi drives the query. Each returned row is one advance, kept only if at least one
        ' stock row matches it.
        strSQL.Append(" FROM AdContSi")
        ' Each stock row that matches gives another joined row, which DISTINCT removes.
        strSQL.Append("     INNER JOIN EstoqueTemp")
        ' This is the same stock key as the ItemProcSI query, with the advance's columns on the
        ' right side.
        strSQL.Append("     ON Empresa_tmp = Empresa_adsi")
        strSQL.Append("     And Obra_tmp = Obra_adsi")
        strSQL.Append("     And Item_tmp = Item_adsi")
        strSQL.Append("     And Contrato_tmp = Contrato_adsi")
        strSQL.Append("     And Prod_tmp = Prod_adsi")
        strSQL.Append("     And Comp_tmp = Comp_adsi")
        ' Ins_tmp pairs with the planned input InsumoPL_adsi. InsumoProc_adsi is matched against
        ' InsumoProc_tmp on the next line.
        strSQL.Append("     And Ins_tmp = InsumoPL_adsi")
        strSQL.Append("     And InsumoProc_tmp = InsumoProc_adsi")
        strSQL.Append("     And NumProc_tmp = NumProc_adsi")
        ' The stock has to sit in the advance's own planning month. With buscarMesApos True, an
        ' advance in a later month is returned only if its stock is also in that later month,
        ' unlike the AdContSiMed query below, which ignores the stock month.
        strSQL.Append("     And Mes_tmp = PlMes_adsi")

        ' True selects PlMes_adsi > mes and False selects equality. The given month itself is
        ' never read with True.
        strSQL.AppendFormat(" WHERE Empresa_adsi = {0} And Obra_adsi = '{1}' AND PlMes_adsi {3} '{2}'", empresa, Replace(obra, "'", "''"), Format(CDate(mes), "MM/dd/yyyy"), If(buscarMesApos, ">", "="))

        ' Sorting by month puts the nearest later month first when buscarMesApos is True. With
        ' equality, all rows share one month, and the order then comes only from company and obra.
        strSQL.Append(" ORDER BY Empresa_adsi, Obra_adsi, PlMes_adsi")

        ' The text runs only here. Nothing is executed before loadDefaultView, so the builder can
        ' be changed freely above.
        objAdContSI.loadDefaultView(strSQL.ToString)

        Return objAdContSI

    End Function

    ''' <summary>
    ''' Returns advance measurement links (AdContSiMed) through their parent AdContSi row. Both the
    ''' given month and later months are read.
    ''' </summary>
    Public Function ConsultarAdContSiMedComEstoqueTempParaTransferencia(ByVal empresa As Integer,
                                                                      ByVal obra As String,
                                                                      ByVal mes As String) As AdContSiMed
        Dim strSQL As New StringBuilder
        Dim objAdContSIMed As New AdContSiMed

        ' Only AdContSiMed columns come back. AdContSi and EstoqueTemp act purely as filters, and
        ' DISTINCT folds rows repeated by several matching stock rows.
        strSQL.Append(" SELECT DISTINCT Empresa_AdSiMed, Obra_AdSiMed, Contrato_AdSiMed, CodMed_AdSiMed, InsMed__AdSiMed, Prod_AdSiMed, ContratoPl_AdSiMed, ItemPl_AdSiMed, Comp_AdSiMed, InsumoPl_AdSiMed, ItemContrato_AdSiMed, Valor_AdSiMed, UsrAlt_AdSiMed, DataAlt_AdSiMed, NumAdContSi_AdSiMed, NumAdiantVinc_AdSiMed")

        strSQL.Append(" FROM AdContSiMed")
        ' AdContSi is joined to reach the parent advance's planning month and stock key. The
        ' company and obra filters in the WHERE clause apply to the parent, not to AdContSiMed
        ' directly.
        strSQL.Append("     INNER JOIN AdContSi")
        ' The link uses the advance number alone. Company and obra are constrained only through
        ' the parent's columns in the stock join and the WHERE clause.
        strSQL.Append("     ON Num_adsi = NumAdContSi_AdSiMed")
        ' The stock join has no month condition, so stock in any month keeps the link.
        strSQL.Append("     INNER JOIN EstoqueTemp")
        ' The stock key is taken from the parent advance, not from the AdContSiMed row. Every
        ' condition here uses an _adsi column.
        strSQL.Append("     ON Empresa_tmp = Empresa_adsi")
        strSQL.Append("     AND Obra_tmp = Obra_adsi")
        strSQL.Append("     AND Item_tmp = Item_adsi")
        strSQL.Append("     AND Contrato_tmp = Contrato_adsi")
        strSQL.Append("     AND Prod_tmp = Prod_adsi")
        strSQL.Append("     AND Comp_tmp = Comp_adsi")
        strSQL.Append("     AND Ins_tmp = InsumoPL_adsi")
        strSQL.Append("     AND InsumoProc_tmp = InsumoProc_adsi")
        strSQL.Append("     AND NumProc_tmp = NumProc_adsi")

        ' ">=" here, unlike the ">" and "=" used by the other advance query.
        strSQL.AppendFormat(" WHERE Empresa_adsi = {0} And Obra_adsi = '{1}' AND PlMes_adsi >= '{2}'", empresa, Replace(obra, "'", "''"), Format(CDate(mes), "MM/dd/yyyy"))

        ' Sorting by the parent advance number keeps all links of one advance next to each other
        ' in the result.
        strSQL.Append(" ORDER BY Empresa_AdSiMed, Obra_AdSiMed, NumAdContSi_AdSiMed")

        ' Loaded and returned as the typed AdContSiMed entity, like the other stock-transfer
        ' queries.
        objAdContSIMed.loadDefaultView(strSQL.ToString)

        Return objAdContSIMed

    End Function

    ''' <summary>
    ''' Returns linked processes (ProcVinc) whose stock sits in exactly the given planning month.
    ''' processo &lt;= 0 means all.
    ''' </summary>
    Public Function ConsultarProcVincComEstoqueTempParaTransferencia(ByVal empresa As Integer,
                                                                     ByVal obra As String,
                                                                     ByVal mes As String,
                                                                     Optional ByVal processo As Integer = 0) As ProcVinc

        Dim sql As New StringBuilder
        Dim objProcVinc As New ProcVinc

        ' Only ProcVinc columns are returned. DISTINCT removes the repeats that come from one link
        ' matching several stock rows.
        sql.Append(" SELECT DISTINCT Empresa_PrVinc,Obra_PrVinc,NumProc_PrVinc,InsumoProc_PrVinc,Item_PrVinc,Prod_PrVinc,Contrato_PrVinc,Comp_PrVinc,InsumoPL_PrVinc,PLMes_PrVinc,NumProcVinc_PrVinc")

        sql.Append(" FROM ProcVinc")
        sql.Append("     INNER JOIN EstoqueTemp")
        sql.Append("     ON Empresa_tmp = Empresa_prvinc")
        sql.Append("     AND Obra_tmp = Obra_prvinc")
        sql.Append("     AND Item_tmp = Item_prvinc")
        sql.Append("     AND Contrato_tmp = Contrato_prvinc")
        sql.Append("     AND Prod_tmp = Prod_prvinc")
        sql.Append("     AND Comp_tmp = Comp_prvinc")
        sql.Append("     AND Ins_tmp = InsumoPL_prvinc")
        sql.Append("     AND InsumoProc_tmp = InsumoProc_prvinc")
        sql.Append("     AND NumProc_tmp = NumProc_prvinc")
        ' This ties the stock month to the link's month, and the WHERE clause below fixes that
        ' month to mes. So only stock in mes itself counts, and there is no later-month variant in
        ' this method.
        sql.Append("     AND Mes_tmp = PLMes_prvinc")

        ' The date literal ends the clause with no trailing space, which is why the optional
        ' filter and ORDER BY both start with a space.
        sql.AppendFormat(" WHERE Empresa_prvinc = {0} And Obra_prvinc = '{1}' AND PlMes_prvinc = '{2}'", empresa, Replace(obra, "'", "''"), Format(CDate(mes), "MM/dd/yyyy"))

        ' A positive processo filters the link's own process. Because the join also ties
        ' NumProc_tmp to it, stock of other processes drops out as well.
        If processo > 0 Then
            sql.Append($"     AND NumProc_prvinc = {processo} ")
        End If

        ' The order covers every selected column, so results stay stable between runs.
        sql.Append(" ORDER BY Empresa_PrVinc,Obra_PrVinc,NumProc_PrVinc,InsumoProc_PrVinc,Item_PrVinc,Prod_PrVinc,Contrato_PrVinc,Comp_PrVinc,InsumoPL_PrVinc,PLMes_PrVinc,NumProcVinc_PrVinc")

        ' The full ORDER BY list matches the selected columns exactly, so DISTINCT and ORDER BY
        ' stay compatible if a column is added to both.
        objProcVinc.loadDefaultView(sql.ToString)

        Return objProcVinc

    End Function

    ''' <summary>
    ''' Lists order, requisition and freight items in quotation for the given planning month.
    ''' MES_TRANSF_SI gives the earliest later month they could move to. semPlanejamento keeps only
    ''' items with no such month.
    ''' </summary>
    Public Function ConsultarVinculosItensPedidosNaoCotados(ByVal empresa As Integer, ByVal obra As String, ByVal mesPL As Date, ByVal semPlanejamento As Boolean) As Recordset
        ' The inner table TAB unions two sources. One is order and requisition items from
        ' ItensCot_temp joined to ItemPedSI, excluding deleted rows and stages 5 and 6; orders
        ' with Tipo_ped 8 are labelled Requisição and take Num_ReqComp as NumPed_Req. The other is
        ' freight items from TranspSi on quotations with status 0 or 1, which get 0 for NumPed,
        ' NumPed_Req and ItemPed.
        Dim sql As New StringBuilder
        ' The query runs as raw text and returns an ADO Recordset. Columns such as TIPO,
        ' MES_TRANSF_SI, DescServico and DescProduto are computed and belong to no single table.
        ' Produto -3 yields the text Indireto instead of a PlanProd lookup.
        Dim dalSi As New SqlClientEntity

        ' MES_TRANSF_SI is the earliest month after mesPL, taken from CompIns when TipoControle
        ' (G1G2_ins) is 2 and otherwise from PlanServ. The HAVING tests the sum over all those
        ' later months together: quantity × coefficient × price for type 2, plain quantity
        ' otherwise. For example, quantity 10, coefficient 0.5 and price 4 give 20 > 0, so the
        ' minimum month is kept. A sum of zero returns no row, and the value becomes NULL.
        Try

            ' FormatarDataBD is placed without quotes, so its result must already be a complete
            ' SQL date literal.
            sql.Append($"SELECT * 
                                FROM ( SELECT tab.*, (SELECT (case when tab.TipoControle = 2 then COALESCE(MIN(ci.Mes_cins),NULL) else COALESCE(MIN(PlanServ.Mes_pls),NULL) END) MesPL 
                                    FROM PlanServ                                
                                    LEFT JOIN CompIns ci                         
                                        ON ci.Empresa_cins   = PlanServ.Empresa_pls  
                                        AND ci.Obra_cins     = PlanServ.Obra_pls     
                                        AND ci.Item_cins     = PlanServ.Item_pls     
                                        AND ci.Mes_cins      = PlanServ.Mes_pls      
                                        AND ci.Comp_cins     = PlanServ.Serv_pls     
                                        AND ci.Prod_cins     = PlanServ.Prod_pls     
                                        AND ci.Contrato_cins = PlanServ.Contrato_pls 
                                    WHERE Empresa_pls = TAB.Empresa
                                    AND Obra_pls = TAB.Obra
                                    AND Item_pls = TAB.Item
                                    AND Serv_pls = TAB.Servico
                                    AND Prod_pls = TAB.Produto
                                    AND Contrato_pls = TAB.Contrato
                                    AND (case when tab.TipoControle = 2 then ci.Mes_cins else PlanServ.Mes_pls END) > {Talledex.UAU.Comp.MetodosGerais.FormatarDataBD(mesPL, False)}
                                    AND (case when tab.TipoControle = 2 then ci.Ins_cins  else '' END) = (case when tab.TipoControle = 2 THEN tab.InsumoPL  else '' END)
                                    HAVING (case when tab.TipoControle = 2 
                                            THEN sum((coalesce(PlanServ.Qdade_pls,0) * coalesce(ci.Coef_cins,0)) * coalesce(ci.Preco_cins,0))
                                            ELSE sum(coalesce(PlanServ.Qdade_pls,0)) END ) > 0 ) MES_TRANSF_SI,
                                    ISNULL((SELECT TOP 1 ISNULL(Descr_plt,'Registro não Encontrado') 
                                              FROM PlanTotal WHERE Empresa_plt  = Empresa AND Obra_plt = Obra AND Serv_plt = Servico),'Registro não encontrado') AS DescServico,
                                    CASE WHEN Produto = -3 THEN 
                                        'Indireto'
                                    ELSE
                                        (SELECT TOP 1 ISNULL(Descricao_ppl,'Registro não Encontrado') AS Descricao 
                                           FROM PlanProd  WHERE Empresa_ppl = Empresa AND Obra_ppl = Obra AND Contrato_ppl = Contrato AND Prod_ppl = Produto) 
                                    END AS DescProduto
                                FROM   (     
                                SELECT DISTINCT (CASE WHEN Pedidos.Tipo_ped = 8 THEN 'Requisição' ELSE 'Pedido' END) AS TIPO, 
                                        Empresa_temp Empresa, Obra_PedSi Obra, Qtde_pedsi QTD_VLR, 
                                        PLMes_pedsi PLMes, Cotacao_temp, Insumo_temp Insumo, ig.Descr_ins, InsVinc_pedsi InsumoPL, Servico_pedsi Servico, 
                                        Item_pedsi Item, Contrato_pedsi Contrato, Produto_pedsi Produto,        
                                        Insumos.G1G2_ins TipoControle,  
                                        Insumos.Unid_ins Unidade_SI, ItensCot_Temp.Unid_temp Unidade_Item, NumPedido_temp NumPed ,
                                        (CASE WHEN Pedidos.Tipo_ped = 8 THEN Num_ReqComp ELSE  NumPedido_temp END) NumPed_Req, 
                                        ItemPed_Temp ItemPed, CasaDecQtde_Cot, c.Num_cot , Insumos.Descr_ins AS Descr_insPL
                                FROM  ItensCot_temp 
                                        LEFT JOIN Cotacao c 
                                            ON C.Empresa_cot = Empresa_temp 
                                            AND C.Num_cot = Cotacao_temp 
                                        LEFT JOIN Pedidos 
                                            ON Pedidos.Empresa_ped = ItensCot_temp.Empresa_temp 
                                            AND Pedidos.Obra_ped = ItensCot_temp.Obra_temp 
                                            AND Pedidos.cod_ped = ItensCot_temp.NumPedido_temp 
                                        LEFT JOIN RequisicaoCompra 
                                            ON RequisicaoCompra.NumPed_ReqComp = Pedidos.cod_ped 
                                            AND RequisicaoCompra.Empresa_ReqComp = Pedidos.Empresa_ped 
                                            AND RequisicaoCompra.Obra_ReqComp = Pedidos.Obra_ped 
                                        INNER JOIN ItemPedSI 
                                            ON  ItensCot_Temp.Empresa_temp = ItemPedSI.Empresa_PedSi 
                                            AND ItensCot_Temp.Obra_temp = ItemPedSI.Obra_PedSi 
                                            AND ItensCot_Temp.Insumo_temp = ItemPedSI.Insumo_PedSi 
                                            AND ItensCot_Temp.ItemPed_temp = ItemPedSI.ItemPed_PedSi 
                                            AND ItensCot_Temp.NumPedido_temp = ItemPedSI.NumPedido_PedSi 
                                        INNER JOIN Insumos 
                                            ON ItemPedSI.Empresa_pedsi = Insumos.Empresa_ins 
                                            AND ItemPedSI.Obra_pedsi = Insumos.Obra_ins 
                                            AND ItemPedSI.InsVinc_pedsi  = Insumos.Cod_ins         
                                        INNER JOIN InsumosGeral ig       
                                            ON ItensCot_temp.Insumo_temp = ig.Cod_ins  
                                WHERE  Empresa_temp = {empresa}
                                        AND Obra_temp = '{Replace(obra, "'", "''")}'
                                        AND PLMes_pedsi = {Talledex.UAU.Comp.MetodosGerais.FormatarDataBD(mesPL, False)}
                                        AND Excluido_Temp = 0 
                                        AND Estagio_Temp NOT IN (5,6)
                                UNION         
                                select DISTINCT 'Frete' AS TIPO, c.Empresa_cot Empresa, ts.Obra_TransSi Obra, ts.Valor_TransSi QTD_VLR, 
                                        Mes_TransSi PLMes, c.Num_cot Cotacao_temp, ts.CodIns_TransSi Insumo, ig.Descr_ins, ts.InsPl_TransSi InsumoPL, ts.Serv_TransSi Servico, 
                                        ts.Item_TransSi Item, ts.Contrato_TransSi Contrato, ts.Prod_TransSi Produto,        
                                        Insumos.G1G2_ins TipoControle,  
                                        Insumos.Unid_ins Unidade_SI, uig.CodUn_UnIns Unidade_Item, 0 NumPed, 0 NumPed_Req, 0 ItemPed, CasaDecQtde_Cot, c.Num_cot , Insumos.Descr_ins AS Descr_insPL
                                FROM   Transporte t 
                                        INNER JOIN TranspSi ts 
                                            ON ts.Empresa_TransSi = t.Empresa_Trans 
                                            AND ts.Numcot_TransSi = t.Numcot_trans  
                                            AND ts.CodIns_TransSi = t.CodIns_trans  
                                            AND ts.CapIns_TransSi = t.CapIns_Trans  
                                            AND ts.CondPag_TransSi = t.CondPag_trans  
                                            AND ts.CodForn_TransSi = t.CodForn_trans 
                                        INNER JOIN Cotacao c 
                                            ON c.Empresa_cot = t.Empresa_Trans 
                                            AND c.Num_cot    = t.Numcot_trans 
                                        INNER JOIN Insumos 
                                            ON ts.Empresa_TransSi = Insumos.Empresa_ins 
                                            AND ts.Obra_TransSi   = Insumos.Obra_ins 
                                            AND ts.InsPl_TransSi =  Insumos.Cod_ins 
                                        INNER JOIN UnidInsumoGeral uig 
                                            ON uig.CodIns_UnIns = ts.CodIns_TransSi 
                                            AND uig.Padrao_UnIns = 1 
                                        INNER JOIN InsumosGeral ig  
                                            ON ig.Cod_ins = uig.CodIns_UnIns  
                                WHERE  Empresa_Trans = {empresa}
                                        AND Obra_TransSi = '{Replace(obra, "'", "''")}'
                                        AND Mes_TransSi = {Talledex.UAU.Comp.MetodosGerais.FormatarDataBD(mesPL, False)}
                                        AND c.Status_cot IN (0,1) 
                                ) TAB ) TAB_SI ")

            ' A NULL MES_TRANSF_SI means no later month has a positive planned amount.
            If semPlanejamento Then
                ' The filter wraps the derived table TAB_SI because a computed column alias cannot
                ' be tested in the WHERE clause of the same SELECT that defines it.
                sql.AppendLine(" WHERE TAB_SI.MES_TRANSF_SI IS NULL ")
            End If

            ' TIPO sorts as text, so 'Frete', 'Pedido' and 'Requisição' come out in that order.
            ' Freight rows share NumPed 0.
            sql.AppendLine("ORDER BY TIPO, NumPed, ItemPed")

            ' Errors go to the caller unchanged.
            ConsultarVinculosItensPedidosNaoCotados = dalSi.LoadSqlRecordset(sql.ToString,, CommandTypeEnum.adCmdText)
        Catch ex As Exception
            ' A bare Throw rethrows the caught exception and keeps its original stack trace for
            ' the caller.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns temporary order items (ItemPedSiTemp) for the month with the month they would move
    ''' to. That month is the first later PlanServ month with Qdade_pls &gt; 0 that is not listed in
    ''' VOLTA for the obra.
    ''' </summary>
    Private Function ConsultarItemPedSiTempTransferir(ByVal empresa As Integer, ByVal obra As String, ByVal mesPl As String) As Recordset
        ' For example, take a temporary row in month M. If PlanServ has M+1 with quantity 0, M+2
        ' with quantity 5 and a VOLTA row, and M+3 with quantity 2, then ServicoPL picks M+3 as
        ' the destination month.
        Dim sql As New StringBuilder
        Dim itemPedSiTemp As New ItemPedSiTemp

        ' Two CompIns joins follow the destination month. Alias ci is read at that month and
        ' returns Ins_cins. CompIns is read at the source month Mes_Tmp, and its price comes back
        ' as preco_cins, or 0 when no row exists. ItemPedSi is looked up at the destination month
        ' for the same order and item, so PlMes_pedsiDest is NULL when the order item does not
        ' exist there yet.
        Try
            ' CROSS APPLY drops any temporary row with no such later month, so those rows are
            ' never returned.
            sql.Append($"SELECT Empresa_Tmp   AS Empresa, 
                                Obra_Tmp      AS Obra, 
                                Item_Tmp      AS Item, 
                                Mes_Tmp       AS MesPL, 
                                Comp_Tmp      AS Comp, 
                                Prod_Tmp      AS Prod,
                                Contrato_Tmp  AS Contrato, 
                                InsumoPL_Tmp  AS InsumoPL, 
                                Insumo_Tmp    AS Insumo, 
                                NumPedido_Tmp AS NumPed, 
                                ItemPed_Tmp   AS ItemPed, 
                                Qtde_Tmp      AS Qtde, 
                                G1G2_ins,
                                ServicoPL.*,
                                ci.Ins_cins, 
                                ISNULL(CompIns.preco_cins,0) AS preco_cins,
                                ItemPedSi.PlMes_pedsi AS PlMes_pedsiDest
                           FROM ItemPedSITemp
                     INNER JOIN Insumos 
                             ON ItemPedSITemp.Empresa_Tmp = Insumos.Empresa_ins
                            And ItemPedSiTemp.Obra_Tmp = Insumos.Obra_ins
                            AND ItemPedSITemp.InsumoPL_Tmp  = Insumos.Cod_ins
                    CROSS APPLY(SELECT TOP 1 Mes_pls,
			                       Qdade_pls,
			                       ProdEq_plt
		                          FROM PlanTotal
				            INNER JOIN PlanServ
					                ON PlanTotal.Empresa_plt = PlanServ.Empresa_pls
					               AND PlanTotal.Obra_plt = PlanServ.Obra_pls
					               AND PlanTotal.Contrato_plt = PlanServ.Contrato_pls
					               AND PlanTotal.Prod_plt = PlanServ.Prod_pls
					               AND PlanTotal.Item_plt = PlanServ.Item_pls
					               AND PlanTotal.Serv_plt = PlanServ.Serv_pls
		                        WHERE  Empresa_plt = Empresa_Tmp
			                  AND Obra_plt = Obra_Tmp
			                  AND Item_plt = Item_Tmp
			                  AND Serv_plt = Comp_Tmp
			                  AND Prod_plt = Prod_Tmp
			                  AND Contrato_plt = Contrato_Tmp
			                  AND Mes_pls > Mes_Tmp
			                  AND Qdade_pls > 0
			                  AND Mes_pls NOT IN (SELECT Mes_vo
									                    FROM VOLTA
									                   WHERE Empresa_vo = Empresa_plt
										             AND Obra_vo = Obra_plt
										             AND Mes_vo = Mes_pls)
		                  ORDER BY Mes_pls) AS ServicoPL  
                    LEFT JOIN CompIns AS ci
                           ON ci.Empresa_cins = Empresa_Tmp
                          AND ci.Obra_cins = Obra_Tmp
                          AND ci.Ins_cins = InsumoPl_Tmp
                          AND ci.Mes_cins = ServicoPL.Mes_pls
                          AND ci.Item_cins = Item_Tmp
                          AND ci.Comp_cins = Comp_Tmp
                          AND ci.Prod_cins = Prod_Tmp
                          AND ci.Contrato_cins = Contrato_Tmp
                    LEFT JOIN CompIns
                           ON CompIns.Empresa_cins = Empresa_Tmp
                          AND CompIns.Obra_cins = Obra_Tmp
                          AND CompIns.Ins_cins = InsumoPl_Tmp
                          AND CompIns.Mes_cins = Mes_Tmp
                          AND CompIns.Item_cins = Item_Tmp
                          AND CompIns.Comp_cins = Comp_Tmp
                          AND CompIns.Prod_cins = Prod_Tmp
                          AND CompIns.Contrato_cins = Contrato_Tmp
                    LEFT JOIN ItemPedSi
                             ON Empresa_pedsi = Empresa_Tmp
                            AND Obra_pedsi = Obra_Tmp
                            AND InsVinc_pedsi = InsumoPl_Tmp
                            AND PlMes_pedsi = Mes_pls
                            AND Item_pedsi = Item_Tmp
                            AND Servico_pedsi = Comp_Tmp
                            AND Produto_pedsi = Prod_Tmp
                            AND Contrato_pedsi = Contrato_Tmp
                            AND NumPedido_pedsi = NumPedido_Tmp
                            AND ItemPed_pedsi = ItemPed_Tmp
                            AND Insumo_pedsi = Insumo_Tmp
                          WHERE Empresa_Tmp = {empresa}
                            AND Obra_Tmp = '{Replace(obra, "'", "''")}'
                            AND Mes_Tmp =  {Talledex.UAU.Comp.MetodosGerais.FormatarDataBD(CDate(mesPl), False)}")

            ' Only the DefaultView recordset is returned, not the entity.
            itemPedSiTemp.loadDefaultView(sql.ToString)
            ' Callers read columns by the aliases above (Empresa, MesPL, Qtde and the rest), plus
            ' Mes_pls, Qdade_pls and ProdEq_plt from ServicoPL.*.
            Return itemPedSiTemp.DefaultView
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
