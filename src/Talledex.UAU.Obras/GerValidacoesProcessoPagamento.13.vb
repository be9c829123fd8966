' Builds the text of a SQL query that, for one company and obra, compares the approved value of
' each contract item linked to a process against that item's measured total minus its advances,
' keeping only rows where the two differ. A fixed base query is written first with the company and
' obra embedded, then optional filters are added for process, contract and measurement, then the
' inner grouping and outer filter close it. The function only returns the text; running it is left
' to the caller. Two private enums hold fixed numeric codes for item kinds and process kinds.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Obras.SiPendente

Partial Public Class GerValidacoesProcessoPagamento

    ''' <summary>
    ''' Piece order matters: the optional AND filters must come after the base WHERE and before the
    ''' GROUP BY that closes derived table t, or the SQL will not parse. Zero or negative arguments
    ''' mean "no filter" for that column.
    ''' </summary>
    Private Function ObterConsultaMedicaoProcesso(codigoEmpresa As Short, codigoObraProc As String, numeroProcesso As Integer, codigoContrato As Integer, codigoMedicao As Integer) As String
        Dim sbConsulta As New StringBuilder()

        ' The company code is formatted as a number. A null obra code becomes empty, and single
        ' quotes are doubled, so O'1 turns into the literal 'O''1'. Inside, TABVINC sums
        ' Preco_itsi per process, contract and measurement. AdiantSI sums advance values tied to
        ' that measurement, and IM fetches the measured item total. A missing total falls back to
        ' '-1000000', which pushes the net value far below any approved amount. The outer select
        ' adds constant columns and counts rows per company, obra and process into
        ' QtdeRegItemProc.
        sbConsulta.Append(String.Format(" SELECT Empresa_item, ObraProc_item, Num_Proc as NumProc_item, CodMed_Proc, Contrato_Proc,
                                 Serv_itens AS CodInsProc_item,
                                 2 AS G1G2_Ins, 
                                 0 AS QtdeProc_Item,
                                 total_item_med_liquido AS Total_Item,
                                 '' AS UnidProc_Item,
                                 2 AS CasaDecQtde_ProcPar,
                                 Valor_Aprov AS TotalSI,
                                 0 AS Qtde_itsi,
                                 COUNT(Empresa_item) OVER (PARTITION BY empresa_item, obraproc_item, num_proc) QtdeRegItemProc
                          FROM (
                            SELECT TABVINC.Num_Proc, TABVINC.CodMed_Proc, #itenscontsi.Item_ItSi, TABVINC.Contrato_Proc,
                                   #itenscontsi.empresa_itsi AS Empresa_item,
                                   #itenscontsi.obra_itsi AS ObraProc_item,
                                   SUM(COALESCE((TABVINC.Valor_Aprov + COALESCE(0, 0)), 0)) Valor_Aprov,
                                   ISNULL(CAST(IM.Total_Item AS VARCHAR(20)), '-1000000') Total_Item, 
                                   SUM(ISNULL(AdiantSI.val_ad, 0)) val_ad,
                                   ISNULL(CAST(IM.Total_Item AS VARCHAR(20)), '-1000000') - 
                                   SUM(ISNULL(AdiantSI.val_ad, 0)) total_item_med_liquido, TABVINC.Serv_itens
                            FROM itenscontsi #itenscontsi
                            OUTER APPLY (
                                SELECT COALESCE(SUM(Preco_itsi), 0) Valor_Aprov, 
                                       Dados_proc.Num_Proc, Dados_proc.Contrato_Proc, Dados_proc.CodMed_Proc, Dados_proc.Data_Proc, IC.Serv_itens
                                FROM ItensContrato ic
                                INNER JOIN ItensContSi ics
                                    ON ics.empresa_itsi = ic.Empresa_itens
                                    AND ics.contrato_itsi = ic.Contrato_itens
                                    AND ics.item_itsi = ic.Item_itens
                                LEFT JOIN (
                                    SELECT dp.Empresa_proc, dp.Obra_Proc, dp.Num_Proc, 
                                           dp.Contrato_Proc, dp.CodMed_Proc, dp.Data_Proc
                                    FROM Dados_Proc AS dp 
                                    UNION 
                                    SELECT cp.Empresa_pag, cp.ObraProc_Pag, cp.NumProc_Pag, 
                                           cp.Contrato_Pag, cp.CodMed_Pag, cp.DataProc_Pag
                                    FROM ContasPagas AS cp
                                    GROUP BY cp.Empresa_pag, cp.ObraProc_Pag, cp.NumProc_Pag, 
                                             cp.Contrato_Pag, cp.CodMed_Pag, cp.DataProc_Pag
                                ) Dados_proc ON empresa_proc = empresa_itens AND contrato_proc = contrato_itens
                                INNER JOIN Itens_Proc ip
                                    ON ip.Empresa_item = ic.Empresa_itens
                                    AND ip.CodInsProc_Item = ic.Serv_itens
                                    AND ip.ItemContProc_Item = ic.Item_itens
                                    AND ip.NumProc_Item = Num_proc
                                    AND ObraProc_item = Obra_proc
                                LEFT JOIN ItemProcSI ips
                                    ON ips.empresa_itsi = ip.Empresa_item
                                    AND ips.NumProc_itsi = ip.NumProc_Item
                                    AND ips.obra_itsi = ip.ObraProc_Item
                                    AND ips.InsumoProc_itsi = ip.CodInsProc_Item
                                    AND ics.empresa_itsi = ips.empresa_itsi
                                    AND ics.contratopl_itsi = ips.contrato_itsi
                                    AND ics.ins_itsi = ips.InsumoPL_itsi
                                    AND ics.obra_itsi = ips.obra_itsi
                                    AND ics.serv_itsi = ips.Comp_itsi
                                    AND ics.itempl_itsi = ips.item_itsi
                                    AND ics.produto_itsi = ips.Prod_itsi
                                WHERE ics.empresa_itsi = #itenscontsi.empresa_itsi
                                    AND ics.obra_itsi = #itenscontsi.obra_itsi
                                    AND ics.produto_itsi = #itenscontsi.produto_itsi
                                    AND ics.contratopl_itsi = #itenscontsi.contratopl_itsi
                                    AND ics.itempl_itsi = #itenscontsi.itempl_itsi
                                    AND ics.serv_itsi = #itenscontsi.serv_itsi
                                    AND ics.ins_itsi = #itenscontsi.ins_itsi
                                    AND ics.contrato_itsi = #itenscontsi.contrato_itsi
                                    AND ics.item_itsi = #itenscontsi.item_itsi
                                GROUP BY Dados_proc.Num_Proc, Dados_proc.Contrato_Proc, Dados_proc.CodMed_Proc, Data_Proc, IC.Serv_itens
                            ) AS TABVINC
                            OUTER APPLY (
                                SELECT SUM(adm.Valor_AdSiMed) AS val_ad
                                FROM AdContSi
                                INNER JOIN AdContSiMed adm ON adm.NumAdContSi_AdSiMed = AdContSi.Num_AdSi
                                WHERE AdContSi.Empresa_AdSi = empresa_itsi
                                    AND AdContSi.NumContrato_AdSi = contrato_itsi
                                    AND AdContSi.ItemCont_AdSi = item_itsi
                                    AND AdContSi.Obra_AdSi = obra_itsi
                                    AND AdContSi.InsumoPL_AdSi = ins_itsi
                                    AND AdContSi.Comp_AdSi = serv_itsi
                                    AND AdContSi.Item_AdSi = itempl_itsi
                                    AND AdContSi.Prod_AdSi = produto_itsi
                                    AND AdContSi.Contrato_AdSi = contratopl_itsi
                                    AND adcontsi.ItemCont_AdSi = Item_itsi
                                    AND adm.CodMed_AdSiMed = TABVINC.CodMed_Proc
                            ) AS AdiantSI
                            OUTER APPLY (
                                SELECT IM.Total_Item
                                FROM ItensMedicao IM 
                                WHERE IM.Empresa_Item = #itenscontsi.empresa_itsi
                                    AND im.Contrato_Item = #itenscontsi.Contrato_ItSi
                                    AND im.CodMed_Item = TABVINC.CodMed_Proc
                                    AND im.ItensCont_Item = #itenscontsi.item_itsi
                            ) IM
                            WHERE #itenscontsi.empresa_itsi = {0}
                                AND #itenscontsi.obra_itsi = '{1}' ", codigoEmpresa, If(codigoObraProc, "").Replace("'", "''")))

        ' The filter is added only for a positive number. For example, numeroProcesso 0 adds no
        ' Num_Proc condition, so every process of the obra is included. The column is unqualified
        ' and resolves to the one exposed by TABVINC.
        If numeroProcesso > 0 Then
            sbConsulta.Append(String.Format(" AND Num_Proc = {0} ", numeroProcesso))
        End If

        ' As with the process filter, only a positive contract code narrows the rows. Zero keeps
        ' all contracts linked through TABVINC.
        If codigoContrato > 0 Then
            sbConsulta.Append(String.Format(" AND Contrato_Proc = {0} ", codigoContrato))
        End If

        ' Only a positive measurement code adds a CodMed_Proc condition. Zero keeps every
        ' measurement, including rows where TABVINC found no process and the code is null.
        If codigoMedicao > 0 Then
            sbConsulta.Append(String.Format(" AND CodMed_Proc = {0} ", codigoMedicao))
        End If

        ' This closes the inner query, one row per process, contract, measurement, service and
        ' item. The outer WHERE keeps a row only when the approved value is positive and differs
        ' from the net measured value. For example, a total of 1000 with 200 in advances nets 800.
        ' An approved 800 is dropped, while an approved 750 is kept. With no measured item, the
        ' net is -1000000 minus advances, so any positive approved value is kept.
        sbConsulta.Append(" GROUP BY Num_Proc, Contrato_Proc, CodMed_Proc, Serv_itens, Item_ItSi, Total_Item, 
                                   #itenscontsi.empresa_itsi, #itenscontsi.obra_itsi
                          ) t 
                          WHERE ABS(t.total_item_med_liquido - t.Valor_Aprov) > 0.00 
                            AND t.Valor_Aprov > 0 ")

        ' The caller receives the assembled text unchanged. No parameters are attached, since all
        ' values are already formatted into the string.
        Return sbConsulta.ToString()
    End Function

#Region "Estruturas"
    ''' <summary>
    ''' No values are given, so the members take 0, 1 and 2 in declaration order. Inserting or
    ''' reordering members changes the number behind each one.
    ''' </summary>
    Private Enum enmTipoItem
        insumoGeral
        insumoPlanejado
        composicaoGeral
    End Enum

    ''' <summary>
    ''' The values are explicit and not contiguous, and the declaration order does not follow them
    ''' (medicao = 7 is listed after 28). Comparisons rely on the numbers themselves, so each value
    ''' must stay as written even if members are moved.
    ''' </summary>
    Private Enum enmTipoProcesso
        processoPagamento = 1
        compraRapida = 2
        acompEntregaSemEstoque = 10
        processoPatrimonio = 11
        adiantamentoCaixaObra = 13
        distribuicaoLucroDividendo = 27
        vendaCarteira = 28
        medicao = 7
        acompOrdemServico = 26
        integracaoFolhaPagamento = 29
    End Enum
#End Region

End Class
