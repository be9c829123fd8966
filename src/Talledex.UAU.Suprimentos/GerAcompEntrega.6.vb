' Builds and runs two SQL Server queries for GerAcompEntrega, each returning a Dados_Proc filled
' through loadDefaultView. Both treat a process as either a Dados_Proc row or a ContasPagas row
' with Status_Pag = 1. Both total each process's Parc_Proc parcels and ContasPagas payments into
' MyVal, Desconto and SubTotal. The first starts from the purchase order of the processes named in
' processosCot and pairs RequisicaoCompra rows that share ReqFatDireto_ReqComp, in the direction
' buscaFrete chooses. The second lists the processes of one empresa and obra whose Frete process,
' found through the quotation or through ProcVinc, is processoFrete. Neither keeps state between
' calls, because each builds its text in its own StringBuilder.
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio

Partial Public Class GerAcompEntrega

    ''' <summary>
    ''' Returns the processes reached from the RequisicaoCompra rows that share the purchase order
    ''' of processosCot. buscaFrete decides whether the joined request is the one Principal names in
    ''' NumPedFrete_ReqComp or one that names Principal, and it also decides which TipoDoc_Proc
    ''' values pass.
    ''' </summary>
    Public Function ConsultarDadosEntregaProcessoReqCompraAssistFatDireto(processosCot As String, buscaFrete As Boolean) As Dados_Proc
        Dim sql As New StringBuilder
        Dim proc As New Dados_Proc
        Try

            ' Frete is joined to Principal on empresa, obra and ReqFatDireto_ReqComp. Its OUTER
            ' APPLY turns Frete's purchase order into processes from Dados_Proc or from paid
            ' ContasPagas, and the UNION drops rows that appear in both sources. The ON clause is
            ' left open so that the direction condition added next completes it.
            sql.AppendLine("SELECT Empresa_proc, Obra_Proc, Num_Proc, OrdemCompra_Proc, tipoDoc_Proc, CodForn_Proc, cpf_pes, ISNULL(NumProc_PrVinc, 0) AS NumProc_PrVinc, NumCot_Proc, 
                             Adiantamento_ProcPar, ISNULL(Frete_ProcPar, 0) AS Frete_ProcPar, SubTotal, Desconto
                               FROM RequisicaoCompra AS Principal
	                           LEFT JOIN RequisicaoCompra AS Frete
	                                OUTER APPLY (SELECT Empresa_proc, Obra_Proc, Num_Proc, OrdemCompra_Proc, TipoDoc_Proc, CodForn_Proc, NumCot_Proc
				                                 FROM DADOS_PROC 
 				                                 WHERE Empresa_proc = Frete.Empresa_ReqComp 
				                                 AND Obra_Proc = Frete.Obra_ReqComp
				                                 AND OrdemCompra_Proc = Frete.NumOC_ReqComp
				                                 UNION
				                                 SELECT Empresa_pag, ObraProc_Pag, NumProc_pag, OrdemCompra_Pag, TipoProc_Pag, CodForn_Pag, NumCot_Pag
				                                 FROM ContasPagas
				                                 WHERE Empresa_pag = Frete.Empresa_ReqComp
				                                 AND ObraProc_Pag = Frete.Obra_ReqComp
				                                 AND OrdemCompra_Pag = Frete.NumOC_ReqComp
				                                 AND Status_Pag = 1) AS NumProcFrete
	                                ON Principal.Empresa_ReqComp = Frete.Empresa_ReqComp
	                                AND Principal.Obra_ReqComp = Frete.Obra_ReqComp
	                                AND Principal.ReqFatDireto_ReqComp = Frete.ReqFatDireto_ReqComp ")

            ' With buscaFrete, Frete is the request whose NumPed_ReqComp Principal points to.
            ' Otherwise Frete is any request that points back to Principal: for example, Principal
            ' with NumPed_ReqComp 7 matches the Frete rows whose NumPedFrete_ReqComp is 7.
            If buscaFrete Then
                sql.AppendLine("     AND Principal.NumPedFrete_ReqComp = Frete.NumPed_ReqComp")
            Else
                sql.AppendLine("     AND Frete.NumPedFrete_ReqComp = Principal.NumPed_ReqComp")
            End If

            ' This is an INNER JOIN, so a process whose supplier code has no Pessoas row is
            ' dropped; cpf_pes comes from here.
            sql.AppendLine("     INNER JOIN Pessoas ON NumProcFrete.CodForn_Proc = Pessoas.cod_pes")

            ' Finds the ProcVinc rows where the current process is the linked one
            ' (NumProcVinc_PrVinc). With no such row, NumProc_PrVinc is null and the select
            ' reports it as 0. Several links produce one output row per link.
            sql.AppendLine("     OUTER APPLY (SELECT NumProc_PrVinc, NumProcVinc_PrVinc  
                                               FROM ProcVinc AS pv 
                                               WHERE pv.Empresa_PrVinc = NumProcFrete.Empresa_Proc 
                                               AND pv.Obra_PrVinc = NumProcFrete.Obra_Proc 
                                               AND pv.NumProcVinc_PrVinc = NumProcFrete.Num_Proc 
                                               GROUP BY NumProc_PrVinc, NumProcVinc_PrVinc ) AS ProcVinc")

            ' This LEFT JOIN supplies Adiantamento_ProcPar and Frete_ProcPar. A process without a
            ' DadosProcParam row keeps its row, with those columns null and Frete_ProcPar reported
            ' as 0.
            sql.AppendLine("     LEFT JOIN DadosProcParam On  DadosProcParam.Empresa_ProcPar = NumProcFrete.Empresa_proc 
	                              AND DadosProcParam.Obra_ProcPar = NumProcFrete.Obra_Proc 
                                  AND DadosProcParam.NumProc_ProcPar = NumProcFrete.Num_Proc")

            ' The condition is appended to the LEFT JOIN's ON clause, so it removes no processes.
            ' A process with Frete_ProcPar = 1 keeps its row but gets null parameter columns,
            ' which the select then reports as Frete_ProcPar 0.
            If buscaFrete = False Then
                sql.AppendLine("     AND Frete_ProcPar = 0 ")
            End If

            ' Sums the parcels whose StatusParc_proc is not 2 and the ContasPagas payments of the
            ' process. Each branch is wrapped in ISNULL, so an empty side adds 0. Example: a
            ' parcel of 100 with 10 added and 5 off gives MyVal 105, Desconto 5 and SubTotal 110.
            ' A payment of 50 with 2 off adds 50, 2 and 52, giving totals of 155, 7 and 162.
            sql.AppendLine("     OUTER APPLY (SELECT SUM(MyVal) MyVal, SUM(Desconto) Desconto, SUM(SubTotal) AS SubTotal 
	                                             FROM (SELECT ISNULL(CAST(SUM(Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc - Parc_Proc.DescParc_Proc) AS NUMERIC(18, 2)), 0) AS MyVal 
                                                             ,ISNULL(CAST(SUM(Parc_Proc.descParc_Proc) AS NUMERIC(18, 2)), 0) As Desconto 
                                                             ,ISNULL(CAST(SUM(Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc) AS NUMERIC(18, 2)), 0) AS SubTotal 
                                                       FROM Parc_Proc 
                                                       WHERE Parc_Proc.Empresa_proc = NumProcFrete.Empresa_Proc 
                                                       AND parc_proc.Obra_Proc = NumProcFrete.Obra_Proc 
                                                       AND Parc_Proc.Num_Proc = NumProcFrete.Num_Proc 
                                                       AND parc_proc.StatusParc_proc <> 2 
                                                       UNION ALL 
                                                       SELECT ISNULL(CAST(SUM(ContasPagas.ValorProc_Pag) AS NUMERIC(18, 2)), 0) AS MyVal 
                                                             ,ISNULL(CAST(SUM(ContasPagas.DescParc_pag) AS NUMERIC(18, 2)), 0) AS Desconto 
                                                             ,ISNULL(CAST(SUM(ContasPagas.ValorProc_Pag + contaspagas.descParc_Pag) AS NUMERIC(18, 2)), 0) AS SubTotal 
                                                       FROM ContasPagas 
                                                       WHERE ContasPagas.Empresa_pag = NumProcFrete.Empresa_Proc 
                                                       AND ContasPagas.ObraProc_Pag = NumProcFrete.Obra_Proc 
                                                       AND ContasPagas.NumProc_Pag = NumProcFrete.Num_Proc) P) Parc_proc")

            ' processosCot is placed into IN (...) exactly as written, so it must be a
            ' comma-separated list of quoted keys built as empresa|obra|process, e.g.
            ' '1|A10|25','1|A10|26'. The subquery is compared with =, so those processes must
            ' resolve to one purchase order. Two distinct orders make SQL Server raise an error,
            ' and none yields no rows.
            sql.AppendLine("WHERE Principal.Empresa_ReqComp = NumProcFrete.Empresa_proc
                               AND Principal.Obra_ReqComp = NumProcFrete.Obra_Proc
                               AND Principal.NumOC_ReqComp = (SELECT DISTINCT RequisicaoCompra.NumOC_ReqComp
						                                      FROM Dados_Proc 
						                                      INNER JOIN RequisicaoCompra ON Empresa_ReqComp = Empresa_proc 
						                                      AND Obra_ReqComp = Obra_Proc 
						                                      AND NumOC_ReqComp = OrdemCompra_Proc
                                                              WHERE CAST(Empresa_Proc As VARCHAR) + '|' + Obra_Proc + '|' + CAST(Num_Proc AS VARCHAR) IN (" & processosCot & ")) ")

            ' Leaves out any process that already has an Entrada row, whatever quantity was
            ' received.
            sql.AppendLine(" AND NOT EXISTS (SELECT EMPRESA_ENT 
                                              FROM Entrada 
				                              WHERE Empresa_ent = Empresa_proc 
				                              AND Obra_ent = Obra_Proc 
				                              AND NumProc_ent = Num_Proc) ")

            ' With buscaFrete, only TipoDoc_Proc 4 is kept, plus 10 and 26 when DadosProcParam has
            ' Frete_ProcPar = 1. Otherwise every type except 10 passes.
            If buscaFrete Then
                sql.AppendLine(" AND (NumProcFrete.TipoDoc_Proc = 4 OR (NumProcFrete.TipoDoc_Proc = 10 AND DadosProcParam.Frete_ProcPar = 1) OR (NumProcFrete.TipoDoc_Proc = 26 AND DadosProcParam.Frete_ProcPar = 1)) ")
            Else
                sql.AppendLine(" AND TipoDoc_Proc <> 10")
            End If

            ' The finished text goes to loadDefaultView on the new Dados_Proc, which is returned
            ' with whatever rows it loaded.
            proc.loadDefaultView(sql.ToString)

            Return proc

        Catch ex As Exception
            ' Rethrows the exception unchanged, keeping the original stack trace, so the caller
            ' deals with any database error.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists the processes of one empresa and obra whose Frete process number equals processoFrete
    ''' and that are not themselves flagged Frete_ProcPar = 1. Each row carries totals, delivery
    ''' date, supplier and order data.
    ''' </summary>
    Public Function ConsultarDadosEntregaProcessoCotacaoPorProcFrete(empresa As Short, obra As String, processoFrete As Integer) As Dados_Proc
        Dim sql As New StringBuilder, tabelas As String() = New String(1) {}
        Dim processos As New Dados_Proc

        Try

            ' These two lists feed the UNION in TabProcesso and must keep the same count and order
            ' of columns. The result takes the column names of the first list, so the aliases in
            ' the second list do not matter.
            tabelas(0) = "Num_Proc, Obra_Proc, CodForn_Proc, User_Proc, Data_Proc, TipoDoc_Proc, NumCot_Proc, IntExt_Proc, Coalesce(CodMed_Proc, 0) CodMed_Proc, Contrato_Proc, OrdemCompra_Proc, Empresa_Proc, Anexos_proc"
            tabelas(1) = "NumProc_Pag, ObraProc_Pag, CodForn_Pag, User_Pag, DataProc_Pag, TipoProc_Pag, NumCot_Pag, IntExt_Pag, Coalesce(CodMed_Pag, 0) CodMed_Proc, Contrato_Pag, OrdemCompra_Pag, Empresa_pag, Anexos_pag"

            ' Contrato_Proc prefers the highest contract from AdiantamentoContrato. A missing
            ' supplier reads 'Fornecedor inexistente', DtEntregaFormatada uses style 103
            ' (dd/mm/yyyy), and OcpAcordoCorp is 1 when the order carries NumAc_Ocp. The
            ' VendaTransFinac subquery must find at most one VincProcVend row per process.
            sql.AppendFormat("Select TabProcesso.Num_Proc, TabProcesso.Obra_Proc, CodForn_Proc, User_Proc, Data_Proc, TipoDoc_Proc, NumCot_Proc, {2}      IntExt_Proc, Coalesce(CodMed_Proc, 0) CodMed_Proc, Coalesce(AdiantamentoContrato.ContratoAd, Contrato_Proc) AS Contrato_Proc, {2}      OrdemCompra_Proc, TabProcesso.Empresa_Proc, Anexos_proc {2}      , COALESCE(Pessoas.Nome_pes,'Fornecedor inexistente') AS Nome_pes {2}      , cpf_pes {2}      ,(SELECT Venda_Vpv FROM VincProcVend {2}         WHERE TabProcesso.Empresa_proc = VincProcVend.EmpresaProc_Vpv {2}           AND TabProcesso.Num_Proc = VincProcVend.Proc_Vpv {2}           AND TabProcesso.Obra_Proc = VincProcVend.ObraProc_Vpv) AS VendaTransFinac {2}      ,DataEntrega_HDt, CONVERT(VARCHAR(10), DataEntrega_HDt, 103) as DtEntregaFormatada, MyVal, Desconto, SubTotal {2}      , Adiantamento_ProcPar {2}      , ISNULL(Frete_ProcPar, 0) Frete_ProcPar {2}      , Obs_Ocp {2}      , ObsPag_Ocp {2}      , ObsEntreg_Ocp {2}      , PorcTolEntrega_obr {2}      , PorcTotPrecoUnit_Obr {2}      , descr_obr {2}      , NumCsf_ProcPar {2}      , CASE WHEN NumAc_Ocp IS NOT NULL THEN 1 ELSE 0 END AS OcpAcordoCorp {2}      , NumAc_Ocp {2}      , ChaveNFe_ProcPar, TemNota {2}  FROM (Select {0} FROM Dados_Proc {2}	        UNION {2}	       Select {1} FROM ContasPagas WHERE Status_pag = 1) As TabProcesso {2}", tabelas(0), tabelas(1), Environment.NewLine)


            ' Applies the same totals as the first query to TabProcesso.
            sql.AppendFormat("OUTER APPLY (Select SUM(MyVal) MyVal, SUM(Desconto) Desconto, SUM(SubTotal) As SubTotal FROM ( {0}			  Select ISNULL(CAST(SUM(Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc - Parc_Proc.DescParc_Proc) As NUMERIC(18, 2)), 0) As MyVal {0}                   ,ISNULL(CAST(SUM(Parc_Proc.descParc_Proc) As NUMERIC(18, 2)), 0) As Desconto {0}                   ,ISNULL(CAST(SUM(Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc) As NUMERIC(18, 2)), 0) As SubTotal {0}               FROM Parc_Proc {0}              WHERE Parc_Proc.Empresa_proc = TabProcesso.Empresa_Proc {0}                And parc_proc.Obra_Proc = TabProcesso.Obra_Proc {0}                And Parc_Proc.Num_Proc = TabProcesso.Num_Proc {0}                And parc_proc.StatusParc_proc <> 2 {0}              UNION ALL {0}             Select ISNULL(CAST(SUM(ContasPagas.ValorProc_Pag) As NUMERIC(18, 2)), 0) As MyVal {0}                   ,ISNULL(CAST(SUM(ContasPagas.DescParc_pag) As NUMERIC(18, 2)), 0) As Desconto {0}                   ,ISNULL(CAST(SUM(ContasPagas.ValorProc_Pag + contaspagas.descParc_Pag) As NUMERIC(18, 2)), 0) As SubTotal {0}               FROM ContasPagas {0}              WHERE ContasPagas.Empresa_pag = TabProcesso.Empresa_Proc {0}                And ContasPagas.ObraProc_Pag = TabProcesso.Obra_Proc {0}                And ContasPagas.NumProc_Pag = TabProcesso.Num_Proc) P) Parc_proc {0}", Environment.NewLine)


            ' Runs in the opposite direction from the first query. Here the current process is
            ' NumProc_PrVinc, so NumProcVinc_PrVinc gives the process it is linked to, which the
            ' WHERE uses as the fallback Frete number.
            sql.AppendFormat("OUTER APPLY (SELECT NumProc_PrVinc, NumProcVinc_PrVinc  {0}                 FROM ProcVinc AS pv {0}                WHERE pv.Empresa_PrVinc = TabProcesso.Empresa_Proc {0}                  AND pv.Obra_PrVinc = TabProcesso.Obra_Proc {0}                  AND pv.NumProc_PrVinc = TabProcesso.Num_Proc {0}                   GROUP BY NumProc_PrVinc, NumProcVinc_PrVinc ) AS ProcVinc ", Environment.NewLine)

            ' Looks for another process in the same quotation (NumCot_Proc above 0) with TipoDoc
            ' 10 or 26 and Frete_ProcPar = 1, and returns its number as numProcFrete. A process
            ' with quotation 0 gets null here and relies on ProcVinc instead.
            sql.AppendFormat("OUTER APPLY(SELECT dp.Num_Proc AS numProcFrete   {0}                FROM (SELECT Empresa_Proc, Obra_Proc, Num_Proc, NumCot_Proc, TipoDoc_Proc   {0}                        FROM Dados_Proc  {0}                      UNION  {0}                      SELECT Empresa_pag, ObraProc_Pag, NumProc_Pag, NumCot_Pag, TipoProc_Pag  {0}                        FROM ContasPagas WHERE Status_pag = 1) AS dp  {0}    INNER JOIN DadosProcParam  {0}            ON Empresa_proc = Empresa_ProcPar  {0}           AND Obra_Proc = Obra_ProcPar  {0}           AND Num_Proc = NumProc_ProcPar  {0}         WHERE dp.Empresa_proc = TabProcesso.Empresa_proc  {0}           AND dp.Obra_Proc = TabProcesso.Obra_Proc  {0}           AND dp.NumCot_Proc = TabProcesso.NumCot_Proc  {0}           AND TabProcesso.NumCot_Proc > 0           AND Frete_ProcPar = 1  {0}           AND dp.TipoDoc_Proc IN (10, 26)  {0}           AND dp.Num_Proc <> TabProcesso.Num_Proc) AS tabFrete", Environment.NewLine)

            ' DadosProcParam is an INNER JOIN, so processes without parameters are excluded. The
            ' Notfisc_Proc subquery is grouped to one row per process, which makes TemNota 1 or
            ' null without multiplying rows. The HistoricoDtEntrega apply keeps the entry with the
            ' highest Num_HDt for the process and its order; with no history, DataEntrega_HDt is
            ' null.
            sql.AppendFormat("INNER JOIN DadosProcParam On  DadosProcParam.Empresa_ProcPar = TabProcesso.Empresa_proc {0}  And DadosProcParam.Obra_ProcPar = TabProcesso.Obra_Proc {0}  And DadosProcParam.NumProc_ProcPar = TabProcesso.Num_Proc {0}LEFT JOIN ( {0}       SELECT Notfisc_Proc.Empresa_proc, Notfisc_Proc.Obra_Proc, Notfisc_Proc.Num_Proc, 1 AS TemNota {0}       FROM Notfisc_Proc {0}       GROUP BY Notfisc_Proc.Empresa_proc, Notfisc_Proc.Obra_Proc, Notfisc_Proc.Num_Proc {0}  ) AS Notfisc_Proc {0}  ON Notfisc_Proc.Empresa_Proc = TabProcesso.Empresa_Proc {0} AND Notfisc_Proc.Obra_Proc = TabProcesso.Obra_Proc {0} AND Notfisc_Proc.Num_Proc = TabProcesso.Num_Proc{0} LEFT JOIN Pessoas On  TabProcesso.CodForn_Proc = Pessoas.cod_pes {0} OUTER APPLY(SELECT DataEntrega_HDt FROM ( {0}				    SELECT  DataEntrega_HDt As DataEntrega_HDt, HistoricoDtEntrega.Num_HDt, MAX(HistoricoDtEntrega.Num_HDt) OVER() MaxNum_HDt {0}				    FROM HistoricoDtEntrega  {0}				    WHERE HistoricoDtEntrega.Empresa_HDt = TabProcesso.Empresa_proc {0}				    AND HistoricoDtEntrega.Obra_HDt = TabProcesso.Obra_proc {0}				    AND HistoricoDtEntrega.NumOC_HDt = TabProcesso.OrdemCompra_Proc {0}				    AND HistoricoDtEntrega.NumProc_HDt = TabProcesso.Num_Proc {0}             ) HistoricoDtEntrega {0}           WHERE HistoricoDtEntrega.Num_HDt = HistoricoDtEntrega.MaxNum_HDt) AS  HistoricoDtEntrega {0} ", Environment.NewLine)

            ' The Antecipado INNER JOIN keeps a process only if one of two branches matches. The
            ' first branch needs Adiantamento_ProcPar = 1 and more quantity ordered than received:
            ' 15 ordered and 12 received leaves 3 and passes, while 15 received fails. The second
            ' branch needs Adiantamento_ProcPar of 0 or null and a parcel whose status is not 2
            ' and whose Conf_Proc is null or lacks Q. ContasPagas rows are tagged 2 in that
            ' branch, so only Parc_Proc rows can satisfy it. Both branches need items with an
            ' FEstoque row where Status_Est = 1. Obras must exist, while OrdemCompra is optional.
            sql.AppendFormat("INNER JOIN (Select Itens_Proc.Empresa_item, Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item, SUM(Itens_Proc.QtdeProc_Item) As QtdeItens, Entr.QtdeEntrada {0}                FROM Itens_Proc {0}               INNER JOIN DadosProcParam On  Itens_Proc.NumProc_Item = DadosProcParam.NumProc_ProcPar {0}                 And Itens_Proc.Empresa_item = DadosProcParam.Empresa_ProcPar {0}                 And Itens_Proc.ObraProc_Item = DadosProcParam.Obra_ProcPar {0}                LEFT JOIN (Select Empresa_ent, NumProc_ent, Obra_ent, SUM(Qtde_ent) As QtdeEntrada {0}                           FROM Entrada {0}                          GROUP BY Empresa_ent,NumProc_ent,Obra_ent) As Entr {0}               On Itens_Proc.Empresa_item = Entr.Empresa_ent {0}              And Itens_Proc.ObraProc_Item = Entr.Obra_ent {0}              And Itens_Proc.NumProc_Item = Entr.NumProc_ent {0} INNER JOIN FEstoque {0}         ON Empresa_est = Empresa_item {0}        AND Obra_Est = ObraProc_Item {0}        AND NumProc_Est = NumProc_Item {0}        AND Ins_Est = CodInsProc_Item {0}        AND Status_Est = 1 {0}           GROUP BY Itens_Proc.Empresa_item,Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item,Entr.QtdeEntrada, DadosProcParam.Adiantamento_ProcPar {0}          HAVING (SUM(Itens_Proc.QtdeProc_Item) - COALESCE(Entr.QtdeEntrada, 0) > 0 And DadosProcParam.Adiantamento_ProcPar = 1) {0}           UNION {0}          Select Itens_Proc.Empresa_item, Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item, 0 As QtdeItens, 0 As QtdeEntrada {0}            FROM Itens_Proc {0}           INNER JOIN (Select StatusParc_Proc As Status_Proc, Empresa_Proc, Obra_Proc, Num_Proc, DtPagParc_Proc, Conf_Proc   {0}                         FROM Parc_Proc WHERE StatusParc_Proc <> 2  {0}                         UNION ALL  {0}					   Select 2, Empresa_pag, ObraProc_Pag, NumProc_Pag, DataVencParc_Pag, ConfProc_Pag FROM ContasPagas) As Parc_Proc {0}			  On Itens_Proc.Empresa_item = Parc_Proc.Empresa_proc {0}             And Itens_Proc.NumProc_Item = Parc_Proc.Num_Proc {0}             And Itens_Proc.ObraProc_Item = Parc_Proc.Obra_Proc {0} INNER JOIN FEstoque {0}         ON Empresa_est = Empresa_item {0}        AND Obra_Est = ObraProc_Item {0}        AND NumProc_Est = NumProc_Item {0}        AND Ins_Est = CodInsProc_Item {0}        AND Status_Est = 1 {0}           INNER JOIN DadosProcParam {0}              On Parc_Proc.Empresa_proc = DadosProcParam.Empresa_ProcPar {0}             And Parc_Proc.Obra_Proc = DadosProcParam.Obra_ProcPar {0}             And Parc_Proc.Num_Proc = DadosProcParam.NumProc_ProcPar {0}           WHERE (Parc_Proc.Conf_Proc Not Like '%Q%' OR Parc_Proc.Conf_Proc IS NULL) {0}             AND Parc_Proc.Status_Proc <> 2 {0}             AND COALESCE(DadosProcParam.Adiantamento_ProcPar, 0) = 0 {0}           GROUP BY Itens_Proc.Empresa_item, Itens_Proc.ObraProc_Item, Itens_Proc.NumProc_Item) AS Antecipado {0}    ON  TabProcesso.Empresa_proc = Antecipado.Empresa_item {0}   AND TabProcesso.Obra_Proc = Antecipado.ObraProc_item {0}   AND TabProcesso.Num_Proc = Antecipado.NumProc_Item {0} INNER JOIN Obras {0}    ON TabProcesso.Empresa_Proc = Empresa_obr {0}   AND TabProcesso.Obra_Proc = cod_obr {0}  LEFT JOIN OrdemCompra {0}    ON TabProcesso.Empresa_Proc = Empresa_Ocp {0}   AND TabProcesso.Obra_Proc = Obra_Ocp {0}   AND TabProcesso.OrdemCompra_Proc = NumeroOC_Ocp {0}", Environment.NewLine)

            ' Takes the highest Contrato_AdCont for the process. With no rows, MAX is null and the
            ' select falls back to Contrato_Proc.
            sql.AppendFormat(" OUTER APPLY(SELECT MAX(Contrato_AdCont) AS ContratoAd FROM AdiantamentoContrato  WHERE Empresa_AdCont = TabProcesso.Empresa_Proc And Obra_AdCont = TabProcesso.Obra_Proc And NumProc_AdCont = TabProcesso.Num_Proc) AS AdiantamentoContrato", Environment.NewLine)

            ' obra is escaped by doubling single quotes, while empresa and processoFrete are
            ' numeric types and are formatted directly. numProcFrete from the quotation takes
            ' precedence over NumProcVinc_PrVinc. Frete_ProcPar = 0 keeps the Frete process itself
            ' out of the list.
            sql.AppendLine(String.Format(" WHERE TabProcesso.Empresa_Proc = {0}
                                 AND TabProcesso.Obra_Proc = '{1}'
                                 AND ISNULL(numProcFrete, NumProcVinc_PrVinc) = {2}
                                 AND Frete_ProcPar = 0 ", empresa, Replace(obra, "'", "''"), processoFrete))

            processos.loadDefaultView(sql.ToString)
            Return processos

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
