' Compares a planned cost against what has been disbursed or projected for it, and produces either
' a report query or a readable error message. MontarConsultaValidarCustoDesembolsoGestaoPlan first
' runs a batch that fills the work tables dbo.custo_diff_desembolso and dbo.processos. It then
' returns the text of a second query that reads dbo.processos, so that text must run after its own
' batch and against the same database. ValidarCustoDesembolsoProjecaoCont runs its comparison
' itself and turns each divergent row into message lines. Both filter by the given company and
' obra and treat an absolute gap above 0.20 as a divergence.
Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Obras.Domain
Imports Talledex.UAU.Obras.Enums
Imports Talledex.UAU.Obras.Services.PlanilhaService
Imports Talledex.UAU.Reports.Services
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.CalculoParcelas
Imports Talledex.UAU.Fiscal.Enumeradores
Imports Newtonsoft.Json
Imports UAUADODB
Imports Talledex.UAU.Obras.Execucao
Imports Talledex.UAU.TeldeLin
Partial Public Class GerPlanejamentoObra


#Region "Declarações"

#End Region


#Region "Métodos"


#End Region


#Region "Classes Auxiliares"

    ''' <summary>
    ''' Holds four values for an input used in a composition; it has no behaviour of its own.
    ''' </summary>
    Public Class InsumoComposicao

#Region "Propriedades"
        Public Property Ins_cins As String
        Public Property Descr_ins As String
        Public Property AtInat_ins As Byte
        Public Property CodUn_UnIns As String
#End Region

    End Class

#End Region

End Class

#Region "Métodos Partial"
Partial Public Class GerPlanejamentoObra
#Region "Métodos Privados"
#End Region

#Region "Métodos"

    ''' <summary>
    ''' Executes the first batch itself and returns, without running it, the query that lists
    ''' divergent processes. The caller must run the returned text afterwards on the same database,
    ''' because it reads dbo.processos. The company is inlined as digits and the obra as a quoted
    ''' literal. Exceptions propagate to the caller.
    ''' </summary>
    Private Function MontarConsultaValidarCustoDesembolsoGestaoPlan(empresa As Short, obra As String) As String

        Dim resultadoExecucao As New ResultadoExecucao()

        Dim nsql As New SqlClientEntity
        Dim sb As New Text.StringBuilder
        ' Doubling each apostrophe lets the obra code sit inside the single-quoted T-SQL literals
        ' that follow.
        Dim obraSql As String = obra?.Replace("'", "''")


        Try
            resultadoExecucao.Sucesso = True

            ' Its text leads the batch, ahead of the SELECT INTO statements that create
            ' dbo.custo_diff_desembolso and dbo.processos; SELECT INTO raises an error when its
            ' target table already exists.
            sb.AppendLine(LimparTabelasTemporarias())

            'preenche o total do desembolso pela plmes de cada item 
            sb.AppendLine("WITH D AS (")
            ' The CTE D stacks the projected, to-pay and paid disbursement views with UNION ALL
            ' and regroups by the eight key columns. Each inner GROUP BY already totals its own
            ' view, so the outer SUM only adds up the three partial totals per key.
            sb.AppendLine("    SELECT Empresa, Obra, ProdutoPL, ContratoPL, ItemPL, CompPL, InsumoPL, PlMes,")
            sb.AppendLine("           SUM(Total) AS total")
            sb.AppendLine("    FROM (")
            sb.AppendLine("        SELECT d.Empresa_Prj   AS Empresa,")
            sb.AppendLine("               d.Obra_Prj      AS Obra,")
            sb.AppendLine("               d.ProdutoPl_Prj AS ProdutoPL,")
            sb.AppendLine("               d.ContratoPl_Prj AS ContratoPL,")
            sb.AppendLine("               d.ItemPl_Prj    AS ItemPL,")
            sb.AppendLine("               d.CompPl_Prj    AS CompPL,")
            sb.AppendLine("               d.InsumoPl_Prj  AS InsumoPL,")
            sb.AppendLine("               d.PlMes_Prj     AS PlMes,")
            sb.AppendLine("               SUM(d.Total_Prj) AS Total")
            sb.AppendLine("        FROM VwDesembolsoPrj d")
            sb.AppendLine("        GROUP BY d.Empresa_Prj, d.Obra_Prj, d.ProdutoPl_Prj, d.ContratoPl_Prj, d.ItemPl_Prj, d.CompPl_Prj, d.InsumoPl_Prj, d.PlMes_Prj")
            sb.AppendLine("        UNION ALL")
            sb.AppendLine("        SELECT d.Empresa_des   AS Empresa,")
            sb.AppendLine("               d.Obra_des      AS Obra,")
            sb.AppendLine("               d.ProdutoPL_des AS ProdutoPL,")
            sb.AppendLine("               d.ContratoPL_des AS ContratoPL,")
            sb.AppendLine("               d.ItemPL_des    AS ItemPL,")
            sb.AppendLine("               d.CompPL_des    AS CompPL,")
            sb.AppendLine("               d.InsumoPL_des  AS InsumoPL,")
            sb.AppendLine("               d.PlMes_des     AS PlMes,")
            sb.AppendLine("               SUM(d.TotalLiq_des) AS Total")
            sb.AppendLine("        FROM VwDesembolsoAPagar d")
            sb.AppendLine("        GROUP BY d.Empresa_des, d.Obra_des, d.ProdutoPL_des, d.ContratoPL_des, d.ItemPL_des, d.CompPL_des, d.InsumoPL_des, d.PlMes_des")
            sb.AppendLine("        UNION ALL")
            sb.AppendLine("        SELECT d.Empresa_des   AS Empresa,")
            sb.AppendLine("               d.Obra_des      AS Obra,")
            sb.AppendLine("               d.ProdutoPL_des AS ProdutoPL,")
            sb.AppendLine("               d.ContratoPL_des AS ContratoPL,")
            sb.AppendLine("               d.ItemPL_des    AS ItemPL,")
            sb.AppendLine("               d.CompPL_des    AS CompPL,")
            sb.AppendLine("               d.InsumoPL_des  AS InsumoPL,")
            sb.AppendLine("               d.PlMes_des     AS PlMes,")
            sb.AppendLine("               SUM(d.TotalLiq_des) AS Total")
            sb.AppendLine("        FROM VwDesembolsoPago d")
            sb.AppendLine("        GROUP BY d.Empresa_des, d.Obra_des, d.ProdutoPL_des, d.ContratoPL_des, d.ItemPL_des, d.CompPL_des, d.InsumoPL_des, d.PlMes_des")
            sb.AppendLine("    ) X")
            sb.AppendLine("    GROUP BY Empresa, Obra, ProdutoPL, ContratoPL, ItemPL, CompPL, InsumoPL, PlMes")
            sb.AppendLine(")")
            sb.AppendLine("SELECT")
            sb.AppendLine("    v.Empresa_cins,")
            sb.AppendLine("    v.Obra_cins,")
            sb.AppendLine("    v.Prod_cins,")
            sb.AppendLine("    v.Contrato_cins,")
            sb.AppendLine("    v.Item_cins,")
            sb.AppendLine("    v.Comp_cins,")
            sb.AppendLine("    v.Ins_cins,")
            sb.AppendLine("    v.Mes_pls,")
            sb.AppendLine("    SUM(v.CustoTotal)           AS CustoTotal,")
            ' ISNULL turns a cost row with no matching disbursement into zero, so a cost that has
            ' no disbursement at all counts as a full difference.
            sb.AppendLine("    SUM(ISNULL(d.total, 0))     AS total_desembolso")
            sb.AppendLine("INTO dbo.custo_diff_desembolso")
            sb.AppendLine("FROM VwCalculoCusto v")
            ' The LEFT JOIN keeps every cost row even when D has nothing for that key.
            sb.AppendLine("LEFT JOIN D d")
            sb.AppendLine("  ON d.Empresa    = v.Empresa_cins")
            sb.AppendLine(" AND d.Obra       = v.Obra_cins")
            sb.AppendLine(" AND d.ProdutoPL  = v.Prod_cins")
            sb.AppendLine(" AND d.ContratoPL = v.Contrato_cins")
            sb.AppendLine(" AND d.ItemPL     = v.Item_cins")
            sb.AppendLine(" AND d.CompPL     = v.Comp_cins")
            sb.AppendLine(" AND d.InsumoPL   = v.Ins_cins")
            sb.AppendLine(" AND d.PlMes      = v.Mes_pls")
            sb.AppendLine($"WHERE v.Empresa_cins = {empresa}")
            sb.AppendLine($"  AND v.Obra_cins    = '{obraSql}'")
            sb.AppendLine("GROUP BY v.Empresa_cins, v.Obra_cins, v.Prod_cins, v.Contrato_cins, v.Item_cins, v.Comp_cins, v.Ins_cins, v.Mes_pls")
            ' The two-sided HAVING keeps only keys whose gap exceeds 0.20 in either direction.
            ' Cost 100.00 against a disbursement of 99.85 gives 0.15 and is dropped. Against 99.70
            ' it gives 0.30 and is kept, and so is 100.30.
            sb.AppendLine("HAVING (SUM(v.CustoTotal) - SUM(ISNULL(d.total, 0)) > 0.20)")
            sb.AppendLine("    OR (SUM(v.CustoTotal) - SUM(ISNULL(d.total, 0)) < -0.20);")
            sb.AppendLine()
            'preenche o numero de processos da gpn
            sb.AppendLine("SELECT DISTINCT")
            ' DISTINCT keeps one row per process and key even when ItemProcSI holds several lines
            ' for it. The INNER JOIN limits processes to those that touch a key already recorded
            ' as divergent.
            sb.AppendLine("    i.Empresa_itsi,")
            sb.AppendLine("    i.Obra_itsi,")
            sb.AppendLine("    i.Contrato_itsi,")
            sb.AppendLine("    i.Prod_itsi,")
            sb.AppendLine("    i.Item_itsi,")
            sb.AppendLine("    i.Comp_itsi,")
            sb.AppendLine("    i.InsumoPL_itsi,")
            sb.AppendLine("    i.PLMes_itsi,")
            sb.AppendLine("    i.NumProc_itsi")
            sb.AppendLine("INTO dbo.processos")
            sb.AppendLine("FROM ItemProcSI i")
            sb.AppendLine("INNER JOIN dbo.custo_diff_desembolso c")
            sb.AppendLine("  ON i.Empresa_itsi  = c.Empresa_cins")
            sb.AppendLine(" AND i.Obra_itsi     = c.Obra_cins")
            sb.AppendLine(" AND i.Prod_itsi     = c.Prod_cins")
            sb.AppendLine(" AND i.Contrato_itsi = c.Contrato_cins")
            sb.AppendLine(" AND i.Item_itsi     = c.Item_cins")
            sb.AppendLine(" AND i.Comp_itsi     = c.Comp_cins")
            sb.AppendLine(" AND i.InsumoPL_itsi = c.Ins_cins")
            sb.AppendLine(" AND i.PLMes_itsi    = c.Mes_pls;")
            sb.AppendLine()

            ' Both SELECT INTO statements run in this single call, so dbo.processos is filled
            ' before the returned query can be executed. The builder is then cleared and reused
            ' for that second query.
            nsql.ExecuteSql(sb.ToString(), Nothing, CommandTypeEnum.adCmdText, 0)
            sb.Clear()

            'essa consulta fica mais facil de gerar os dados no excel do que no gride
            'para exibir no modal do sistema.
            sb.AppendLine("SELECT")
            sb.AppendLine("    Empresa_itsi,")
            sb.AppendLine("    Desc_emp,")
            sb.AppendLine("    Obra_itsi,")
            sb.AppendLine("    descr_obr,")
            sb.AppendLine("    Contrato_itsi,")
            sb.AppendLine("    Prod_itsi,")
            ' The LEFT JOIN to PrdSrv leaves the description null when no product matches, and
            ' that null is shown as 'Indireto'.
            sb.AppendLine("    ISNULL(Descricao_psc, 'Indireto') AS Descricao_psc,")
            sb.AppendLine("    Item_itsi,")
            sb.AppendLine("    Comp_itsi,")
            sb.AppendLine("    Descr_comp,")
            sb.AppendLine("    InsumoPL_itsi,")
            sb.AppendLine("    Descr_ins,")
            sb.AppendLine("    PLMes_itsi,")
            sb.AppendLine("    Desembolso.Num_proc,")
            sb.AppendLine("    ISNULL(Custo.TotalSiPorMes, 0) AS ValorCusto,")
            sb.AppendLine("    Desembolso.valor AS valorDesembolso,")
            ' This difference keeps its sign. Cost 460 against a disbursement of 500 gives -40,
            ' meaning more was disbursed than the items cost.
            sb.AppendLine("    ISNULL(Custo.TotalSiPorMes, 0) - Desembolso.valor AS Diferenca,")
            sb.AppendLine("    Acrescimo,")
            sb.AppendLine("    Desconto")
            sb.AppendLine("FROM dbo.processos")
            ' CROSS APPLY drops any process whose four branches return no rows, because the
            ' grouped subquery then yields no row at all. Such processes never appear in the
            ' report.
            sb.AppendLine("CROSS APPLY (")
            ' The four branch totals of each process are summed into one Valor, together with its
            ' Acrescimo and Desconto.
            sb.AppendLine("    SELECT Num_Proc, ISNULL(SUM(Valor), 0) AS Valor, SUM(Acrescimo) AS Acrescimo, SUM(Desconto) AS Desconto")
            sb.AppendLine("    FROM (")
            sb.AppendLine("        /* CONTAS A PAGAR */")
            sb.AppendLine("        SELECT")
            sb.AppendLine("            Parc_Proc.Num_Proc,")
            ' The payment date becomes a day-one text label. Month 3 gives '01/3/' followed by the
            ' year, with no zero padding. The outer grouping is by Num_Proc only, so this label
            ' only splits rows inside the branch.
            sb.AppendLine("            '01/' + CAST(MONTH(Parc_Proc.DtPagParc_Proc) AS VARCHAR) + '/' + CAST(YEAR(Parc_Proc.DtPagParc_Proc) AS VARCHAR) AS DtPagParc_Proc,")
            ' Each installment amount is value plus surcharge minus the AcrescDesc_Proc discounts
            ' with Tipo_acd 1 and Modo_acd 0, 1 or 2. For 1000 + 50 - 30 the branch reports 1020.
            sb.AppendLine("            ISNULL(SUM(ValorParc_Proc + AcrescParc_proc - ISNULL(DescN.DescNormal, 0)), 0) AS Valor,")
            sb.AppendLine("            SUM(AcrescParc_proc) AS Acrescimo,")
            sb.AppendLine("            ISNULL(SUM(DescN.DescNormal), 0) AS Desconto")
            sb.AppendLine("        FROM Parc_Proc WITH (NOLOCK)")
            sb.AppendLine("        OUTER APPLY (")
            sb.AppendLine("            SELECT SUM(adp.Valor_acd) AS DescNormal")
            sb.AppendLine("            FROM AcrescDesc_Proc AS adp WITH (NOLOCK)")
            sb.AppendLine("            WHERE adp.Empresa_acd = Empresa_proc")
            sb.AppendLine("              AND adp.Obra_acd = Obra_Proc")
            sb.AppendLine("              AND adp.NumProc_acd = Num_Proc")
            sb.AppendLine("              AND adp.NumParc_acd = NumParc_Proc")
            sb.AppendLine("              AND adp.Tipo_acd = 1")
            sb.AppendLine("              AND adp.Modo_acd IN (0, 1, 2)")
            sb.AppendLine("        ) AS DescN")
            sb.AppendLine($"        WHERE Empresa_proc = {empresa}")
            sb.AppendLine($"          AND Obra_Proc = '{obraSql}'")
            sb.AppendLine("          AND Num_Proc = processos.NumProc_itsi")
            ' Installments with StatusParc_proc 2 are excluded here and also in the linked to-pay
            ' branch.
            sb.AppendLine("          AND StatusParc_proc <> 2")
            sb.AppendLine("        GROUP BY Num_Proc, DtPagParc_Proc")
            sb.AppendLine("        UNION ALL")
            sb.AppendLine("        /* CONTAS PAGAS */")
            sb.AppendLine("        SELECT")
            sb.AppendLine("            ContasPagas.NumProc_Pag,")
            sb.AppendLine("            '01/' + CAST(MONTH(DataEmissao_Pag) AS VARCHAR) + '/' + CAST(YEAR(DataEmissao_Pag) AS VARCHAR) AS DtPagParc_Proc,")
            sb.AppendLine("            ISNULL(SUM(ValorProc_Pag), 0) AS Valor,")
            sb.AppendLine("            SUM(AcrescParc_Pag) AS Acrescimo,")
            sb.AppendLine("            ISNULL(SUM(DescN.DescNormal), 0) AS Desconto")
            sb.AppendLine("        FROM ContasPagas WITH (NOLOCK)")
            sb.AppendLine("        OUTER APPLY (")
            sb.AppendLine("            SELECT SUM(adp.Valor_acd) AS DescNormal")
            sb.AppendLine("            FROM AcrescDesc_Proc AS adp WITH (NOLOCK)")
            sb.AppendLine("            WHERE adp.Empresa_acd = Empresa_pag")
            sb.AppendLine("              AND adp.Obra_acd = ObraProc_Pag")
            sb.AppendLine("              AND adp.NumProc_acd = NumProc_Pag")
            sb.AppendLine("              AND adp.NumParc_acd = NumParc_Pag")
            sb.AppendLine("              AND adp.Tipo_acd = 1")
            sb.AppendLine("              AND adp.Modo_acd IN (0, 1, 2)")
            sb.AppendLine("        ) AS DescN")
            sb.AppendLine($"        WHERE Empresa_pag = {empresa}")
            sb.AppendLine($"          AND ObraProc_pag = '{obraSql}'")
            sb.AppendLine("          AND NumProc_pag = processos.NumProc_itsi")
            sb.AppendLine("        GROUP BY NumProc_Pag, DataEmissao_Pag")
            sb.AppendLine("        UNION ALL")
            ' The two linked branches total the processes that ProcVinc lists for the current
            ' process and credit their amounts to the current process number. Document type 4 is
            ' excluded in both.
            sb.AppendLine("        /* CONTAS A PAGAR – DESCONTOS E ACRESCIMOS (VÍNCULOS) */")
            sb.AppendLine("        SELECT processos.NumProc_itsi AS Num_Proc,")
            sb.AppendLine("            '01/' + CAST(MONTH(Parc_Proc.DtPagParc_Proc) AS VARCHAR) + '/' + CAST(YEAR(Parc_Proc.DtPagParc_Proc) AS VARCHAR) AS DtPagParc_Proc,")
            ' Unlike the first branch, this value subtracts DescParc_proc stored on the
            ' installment itself. A value of 1000 with a surcharge of 50 and a DescParc_proc of 30
            ' still gives 1020.
            sb.AppendLine("            ISNULL(SUM(ValorParc_Proc + AcrescParc_proc - DescParc_proc), 0) AS Valor,")
            sb.AppendLine("            SUM(AcrescParc_proc) AS Acrescimo,")
            sb.AppendLine("            ISNULL(SUM(DescParc_proc), 0) AS Desconto")
            sb.AppendLine("        FROM Parc_Proc WITH (NOLOCK)")
            sb.AppendLine("        INNER JOIN Dados_Proc AS dp WITH (NOLOCK)")
            sb.AppendLine("          ON dp.Empresa_proc = Parc_Proc.Empresa_proc")
            sb.AppendLine("         AND dp.Obra_Proc    = Parc_Proc.Obra_Proc")
            sb.AppendLine("         AND dp.Num_Proc     = Parc_Proc.Num_Proc")
            sb.AppendLine("        OUTER APPLY (")
            sb.AppendLine("            SELECT SUM(adp.Valor_acd) AS DescNormal")
            sb.AppendLine("            FROM AcrescDesc_Proc AS adp WITH (NOLOCK)")
            sb.AppendLine("            WHERE adp.Empresa_acd = Parc_Proc.Empresa_proc")
            sb.AppendLine("              AND adp.Obra_acd    = Parc_Proc.Obra_Proc")
            sb.AppendLine("              AND adp.NumProc_acd = Parc_Proc.Num_Proc")
            sb.AppendLine("              AND adp.NumParc_acd = Parc_Proc.NumParc_Proc")
            sb.AppendLine("              AND adp.Tipo_acd = 1")
            sb.AppendLine("              AND adp.Modo_acd IN (0, 1, 2)")
            sb.AppendLine("        ) AS DescN")
            sb.AppendLine($"        WHERE Parc_Proc.Empresa_proc = {empresa}")
            sb.AppendLine($"          AND Parc_Proc.Obra_Proc = '{obraSql}'")
            sb.AppendLine("          AND dp.TipoDoc_Proc <> 4")
            sb.AppendLine("          AND Parc_Proc.Num_Proc IN (")
            sb.AppendLine("              SELECT NumProcVinc_PrVinc")
            sb.AppendLine("              FROM ProcVinc WITH (NOLOCK)")
            sb.AppendLine($"              WHERE ProcVinc.Empresa_PrVinc = {empresa}")
            sb.AppendLine($"                AND ProcVinc.Obra_PrVinc = '{obraSql}'")
            sb.AppendLine("                AND ProcVinc.NumProc_PrVinc = processos.NumProc_itsi")
            sb.AppendLine("          )")
            sb.AppendLine("          AND StatusParc_proc <> 2")
            ' Grouping by date alone suffices here, because every row already carries the single
            ' process number taken from processos.
            sb.AppendLine("        GROUP BY DtPagParc_Proc")
            sb.AppendLine("        UNION ALL")
            sb.AppendLine("        /* CONTAS PAGAS – DESCONTOS E ACRESCIMOS (VÍNCULOS) */")
            sb.AppendLine("        SELECT processos.NumProc_itsi AS Num_Proc,")
            sb.AppendLine("            '01/' + CAST(MONTH(DataEmissao_Pag) AS VARCHAR) + '/' + CAST(YEAR(DataEmissao_Pag) AS VARCHAR) AS DtPagParc_Proc,")
            sb.AppendLine("            ISNULL(SUM(ValorProc_Pag), 0) AS Valor,")
            sb.AppendLine("            SUM(AcrescParc_Pag) AS Acrescimo,")
            sb.AppendLine("            ISNULL(SUM(DescN.DescNormal), 0) AS Desconto")
            sb.AppendLine("        FROM ContasPagas WITH (NOLOCK)")
            sb.AppendLine("        OUTER APPLY (")
            sb.AppendLine("            SELECT SUM(adp.Valor_acd) AS DescNormal")
            sb.AppendLine("            FROM AcrescDesc_Proc AS adp WITH (NOLOCK)")
            sb.AppendLine("            WHERE adp.Empresa_acd = Empresa_pag")
            sb.AppendLine("              AND adp.Obra_acd = ObraProc_Pag")
            sb.AppendLine("              AND adp.NumProc_acd = NumProc_Pag")
            sb.AppendLine("              AND adp.NumParc_acd = NumParc_Pag")
            sb.AppendLine("              AND adp.Tipo_acd = 1")
            sb.AppendLine("              AND adp.Modo_acd IN (0, 1, 2)")
            sb.AppendLine("        ) AS DescN")
            sb.AppendLine($"        WHERE Empresa_pag = {empresa}")
            sb.AppendLine($"          AND ObraProc_pag = '{obraSql}'")
            sb.AppendLine("          AND ContasPagas.TipoProc_Pag <> 4")
            sb.AppendLine("          AND NumProc_pag IN (")
            sb.AppendLine("              SELECT NumProcVinc_PrVinc")
            sb.AppendLine("              FROM ProcVinc WITH (NOLOCK)")
            sb.AppendLine($"              WHERE ProcVinc.Empresa_PrVinc = {empresa}")
            sb.AppendLine($"                AND ProcVinc.Obra_PrVinc = '{obraSql}'")
            sb.AppendLine("                AND ProcVinc.NumProc_PrVinc = processos.NumProc_itsi")
            sb.AppendLine("          )")
            sb.AppendLine("        GROUP BY NumProc_Pag, DataEmissao_Pag")
            sb.AppendLine("    ) Desembolso")
            sb.AppendLine("    GROUP BY Num_Proc")
            sb.AppendLine(") Desembolso")
            sb.AppendLine("OUTER APPLY (")
            ' Cost per process is quantity times price, minus the discount and
            ' excluded-installment amounts, plus the surcharge: 10 × 50 - (20 + 30) + 10 = 460. It
            ' is summed over all of the process's items, not per month.
            sb.AppendLine("    SELECT SUM((Qtde_itsi * Preco_itsi) - (ValDesconto_itsi + ValParcelaExcluida_itsi) + (ValAcrescimo_itsi)) AS TotalSiPorMes")
            sb.AppendLine("    FROM ItemProcSi WITH (NOLOCK)")
            sb.AppendLine($"    WHERE ItemProcSi.Empresa_itsi = {empresa}")
            sb.AppendLine($"      AND ItemProcSi.Obra_itsi    = '{obraSql}'")
            sb.AppendLine("      AND ItemProcSi.NumProc_itsi = Desembolso.Num_Proc")
            sb.AppendLine("    -- AND '01/' + CAST(MONTH(PLMes_itsi) AS VARCHAR) + '/' + CAST(YEAR(PLMes_itsi) AS VARCHAR) = Desembolso.DtPagParc_Proc")
            sb.AppendLine(") Custo")
            ' These INNER JOINs drop any row whose company, obra, input or composition has no
            ' matching record.
            sb.AppendLine("INNER JOIN Empresas      ON Codigo_emp  = Empresa_itsi")
            sb.AppendLine("INNER JOIN Obras         ON Cod_obr     = Obra_itsi AND Empresa_obr = Empresa_itsi")
            sb.AppendLine("INNER JOIN InsumosGeral  ON Cod_ins     = InsumoPL_itsi")
            sb.AppendLine("INNER JOIN Composicoes   ON Cod_comp    = Comp_itsi")
            sb.AppendLine("LEFT JOIN  PrdSrv        ON NumProd_psc = Prod_itsi")
            ' The same 0.20 tolerance is applied here to whole-process totals. A process can
            ' therefore be in dbo.processos and still be left out when those totals agree.
            sb.AppendLine("WHERE ABS(ISNULL(Custo.TotalSiPorMes, 0) - Desembolso.Valor) > 0.20;")

            ' Only the second query's text is returned; the first batch has already run by this
            ' point.
            Return sb.ToString()

        Catch ex As Exception

            resultadoExecucao.Sucesso = False

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Checks the planned balance in SiPend against projected payments in PagamentosSI, per input
    ''' and month, and reports the contracts on divergent rows. Success with no message means no
    ''' divergence was found. A failure carries either the formatted list or the exception text, so
    ''' errors are returned rather than raised.
    ''' </summary>
    Private Function ValidarCustoDesembolsoProjecaoCont(empresa As Short, obra As String) As ResultadoExecucao

        Dim resultadoExecucao As New ResultadoExecucao()
        Dim sb As New Text.StringBuilder

        Dim contratoDesembolso As New CntDesembolso

        Dim rsContratos As New UAUADODB.Recordset

        Dim obraSql As String = obra?.Replace("'", "''")

        Try
            resultadoExecucao.Sucesso = True
            ' The CTE totals quantity × price per company, obra, input and month, skipping inputs
            ' with Tipo_ins 1 or a nonzero Encargo_ins. It keeps groups whose gap exceeds 0.20
            ' after both sides are cast to two decimals. For example, 150.004 against 149.79
            ' becomes 150.00 - 149.79 = 0.21 and is reported.
            Dim sqlCont As String = $"
                        SET NOCOUNT ON;

             WITH Divergencias AS (
                        SELECT 
                            sp.Empresa_si,
                            sp.Obra_si,
                            sp.Ins_si,
                            sp.PlMes_si,
                            ISNULL(SUM(sp.Qdade_si * sp.Preco_si), 0) AS SaldoPlanejado,
                            ISNULL(pag.TotalProjetado, 0) AS TotalProjetado
                        FROM SiPend sp WITH(NOLOCK)
                        LEFT JOIN (
                            SELECT 
                                Empresa_psi, 
                                Obra_psi, 
                                Ins_psi, 
                                PlMes_psi,
                                SUM(Valor_psi) AS TotalProjetado
                            FROM PagamentosSI WITH(NOLOCK)
                            GROUP BY Empresa_psi, Obra_psi, Ins_psi, PlMes_psi
                        ) pag
                          ON sp.Empresa_si = pag.Empresa_psi
                         AND sp.Obra_si   = pag.Obra_psi
                         AND sp.Ins_si    = pag.Ins_psi
                         AND sp.PlMes_si  = pag.PlMes_psi
                        INNER JOIN Insumos i
                          ON i.Empresa_ins = sp.Empresa_si
                         AND i.Obra_ins   = sp.Obra_si
                         AND i.Cod_ins    = sp.Ins_si
                        WHERE i.Tipo_ins <> 1
                          AND i.Encargo_ins = 0
                          AND i.Empresa_ins = {empresa}
                          AND i.Obra_ins = '{obraSql}'
                        GROUP BY 
                            sp.Empresa_si, 
                            sp.Obra_si, 
                            sp.Ins_si, 
                            sp.PlMes_si, 
                            pag.TotalProjetado
                        HAVING 
                            ABS(
                                CAST(ISNULL(SUM(sp.Qdade_si * sp.Preco_si), 0) AS NUMERIC(30,2)) - CAST(ISNULL(pag.TotalProjetado, 0) AS NUMERIC(30,2))
                            ) > 0.20
                    )
                    SELECT DISTINCT
                        d.Empresa_si,
                        Desc_emp,
                        d.Obra_si,
                        Descr_obr,
                        CAST(p.CodCont_psi AS VARCHAR(50)) AS CodCont_psi, 
                        d.Ins_si,
	                    i.Descr_ins,
                        d.PlMes_si,
                        d.SaldoPlanejado,
                        d.TotalProjetado,
                        ABS(d.SaldoPlanejado - d.TotalProjetado) AS Diferenca
                    FROM Divergencias d
                    LEFT JOIN PagamentosSI p
                      ON p.Empresa_psi = d.Empresa_si
                      AND p.Obra_psi    = d.Obra_si
                      AND p.Ins_psi     = d.Ins_si
                      AND p.PlMes_psi   = d.PlMes_si
                    INNER JOIN Insumos i
                      ON i.Empresa_ins = d.Empresa_si
                     AND i.Obra_ins    = d.Obra_si
                     AND i.Cod_ins     = d.Ins_si
                    INNER JOIN Empresas
                     ON Codigo_emp = empresa_si
		            INNER JOIN obras 
		             ON cod_obr   = Obra_psi
		             AND Empresa_obr = Empresa_psi
                    WHERE p.CodCont_psi IS NOT NULL
                     ORDER BY
                        d.Empresa_si,
                        d.Obra_si; "

            ' Rows come back only for divergences that have at least one PagamentosSI row with a
            ' contract code, so a divergence with nothing projected produces no line. DISTINCT
            ' leaves one line per contract, so an input and month spread over two contracts yields
            ' two blocks.
            rsContratos = contratoDesembolso.LoadSqlRecordset(sqlCont, Nothing, CommandTypeEnum.adCmdStoredProc)
            'caso seja encontras divvergencia entre valor projetado x o planejamento
            If rsContratos Is Nothing OrElse rsContratos.EOF Then
                ' No rows means every checked input and month matched within tolerance; the result
                ' keeps Sucesso True and carries no message.
                Return resultadoExecucao
            End If

            resultadoExecucao.Sucesso = False
            sb.AppendLine(
                "Não é possível gravar a gestão do planejamento, pois existem valores projetados para o insumo ou contrato da empresa:")
            sb.AppendLine("")

            ' Each row becomes one block of labelled lines, closed by a 50-dash separator and a
            ' blank line, in the query's company and obra order.
            While Not rsContratos.EOF
                sb.AppendLine(
                    $"Empresa: {rsContratos.Fields("Empresa_si").Value} - {rsContratos.Fields("Desc_emp").Value}")

                sb.AppendLine(
                    $"Obra: {rsContratos.Fields("Obra_si").Value} - {rsContratos.Fields("Descr_obr").Value}")

                sb.AppendLine($"Contrato: {rsContratos.Fields("CodCont_psi").Value}")

                sb.AppendLine(
                    $"InsumoPL: {rsContratos.Fields("Ins_si").Value} - {rsContratos.Fields("Descr_ins").Value}")

                ' Format and FormatCurrency follow the current culture, so date layout, currency
                ' symbol and separators depend on the machine's settings.
                sb.AppendLine($"MesPL: {Format(rsContratos.Fields("PlMes_si").Value, "MM/yyyy")}")

                sb.AppendLine(
                    $"SaldoPlanejado: {FormatCurrency(rsContratos.Fields("SaldoPlanejado").Value)}")

                sb.AppendLine(
                    $"TotalProjetado: {FormatCurrency(rsContratos.Fields("TotalProjetado").Value)}")

                ' Diferenca is already absolute in the query, so the message never shows which
                ' side is larger.
                sb.AppendLine($"Diferenca: {FormatCurrency(rsContratos.Fields("Diferenca").Value)}")

                sb.AppendLine(New String("-"c, 50))
                sb.AppendLine("")

                rsContratos.MoveNext()
            End While

            resultadoExecucao.Mensagem = sb.ToString()

            Return resultadoExecucao
        Catch ex As Exception
            ' Errors from the query or the loop become a failed result carrying only the exception
            ' message, unlike the report builder above, which rethrows.
            resultadoExecucao.Sucesso = False
            resultadoExecucao.Mensagem = ex.Message

            Return resultadoExecucao
        End Try
    End Function

    ''' <summary>
    ''' Returns the description registered for an origin code, or Nothing when
    ''' DescricaoOrigemAltprecoIns has no such key. TryGetValue avoids an exception on a missing
    ''' key.
    ''' </summary>
    Public Function RetornarDescricaoOrigemAltprecoIns(origem As Integer) As String
        Dim descricao As String = Nothing

        If DescricaoOrigemAltprecoIns.TryGetValue(origem, descricao) Then
            Return descricao
        End If

        Return Nothing
    End Function
#End Region

End Class

#End Region
