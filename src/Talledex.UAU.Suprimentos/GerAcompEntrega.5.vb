' Loads the delivery-tracking rows of purchase processes into a Dados_Proc by building one SQL
' Server query as text and handing it to loadDefaultView. Open processes from Dados_Proc and paid
' ones from ContasPagas are merged into the alias TabProcesso. Each row is then enriched with
' parcel totals, the last recorded delivery date, the supplier name, the site and purchase-order
' details, and the advance contract. The first method filters by company, site, supplier, order
' and advance flag. The second picks freight and linked processes by a caller-supplied list of
' quoted keys, which ValidarListaLiterais checks for shape before the list is concatenated into
' the WHERE clause. In both methods the fragments must be appended in the order shown, because
' later joins and the WHERE clause refer to aliases declared earlier.
Imports Talledex.UAU.Repositorio
Imports System.Text

Partial Public Class GerAcompEntrega

    ''' <summary>
    ''' Returns the processes of one company, site, supplier and purchase order, keeping only
    ''' advance processes when antecipado is True and only non-advance ones otherwise. A process is
    ''' listed only if the Antecipado derived table yields it: an advance process that still has
    ''' quantity to receive, or a non-advance process with an open parcel.
    ''' </summary>
    Public Function ConsultarDadosEntregaProcessosOrdemCompra(ByVal empresa As Short, obra As String, ordemCompra As Integer, fornecedor As Integer, antecipado As Boolean) As Dados_Proc
        Dim Sql As New StringBuilder
        ' Both column lists must keep the same count and order, because UNION pairs columns by
        ' position and takes its column names from the first branch. Adding a column to one list
        ' only makes the UNION fail, and reordering one list puts its values under the wrong
        ' names.
        Dim arCamposProc(1) As String
        Dim dp As New Dados_Proc

        Try

            arCamposProc(0) = "Num_Proc, Obra_Proc, CodForn_Proc, User_Proc, Data_Proc, TipoDoc_Proc, NumCot_Proc, IntExt_Proc, Coalesce(CodMed_Proc, 0) CodMed_Proc, Contrato_Proc, OrdemCompra_Proc, Empresa_Proc, Anexos_proc"
            arCamposProc(1) = "NumProc_Pag, ObraProc_Pag, CodForn_Pag, User_Pag, DataProc_Pag, TipoProc_Pag, NumCot_Pag, IntExt_Pag, Coalesce(CodMed_Pag, 0) CodMed_Proc, Contrato_Pag, OrdemCompra_Pag, Empresa_pag, Anexos_pag"

            ' The {0} and {1} slots take the two column lists and {2} takes a newline. UNION,
            ' unlike UNION ALL, drops rows that are identical in every column, so a process
            ' present in both sources with equal values appears once. Contrato_Proc is replaced by
            ' the advance contract when one exists. Nome_pes falls back to a fixed text when no
            ' person row matches. OcpAcordoCorp is 1 only when the order carries NumAc_Ocp.
            ' VendaTransFinac is a scalar subquery, so VincProcVend must hold at most one row per
            ' process, or SQL Server aborts the query.
            Sql.AppendFormat("Select TabProcesso.Num_Proc, TabProcesso.Obra_Proc, CodForn_Proc, User_Proc, Data_Proc, TipoDoc_Proc, NumCot_Proc, {2}" &
                             "      IntExt_Proc, Coalesce(CodMed_Proc, 0) CodMed_Proc, Coalesce(AdiantamentoContrato.ContratoAd, Contrato_Proc) AS Contrato_Proc, {2}" &
                             "      OrdemCompra_Proc, TabProcesso.Empresa_Proc, Anexos_proc {2}" &
                             "      , COALESCE(Pessoas.Nome_pes,'Fornecedor inexistente') AS Nome_pes {2}" &
                             "      , cpf_pes {2}" &
                             "      ,(SELECT Venda_Vpv FROM VincProcVend {2}" &
                             "         WHERE TabProcesso.Empresa_proc = VincProcVend.EmpresaProc_Vpv {2}" &
                             "           AND TabProcesso.Num_Proc = VincProcVend.Proc_Vpv {2}" &
                             "           AND TabProcesso.Obra_Proc = VincProcVend.ObraProc_Vpv) AS VendaTransFinac {2}" &
                             "      ,DataEntrega_HDt, CONVERT(VARCHAR(10), DataEntrega_HDt, 103) as DtEntregaFormatada, MyVal, Desconto, SubTotal {2}" &
                             "      , Adiantamento_ProcPar {2}" &
                             "      , Obs_Ocp {2}" &
                             "      , ObsPag_Ocp {2}" &
                             "      , ObsEntreg_Ocp {2}" &
                             "      , PorcTolEntrega_obr {2}" &
                             "      , PorcTotPrecoUnit_Obr {2}" &
                             "      , descr_obr {2}" &
                             "      , NumCsf_ProcPar {2}" &
                             "      , CASE WHEN NumAc_Ocp IS NOT NULL THEN 1 ELSE 0 END AS OcpAcordoCorp {2}" &
                             "      , NumAc_Ocp {2}" &
                             "      , ChaveNFe_ProcPar, TemNota {2}" &
                             "  FROM (Select {0} FROM Dados_Proc {2}" &
                             "	        UNION {2}" &
                             "	       Select {1} FROM ContasPagas WHERE Status_pag = 1) As TabProcesso {2}", arCamposProc(0), arCamposProc(1), Environment.NewLine)

            ' Each inner SELECT aggregates without GROUP BY, so it always returns exactly one row,
            ' and ISNULL turns an empty source into 0; the outer SUM then adds the open and paid
            ' parts. For example, an open parcel of 1000 with surcharge 50 and discount 30, plus a
            ' paid parcel of 200 with discount 10, gives MyVal 1020+200=1220, Desconto 40 and
            ' SubTotal 1050+210=1260. Parcels with status 2 are left out of the open part.
            Sql.AppendFormat("OUTER APPLY (Select SUM(MyVal) MyVal, SUM(Desconto) Desconto, SUM(SubTotal) As SubTotal FROM ( {0}" &
                             "			  Select ISNULL(CAST(SUM(Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc - Parc_Proc.DescParc_Proc) As NUMERIC(18, 2)), 0) As MyVal {0}" &
                             "                   ,ISNULL(CAST(SUM(Parc_Proc.descParc_Proc) As NUMERIC(18, 2)), 0) As Desconto {0}" &
                             "                   ,ISNULL(CAST(SUM(Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc) As NUMERIC(18, 2)), 0) As SubTotal {0}" &
                             "               FROM Parc_Proc {0}" &
                             "              WHERE Parc_Proc.Empresa_proc = TabProcesso.Empresa_Proc {0}" &
                             "                And parc_proc.Obra_Proc = TabProcesso.Obra_Proc {0}" &
                             "                And Parc_Proc.Num_Proc = TabProcesso.Num_Proc {0}" &
                             "                And parc_proc.StatusParc_proc <> 2 {0}" &
                             "              UNION ALL {0}" &
                             "             Select ISNULL(CAST(SUM(ContasPagas.ValorProc_Pag) As NUMERIC(18, 2)), 0) As MyVal {0}" &
                             "                   ,ISNULL(CAST(SUM(ContasPagas.DescParc_pag) As NUMERIC(18, 2)), 0) As Desconto {0}" &
                             "                   ,ISNULL(CAST(SUM(ContasPagas.ValorProc_Pag + contaspagas.descParc_Pag) As NUMERIC(18, 2)), 0) As SubTotal {0}" &
                             "               FROM ContasPagas {0}" &
                             "              WHERE ContasPagas.Empresa_pag = TabProcesso.Empresa_Proc {0}" &
                             "                And ContasPagas.ObraProc_Pag = TabProcesso.Obra_Proc {0}" &
                             "                And ContasPagas.NumProc_Pag = TabProcesso.Num_Proc) P) Parc_proc {0}", Environment.NewLine)

            ' Invoices are grouped per process before the join, so several invoices do not
            ' repeat the row. TemNota is 1 or NULL, never 0. The LEFT JOIN on Pessoas keeps
            ' processes whose supplier code has no person row. The delivery date comes from
            ' the history row with the highest Num_HDt for this order and process, which is
            ' not necessarily the latest date. With no history the date is NULL, and rows
            ' sharing the top Num_HDt each repeat the result. Style 103 renders the date as
            ' dd/mm/yyyy.
            Sql.AppendFormat("INNER JOIN DadosProcParam On  DadosProcParam.Empresa_ProcPar = TabProcesso.Empresa_proc {0}" &
                             "  And DadosProcParam.Obra_ProcPar = TabProcesso.Obra_Proc {0}" &
                             "  And DadosProcParam.NumProc_ProcPar = TabProcesso.Num_Proc {0}" &
                             "LEFT JOIN ( {0}" &
                             "       SELECT Notfisc_Proc.Empresa_proc, Notfisc_Proc.Obra_Proc, Notfisc_Proc.Num_Proc, 1 AS TemNota {0}" &
                             "       FROM Notfisc_Proc {0}" &
                             "       GROUP BY Notfisc_Proc.Empresa_proc, Notfisc_Proc.Obra_Proc, Notfisc_Proc.Num_Proc {0}" &
                             "  ) AS Notfisc_Proc {0}" &
                             "  ON Notfisc_Proc.Empresa_Proc = TabProcesso.Empresa_Proc {0}" &
                             " AND Notfisc_Proc.Obra_Proc = TabProcesso.Obra_Proc {0}" &
                             " AND Notfisc_Proc.Num_Proc = TabProcesso.Num_Proc{0}" &
                             " LEFT JOIN Pessoas On  TabProcesso.CodForn_Proc = Pessoas.cod_pes {0}" &
                             " OUTER APPLY(SELECT DataEntrega_HDt FROM ( {0}" &
                             "				    SELECT  DataEntrega_HDt As DataEntrega_HDt, HistoricoDtEntrega.Num_HDt, MAX(HistoricoDtEntrega.Num_HDt) OVER() MaxNum_HDt {0}" &
                             "				    FROM HistoricoDtEntrega  {0}" &
                             "				    WHERE HistoricoDtEntrega.Empresa_HDt = TabProcesso.Empresa_proc {0}" &
                             "				    AND HistoricoDtEntrega.Obra_HDt = TabProcesso.Obra_proc {0}" &
                             "				    AND HistoricoDtEntrega.NumOC_HDt = TabProcesso.OrdemCompra_Proc {0}" &
                             "				    AND HistoricoDtEntrega.NumProc_HDt = TabProcesso.Num_Proc {0}" &
                             "             ) HistoricoDtEntrega {0}" &
                             "           WHERE HistoricoDtEntrega.Num_HDt = HistoricoDtEntrega.MaxNum_HDt) AS  HistoricoDtEntrega {0} ", Environment.NewLine)

            ' Joined with INNER JOIN, so it decides which processes are listed. The first branch
            ' keeps advance processes whose item quantity minus received quantity is above zero:
            ' 10 ordered and 4 received keeps the process, 10 received drops it, and no Entrada
            ' rows counts as 0 received. QtdeEntrada is a grouping column and is not summed again,
            ' so joining it to every item row does not inflate it. The second branch keeps
            ' non-advance processes (a NULL flag counts as 0) that have a parcel whose Conf_Proc
            ' has no Q. ContasPagas rows enter with status 2 and are removed by Status_Proc <> 2,
            ' so only open Parc_Proc parcels qualify a process. The Obras join drops processes
            ' without a site row. The LEFT JOIN on OrdemCompra keeps processes with no order and
            ' leaves their order columns NULL.
            Sql.AppendFormat("INNER JOIN (Select Itens_Proc.Empresa_item, Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item, SUM(Itens_Proc.QtdeProc_Item) As QtdeItens, Entr.QtdeEntrada {0}" &
                             "                FROM Itens_Proc {0}" &
                             "               INNER JOIN DadosProcParam On  Itens_Proc.NumProc_Item = DadosProcParam.NumProc_ProcPar {0}" &
                             "                 And Itens_Proc.Empresa_item = DadosProcParam.Empresa_ProcPar {0}" &
                             "                 And Itens_Proc.ObraProc_Item = DadosProcParam.Obra_ProcPar {0}" &
                             "                LEFT JOIN (Select Empresa_ent, NumProc_ent, Obra_ent, SUM(Qtde_ent) As QtdeEntrada {0}" &
                             "                           FROM Entrada {0}" &
                             "                          GROUP BY Empresa_ent,NumProc_ent,Obra_ent) As Entr {0}" &
                             "               On Itens_Proc.Empresa_item = Entr.Empresa_ent {0}" &
                             "              And Itens_Proc.ObraProc_Item = Entr.Obra_ent {0}" &
                             "              And Itens_Proc.NumProc_Item = Entr.NumProc_ent {0}" &
                             "           GROUP BY Itens_Proc.Empresa_item,Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item,Entr.QtdeEntrada, DadosProcParam.Adiantamento_ProcPar {0}" &
                             "          HAVING (SUM(Itens_Proc.QtdeProc_Item) - COALESCE(Entr.QtdeEntrada, 0) > 0 And DadosProcParam.Adiantamento_ProcPar = 1) {0}" &
                             "           UNION {0}" &
                             "          Select Itens_Proc.Empresa_item, Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item, 0 As QtdeItens, 0 As QtdeEntrada {0}" &
                             "            FROM Itens_Proc {0}" &
                             "           INNER JOIN (Select StatusParc_Proc As Status_Proc, Empresa_Proc, Obra_Proc, Num_Proc, DtPagParc_Proc, Conf_Proc   {0}" &
                             "                         FROM Parc_Proc WHERE StatusParc_Proc <> 2  {0}" &
                             "                         UNION ALL  {0}" &
                             "					   Select 2, Empresa_pag, ObraProc_Pag, NumProc_Pag, DataVencParc_Pag, ConfProc_Pag FROM ContasPagas) As Parc_Proc {0}" &
                             "			  On Itens_Proc.Empresa_item = Parc_Proc.Empresa_proc {0}" &
                             "             And Itens_Proc.NumProc_Item = Parc_Proc.Num_Proc {0}" &
                             "             And Itens_Proc.ObraProc_Item = Parc_Proc.Obra_Proc {0}" &
                             "           INNER JOIN DadosProcParam {0}" &
                             "              On Parc_Proc.Empresa_proc = DadosProcParam.Empresa_ProcPar {0}" &
                             "             And Parc_Proc.Obra_Proc = DadosProcParam.Obra_ProcPar {0}" &
                             "             And Parc_Proc.Num_Proc = DadosProcParam.NumProc_ProcPar {0}" &
                             "           WHERE (Parc_Proc.Conf_Proc Not Like '%Q%' OR Parc_Proc.Conf_Proc IS NULL) {0}" &
                             "             AND Parc_Proc.Status_Proc <> 2 {0}" &
                             "             AND COALESCE(DadosProcParam.Adiantamento_ProcPar, 0) = 0 {0}" &
                             "           GROUP BY Itens_Proc.Empresa_item, Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item) AS Antecipado {0}" &
                             "    ON  TabProcesso.Empresa_proc = Antecipado.Empresa_item {0}" &
                             "   AND TabProcesso.Obra_Proc = Antecipado.ObraProc_item {0}" &
                             "   AND TabProcesso.Num_Proc = Antecipado.NumProc_Item {0}" &
                             " INNER JOIN Obras {0}" &
                             "    ON TabProcesso.Empresa_Proc = Empresa_obr {0}" &
                             "   AND TabProcesso.Obra_Proc = cod_obr {0}" &
                             "  LEFT JOIN OrdemCompra {0}" &
                             "    ON TabProcesso.Empresa_Proc = Empresa_Ocp {0}" &
                             "   AND TabProcesso.Obra_Proc = Obra_Ocp {0}" &
                             "   AND TabProcesso.OrdemCompra_Proc = NumeroOC_Ocp {0}", Environment.NewLine)

            ' MAX without GROUP BY always returns one row, NULL when the process has no advance
            ' contract, so the Coalesce in the select list falls back to Contrato_Proc.
            Sql.AppendFormat(" OUTER APPLY(SELECT MAX(Contrato_AdCont) AS ContratoAd FROM AdiantamentoContrato " &
                             " WHERE Empresa_AdCont = TabProcesso.Empresa_Proc And Obra_AdCont = TabProcesso.Obra_Proc And NumProc_AdCont = TabProcesso.Num_Proc) AS AdiantamentoContrato", Environment.NewLine)

            ' Doubling apostrophes keeps a quote in obra inside the SQL literal. The numeric
            ' parameters are formatted as plain integers, and antecipado becomes 1 or 0 to match
            ' Adiantamento_ProcPar.
            Sql.AppendLine(String.Format(" WHERE TabProcesso.Empresa_Proc = {0}
                                 AND TabProcesso.Obra_Proc = '{1}'
                                 AND TabProcesso.CodForn_Proc = {2}
                                 AND TabProcesso.OrdemCompra_Proc = {3}
                                 AND DadosProcParam.Adiantamento_ProcPar = {4} ", empresa, Replace(obra, "'", "''"), fornecedor, ordemCompra, If(antecipado, 1, 0)))

            dp.loadDefaultView(Sql.ToString())

            Return dp

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace; nothing is
            ' logged or wrapped.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns freight and related processes whose company, site and related process number match
    ''' one of the keys in processosCot. processosCot is a comma-separated list of SQL string
    ''' literals of the form 'empresa|obra|processo', for example '1|A01|25','1|A01|30'. A list of
    ''' any other shape throws ArgumentException before the query runs.
    ''' </summary>
    Public Function ConsultarDadosEntregaProcessoFretePorProcCotacao(processosCot As String) As Dados_Proc
        Dim Sql As New StringBuilder
        Dim arCamposProc(1) As String
        Dim dp As New Dados_Proc

        Try

            arCamposProc(0) = "Num_Proc, Obra_Proc, CodForn_Proc, User_Proc, Data_Proc, TipoDoc_Proc, NumCot_Proc, IntExt_Proc, Coalesce(CodMed_Proc, 0) CodMed_Proc, Contrato_Proc, OrdemCompra_Proc, Empresa_Proc, Anexos_proc"
            arCamposProc(1) = "NumProc_Pag, ObraProc_Pag, CodForn_Pag, User_Pag, DataProc_Pag, TipoProc_Pag, NumCot_Pag, IntExt_Pag, Coalesce(CodMed_Pag, 0) CodMed_Proc, Contrato_Pag, OrdemCompra_Pag, Empresa_pag, Anexos_pag"

            ' Same select list as the order query, plus NumProc_PrVinc. It holds the sibling
            ' process found through the quotation when there is one, and otherwise the process
            ' this one is linked to in ProcVinc. The WHERE clause matches keys on this value.
            Sql.AppendFormat("Select TabProcesso.Num_Proc, TabProcesso.Obra_Proc, CodForn_Proc, User_Proc, Data_Proc, TipoDoc_Proc, NumCot_Proc, {2}" &
                             "      IntExt_Proc, Coalesce(CodMed_Proc, 0) CodMed_Proc, Coalesce(AdiantamentoContrato.ContratoAd, Contrato_Proc) AS Contrato_Proc, {2}" &
                             "      OrdemCompra_Proc, TabProcesso.Empresa_Proc, Anexos_proc {2}" &
                             "      , COALESCE(Pessoas.Nome_pes,'Fornecedor inexistente') AS Nome_pes {2}" &
                             "      , cpf_pes {2}" &
                             "      ,(SELECT Venda_Vpv FROM VincProcVend {2}" &
                             "         WHERE TabProcesso.Empresa_proc = VincProcVend.EmpresaProc_Vpv {2}" &
                             "           AND TabProcesso.Num_Proc = VincProcVend.Proc_Vpv {2}" &
                             "           AND TabProcesso.Obra_Proc = VincProcVend.ObraProc_Vpv) AS VendaTransFinac {2}" &
                             "      ,DataEntrega_HDt, CONVERT(VARCHAR(10), DataEntrega_HDt, 103) as DtEntregaFormatada, MyVal, Desconto, SubTotal {2}" &
                             "      , Adiantamento_ProcPar {2}" &
                             "      , Obs_Ocp {2}" &
                             "      , ObsPag_Ocp {2}" &
                             "      , ObsEntreg_Ocp {2}" &
                             "      , PorcTolEntrega_obr {2}" &
                             "      , PorcTotPrecoUnit_Obr {2}" &
                             "      , descr_obr {2}" &
                             "      , NumCsf_ProcPar {2}" &
                             "      , CASE WHEN NumAc_Ocp IS NOT NULL THEN 1 ELSE 0 END AS OcpAcordoCorp {2}" &
                             "      , NumAc_Ocp {2}" &
                             "      , ChaveNFe_ProcPar, TemNota, ISNULL(numProcCot, NumProc_PrVinc) AS NumProc_PrVinc {2}" &
                             "   FROM (Select {0} FROM Dados_Proc {2}" &
                             "	        UNION {2}" &
                             "	       Select {1} FROM ContasPagas WHERE Status_pag = 1) As TabProcesso {2}", arCamposProc(0), arCamposProc(1), Environment.NewLine)

            Sql.AppendFormat("OUTER APPLY (Select SUM(MyVal) MyVal, SUM(Desconto) Desconto, SUM(SubTotal) As SubTotal FROM ( {0}" &
                             "			  Select ISNULL(CAST(SUM(Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc - Parc_Proc.DescParc_Proc) As NUMERIC(18, 2)), 0) As MyVal {0}" &
                             "                   ,ISNULL(CAST(SUM(Parc_Proc.descParc_Proc) As NUMERIC(18, 2)), 0) As Desconto {0}" &
                             "                   ,ISNULL(CAST(SUM(Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc) As NUMERIC(18, 2)), 0) As SubTotal {0}" &
                             "               FROM Parc_Proc {0}" &
                             "              WHERE Parc_Proc.Empresa_proc = TabProcesso.Empresa_Proc {0}" &
                             "                And parc_proc.Obra_Proc = TabProcesso.Obra_Proc {0}" &
                             "                And Parc_Proc.Num_Proc = TabProcesso.Num_Proc {0}" &
                             "                And parc_proc.StatusParc_proc <> 2 {0}" &
                             "              UNION ALL {0}" &
                             "             Select ISNULL(CAST(SUM(ContasPagas.ValorProc_Pag) As NUMERIC(18, 2)), 0) As MyVal {0}" &
                             "                   ,ISNULL(CAST(SUM(ContasPagas.DescParc_pag) As NUMERIC(18, 2)), 0) As Desconto {0}" &
                             "                   ,ISNULL(CAST(SUM(ContasPagas.ValorProc_Pag + contaspagas.descParc_Pag) As NUMERIC(18, 2)), 0) As SubTotal {0}" &
                             "               FROM ContasPagas {0}" &
                             "              WHERE ContasPagas.Empresa_pag = TabProcesso.Empresa_Proc {0}" &
                             "                And ContasPagas.ObraProc_Pag = TabProcesso.Obra_Proc {0}" &
                             "                And ContasPagas.NumProc_Pag = TabProcesso.Num_Proc) P) Parc_proc {0}", Environment.NewLine)

            ' Finds the processes that list the current process as linked (NumProcVinc_PrVinc).
            ' GROUP BY collapses duplicate link rows, but a process linked from several distinct
            ' processes is repeated once per link. With no link the columns are NULL and the row
            ' is kept.
            Sql.AppendFormat("OUTER APPLY (SELECT NumProc_PrVinc, NumProcVinc_PrVinc  {0}" &
                             "                 FROM ProcVinc AS pv {0}" &
                             "                WHERE pv.Empresa_PrVinc = TabProcesso.Empresa_Proc {0}" &
                             "                  AND pv.Obra_PrVinc = TabProcesso.Obra_Proc {0}" &
                             "                  AND pv.NumProcVinc_PrVinc = TabProcesso.Num_Proc {0}" &
                             "                   GROUP BY NumProc_PrVinc, NumProcVinc_PrVinc ) AS ProcVinc ", Environment.NewLine)

            ' The tabProcCot apply returns rows only for a freight process (Frete_ProcPar = 1) of
            ' type 10 or 26 with a quotation number above 0. It then finds the other, non-freight
            ' processes of the same company, site and quotation, open or paid. Each match adds a
            ' row: a freight process sharing its quotation with two goods processes appears twice,
            ' once per numProcCot. The fragment after NumCot_Proc > 0 has no newline, so the next
            ' AND follows on the same line.
            Sql.AppendFormat("INNER JOIN DadosProcParam On  DadosProcParam.Empresa_ProcPar = TabProcesso.Empresa_proc {0}" &
                             "  And DadosProcParam.Obra_ProcPar = TabProcesso.Obra_Proc {0}" &
                             "  And DadosProcParam.NumProc_ProcPar = TabProcesso.Num_Proc {0}" &
                             " OUTER APPLY(SELECT Num_Proc As numProcCot {0}" &
                             "               FROM (SELECT Empresa_Proc, Obra_Proc, Num_Proc, NumCot_Proc FROM Dados_Proc  {0}" &
                             "                     UNION {0}" &
                             "                     SELECT Empresa_pag, ObraProc_Pag, NumProc_Pag, NumCot_Pag FROM ContasPagas WHERE Status_pag = 1) AS dp {0}" &
                             "          INNER JOIN DadosProcParam  dpp {0}" &
                             "                 ON Empresa_proc = dpp.Empresa_ProcPar {0}" &
                             "                AND Obra_Proc = dpp.Obra_ProcPar {0}" &
                             "                AND Num_Proc = dpp.NumProc_ProcPar {0}" &
                             "              WHERE dp.Empresa_proc = TabProcesso.Empresa_proc {0}" &
                             "                AND dp.Obra_Proc = TabProcesso.Obra_Proc {0}" &
                             "                AND dp.NumCot_Proc = TabProcesso.NumCot_Proc {0}" &
                             "                AND dpp.Frete_ProcPar = 0 {0}" &
                             "                AND TabProcesso.NumCot_Proc > 0 " &
                             "                AND TabProcesso.TipoDoc_Proc IN (10, 26) {0}" &
                             "                AND DadosProcParam.Frete_ProcPar = 1 {0}" &
                             "                AND dp.Num_Proc <> TabProcesso.Num_Proc) AS tabProcCot {0}" &
                             "LEFT JOIN ( {0}" &
                             "       SELECT Notfisc_Proc.Empresa_proc, Notfisc_Proc.Obra_Proc, Notfisc_Proc.Num_Proc, 1 AS TemNota {0}" &
                             "       FROM Notfisc_Proc {0}" &
                             "       GROUP BY Notfisc_Proc.Empresa_proc, Notfisc_Proc.Obra_Proc, Notfisc_Proc.Num_Proc {0}" &
                             "  ) AS Notfisc_Proc {0}" &
                             "  ON Notfisc_Proc.Empresa_Proc = TabProcesso.Empresa_Proc {0}" &
                             " AND Notfisc_Proc.Obra_Proc = TabProcesso.Obra_Proc {0}" &
                             " AND Notfisc_Proc.Num_Proc = TabProcesso.Num_Proc{0}" &
                             " LEFT JOIN Pessoas On  TabProcesso.CodForn_Proc = Pessoas.cod_pes {0}" &
                             " OUTER APPLY(SELECT DataEntrega_HDt FROM ( {0}" &
                             "				    SELECT  DataEntrega_HDt As DataEntrega_HDt, HistoricoDtEntrega.Num_HDt, MAX(HistoricoDtEntrega.Num_HDt) OVER() MaxNum_HDt {0}" &
                             "				    FROM HistoricoDtEntrega  {0}" &
                             "				    WHERE HistoricoDtEntrega.Empresa_HDt = TabProcesso.Empresa_proc {0}" &
                             "				    AND HistoricoDtEntrega.Obra_HDt = TabProcesso.Obra_proc {0}" &
                             "				    AND HistoricoDtEntrega.NumOC_HDt = TabProcesso.OrdemCompra_Proc {0}" &
                             "				    AND HistoricoDtEntrega.NumProc_HDt = TabProcesso.Num_Proc {0}" &
                             "             ) HistoricoDtEntrega {0}" &
                             "           WHERE HistoricoDtEntrega.Num_HDt = HistoricoDtEntrega.MaxNum_HDt) AS  HistoricoDtEntrega {0} ", Environment.NewLine)

            ' Same qualifying rules as the Antecipado table of the order query. Here, both
            ' branches also require the item's input to have an FEstoque row with Status_Est = 1
            ' for the same company, site and process. An item without such a row adds nothing to
            ' the ordered quantity and cannot qualify its process.
            Sql.AppendFormat("INNER JOIN (Select Itens_Proc.Empresa_item, Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item, SUM(Itens_Proc.QtdeProc_Item) As QtdeItens, Entr.QtdeEntrada {0}" &
                             "                FROM Itens_Proc {0}" &
                             "               INNER JOIN DadosProcParam On  Itens_Proc.NumProc_Item = DadosProcParam.NumProc_ProcPar {0}" &
                             "                 And Itens_Proc.Empresa_item = DadosProcParam.Empresa_ProcPar {0}" &
                             "                 And Itens_Proc.ObraProc_Item = DadosProcParam.Obra_ProcPar {0}" &
                             "                LEFT JOIN (Select Empresa_ent, NumProc_ent, Obra_ent, SUM(Qtde_ent) As QtdeEntrada {0}" &
                             "                           FROM Entrada {0}" &
                             "                          GROUP BY Empresa_ent,NumProc_ent,Obra_ent) As Entr {0}" &
                             "               On Itens_Proc.Empresa_item = Entr.Empresa_ent {0}" &
                             "              And Itens_Proc.ObraProc_Item = Entr.Obra_ent {0}" &
                             "              And Itens_Proc.NumProc_Item = Entr.NumProc_ent {0}" &
                             " INNER JOIN FEstoque {0}" &
                             "         ON Empresa_est = Empresa_item {0}" &
                             "        AND Obra_Est = ObraProc_Item {0}" &
                             "        AND NumProc_Est = NumProc_Item {0}" &
                             "        AND Ins_Est = CodInsProc_Item {0}" &
                             "        AND Status_Est = 1 {0}" &
                             "           GROUP BY Itens_Proc.Empresa_item,Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item,Entr.QtdeEntrada, DadosProcParam.Adiantamento_ProcPar {0}" &
                             "          HAVING (SUM(Itens_Proc.QtdeProc_Item) - COALESCE(Entr.QtdeEntrada, 0) > 0 And DadosProcParam.Adiantamento_ProcPar = 1) {0}" &
                             "           UNION {0}" &
                             "          Select Itens_Proc.Empresa_item, Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item, 0 As QtdeItens, 0 As QtdeEntrada {0}" &
                             "            FROM Itens_Proc {0}" &
                             "           INNER JOIN (Select StatusParc_Proc As Status_Proc, Empresa_Proc, Obra_Proc, Num_Proc, DtPagParc_Proc, Conf_Proc   {0}" &
                             "                         FROM Parc_Proc WHERE StatusParc_Proc <> 2  {0}" &
                             "                         UNION ALL  {0}" &
                             "					   Select 2, Empresa_pag, ObraProc_Pag, NumProc_Pag, DataVencParc_Pag, ConfProc_Pag FROM ContasPagas) As Parc_Proc {0}" &
                             "			  On Itens_Proc.Empresa_item = Parc_Proc.Empresa_proc {0}" &
                             "             And Itens_Proc.NumProc_Item = Parc_Proc.Num_Proc {0}" &
                             "             And Itens_Proc.ObraProc_Item = Parc_Proc.Obra_Proc {0}" &
                             "           INNER JOIN FEstoque {0}" &
                             "                   ON Empresa_est = Empresa_item {0}" &
                             "                  AND Obra_Est = ObraProc_Item {0}" &
                             "                  AND NumProc_Est = NumProc_Item {0}" &
                             "                  AND Ins_Est = CodInsProc_Item {0}" &
                             "                  AND Status_Est = 1 {0}" &
                             "           INNER JOIN DadosProcParam {0}" &
                             "              On Parc_Proc.Empresa_proc = DadosProcParam.Empresa_ProcPar {0}" &
                             "             And Parc_Proc.Obra_Proc = DadosProcParam.Obra_ProcPar {0}" &
                             "             And Parc_Proc.Num_Proc = DadosProcParam.NumProc_ProcPar {0}" &
                             "           WHERE (Parc_Proc.Conf_Proc Not Like '%Q%' OR Parc_Proc.Conf_Proc IS NULL) {0}" &
                             "             AND Parc_Proc.Status_Proc <> 2 {0}" &
                             "             AND COALESCE(DadosProcParam.Adiantamento_ProcPar, 0) = 0 {0}" &
                             "           GROUP BY Itens_Proc.Empresa_item, Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item) AS Antecipado {0}" &
                             "    ON  TabProcesso.Empresa_proc = Antecipado.Empresa_item {0}" &
                             "   AND TabProcesso.Obra_Proc = Antecipado.ObraProc_item {0}" &
                             "   AND TabProcesso.Num_Proc = Antecipado.NumProc_Item {0}" &
                             " INNER JOIN Obras {0}" &
                             "    ON TabProcesso.Empresa_Proc = Empresa_obr {0}" &
                             "   AND TabProcesso.Obra_Proc = cod_obr {0}" &
                             "  LEFT JOIN OrdemCompra {0}" &
                             "    ON TabProcesso.Empresa_Proc = Empresa_Ocp {0}" &
                             "   AND TabProcesso.Obra_Proc = Obra_Ocp {0}" &
                             "   AND TabProcesso.OrdemCompra_Proc = NumeroOC_Ocp {0}", Environment.NewLine)

            Sql.AppendFormat(" OUTER APPLY(SELECT MAX(Contrato_AdCont) AS ContratoAd FROM AdiantamentoContrato " &
                             " WHERE Empresa_AdCont = TabProcesso.Empresa_Proc And Obra_AdCont = TabProcesso.Obra_Proc And NumProc_AdCont = TabProcesso.Num_Proc) AS AdiantamentoContrato", Environment.NewLine)

            ' The key is built as company|site|related process and compared with the validated
            ' list. For example, company 1, site A01 and numProcCot 25 give 1|A01|25. When both
            ' numProcCot and NumProc_PrVinc are NULL, the concatenation is NULL and IN is not
            ' true, so the row is dropped. Type 4 passes as it is; types 10 and 26 pass only as
            ' freight.
            Sql.AppendLine(" WHERE CAST(TabProcesso.Empresa_Proc AS VARCHAR) + '|' + TabProcesso.Obra_Proc + '|' + CAST(ISNULL(numProcCot,NumProc_PrVinc) AS VARCHAR) IN (" + ValidarListaLiterais(processosCot) + ")
                                 AND (TipoDoc_Proc = 4 " &
                             " OR (TipoDoc_Proc = 10 AND DadosProcParam.Frete_ProcPar = 1)" &
                             " OR (TipoDoc_Proc = 26 AND DadosProcParam.Frete_ProcPar = 1)) ")

            dp.loadDefaultView(Sql.ToString())

            Return dp

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Accepts only one or more SQL string literals, each optionally prefixed with N, separated by
    ''' commas with any whitespace around them. It returns the list unchanged and throws
    ''' ArgumentException naming processosCot for anything else. For example, '1|A|5', N'2|B|7' is
    ''' accepted. '1|A|5', is rejected because it ends expecting a value, and '1|A|5' '2' is
    ''' rejected because a literal follows another without a comma.
    ''' </summary>
    Private Shared Function ValidarListaLiterais(lista As String) As String
        ' Nothing is scanned as an empty string, so it is rejected like an empty list.
        Dim n As Integer = If(lista Is Nothing, 0, lista.Length)
        Dim i As Integer = 0
        ' True while the next non-space character must open a literal. Starting True makes an
        ' empty or whitespace-only list fail at the end.
        Dim esperaValor As Boolean = True
        Do While i < n
            Dim c As Char = lista(i)
            If Char.IsWhiteSpace(c) Then
                i += 1
            ElseIf esperaValor Then
                ' The N prefix is consumed only when a quote follows it directly; the i + 1 < n
                ' test guarantees lista(i) is still in range after the step. A lone N, or any
                ' other first character, fails the next check.
                If (c = "N"c OrElse c = "n"c) AndAlso i + 1 < n AndAlso lista(i + 1) = "'"c Then i += 1
                If lista(i) <> "'"c Then Throw New ArgumentException("Lista de processos inválida.", "processosCot")
                i += 1
                Dim fechado As Boolean = False
                ' Inside a literal every character is accepted; a doubled quote is an escaped
                ' quote and does not close it. For example, 'O''B' reads O, skips the pair, reads
                ' B and closes on the last quote.
                Do While i < n
                    If lista(i) = "'"c Then
                        If i + 1 < n AndAlso lista(i + 1) = "'"c Then
                            i += 2
                        Else
                            i += 1
                            fechado = True
                            Exit Do
                        End If
                    Else
                        i += 1
                    End If
                Loop
                ' Input ending inside a literal is rejected, as in 'abc or 'abc'' where the final
                ' pair is an escaped quote.
                If Not fechado Then Throw New ArgumentException("Lista de processos inválida.", "processosCot")
                esperaValor = False
            ElseIf c = ","c Then
                ' A comma re-arms the value check, so two commas in a row fail on the second,
                ' which is not a quote.
                esperaValor = True
                i += 1
            Else
                ' Text between literals is limited to commas and whitespace, so characters such as
                ' a closing parenthesis or a semicolon are rejected here.
                Throw New ArgumentException("Lista de processos inválida.", "processosCot")
            End If
        Loop
        ' The list was empty or ended with a comma.
        If esperaValor Then Throw New ArgumentException("Lista de processos inválida.", "processosCot")
        Return lista
    End Function

End Class
