' Builds, without running it, the text of a single SQL Server query that lists purchase processes
' with their supplier, totals, latest delivery date and supplier follow-up status. Rows come from
' open processes in Dados_Proc and paid ones in ContasPagas with Status_pag = 1, merged into
' TabProcesso. Fixed joins and APPLY blocks add totals, parent document type, parameters, invoice
' flag, item and entry quantities, works, purchase order and requisition data. Optional arguments
' then add filter joins and WHERE conditions. MontarListaValoresSql turns the supplier argument
' into SQL literals for one of those conditions.
Imports System.Data.OleDb
Imports UAU.Repositorio
Imports System.Text
Imports UAU.Comp.DTO
Imports System.IO

Partial Public Class GerAcompEntrega

    ''' <summary>
    ''' Each optional argument left at its default (empty text, False or 0) adds no filter. Text
    ''' arguments are spliced into the SQL with single quotes doubled. An EmpresasObras of Nothing
    ''' compares equal to String.Empty in VB, so it is skipped. Passing Nothing for Usuario or
    ''' Fornecedor throws NullReferenceException at .Trim.
    ''' </summary>
    Public Function MontarConsultaDadosEntrega(Optional ByVal EmpresasObras As String = "",
                                               Optional Patrimonio As Boolean = False,
                                               Optional Antecipado As Boolean = False,
                                               Optional Fornecedor As String = "",
                                               Optional NumProcesso As Integer = 0,
                                               Optional Usuario As String = "") As String
        ' Fragments are appended in a fixed order: the select list, then FROM, joins and APPLY
        ' blocks, then WHERE, then the And conditions. Appending a join after WHERE would produce
        ' invalid SQL.
        Dim Sql As New System.Text.StringBuilder
        ' The upper bound 1 gives two elements. These are the column lists for the two branches of
        ' the UNION below, and both must keep the same count (13) and order. The result columns
        ' take their names from the first branch.
        Dim Union As String() = New String(1) {}

        Try
            ' Coalesce turns a missing CodMed into 0, so later code sees a number rather than
            ' NULL.
            Union(0) = "Num_Proc, Obra_Proc, CodForn_Proc, User_Proc, " _
             & "Data_Proc, TipoDoc_Proc, NumCot_Proc, IntExt_Proc, Coalesce(CodMed_Proc, 0) CodMed_Proc, Contrato_Proc, OrdemCompra_Proc, Empresa_Proc, Anexos_proc"
            ' In the SELECT that follows, {0} and {1} are these lists and {2} is a newline.
            ' StatusConfirmaForn converts WDiasConfirmarRecebimento from days to hours. For
            ' example, with 3 days and an email sent at 10:00, the result is 0 until 72 hours
            ' later, then 1, and 2 once receipt is confirmed. AND binds tighter than OR, so the
            ' StatusConfForn_Ocp IN (0,2) test with a zero setting is checked on its own and
            ' returns 0 before the later WHENs run. Origem_ReqComp becomes 5 when there is no
            ' requisition and NumCot_Proc = 0, otherwise 6, otherwise the stored value.
            Union(1) = "NumProc_Pag, ObraProc_Pag, CodForn_Pag, User_Pag, " _
             & "DataProc_Pag, TipoProc_Pag, NumCot_Pag, IntExt_Pag, Coalesce(CodMed_Pag, 0) CodMed_Proc, Contrato_Pag, OrdemCompra_Pag, Empresa_pag, Anexos_pag"

            'SDEV-2298 - atualização do total de itens adicionados ao processo, apenas com entradas
            Sql.AppendFormat("Select TabProcesso.Num_Proc, TabProcesso.Obra_Proc, CodForn_Proc, User_Proc, Data_Proc, TipoDoc_Proc, NumCot_Proc, {2}" _
                             & "      IntExt_Proc, Coalesce(CodMed_Proc, 0) CodMed_Proc, Coalesce(AdiantamentoContrato.ContratoAd, Contrato_Proc) AS Contrato_Proc, {2}" _
                             & "      OrdemCompra_Proc, TabProcesso.Empresa_Proc, Anexos_proc {2}" _
                             & "      , COALESCE(Pessoas.Nome_pes,'Fornecedor inexistente') AS Nome_pes {2}" _
                             & "      , cpf_pes {2}" _
                             & "      ,(SELECT Venda_Vpv FROM VincProcVend {2}" _
                             & "         WHERE TabProcesso.Empresa_proc = VincProcVend.EmpresaProc_Vpv {2}" _
                             & "           AND TabProcesso.Num_Proc = VincProcVend.Proc_Vpv {2}" _
                             & "           AND TabProcesso.Obra_Proc = VincProcVend.ObraProc_Vpv) AS VendaTransFinac {2}" _
                             & "      ,DataEntrega_HDt, CONVERT(VARCHAR(10), DataEntrega_HDt, 103) as DtEntregaFormatada, MyVal, Desconto, SubTotal {2}" _
                             & "      , Adiantamento_ProcPar {2}" _
                             & "      , ISNULL(Frete_ProcPar, 0) Frete_ProcPar {2}" _
                             & "      , Obs_Ocp {2}" _
                             & "      , ObsPag_Ocp {2}" _
                             & "      , ObsEntreg_Ocp {2}" _
                             & "      , PorcTolEntrega_obr {2}" _
                             & "      , PorcTotPrecoUnit_Obr {2}" _
                             & "      , descr_obr {2}" _
                             & "      , NumCsf_ProcPar {2}" _
                             & "      , CASE WHEN NumAc_Ocp IS NOT NULL THEN 1 ELSE 0 END AS OcpAcordoCorp {2}" _
                             & "      , NumAc_Ocp {2}" _
                             & "      , ChaveNFe_ProcPar, TemNota {2}" _
                             & "      , DataEnvioEmail_Ocp  {2}" _
                             & "      , EMailFornecedor_Ocp {2}" _
                             & "      , QuemConfReceb_Ocp {2}" _
                             & "      , DataConfReceb_Ocp {2}" _
                             & "      , DATEDIFF(day, GETDATE(), DataEntrega_hdt) DiasParaEntrega {2}" _
                             & "      , CASE WHEN DataEnvioEmail_ocp Is Not NULL AND DataConfReceb_Ocp Is NULL {2}" _
                             & "	                                                AND DATEADD(HOUR, COALESCE((SELECT Valor_cfg  {2}" _
                             & "	                                                                           FROM configgerais {2}" _
                             & "                                                                            WHERE item_cfg = 'confgeral'  {2}" _
                             & "                                                                            AND configuracao_cfg = 'WDiasConfirmarRecebimento'), 0) * 24, DataEnvioEmail_ocp) >= GETDATE() {2}" _
                             & "                                                 OR (OrdemCompra.StatusConfForn_Ocp IN (0,2) AND COALESCE((SELECT Valor_cfg FROM configgerais WHERE item_cfg = 'confgeral' AND configuracao_cfg = 'WDiasConfirmarRecebimento'), 0) = 0) {2}" _
                             & "		   THEN {2}" _
                             & "		      0 /*Aguardando confirmação dentro do prazo*/ {2}" _
                             & "		   WHEN DataEnvioEmail_ocp Is Not NULL and DataConfReceb_Ocp Is NULL {2}" _
                             & "		                                       AND DATEADD(HOUR, COALESCE((SELECT Valor_cfg  {2}" _
                             & "	                                           FROM configgerais {2}" _
                             & "                                            WHERE item_cfg = 'confgeral'  {2}" _
                             & "                                            AND configuracao_cfg = 'WDiasConfirmarRecebimento'), 0) * 24, DataEnvioEmail_ocp) < GETDATE() {2}" _
                             & "		   THEN  {2}" _
                             & "		      1 /*Expirou o prazo*/ {2}" _
                             & "		   WHEN DataEnvioEmail_ocp Is Not NULL And DataConfReceb_Ocp Is Not NULL  {2}" _
                             & "		   THEN {2}" _
                             & "		      2 /*Confirmada*/ {2}" _
                             & "		   ELSE {2}" _
                             & "           0 /*Não controla follow up */ {2}" _
                             & "		   END As StatusConfirmaForn {2},       " _
                             & " OrdemCompra.StatusConfForn_Ocp {2},        " _
                             & " OrdemCompra.ObsConfForn_Ocp {2},        " _
                             & " CASE WHEN RequisicaoCompra.Origem_ReqComp IS NULL AND NumCot_Proc = 0 THEN 5 -- Assistente de pagamento {2}" _
                             & "              WHEN RequisicaoCompra.Origem_ReqComp IS NULL THEN 6 -- Cotação {2}" _
                             & "              ELSE RequisicaoCompra.Origem_ReqComp END AS Origem_ReqComp -- Requisição de compra - 0 - Regular | 1 - Acordo corporativo | 2 - Req. fat. direto - Assist. requisição | 3 - Req. fat. direto - Assist. fat. direto | 4 - Req. fat. direto - Assist. fat. direto - Frete {2}" _
                             & "         , RequisicaoCompra.Num_ReqComp {2}," _
                             & "         RequisicaoCompra.NumReqG_ReqComp {2}  " _
                             & " FROM (Select {0} FROM Dados_Proc {2}" _
                             & "	        UNION {2}" _
                             & "	       Select {1} FROM ContasPagas WHERE Status_pag = 1) As TabProcesso {2}", Union(0), Union(1), System.Environment.NewLine)


            ' Both inner SUMs are wrapped in ISNULL, so a process with no rows gets 0 and not
            ' NULL. UNION ALL keeps both sources even when their sums are equal. For example, an
            ' installment of 100 + 10 surcharge - 5 discount plus a payment of 50 with discount 2
            ' gives MyVal 155, Desconto 7 and SubTotal 110 + 52 = 162. Status 2 installments are
            ' excluded. The following ProcPai APPLY takes the document type of a process linked to
            ' this one through ProcVinc, and gives NULL when there is none.
            Sql.AppendFormat("OUTER APPLY (Select SUM(MyVal) MyVal, SUM(Desconto) Desconto, SUM(SubTotal) As SubTotal FROM ( {0}" _
                             & "			  Select ISNULL(CAST(SUM(Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc - Parc_Proc.DescParc_Proc) As NUMERIC(18, 2)), 0) As MyVal {0}" _
                             & "                   ,ISNULL(CAST(SUM(Parc_Proc.descParc_Proc) As NUMERIC(18, 2)), 0) As Desconto {0}" _
                             & "                   ,ISNULL(CAST(SUM(Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc) As NUMERIC(18, 2)), 0) As SubTotal {0}" _
                             & "               FROM Parc_Proc {0}" _
                             & "              WHERE Parc_Proc.Empresa_proc = TabProcesso.Empresa_Proc {0}" _
                             & "                And parc_proc.Obra_Proc = TabProcesso.Obra_Proc {0}" _
                             & "                And Parc_Proc.Num_Proc = TabProcesso.Num_Proc {0}" _
                             & "                And parc_proc.StatusParc_proc <> 2 {0}" _
                             & "              UNION ALL {0}" _
                             & "             Select ISNULL(CAST(SUM(ContasPagas.ValorProc_Pag) As NUMERIC(18, 2)), 0) As MyVal {0}" _
                             & "                   ,ISNULL(CAST(SUM(ContasPagas.DescParc_pag) As NUMERIC(18, 2)), 0) As Desconto {0}" _
                             & "                   ,ISNULL(CAST(SUM(ContasPagas.ValorProc_Pag + contaspagas.descParc_Pag) As NUMERIC(18, 2)), 0) As SubTotal {0}" _
                             & "               FROM ContasPagas {0}" _
                             & "              WHERE ContasPagas.Empresa_pag = TabProcesso.Empresa_Proc {0}" _
                             & "                And ContasPagas.ObraProc_Pag = TabProcesso.Obra_Proc {0}" _
                             & "                And ContasPagas.NumProc_Pag = TabProcesso.Num_Proc) P) Parc_proc {0}", Environment.NewLine)

            'sdev-1214 - melhoria/trazer da OC o fornecedor
            'Pega o tipo do documento do processo pai
            Sql.AppendFormat("OUTER APPLY (SELECT TOP 1 TipoDocPai FROM(Select TipoDoc_Proc AS TipoDocPai  {0}" _
                & "                FROM Dados_Proc As dp {0}" _
                & "          INNER JOIN ProcVinc AS pv {0}" _
                & "                  On dp.Empresa_proc = pv.Empresa_PrVinc {0}" _
                & "                 And dp.Obra_Proc = pv.Obra_PrVinc {0}" _
                & "                 And dp.Num_Proc = pv.NumProc_PrVinc {0}" _
                & "               WHERE pv.Empresa_PrVinc = TabProcesso.Empresa_Proc {0}" _
                & "                 And pv.Obra_PrVinc = TabProcesso.Obra_Proc {0}" _
                & "                 And pv.NumProcVinc_PrVinc = TabProcesso.Num_Proc {0}" _
                & "            UNION  {0}" _
                & "             SELECT TipoProc_Pag AS TipoDocPai  {0}" _
                & "               FROM ContasPagas As cp {0}" _
                & "         INNER JOIN ProcVinc AS pv {0}" _
                & "                 ON cp.Empresa_pag = pv.Empresa_PrVinc {0}" _
                & "                And cp.ObraProc_Pag = pv.Obra_PrVinc {0}" _
                & "                And cp.NumProc_Pag = pv.NumProc_PrVinc {0}" _
                & "              WHERE pv.Empresa_PrVinc = TabProcesso.Empresa_Proc {0}" _
                & "                And pv.Obra_PrVinc = TabProcesso.Obra_Proc {0}" _
                & "                And pv.NumProcVinc_PrVinc = TabProcesso.Num_Proc {0}" _
                & "                And cp.Status_pag = 1) As ProcPai) AS ProcPai {0}", Environment.NewLine)

            ' The INNER JOIN to DadosProcParam drops any process with no parameter row, but one with
            ' no matching supplier is kept. Notfisc_Proc is grouped per process, so TemNota is 1 or
            ' NULL and never multiplies rows. For the delivery date, only the history row with the
            ' highest Num_HDt is kept, which is NULL when there is none. DiasParaEntrega is
            ' therefore negative once that date has passed.
            Sql.AppendFormat("INNER JOIN DadosProcParam On  DadosProcParam.Empresa_ProcPar = TabProcesso.Empresa_proc {0}" _
                & "  And DadosProcParam.Obra_ProcPar = TabProcesso.Obra_Proc {0}" _
                & "  And DadosProcParam.NumProc_ProcPar = TabProcesso.Num_Proc {0}" _
                & "LEFT JOIN ( {0}" _
                & "       SELECT Notfisc_Proc.Empresa_proc, Notfisc_Proc.Obra_Proc, Notfisc_Proc.Num_Proc, 1 AS TemNota {0}" _
                & "       FROM Notfisc_Proc {0}" _
                & "       GROUP BY Notfisc_Proc.Empresa_proc, Notfisc_Proc.Obra_Proc, Notfisc_Proc.Num_Proc {0}" _
                & "  ) AS Notfisc_Proc {0}" _
                & "  ON Notfisc_Proc.Empresa_Proc = TabProcesso.Empresa_Proc {0}" _
                & " And Notfisc_Proc.Obra_Proc = TabProcesso.Obra_Proc {0}" _
                & " And Notfisc_Proc.Num_Proc = TabProcesso.Num_Proc{0}" _
                & " LEFT JOIN Pessoas On  TabProcesso.CodForn_Proc = Pessoas.cod_pes {0}" _
                & " OUTER APPLY(SELECT DataEntrega_HDt FROM ( {0}" _
                & "				    SELECT  DataEntrega_HDt As DataEntrega_HDt, HistoricoDtEntrega.Num_HDt, MAX(HistoricoDtEntrega.Num_HDt) OVER() MaxNum_HDt {0}" _
                & "				    FROM HistoricoDtEntrega  {0}" _
                & "				    WHERE HistoricoDtEntrega.Empresa_HDt = TabProcesso.Empresa_proc {0}" _
                & "				    And HistoricoDtEntrega.Obra_HDt = TabProcesso.Obra_proc {0}" _
                & "				    And HistoricoDtEntrega.NumOC_HDt = TabProcesso.OrdemCompra_Proc {0}" _
                & "				    And HistoricoDtEntrega.NumProc_HDt = TabProcesso.Num_Proc {0}" _
                & "             ) HistoricoDtEntrega {0}" _
                & "           WHERE HistoricoDtEntrega.Num_HDt = HistoricoDtEntrega.MaxNum_HDt) AS  HistoricoDtEntrega {0} ", Environment.NewLine)


            'sdev-5635 - fix para processo sem itens, coloquei na primeira sequencia também do select
            Sql.AppendFormat("INNER JOIN (Select Itens_Proc.Empresa_item, Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item, SUM(Itens_Proc.QtdeProc_Item) As QtdeItens, Entr.QtdeEntrada {0}" _
                           & "                FROM Itens_Proc {0}" _
                           & "               INNER JOIN DadosProcParam On  Itens_Proc.NumProc_Item = DadosProcParam.NumProc_ProcPar {0}" _
                           & "                 And Itens_Proc.Empresa_item = DadosProcParam.Empresa_ProcPar {0}" _
                           & "                 And Itens_Proc.ObraProc_Item = DadosProcParam.Obra_ProcPar {0}" _
                           & "                LEFT JOIN (Select Empresa_ent, NumProc_ent, Obra_ent, SUM(Qtde_ent) As QtdeEntrada {0}" _
                           & "                           FROM Entrada {0}" _
                           & "                          GROUP BY Empresa_ent,NumProc_ent,Obra_ent) As Entr {0}" _
                           & "               On Itens_Proc.Empresa_item = Entr.Empresa_ent {0}" _
                           & "              And Itens_Proc.ObraProc_Item = Entr.Obra_ent {0}" _
                           & "              And Itens_Proc.NumProc_Item = Entr.NumProc_ent {0}" _
                           & "           GROUP BY Itens_Proc.Empresa_item,Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item,Entr.QtdeEntrada, DadosProcParam.Adiantamento_ProcPar {0}" _
                           & "          HAVING (SUM(Itens_Proc.QtdeProc_Item) - COALESCE(Entr.QtdeEntrada, 0) > 0 And DadosProcParam.Adiantamento_ProcPar = 1) {0}" _
                           & "           UNION {0}" _
                           & "          Select Itens_Proc.Empresa_item, Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item, 0 As QtdeItens, 0 As QtdeEntrada {0}" _
                           & "            FROM Itens_Proc {0}" _
                           & "           INNER JOIN (Select StatusParc_Proc As Status_Proc, Empresa_Proc, Obra_Proc, Num_Proc, DtPagParc_Proc, Conf_Proc   {0}" _
                           & "                         FROM Parc_Proc WHERE StatusParc_Proc <> 2  {0}" _
                           & "                         UNION ALL  {0}" _
                           & "					   Select 2, Empresa_pag, ObraProc_Pag, NumProc_Pag, DataVencParc_Pag, ConfProc_Pag FROM ContasPagas) As Parc_Proc {0}" _
                           & "			  On Itens_Proc.Empresa_item = Parc_Proc.Empresa_proc {0}" _
                           & "             And Itens_Proc.NumProc_Item = Parc_Proc.Num_Proc {0}" _
                           & "             And Itens_Proc.ObraProc_Item = Parc_Proc.Obra_Proc {0}" _
                           & "           INNER JOIN DadosProcParam {0}" _
                           & "              On Parc_Proc.Empresa_proc = DadosProcParam.Empresa_ProcPar {0}" _
                           & "             And Parc_Proc.Obra_Proc = DadosProcParam.Obra_ProcPar {0}" _
                           & "             And Parc_Proc.Num_Proc = DadosProcParam.NumProc_ProcPar {0}" _
                           & "           WHERE (Parc_Proc.Conf_Proc Not Like '%Q%' OR Parc_Proc.Conf_Proc IS NULL) {0}" _
                           & "             AND Parc_Proc.Status_Proc <> 2 {0}" _
                           & "             AND COALESCE(DadosProcParam.Adiantamento_ProcPar, 0) = 0 {0}" _
                           & "           GROUP BY Itens_Proc.Empresa_item, Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item) AS Antecipado {0}" _
                           & "    ON  TabProcesso.Empresa_proc = Antecipado.Empresa_item {0}" _
                           & "   AND TabProcesso.Obra_Proc = Antecipado.ObraProc_item {0}" _
                           & "   AND TabProcesso.Num_Proc = Antecipado.NumProc_Item {0}" _
                           & " INNER JOIN Obras {0}" _
                           & "    ON TabProcesso.Empresa_Proc = Empresa_obr {0}" _
                           & "   AND TabProcesso.Obra_Proc = cod_obr {0}" _
                           & "  LEFT JOIN OrdemCompra {0}" _
                           & "    ON TabProcesso.Empresa_Proc = Empresa_Ocp {0}" _
                           & "   AND TabProcesso.Obra_Proc = Obra_Ocp {0}" _
                           & "   AND TabProcesso.OrdemCompra_Proc = NumeroOC_Ocp {0}" _
                           & " OUTER APPLY (SELECT {0}" _
                           & "                 (SELECT TOP 1 RequisicaoCompra.Origem_ReqComp {0}" _
                           & "                  FROM RequisicaoCompra {0}" _
                           & "                  WHERE empresa_reqcomp = TabProcesso.Empresa_proc {0}" _
                           & "                  AND obra_reqcomp = TabProcesso.Obra_Proc {0}" _
                           & "                  AND numOC_ReqComp = TabProcesso.OrdemCompra_Proc {0}" _
                           & "                 ) As Origem_ReqComp, {0}" _
                           & "                STUFF((SELECT DISTINCT ', ' + CAST(Num_ReqComp AS VARCHAR(255)) {0}" _
                           & "                       FROM RequisicaoCompra {0}" _
                           & "                       WHERE Empresa_ReqComp = TabProcesso.Empresa_proc {0}" _
                           & "                       AND Obra_ReqComp = TabProcesso.Obra_Proc {0}" _
                           & "                       AND NumOC_ReqComp = TabProcesso.OrdemCompra_Proc {0}" _
                           & "                       FOR Xml PATH(''), TYPE).value('.', 'VARCHAR(MAX)'), 1, 2, '' {0}" _
                           & "                     ) AS Num_ReqComp, {0}" _
                           & "                STUFF((SELECT DISTINCT ', ' + CAST(NumReqG_ReqComp AS VARCHAR(255)) {0}" _
                           & "                       FROM RequisicaoCompra {0}" _
                           & "                       WHERE Empresa_ReqComp = TabProcesso.Empresa_proc {0}" _
                           & "                       AND Obra_ReqComp = TabProcesso.Obra_Proc {0}" _
                           & "                       AND NumOC_ReqComp = TabProcesso.OrdemCompra_Proc {0}" _
                           & "                       FOR Xml PATH(''), TYPE).value('.', 'VARCHAR(MAX)'), 1, 2, '' {0}" _
                           & "                     ) AS NumReqG_ReqComp {0}" _
                           & "             ) AS RequisicaoCompra {0}", Environment.NewLine)

            ' The Antecipado join appended just above is an INNER JOIN, so a process appears only
            ' if it matches one of its two branches. The first branch keeps advance processes
            ' (Adiantamento_ProcPar = 1) with quantity still to enter: 10 ordered and 4 entered
            ' leaves 6, so the process is kept; 10 and 10 drops it. The second branch keeps
            ' non-advance processes with an installment whose Conf_Proc is NULL or lacks Q,
            ' reporting 0 for both quantities. ContasPagas rows enter that branch with status 2,
            ' so the Status_Proc <> 2 filter discards them.
            If EmpresasObras <> String.Empty Then
                ' Fn_ListEmpObr receives the whole list with ',' as separator. The INNER JOIN then
                ' keeps only processes whose company and work pair it returns.
                Sql.AppendFormat(" INNER JOIN (Select * FROM Fn_ListEmpObr('{0}', ',') ) AS EmpObr {1}" _
                               & "    ON TabProcesso.Empresa_Proc = EmpObr.Empresa {1}" _
                               & "   AND TabProcesso.Obra_Proc = EmpObr.Obra {1}", EmpresasObras.Replace("'", "''"), Environment.NewLine())
            End If

            ' A value made only of spaces is skipped. The untrimmed value is what gets compared in
            ' the join.
            If Usuario.Trim <> "" Then
                ' The INNER JOIN keeps only processes on works linked to this user in ObrUsr.
                Sql.AppendFormat(" INNER JOIN ObrUsr as ObrUsr {1}" _
                                   & "    ON TabProcesso.Empresa_Proc = ObrUsr.Emp_uo {1}" _
                                   & "   AND TabProcesso.Obra_Proc = ObrUsr.Obr_uo {1}" _
                                   & "   AND ObrUsr.Usr_uo = '{0}' ", Usuario.Replace("'", "''"), Environment.NewLine)
            End If

            ' MAX returns exactly one row, NULL when there is no advance contract. This lets the
            ' select list's Coalesce fall back to Contrato_Proc without adding rows. It must come
            ' before WHERE because the select list refers to this alias.
            Sql.AppendFormat(" OUTER APPLY(SELECT MAX(Contrato_AdCont) AS ContratoAd FROM AdiantamentoContrato  WHERE Empresa_AdCont = TabProcesso.Empresa_Proc And Obra_AdCont = TabProcesso.Obra_Proc And NumProc_AdCont = TabProcesso.Num_Proc) AS AdiantamentoContrato", Environment.NewLine)


            ' The document-type list depends on Patrimonio: 11 and 4 when it is true, otherwise 0,
            ' 2, 4, 10, 11 and 26. When Patrimonio is true, the next line also requires the parent
            ' type, or the process's own type when there is no parent, to be 11. A type-4 process
            ' under a type-11 parent is kept. A type-4 process with no parent becomes ISNULL(NULL,
            ' 4) = 4 and is dropped.
            Sql.AppendFormat(" WHERE TabProcesso.TipoDoc_Proc IN ({0}) {1}", If(Patrimonio, "11, 4", "0, 2, 4, 10, 11, 26"), Environment.NewLine)

            'sdev-1214 - melhoria/trazer da OC o fornecedor
            If Patrimonio Then Sql.Append(" And ISNULL(TipoDocPai,TabProcesso.TipoDoc_Proc) = 11 ")

            ' This repeats the advance condition of the Antecipado join's first branch. Together
            ' they leave only advance processes that still have quantity to enter.
            If Antecipado Then Sql.Append(" And Adiantamento_ProcPar = 1 ")

            ' A whitespace-only list is skipped. Otherwise the list goes through
            ' MontarListaValoresSql and is not spliced in raw.
            If Fornecedor.Trim <> "" Then
                ' For example, "12, 'ABC'" becomes " And CodForn_Proc In(12, 'ABC')".
                Sql.AppendFormat(" And CodForn_Proc In({0})", MontarListaValoresSql(Fornecedor))
            End If

            ' Zero or a negative number adds no filter. Being an Integer, the value is written
            ' into the SQL as digits only.
            If NumProcesso > 0 Then
                ' A single-process filter can still return several rows, one per UNION branch,
                ' when both sources hold that number with different data.
                Sql.AppendFormat(" And TabProcesso.Num_Proc = {0}", NumProcesso)
            End If

            ' Only the text is returned. The caller owns the connection, the execution and the
            ' reading of the named columns.
            Return Sql.ToString

        Catch ex As Exception
            ' Throw with no operand rethrows the same exception with its original stack trace, so
            ' callers see exactly what StringBuilder or the helpers raised.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns comma-separated text into a SQL literal list. Integers become bare numbers; everything
    ''' else becomes a single-quoted string with inner quotes doubled. For example, "10, '007', A'B"
    ''' becomes "10, 7, 'A''B'". Splitting ignores quotes, so "'a,b'" becomes two pieces, "'a" and
    ''' "b'", each quoted separately.
    ''' </summary>
    Private Function MontarListaValoresSql(ByVal Valores As String) As String
        ' Items are collected in input order and duplicates are kept, which an IN list tolerates.
        Dim Itens As New System.Collections.Generic.List(Of String)
        ' An empty piece such as the middle of "1,,2" becomes the literal '' after the steps
        ' below.
        For Each Item As String In Valores.Split(","c)
            ' Spaces around each piece are removed, so " 12 " and "12" give the same result.
            Dim Valor As String = Item.Trim
            ' The length check keeps a lone "'" from being taken as both the opening and closing
            ' quote, where Substring(1, -1) would throw.
            If Valor.Length >= 2 AndAlso Valor.StartsWith("'") AndAlso Valor.EndsWith("'") Then
                ' Doubled quotes are undone here, so the escaping below doubles each quote once
                ' instead of twice.
                Valor = Valor.Substring(1, Valor.Length - 2).Replace("''", "'")
            End If
            ' Numero is written only by TryParse and is read only on success.
            Dim Numero As Long
            ' NumberStyles.Integer allows a leading sign and surrounding spaces but no decimal or
            ' group separators. So "-5" parses, while "1.5" and values beyond the Long range fall
            ' through to a quoted string.
            If Long.TryParse(Valor, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture, Numero) Then
                ' Writing the parsed value in invariant form normalizes it: "+007" and "'007'"
                ' both become 7, and any leading zeros are lost.
                Itens.Add(Numero.ToString(System.Globalization.CultureInfo.InvariantCulture))
            Else
                ' Every single quote inside the value is doubled, so it cannot close the literal
                ' early.
                Itens.Add("'" & Valor.Replace("'", "''") & "'")
            End If
        Next
        ' Pieces are joined with ", ". An input with no commas yields one literal.
        Return String.Join(", ", Itens)
    End Function

End Class
