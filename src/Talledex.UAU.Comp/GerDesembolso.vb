' Checks whether a construction site's spending for a month stays within its registered
' disbursement ceiling, and builds a planned-versus-payable-versus-paid breakdown for a range of
' months. VerificarDesembolsoObra reads the ceiling from CntDesembolso, then adds three monthly
' totals from the private helpers: open installments, paid bills and outgoing financial entries.
' It compares that sum plus the requested amount with the ceiling. ConsultarPlanejamento is
' independent of that check: it assembles one SQL text joining the same company and site filters
' over projected, pending and paid item rows. It returns the loaded recordset.
Imports System.Text
Imports Talledex.UAU.Repositorio

''' <summary>
''' Keeps no fields, so every call builds its own repository objects and calls do not depend on each
''' other or on call order.
''' </summary>
Public Class GerDesembolso
    ''' <summary>
    ''' Returns a ResultadoExecucao whose Sucesso is True when no ceiling is registered and the
    ''' company does not require one, or when the month's spending stays within the ceiling.
    ''' valorDescontadoDesembolso is subtracted from the projected total, so callers re-checking an
    ''' amount already counted can pass it to avoid counting it twice.
    ''' </summary>
    Public Function VerificarDesembolsoObra(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal mesDesembolso As String, ByVal valorDesembolsoSolicitado As Double, Optional ByVal valorDescontadoDesembolso As Double = 0) As ResultadoExecucao
        Dim resExec As New ResultadoExecucao
        Dim confUau As New GerConfiguracoesUAU
        Dim cntDesembolso As New CntDesembolso
        Dim obra As New GerObras
        Dim valorDesembolso As Double
        Dim valorContasAPagar As Double
        Dim valorTotalPago As Double
        Dim valorLancamentoFinanceiro As Double
        Dim valorTotal As Double
        Dim empresas As New GerEmpresas
        Try
            ' Only Valor_cd is fetched; the three Where values below are combined by Load("AND"),
            ' so a row must match company, site and month together.
            cntDesembolso.Query.AddResultColumn("Valor_cd")
            cntDesembolso.Where.Empresa_cd.Value = codigoEmpresa
            ' A Nothing site code is matched as an empty string rather than being sent as a null
            ' filter.
            cntDesembolso.Where.Obra_cd.Value = If(codigoObra, "")
            cntDesembolso.Where.Mes_cd.Value = mesDesembolso
            cntDesembolso.Query.Load("AND")
            ' With no ceiling row, the result depends only on the company setting; the spending
            ' totals are never queried on this path.
            If cntDesembolso.RowCount > 0 Then
                valorDesembolso = CDbl(cntDesembolso.GetColumn("Valor_cd"))
            Else
                ' The setting is lower-cased and concatenated with an empty string, so a missing
                ' value compares as empty and any casing of "sim" counts as required.
                If LCase(confUau.ConsultaConfigEmpresa(codigoEmpresa, "wexigeContdesembolso", "")) & "" = "sim" Then
                    ' VB string equality treats Nothing as equal to "", so a null site code also
                    ' takes this branch.
                    If codigoObra = "" Then
                        resExec.AddMensagem("Nos parâmetros da empresa, está definido que é obrigatório ter controle de desembolso, portanto faz-se necessário informar uma obra para o controle financeiro de saída!" & vbCrLf & vbCrLf)
                    Else
                        ' mesDesembolso must be convertible by CDate here and in the helpers; an
                        ' unparseable value raises a conversion error, which is rethrown.
                        resExec.AddMensagem("Não existe desembolso cadastrado para a empresa [" & codigoEmpresa & " - " & empresas.ConsultarDescricaoEmpresa(codigoEmpresa) & "] Obra [" & codigoObra & " - " & obra.ConsultarObraChave(codigoEmpresa, codigoObra).Descr_obr & "] e mês " & Format(CDate(mesDesembolso), "MM/yyyy") & "." & vbCrLf & vbCrLf)
                    End If
                    resExec.Sucesso = False
                Else
                    resExec.Sucesso = True
                End If
                ' Returning early means the disbursement totals and the ceiling comparison below
                ' are skipped whenever no ceiling row exists.
                Return resExec
            End If
            'Consolidar o total dos valores desembolsado 
            valorContasAPagar = VerificarDesembolsoContasAPagar(codigoEmpresa, codigoObra, mesDesembolso)
            ' Each helper reuses the same company, site and month, so all three totals cover the
            ' same period and filters.
            valorTotalPago = VerificarDesembolsoContasPagas(codigoEmpresa, codigoObra, mesDesembolso)
            valorLancamentoFinanceiro = VerificarControlesFinanceiros(codigoEmpresa, codigoObra, mesDesembolso)

            ' Example: 3000 payable, 4000 paid and 1000 in financial entries give a valorTotal of
            ' 8000.
            valorTotal = valorTotalPago + valorContasAPagar + valorLancamentoFinanceiro
            ' Continuing the example, with a ceiling of 10000, a request of 2500 and a discount of
            ' 300, 8000 + 2500 - 300 = 10200 exceeds 10000, so the over-limit message is built.
            If valorTotal + valorDesembolsoSolicitado - valorDescontadoDesembolso > valorDesembolso Then
                resExec.Mensagem = "Desembolso máximo da obra " & codigoObra & " para o mês pl " & Format(CDate(mesDesembolso), "MM/yyyy") & " foi atingido: " & Format(valorDesembolso, "Standard")
                resExec.Mensagem = "Contas a Pagar: " & Format(valorContasAPagar, "Standard")
                resExec.Mensagem = "Controles Financeiros: " & Format(valorLancamentoFinanceiro, "Standard")
                resExec.Mensagem = "Contas Pagas: " & Format(valorTotalPago, "Standard")
                resExec.Mensagem = "Total desembolsado: " & Format(valorTotal, "Standard")
                ' This reports the same expression as the test above minus the ceiling, i.e. how
                ' far the request overshoots; in the example 10200 - 10000 = 200.
                resExec.Mensagem = "Valor a gerar: " & Format(valorTotal + valorDesembolsoSolicitado - valorDescontadoDesembolso - valorDesembolso, "Standard") & vbCrLf
            End If
            ' Success is derived from the message text, not from the comparison: any text left
            ' after removing line breaks marks the check as failed.
            resExec.Sucesso = resExec.Mensagem.Replace(vbCrLf, "") = ""
            Return resExec
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Sums the net value (installment plus additions minus discounts) of installments for the site
    ''' whose payment date falls in the month, excluding status 2.
    ''' </summary>
    Private Function VerificarDesembolsoContasAPagar(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal mesDesembolso As String) As Double
        Dim itemProc As New Parc_Proc
        Try
            ' The window starts at the date passed as mesDesembolso, not at the first of its
            ' month, and ends at the last day of that month, so a mid-month value drops the
            ' earlier days. Single quotes in the site code are doubled so the SQL string literal
            ' is not cut short; for example O'B becomes 'O''B'.
            itemProc.loadDefaultView($"DECLARE @Empresa_proc1 SMALLINT;
                                            DECLARE @Obra_Proc2 VARCHAR(5);
                                            DECLARE @DtPagParc_Proc3 DATETIME;
                                            DECLARE @DtPagParc_Proc4 DATETIME;
                                            DECLARE @StatusParc_proc5 TINYINT;
                                            SET @Empresa_proc1 = {codigoEmpresa};
                                            SET @Obra_Proc2 = '{If(codigoObra, "").Replace("'", "''")}';
                                            SET @DtPagParc_Proc3 = '{CDate(mesDesembolso).ToString("MM/dd/yyyy")}';
                                            SET @DtPagParc_Proc4 = '{MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(mesDesembolso)).ToString("MM/dd/yyyy")}';
                                            SET @StatusParc_proc5 = 2;
                                            SELECT COALESCE(SUM([ValorParc_Proc]+[AcrescParc_proc]-[DescParc_proc]), 0) AS [Valor] 
                                            FROM Parc_Proc
                                            WHERE [Parc_Proc].[Empresa_proc] = @Empresa_proc1  
                                            AND [Parc_Proc].[Obra_Proc] = @Obra_Proc2  
                                            AND [Parc_Proc].[DtPagParc_Proc] >= @DtPagParc_Proc3  
                                            AND [Parc_Proc].[DtPagParc_Proc] <= @DtPagParc_Proc4  
                                            AND [Parc_Proc].[StatusParc_proc] <> @StatusParc_proc5;")
            ' SUM wrapped in COALESCE yields one row holding 0 when nothing matches, so Valor is 0
            ' rather than null for an empty month.
            If itemProc.RowCount = 0 Then Return 0
            Return CDbl(itemProc.GetColumn("Valor"))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Totals ValorProc_Pag for paid bills of the site, dated by DataEmissao_Pag within the same
    ''' month window as the payable query.
    ''' </summary>
    Private Function VerificarDesembolsoContasPagas(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal mesDesembolso As String) As Double
        Dim contasPagas As New ContasPagas
        Try
            ' Here the site is matched on ObraProc_Pag, and no status filter is applied, unlike
            ' the Parc_Proc query.
            contasPagas.loadDefaultView($"DECLARE @Empresa_pag1 SMALLINT;
                                            DECLARE @ObraProc_Pag2 VARCHAR(5);
                                            DECLARE @DataEmissao_Pag3 DATETIME;
                                            DECLARE @DataEmissao_Pag4 DATETIME;
                                            SET @Empresa_pag1 = {codigoEmpresa};
                                            SET @ObraProc_Pag2 = '{If(codigoObra, "").Replace("'", "''")}';
                                            SET @DataEmissao_Pag3 = '{CDate(mesDesembolso).ToString("MM/dd/yyyy")}';
                                            SET @DataEmissao_Pag4 = '{MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(mesDesembolso)).ToString("MM/dd/yyyy")}';
                                            SELECT COALESCE(SUM(ValorProc_Pag), 0) AS [Valor] 
                                            FROM ContasPagas 
                                            WHERE [ContasPagas].[Empresa_pag] = @Empresa_pag1  
                                            AND [ContasPagas].[ObraProc_Pag] = @ObraProc_Pag2  
                                            AND [ContasPagas].[DataEmissao_Pag] >= @DataEmissao_Pag3  
                                            AND [ContasPagas].[DataEmissao_Pag] <= @DataEmissao_Pag4;")
            ' The value is read straight from the result with no row-count check; the COALESCE
            ' aggregate returns a row even when nothing matches.
            Return CDbl(contasPagas.GetColumn("Valor"))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Totals Valor_es of financial entries for the site in the month, counting only those with
    ''' EntSai_es equal to 1.
    ''' </summary>
    Private Function VerificarControlesFinanceiros(ByVal codigoEmpresa As Integer, ByVal codigoObra As String, ByVal mesDesembolso As String) As Double
        Dim controle As New EntSaiEmpAplic
        Try
            ' Uses the same start-from-given-date, end-of-month window and quote doubling as the
            ' other two helpers, so the three sums stay comparable.
            controle.loadDefaultView($"DECLARE @Empresa_es1 SMALLINT;
                                                DECLARE @Obra_es2 VARCHAR(5);
                                                DECLARE @Data_es3 DATETIME;
                                                DECLARE @Data_es4 DATETIME;
                                                DECLARE @EntSai_es5 TINYINT;
                                                SET @Empresa_es1 = {codigoEmpresa};
                                                SET @Obra_es2 = '{If(codigoObra, "").Replace("'", "''")}';
                                                SET @Data_es3 = '{CDate(mesDesembolso).ToString("MM/dd/yyyy")}';
                                                SET @Data_es4 = '{MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(mesDesembolso)).ToString("MM/dd/yyyy")}';
                                                SET @EntSai_es5 = 1;
                                                SELECT COALESCE(SUM(Valor_es), 0) AS [Valor] 
                                                FROM EntSaiEmpAplic
                                                WHERE [EntSaiEmpAplic].[Empresa_es] = @Empresa_es1  
                                                AND [EntSaiEmpAplic].[Obra_es] = @Obra_es2  
                                                AND [EntSaiEmpAplic].[Data_es] >= @Data_es3  
                                                AND [EntSaiEmpAplic].[Data_es] <= @Data_es4  
                                                AND [EntSaiEmpAplic].[EntSai_es] = @EntSai_es5;")
            ' The COALESCE aggregate returns a row even when nothing matches, so the value read
            ' here is 0 rather than null for an empty month.
            Return CDbl(controle.GetColumn("Valor"))
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Returns one recordset of rows tagged 'Projetado', 'Pagar' or 'Pago' for a company and site,
    ''' each with month and year split out for grouping. The range runs from the first day of
    ''' MesInicial's month to the last day of MesFinal's month. Both month arguments must be
    ''' convertible by CDate.
    ''' </summary>
    Public Function ConsultarPlanejamento(ByVal empresa As Short, ByVal obra As String, ByVal MesInicial As String, ByVal MesFinal As String) As UAUADODB.Recordset
        Dim rsComposicao As New UAUADODB.Recordset
        Dim DesemPl As New CntDesembolso
        Dim sb As New StringBuilder
        Try
            'buscar sildos de contas a pagar ou de parcelas
            sb.AppendLine("SELECT * FROM (")
            ' In a UNION the result column names come from this first branch, so aliases written
            ' in the later branches do not change the names the caller sees.
            sb.AppendLine("   SELECT 'Projetado' AS [Status], Empresa, Obra, ContratoPl AS Contrato, ProdutoPl AS Produto, CompPl AS Composicao, ItemPl AS Item, InsumoPl AS Insumo, DtaRef, ")
            sb.AppendLine("      MONTH(DtaRef) AS DtaRefMes, YEAR(DtaRef) AS DtaRefAno, CAST(Total AS NUMERIC(18,2)) AS Total, 0 AS Acrescimo, 0 AS Desconto, 0 AS TotalLiq, 0 AS TotalBruto ")
            sb.AppendLine("   FROM ( ")
            sb.AppendLine("      SELECT Empresa_si AS Empresa, Obra_si AS Obra, Contrato_si AS ContratoPl, Prod_si AS ProdutoPl, Item_si AS ItemPl, Comp_si AS CompPl, Ins_si AS InsumoPl, DataPgto_psi AS DtaRef, ")
            ' A null PorcDesembolso_si counts as 0, so such rows add nothing to Total instead of
            ' turning the whole sum null.
            sb.AppendLine("         SUM(COALESCE(PorcDesembolso_si, 0) * Valor_psi) AS Total ")
            sb.AppendLine("      FROM PagamentosSI ")
            ' The inner join keeps only PagamentosSI rows with a matching SiPend entry on company,
            ' site, input and planning month.
            sb.AppendLine("      INNER JOIN SiPend ")
            sb.AppendLine("         ON Empresa_psi = Empresa_si ")
            sb.AppendLine("         AND Obra_psi = Obra_si ")
            sb.AppendLine("         AND Ins_psi = Ins_si ")
            sb.AppendLine("         AND PlMes_psi = PlMes_si ")
            sb.AppendLine("      GROUP BY Empresa_si, Obra_si, Contrato_si, Prod_si, Item_si, Comp_si, Ins_si, DataPgto_psi ")
            sb.AppendLine("   ) AS Projetado ")
            ' The company and site filter sits outside the grouped subquery, so grouping runs over
            ' all PagamentosSI rows before the filter is applied.
            sb.AppendLine($"   WHERE Empresa = {empresa} ")
            sb.AppendLine($"      AND Obra = '{If(obra, "").Replace("'", "''")}' ")
            ' BETWEEN is inclusive on both ends. The bounds come from RetornaInicioFimMes with
            ' InicioMes on MesInicial and FinalMes on MesFinal, formatted by FormatarDataBD.
            sb.Append($"      AND DtaRef BETWEEN {MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, CDate(MesInicial)), False)}")
            sb.Append($" AND {MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(MesFinal)), False)}")
            sb.AppendLine("")
            sb.AppendLine("   UNION ALL ")
            sb.AppendLine("   ( ")
            ' First 'Pagar' branch: items joined directly to installments of their own process,
            ' excluding installment status 2 as in the monthly payable total.
            sb.AppendLine("      SELECT 'Pagar' AS [Status], Empresa_itsi AS Empresa, Obra_itsi AS Obra, Contrato_itsi AS Contrato, Prod_itsi AS Produto, Comp_itsi AS Composicao, Item_itsi AS Item, ")
            sb.AppendLine("         InsumoPL_itsi AS Insumo, DtPagParc_Proc AS DtaRef, MONTH(DtPagParc_Proc) AS DtaRefMes, YEAR(DtPagParc_Proc) AS DtaRefAno, CAST(Preco_itsi AS NUMERIC(18,2)) AS Total, ")
            ' Additions, discounts and values are scaled by the item's share Porc_itsi. Example:
            ' share 0.5, installment 1000, addition 50, discount 20 gives Acrescimo 25, Desconto
            ' 10, TotalLiq 515, TotalBruto 500.
            sb.AppendLine("         CAST(Porc_itsi * AcrescParc_Proc AS NUMERIC(18,2)) AS Acrescimo, CAST(Porc_itsi * DescParc_Proc AS NUMERIC(18,2)) AS Desconto, ")
            sb.AppendLine("         CAST(Porc_itsi * (ValorParc_Proc + AcrescParc_Proc - descParc_Proc) AS NUMERIC(18,2)) AS TotalLiq, CAST(Porc_itsi * ValorParc_Proc AS NUMERIC(18,2)) AS TotalBrut ")
            sb.AppendLine("      FROM ItemProcSI ")
            sb.AppendLine("      INNER JOIN Parc_Proc ")
            sb.AppendLine("         ON Empresa_itsi = Empresa_proc ")
            sb.AppendLine("         And Obra_itsi = Obra_Proc ")
            sb.AppendLine("         And NumProc_itsi = Num_Proc ")
            sb.AppendLine("      WHERE StatusParc_proc <> 2 ")
            sb.AppendLine($"         And Empresa_itsi = {empresa} ")
            sb.AppendLine($"         And Obra_itsi = '{If(obra, "").Replace("'", "''")}' ")
            sb.Append($"         AND DtPagParc_Proc BETWEEN {MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, CDate(MesInicial)), False)}")
            sb.Append($" AND {MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(MesFinal)), False)}")
            sb.AppendLine("")
            sb.AppendLine("      UNION ALL ")
            ' Second 'Pagar' branch covers installments of linked processes. Total is 0 here, so
            ' item prices are counted only by the direct branch while shares of net and gross
            ' values still appear.
            sb.AppendLine("      SELECT 'Pagar' AS STATUS, Empresa_itsi AS Empresa, Obra_itsi AS Obra, Contrato_itsi AS Contrato, Prod_itsi AS Produto, Comp_itsi AS Composicao, Item_itsi AS Item, ")
            sb.AppendLine("         InsumoPL_itsi AS Insumo, DtPagParc_Proc AS DtaRef, MONTH(DtPagParc_Proc) AS DtaRefMes, YEAR(DtPagParc_Proc) AS DtaRefAno, 0 AS Total, ")
            sb.AppendLine("         CAST(Porc_itsi * AcrescParc_Proc AS NUMERIC(18,2)) AS Acrescimo, CAST(Porc_itsi * DescParc_Proc AS NUMERIC(18,2)) AS Desconto, ")
            sb.AppendLine("         CAST(Porc_itsi * (ValorParc_Proc + AcrescParc_Proc - descParc_Proc) AS NUMERIC(18,2)) AS TotalLiq, CAST(Porc_itsi * ValorParc_Proc AS NUMERIC(18,2)) AS TotalBruto ")
            sb.AppendLine("      FROM ( ")
            ' Shares of the source items are summed per linked process number, so one linked
            ' process carries the combined Porc_itsi of every item tied to it through ProcVinc.
            sb.AppendLine("         SELECT Empresa_itsi, Obra_itsi, NumProcVinc_PrVinc AS NumProc_itsi, SUM(Porc_itsi) AS Porc_itsi, Contrato_itsi, Prod_itsi, Item_itsi, Comp_itsi, InsumoPL_itsi ")
            sb.AppendLine("         FROM Dados_Proc ")
            sb.AppendLine("         INNER JOIN ProcVinc ")
            sb.AppendLine("            ON Empresa_proc = Empresa_PrVinc ")
            sb.AppendLine("            And Obra_Proc = Obra_PrVinc ")
            sb.AppendLine("            And Num_Proc = NumProcVinc_PrVinc ")
            sb.AppendLine("         INNER JOIN ItemProcSI ")
            sb.AppendLine("            ON Empresa_PrVinc = Empresa_itsi ")
            sb.AppendLine("            And Obra_PrVinc = Obra_itsi ")
            sb.AppendLine("            And InsumoProc_PrVinc = InsumoProc_itsi ")
            sb.AppendLine("            And Item_PrVinc = Item_itsi ")
            sb.AppendLine("            And Prod_PrVinc = Prod_itsi ")
            sb.AppendLine("            And Contrato_PrVinc = Contrato_itsi ")
            sb.AppendLine("            And Comp_PrVinc = Comp_itsi ")
            sb.AppendLine("            And InsumoPL_PrVinc = InsumoPL_itsi ")
            sb.AppendLine("            And PLMes_PrVinc = PLMes_itsi ")
            sb.AppendLine("            And NumProc_PrVinc = NumProc_itsi ")
            sb.AppendLine("         GROUP BY Empresa_itsi, Obra_itsi, NumProcVinc_PrVinc, Contrato_itsi, Item_itsi, Comp_itsi, InsumoPL_itsi, Prod_itsi ")
            sb.AppendLine("      ) AS ItemProcSIVinc ")
            sb.AppendLine("      INNER Join Parc_Proc ")
            sb.AppendLine("         ON Empresa_itsi = Empresa_proc ")
            sb.AppendLine("         And Obra_itsi = Obra_Proc ")
            sb.AppendLine("         And NumProc_itsi = Num_Proc ")
            sb.AppendLine("      WHERE StatusParc_proc <> 2 ")
            sb.AppendLine($"         And Empresa_itsi = {empresa} ")
            sb.AppendLine($"         And Obra_itsi = '{If(obra, "").Replace("'", "''")}' ")
            sb.Append($"         AND DtPagParc_Proc BETWEEN {MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, CDate(MesInicial)), False)}")
            sb.Append($" AND {MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(MesFinal)), False)}")
            sb.AppendLine("   )  ")
            sb.AppendLine("   UNION ALL ")
            sb.AppendLine("   ( ")
            ' First 'Pago' branch: items joined to paid bills of their own process, dated by
            ' DataEmissao_Pag, with no status filter.
            sb.AppendLine("      SELECT 'Pago' AS STATUS, Empresa_itsi AS Empresa, Obra_itsi AS Obra, Contrato_itsi AS Contrato, Prod_itsi AS Produto, Comp_itsi AS Composicao, Item_itsi AS Item, ")
            sb.AppendLine("         InsumoPL_itsi AS Insumo, DataEmissao_Pag AS DtaRef, MONTH(DataEmissao_Pag) AS DtaRefMes, YEAR(DataEmissao_Pag) AS DtaRefAno, CAST(Preco_itsi AS NUMERIC(18,2)) AS Total, ")
            sb.AppendLine("         CAST(Porc_itsi * AcrescParc_pag AS NUMERIC(18,2)) AS Acrescimo, CAST(Porc_itsi * DescParc_pag AS NUMERIC(18,2)) AS Desconto, ")
            ' Paid value is treated as net, and gross is rebuilt by removing additions and adding
            ' back discounts. Example: share 0.5, paid 1000, addition 50, discount 20 gives
            ' TotalLiq 500, TotalBruto 485.
            sb.AppendLine("         CAST(Porc_itsi * ValorProc_Pag AS NUMERIC(18,2)) AS TotalLiq, CAST(Porc_itsi * (ValorProc_Pag - AcrescParc_pag + DescParc_Pag) AS NUMERIC(18,2)) AS TotalBruto ")
            sb.AppendLine("      FROM ItemProcSI ")
            sb.AppendLine("      INNER JOIN ContasPagas ")
            sb.AppendLine("         ON Empresa_itsi = Empresa_pag ")
            sb.AppendLine("         And NumProc_itsi = NumProc_Pag ")
            sb.AppendLine("         And Obra_itsi = ObraProc_Pag ")
            sb.AppendLine($"     WHERE Empresa_itsi = {empresa} ")
            sb.AppendLine($"        And Obra_itsi = '{If(obra, "").Replace("'", "''")}' ")
            sb.Append($"      AND DataEmissao_Pag BETWEEN {MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, CDate(MesInicial)), False)}")
            sb.Append($" AND {MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(MesFinal)), False)}")
            sb.AppendLine("")
            sb.AppendLine("      UNION ALL ")
            ' Second 'Pago' branch covers paid bills reached through linked processes, again with
            ' Total 0 so item prices are not counted twice.
            sb.AppendLine("      SELECT 'Pago' AS STATUS, Empresa_itsi AS Empresa, Obra_itsi AS Obra, Contrato_itsi AS Contrato, Prod_itsi AS Produto, Comp_itsi AS Composicao, Item_itsi AS Item, ")
            sb.AppendLine("         InsumoPL_itsi AS Insumo, DataEmissao_Pag AS DtaRef, MONTH(DataEmissao_Pag) AS DtaRefMes, YEAR(DataEmissao_Pag) AS DtaRefAno, 0 AS Total, ")
            sb.AppendLine("         CAST(Porc_itsi * AcrescParc_pag AS NUMERIC(18,2)) AS Acrescimo, CAST(Porc_itsi * DescParc_pag AS NUMERIC(18,2)) AS Desconto, ")
            sb.AppendLine("         CAST(Porc_itsi * ValorProc_Pag AS NUMERIC(18,2)) AS TotalLiq, CAST(Porc_itsi * (ValorProc_Pag - AcrescParc_pag + DescParc_Pag) AS NUMERIC(18,2)) AS TotalBruto ")
            sb.AppendLine("      FROM Itens_Proc ")
            sb.AppendLine("      INNER JOIN ( ")
            sb.AppendLine("         SELECT Empresa_itsi, Obra_itsi, NumProcVinc_PrVinc AS NumProc_itsi, SUM(Porc_itsi) AS Porc_itsi, Contrato_itsi, Prod_itsi, Item_itsi, Comp_itsi, InsumoPL_itsi ")
            sb.AppendLine("         FROM ( ")
            ' DISTINCT collapses paid-bill rows that share these four columns before the ProcVinc
            ' join, so several payments of one process do not multiply the summed Porc_itsi.
            sb.AppendLine("            SELECT DISTINCT Empresa_pag, ObraProc_pag, NumProc_pag, IntExt_Pag FROM ContasPagas ")
            sb.AppendLine("         ) AS ContasPagas ")
            sb.AppendLine("         INNER JOIN ProcVinc ")
            sb.AppendLine("            ON Empresa_pag = Empresa_PrVinc ")
            sb.AppendLine("            And ObraProc_Pag = Obra_PrVinc ")
            sb.AppendLine("            And NumProc_Pag = NumProcVinc_PrVinc ")
            sb.AppendLine("         INNER JOIN ItemProcSI ")
            sb.AppendLine("            ON Empresa_PrVinc = Empresa_itsi ")
            sb.AppendLine("            And Obra_PrVinc = Obra_itsi ")
            sb.AppendLine("            And InsumoProc_PrVinc = InsumoProc_itsi ")
            sb.AppendLine("            And Item_PrVinc = Item_itsi ")
            sb.AppendLine("            And Prod_PrVinc = Prod_itsi ")
            sb.AppendLine("            And Contrato_PrVinc = Contrato_itsi ")
            sb.AppendLine("            And Comp_PrVinc = Comp_itsi ")
            sb.AppendLine("            And InsumoPL_PrVinc = InsumoPL_itsi ")
            sb.AppendLine("            And PLMes_PrVinc = PLMes_itsi ")
            sb.AppendLine("            And NumProc_PrVinc = NumProc_itsi ")
            sb.AppendLine("         GROUP BY Empresa_itsi, Obra_itsi, NumProcVinc_PrVinc, Contrato_itsi, Item_itsi, Comp_itsi, InsumoPL_itsi, Prod_itsi  ")
            sb.AppendLine("      ) AS ItemProcSIVinc ")
            ' Itens_Proc links the summed linked shares back to ContasPagas through process
            ' number, company and site, and supplies the paid rows whose emission dates are
            ' filtered below.
            sb.AppendLine("         ON Empresa_item = Empresa_itsi ")
            sb.AppendLine("         And NumProc_Item = NumProc_itsi ")
            sb.AppendLine("         And ObraProc_Item = Obra_itsi ")
            sb.AppendLine("      INNER JOIN ContasPagas ")
            sb.AppendLine("         ON Empresa_item = Empresa_pag ")
            sb.AppendLine("         And NumProc_Item = NumProc_Pag ")
            sb.AppendLine("         And ObraProc_Item = ObraProc_Pag ")
            sb.AppendLine($"     WHERE Empresa_itsi = {empresa} ")
            sb.AppendLine($"        And Obra_itsi = '{If(obra, "").Replace("'", "''")}' ")
            sb.Append($"      AND DataEmissao_Pag BETWEEN {MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.InicioMes, CDate(MesInicial)), False)}")
            sb.Append($"AND {MetodosGerais.FormatarDataBD(MetodosGerais.RetornaInicioFimMes(Enumeradores.TipoDataRetorno.FinalMes, CDate(MesFinal)), False)}")
            sb.AppendLine("   ) ")
            sb.AppendLine(") AS Dados")

            ' The whole text is sent as a plain command with no parameters, so every filter value
            ' is already embedded in the SQL string.
            Return DesemPl.LoadSqlRecordset(sb.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
