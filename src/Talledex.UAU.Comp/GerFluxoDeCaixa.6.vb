' Builds the SQL text for the cash-flow projection. Each private MontarConsulta function returns
' one SELECT that reshapes a different source into the same twelve columns, in the same order,
' tagged by a numeric Tipo. The sources are the opening balance, cheques, sales contracts, entries
' and exits, cancellations, projected receipts, receivables, commissions and payables. Every
' builder except the opening-balance one doubles the quotes in BancoConta and joins the rows to
' fn_ListEmpBancoConta on company, bank and account. Those builders then keep only rows dated
' between DataInicial and DataFinal, both inclusive. Where ValorCalculado is accepted, True
' multiplies the amount by -1 so outflows come out negative.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Interfaces.Infra
Imports Talledex.UAU.Comp.Utils

Partial Public Class GerFluxoDeCaixa
    Implements IDisposable

    ''' <summary>
    ''' Carregar o saldo inicial do banco/conta com JOIN
    ''' </summary>
    ''' <param name="BancoConta">ID do banco/conta para carregamento do saldo inicial do fluxo de caixa.</param>
    Private Function MontarConsultaSaldoInicial(ByVal BancoConta As String, ByVal DataInicial As Date, ByVal oConfig As DTOConfiguracaoFluxoCaixa) As String

        Dim sbSql As New System.Text.StringBuilder()
        With sbSql
            ' Tipo 0 marks the opening-balance row. The inner query's real, theoretical and
            ' unreconciled entry and exit figures are renamed to the shared _sdcc columns and cast
            ' to NUMERIC(18,2). Valor_sdcc is 0, Chave_sdcc is empty and Identificador_sdcc is
            ' NULL, which sets these rows apart from the movement builders, where it is 0 or 1.
            .AppendLine("    SELECT 0 AS Tipo, Empresa_sdcc,  Banco_sdcc, Conta_sdcc, ")
            .AppendLine("        CAST(SaldoReal AS NUMERIC(18, 2)) AS SaldoInicialFluxo_sdcc, ")
            .AppendLine("        CAST(SaldoTeorico AS NUMERIC(18, 2)) AS SaldoConsiliado_sdcc, ")
            .AppendLine("        CAST(EntradaNaoConsiliada AS NUMERIC(18, 2)) AS Entradas_sdcc, ")
            .AppendLine("        CAST(SaidaNaoConsiliada AS NUMERIC(18, 2)) AS Saidas_sdcc, ")
            .AppendLine("        0 As Valor_sdcc, DataAntSaldo As DataSaldo_sdcc, '' AS Chave_sdcc, NULL AS Identificador_sdcc ")
            .AppendLine("     FROM ( ")
            ' The inner SQL comes from BuscarSaldoBancoContaFluxo with the same BancoConta,
            ' DataInicial and oConfig. It must expose SaldoReal, SaldoTeorico,
            ' EntradaNaoConsiliada, SaidaNaoConsiliada and DataAntSaldo, because the outer SELECT
            ' reads them by name. AppendFormat does not parse braces inside the argument, so the
            ' nested text is inserted as is.
            .AppendFormat("      {0}", BuscarSaldoBancoContaFluxo(BancoConta, DataInicial, False, 0, True, oConfig, False))
            ' Closes the derived table; SQL Server requires an alias for a subquery in FROM, hence
            ' SaldoIni.
            .AppendLine(") AS SaldoIni")
        End With

        Return sbSql.ToString()

    End Function


    Public Function MostrarValoresDetalhados(ByVal empresa As String, ByVal banco As String, ByVal conta As String, ByVal data As Date, ByVal tipo As String) As UAUADODB.Recordset
        'objetos
        Dim oblValorDetalhado As New SqlClientEntity
        Dim rsValorDetalhado As New UAUADODB.Recordset
        Try

            ' The Recordset created above is replaced by the one LoadSqlRecordset returns, run in
            ' stored-procedure mode.
            rsValorDetalhado = oblValorDetalhado.LoadSqlRecordset("", Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            Return rsValorDetalhado
        Catch ex As Exception

            ' A bare Throw rethrows with the original stack trace, so every failure reaches the
            ' caller unchanged.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Carregar dados de parcelas pagas com JOIN
    ''' </summary>
    ''' <param name="BancoConta">ID do banco/conta para carregamento do saldo inicial do fluxo de caixa.</param>
    ''' <param name="DataInicial">Data de início do intervalo.</param>
    ''' <param name="DataFinal">Data final do intervalo.</param>
    Private Function MontarConsultaContasPagas(ByVal BancoConta As String, ByVal DataInicial As Date, ByVal DataFinal As Date, ByVal ValorCalculado As Boolean) As String

        ' Two SELECTs joined by UNION ALL describe issued cheques (Tipo 4) from ContasPagas,
        ' matched to CheqEmissao on company, bank, account and cheque number. The first takes
        ' cheques without a compensation date, dated by issue date, with Identificador_sdcc 0. The
        ' second takes compensated cheques, dated by compensation date, with Identificador_sdcc 1.
        ' A cheque issued on day 10 and compensated on day 12 of the period appears only in the
        ' second branch.
        Dim sbSql As New System.Text.StringBuilder()
        'Vamos carregar nos saldos não consuliados carregamos aqui
        With sbSql
            .AppendLine("SELECT 4 AS Tipo, Empresa_pag AS Empresa_sdcc, Banco As Banco_sdcc, Conta AS Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, ")
            .AppendLine("      0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ") 'Trocado para 0 já que todas as contas em aberto serão demonstradas 
            ' When ValorCalculado is True, ' * (-1) ' lands between the parenthesised amount and
            ' AS, so ValorProc_pag 150.00 becomes -150.00; when False the stored sign is kept.
            ' AppendFormat adds no line break, so the Chave_sdcc expression continues on the same
            ' line after the trailing comma.
            .AppendFormat("    CAST((ValorProc_pag) {0} AS NUMERIC(18,2)) As Valor_sdcc, DataEmissao_Pag AS DataSaldo_sdcc ,", IIf(ValorCalculado, " * (-1) ", ""))
            ' Chave_sdcc is a readable key joining process number, company, work, bank and
            ' account, each cast to VARCHAR before concatenation.
            .AppendLine("      'Num. Processo: ' + CAST(NumProc_pag AS VARCHAR) + ' - Empresa : ' + CAST(Empresa_pag AS VARCHAR) + ' - Obra: ' + CAST(ObraProc_pag AS VARCHAR) + ' - Banco: ' + CAST(BancoProc_pag AS VARCHAR) + ' - Conta: ' + CAST(Conta_pag AS VARCHAR) AS Chave_sdcc, ")
            'traz o identificador para que quando renderizar não aparecer com flag de saldo inicial 
            .AppendLine("      0 AS Identificador_sdcc")
            .AppendLine("")
            .AppendLine("FROM ContasPagas WITH(NOLOCK) ")
            .AppendLine("INNER JOIN CheqEmissao")
            .AppendLine("   ON ContasPagas.Empresa_pag = CheqEmissao.Empresa_chq ")
            .AppendLine("   And ContasPagas.BancoProc_Pag = CheqEmissao.NumBank_Chq ")
            .AppendLine("   And ContasPagas.Conta_Pag = CheqEmissao.Conta_Chq ")
            .AppendLine("   And ContasPagas.NumChq_Pag = CheqEmissao.Num_Chq ")
            ' Doubling single quotes keeps BancoConta inside the string literal given to
            ' fn_ListEmpBancoConta with ',' as separator. The function's Empresa, Banco and Conta
            ' columns then restrict rows to the chosen accounts.
            .AppendFormat(" INNER JOIN fn_ListEmpBancoConta('{0}',',')", Replace(BancoConta, "'", "''"))
            .AppendLine("")
            .AppendLine("      ON Empresa = Empresa_pag")
            ' A NULL bank or account is compared as 0 or '', so such rows match list entries with
            ' those values instead of failing a NULL comparison.
            .AppendLine("      AND Banco = ISNULL(BancoProc_pag,0)")
            .AppendLine("      AND Conta = ISNULL(Conta_pag,'')")
            ' BETWEEN is inclusive at both ends; the dates are sent as MM/dd/yyyy text for SQL
            ' Server to convert.
            .AppendFormat(" WHERE DataEmissao_Pag BETWEEN '{0}' AND '{1}' ", DataInicial.ToString("MM/dd/yyyy"), DataFinal.ToString("MM/dd/yyyy"))
            .AppendLine("")
            ' Restricting this branch to uncompensated cheques keeps a cheque from being counted
            ' in both branches.
            .AppendLine("   AND DataComp_chq IS NULL")
            .AppendLine(" UNION ALL")
            .AppendLine("SELECT 4 AS Tipo, Empresa_pag AS Empresa_sdcc, Banco As Banco_sdcc, Conta AS Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, ")
            .AppendLine("      0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
            .AppendFormat("    CAST((ValorProc_pag) {0} AS NUMERIC(18,2)) As Valor_sdcc, DataComp_chq AS DataSaldo_sdcc ,", IIf(ValorCalculado, " * (-1) ", ""))
            .AppendLine("      'Num. Processo: ' + CAST(NumProc_pag AS VARCHAR) + ' - Empresa : ' + CAST(Empresa_pag AS VARCHAR) + ' - Obra: ' + CAST(ObraProc_pag AS VARCHAR) + ' - Banco: ' + CAST(BancoProc_pag AS VARCHAR) + ' - Conta: ' + CAST(Conta_pag AS VARCHAR) AS Chave_sdcc, ")
            .AppendLine("      1 AS Identificador_sdcc")
            .AppendLine("")
            .AppendLine("FROM ContasPagas WITH(NOLOCK) ")
            .AppendLine("INNER JOIN CheqEmissao")
            .AppendLine("   ON ContasPagas.Empresa_pag = CheqEmissao.Empresa_chq ")
            .AppendLine("   And ContasPagas.BancoProc_Pag = CheqEmissao.NumBank_Chq ")
            .AppendLine("   And ContasPagas.Conta_Pag = CheqEmissao.Conta_Chq ")
            .AppendLine("   And ContasPagas.NumChq_Pag = CheqEmissao.Num_Chq ")
            .AppendFormat("INNER JOIN fn_ListEmpBancoConta('{0}',',')", Replace(BancoConta, "'", "''"))
            .AppendLine("")
            .AppendLine("     ON Empresa = Empresa_pag")
            .AppendLine("     AND Banco = ISNULL(BancoProc_pag,0)")
            .AppendLine("     AND Conta = ISNULL(Conta_pag,'')")
            ' Filtering on the compensation date lets a cheque issued before DataInicial still
            ' appear when it cleared inside the period.
            .AppendFormat("WHERE DataComp_chq BETWEEN '{0}' AND '{1}' ", DataInicial.ToString("MM/dd/yyyy"), DataFinal.ToString("MM/dd/yyyy"))
            .AppendLine("")
        End With

        Return sbSql.ToString()

    End Function

    ''' <summary>
    ''' Tipo 18 rows are projected receipts of sales contracts: each projected receipt of a
    ''' projected measurement yields its installment value minus what was already measured, due on
    ''' DataVenc_cvrp. ValorParc_cvrp 1000.00 with ValorMedido_cvrp NULL gives 1000.00; with 400.00
    ''' measured it gives 600.00. No sign flag is taken, so these amounts keep their stored sign.
    ''' </summary>
    Private Function MontarConsultaContratoVenda(ByVal BancoConta As String, ByVal DataInicial As Date, ByVal DataFinal As Date) As String
        Dim sbSql As New System.Text.StringBuilder()
        With sbSql
            .AppendLine("SELECT 18 AS Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, ")
            .AppendLine("      0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
            .AppendLine("      CAST((ValorTotal) As NUMERIC(18, 2)) As Valor_sdcc, DataSaldo_sdcc, Chave_sdcc, 0 AS Identificador_sdcc ")
            .AppendLine("FROM (")
            .AppendLine("     Select Empresa_conv As Empresa_sdcc, Banco As Banco_sdcc, Conta As Conta_sdcc, ")
            .AppendLine("            (ValorParc_cvrp - ISNULL(ValorMedido_cvrp,0)) As ValorTotal, DataVenc_cvrp As DataSaldo_sdcc, ")
            .AppendLine("            'Empresa : ' + CAST(Empresa_conv AS VARCHAR) +' - Obra: ' + Obra_conv + ' - Num. Contrato: ' + CAST(NumContrato_conv AS VARCHAR) AS Chave_sdcc ")
            .AppendLine("     FROM ContratoVenda With(NOLOCK) ")
            .AppendLine("     INNER JOIN ContratoVendaMedicaoProjetada With(NOLOCK) ")
            .AppendLine("        On Empresa_cvmp = Empresa_conv")
            .AppendLine("        And Obra_cvmp = Obra_conv")
            .AppendLine("        And NumContrato_cvmp = NumContrato_conv")
            .AppendLine("     INNER JOIN ContratoVendaRecebProjetado With(NOLOCK) ")
            .AppendLine("        On Empresa_cvrp = Empresa_cvmp ")
            .AppendLine("        And Obra_cvrp = Obra_cvmp ")
            .AppendLine("        And NumContrato_cvrp = NumContrato_cvmp")
            .AppendLine("        And NumCvmp_cvrp = Num_cvmp")
            ' Bank and account come from the contract's billing parameter. The LEFT JOIN keeps
            ' contracts without one, and their NULL bank and account are compared as 0 and '' in
            ' the account-list join.
            .AppendLine("     LEFT JOIN ParametroCobranca With(NOLOCK) ")
            .AppendLine("        On Num_pcb = NumPcb_conv")
            .AppendLine("        And Empresa_pcb = Empresa_conv")
            .AppendFormat("   INNER JOIN fn_ListEmpBancoConta('{0}',',')", Replace(BancoConta, "'", "''"))
            .AppendLine("")
            .AppendLine("       ON Empresa = Empresa_conv")
            .AppendLine("       AND Banco = ISNULL(NumeroBanco_pcb,0)")
            .AppendLine("       AND Conta = ISNULL(ContaBanco_pcb,'')")
            .AppendFormat("WHERE DataVenc_cvrp BETWEEN '{0}' AND '{1}' ", DataInicial.ToString("MM/dd/yyyy"), DataFinal.ToString("MM/dd/yyyy"))
            .AppendLine("")
            .AppendLine(") AS ContratoVenda")

        End With

        Return sbSql.ToString()
    End Function

    ''' <summary>
    ''' Carregar listagem de contas pendentes com JOIN
    ''' </summary>
    ''' <param name="BancoConta">ID do banco/conta para carregamento do saldo inicial do fluxo de caixa.</param>
    Private Function MontarConsultaControleFinanceiro(ByVal EntradaSaida As Byte, ByVal BancoConta As String, ByVal DataInicial As Date, ByVal DataFinal As Date, ByVal ValorCalculado As Boolean) As String

        Dim sbSql As New System.Text.StringBuilder()

        With sbSql

            ' EntradaSaida chooses both the SELECT list and the EntSai_es filter: 0 gives Tipo 19
            ' entries with the stored amount, and 1 gives Tipo 6 exits that ValorCalculado can
            ' negate. This Select Case handles only these two values.
            Select Case EntradaSaida
                Case 0 'Entrada
                    .AppendLine(" SELECT 19 AS Tipo, Empresa_es AS Empresa_sdcc, Banco AS Banco_sdcc, Conta AS Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, ")
                    .AppendLine("        0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ") 'Trocado para 0 já que todas as contas em aberto serão demonstradas 
                    .AppendLine("        CAST((Valor_es) AS NUMERIC(18,2)) AS Valor_sdcc, Data_es AS DataSaldo_sdcc ,")
                    .AppendLine("        'Empresa: ' + CAST(Empresa_es As VARCHAR) + ' - Banco: '+	CAST(Banco_es AS VARCHAR) +' - Conta: ' + CAST(Conta_es AS VARCHAR) + ' - Num.'+ CAST(Num_es AS VARCHAR) + ' - Entrada' AS Chave_sdcc, ")
                    'traz o identificador para que quando renderizar não aparecer com flag de saldo inicial 
                    .AppendLine("        0 AS Identificador_sdcc")
                Case 1 'Saida
                    .AppendLine(" SELECT 6 AS Tipo, Empresa_es AS Empresa_sdcc, Banco AS Banco_sdcc, Conta AS Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, ")
                    .AppendLine("        0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ") 'Trocado para 0 já que todas as contas em aberto serão demonstradas 
                    ' Only exits take the sign flag: Valor_es 200.00 becomes -200.00 when
                    ' ValorCalculado is True.
                    .AppendFormat("      CAST((Valor_es) {0} AS NUMERIC(18,2)) As Valor_sdcc, Data_es AS DataSaldo_sdcc ,", IIf(ValorCalculado, " * (-1) ", ""))
                    .AppendLine("        'Empresa: ' + CAST(Empresa_es As VARCHAR) + ' - Banco: '+	CAST(Banco_es AS VARCHAR) +' - Conta: ' + CAST(Conta_es AS VARCHAR) + ' - Num.'+ CAST(Num_es AS VARCHAR) + ' - Saida' AS Chave_sdcc, ")
                    'traz o identificador para que quando renderizar não aparecer com flag de saldo inicial 
                    .AppendLine("        0 AS Identificador_sdcc")
            End Select

            .AppendLine("")
            .AppendLine(" FROM EntSaiEmpAplic WITH(NOLOCK) ")
            .AppendFormat(" INNER JOIN fn_ListEmpBancoConta('{0}',',')", Replace(BancoConta, "'", "''"))
            .AppendLine("")
            .AppendLine("ON Empresa = Empresa_es")
            .AppendLine("AND Banco = ISNULL(Banco_es,0)")
            .AppendLine("AND Conta = ISNULL(Conta_es,'')")
            .AppendFormat("   WHERE Data_es BETWEEN  '{0}' AND '{1}' ", DataInicial.ToString("MM/dd/yyyy"), DataFinal.ToString("MM/dd/yyyy"))
            .AppendLine("")
            ' Filtering on the same direction that chose the SELECT list keeps entry and exit rows
            ' from mixing in one query.
            .AppendFormat("   AND EntSai_es = {0}", EntradaSaida)
            .AppendLine("")

        End With

        Return sbSql.ToString()

    End Function

    Private Function MontarConsultaDistratoPgto(ByVal BancoConta As String, ByVal DataInicial As Date, ByVal DataFinal As Date, ByVal ValorCalculado As Boolean) As String

        Dim sbSql As New System.Text.StringBuilder()

        With sbSql

            ' Tipo 8 rows are payments owed on sale cancellations that are set to generate a
            ' payment process (GerarProcPgto_vdd = 1) but have none yet (NumProc_vdd IS NULL).
            .AppendLine("SELECT 8 AS Tipo, Empresa AS Empresa_sdcc, Banco AS Banco_sdcc, Conta AS Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, ")
            .AppendLine("       0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ") 'Trocado para 0 já que todas as contas em aberto serão demonstradas 
            ' If the cancellation has payment installments, each becomes a row with its own value
            ' and due date. Without them, the LEFT JOIN leaves the _vdpp columns NULL and the
            ' cancellation's total and due date are used. A total of 5000.00 with no installments
            ' gives one row of 5000.00, or -5000.00 with ValorCalculado.
            .AppendFormat("     CAST((ISNULL(ValParc_vdpp, ValTotDistrato_vdd)) {0} AS NUMERIC(18,2)) As Valor_sdcc, ISNULL(DataVenc_vdpp, DataVenc_vdd) AS DataSaldo_sdcc ,", IIf(ValorCalculado, " * (-1) ", ""))
            .AppendLine("       'Num. Venda : ' + CAST(NumVend_vdd AS VARCHAR) + ' - Empresa : ' + CAST(Empresa_vdd AS VARCHAR) + ' - Obra : ' + CAST(Obra_vdd AS VARCHAR)  + ' - Banco: ' + CAST(NumeroBanco_vdd AS VARCHAR) + ' - Conta: ' + CAST(ContaBanco_vdd AS VARCHAR) AS Chave_sdcc, ")
            .AppendLine("       0 AS Identificador_sdcc ")
            .AppendLine("")
            .AppendLine("FROM VendaDistrato WITH(NOLOCK) ")
            .AppendLine("LEFT JOIN VendaDistratoParcPgto WITH(NOLOCK) ")
            .AppendLine("   ON  Empresa_vdpp  = Empresa_vdd")
            .AppendLine("   And Obra_vdpp     = Obra_vdd")
            .AppendLine("   And NumVend_vdpp  = NumVend_vdd")
            .AppendLine("   And NumVhist_vdpp = NumVhist_vdd")
            .AppendLine("   And NumVdd_vdpp   = Num_vdd")
            .AppendFormat(" INNER JOIN fn_ListEmpBancoConta('{0}',',')", Replace(BancoConta, "'", "''"))
            .AppendLine("")
            ' The bank's company is used when set, otherwise the sale's company, so a cancellation
            ' can be listed under another company's account.
            .AppendLine("ON Empresa = ISNULL(EmpresaBanco_vdd, Empresa_vdd)")
            .AppendLine("AND Banco = ISNULL(NumeroBanco_vdd,0)")
            .AppendLine("AND Conta = ISNULL(ContaBanco_vdd,'')")
            .AppendLine("WHERE NumProc_vdd Is NULL")
            .AppendLine("    AND GerarProcPgto_vdd = 1")
            ' The period filter uses the same fallback date as DataSaldo_sdcc, so the reported
            ' date and the filtered date agree.
            .AppendFormat("   AND ISNULL(DataVenc_vdpp, DataVenc_vdd) BETWEEN '{0}' AND '{1}' ", DataInicial.ToString("MM/dd/yyyy"), DataFinal.ToString("MM/dd/yyyy"))
            .AppendLine("")

        End With

        Return sbSql.ToString()

    End Function

    Private Function MontarConsultaEntradaProjetadaVP(ByVal BancoConta As String, ByVal DataInicial As Date, ByVal DataFinal As Date) As String

        Dim sbSql As New System.Text.StringBuilder()
        With sbSql
            ' Tipo 21 rows come from PlanRecProd joined to the work and its billing parameter and
            ' bank; this builder takes no sign flag.
            .AppendLine("SELECT 21 AS Tipo,  Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, ")
            .AppendLine("       0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
            .AppendLine("       Valor_sdcc, DataSaldo_sdcc, Chave_sdcc, 0 AS Identificador_sdcc ")
            .AppendLine("FROM ( ")
            .AppendLine("   Select Empresa_pr As Empresa_sdcc, ISNULL(NumeroBanco_pcb, 0) As Banco_sdcc, ISNULL(ContaBanco_pcb,'') AS Conta_sdcc, ")
            ' The amount is reduced by the work's default percentage, and the date is moved
            ' forward by the bank's clearing days; a missing percentage or number of days counts
            ' as 0. ValorReaj_pr 1000.00 with PorcInadimp_obr 5 gives 1000 × 0.95 = 950.00. A
            ' PrazoCompRec_banco of 2 puts DataSaldo_sdcc two days after Data_pr.
            .AppendLine("          (CAST(ValorReaj_pr * (1 - (ISNULL(PorcInadimp_obr,0) / 100)) AS NUMERIC(18,2))) AS Valor_sdcc, DATEADD(DAY,ISNULL(PrazoCompRec_banco,0), Data_pr) AS DataSaldo_sdcc,")
            .AppendLine("          'Empresa : ' + CAST(Empresa_pr AS VARCHAR)   + ' - Obra: ' + CAST(Obra_pr AS VARCHAR) + ' - Mês: ' + CONVERT(varchar, Mes_pr, 103) + ' - Parcela: ' + CAST(Parcela_pr AS VARCHAR) AS Chave_sdcc")
            .AppendLine("   FROM PlanRecProd WITH(NOLOCK) ")
            .AppendLine("   INNER JOIN Obras WITH(NOLOCK) ")
            .AppendLine("      ON Empresa_pr = Empresa_obr")
            .AppendLine("      AND Obra_pr = cod_obr")
            .AppendLine("   LEFT JOIN ParametroCobranca WITH(NOLOCK) ")
            .AppendLine("      ON Empresa_pcb = Empresa_obr")
            .AppendLine("      AND Num_pcb = NumPcbObra_obr")
            .AppendLine("   LEFT JOIN Bancos WITH(NOLOCK) ")
            .AppendLine("      ON NumeroBanco_pcb = Numero_banco")
            .AppendLine(") AS PlanRecProd")
            ' The account join and date filter sit outside the derived table so they can use the
            ' computed Banco_sdcc, Conta_sdcc and shifted DataSaldo_sdcc. A row dated just before
            ' DataInicial can therefore enter the period once the clearing days are added.
            .AppendFormat("   INNER JOIN fn_ListEmpBancoConta('{0}',',')", Replace(BancoConta, "'", "''"))
            .AppendLine("")
            .AppendLine("    ON Empresa = Empresa_sdcc ")
            .AppendLine("    AND Banco = Banco_sdcc ")
            .AppendLine("    AND Conta = Conta_sdcc ")
            .AppendFormat("    WHERE DataSaldo_sdcc BETWEEN '{0}' AND '{1}' ", DataInicial.ToString("MM/dd/yyyy"), DataFinal.ToString("MM/dd/yyyy"))
            .AppendLine("")
        End With

        Return sbSql.ToString()

    End Function

    Private Function MontarConsultaPgtoComissoes(ByVal BancoConta As String, ByVal DataInicial As Date, ByVal DataFinal As Date, ByVal ValorCalculado As Boolean) As String

        Dim sbSql As New System.Text.StringBuilder()
        With sbSql
            .AppendLine("SELECT 9 AS Tipo, Empresa AS Empresa_sdcc, Banco AS Banco_sdcc, Conta AS Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, ")
            .AppendLine("       0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ") 'Trocado para 0 já que todas as contas em aberto serão demonstradas 
            ' The payable commission is commission plus addition minus discount: 500.00 + 20.00 −
            ' 10.00 = 510.00, or -510.00 when ValorCalculado is True.
            .AppendFormat("     CAST((ValComissao_ctrc + ValAcrescimo_ctrc - ValDesconto_ctrc) {0} AS NUMERIC(18,2)) AS Valor_sdcc, DataPrevPgto_ctrc AS DataSaldo_sdcc, ", IIf(ValorCalculado, " * (-1) ", ""))
            .AppendLine("       'Num. Comissão: ' + CAST(NumComissao_ctrc AS VARCHAR) + ' - Empresa: ' + CAST(Empresa_ctrc AS VARCHAR) + ' - Obra: ' + CAST(Obra_ctrc AS VARCHAR)  + ' - Num. venda: ' + CAST(NumVend_ctrc AS VARCHAR) AS Chave_sdcc, ")
            .AppendLine("       0 AS Identificador_sdcc")
            .AppendLine("FROM ControleComissao WITH(NOLOCK) ")
            .AppendFormat("INNER JOIN fn_ListEmpBancoConta('{0}',',')", Replace(BancoConta, "'", "''"))
            .AppendLine("")
            ' The bank's company is used when set, otherwise the commission's company.
            .AppendLine("   ON Empresa = ISNULL(EmpresaBanco_ctrc,Empresa_ctrc)")
            .AppendLine("   AND Banco = ISNULL(NumeroBanco_ctrc,0)")
            .AppendLine("   AND Conta = ISNULL(ContaBanco_ctrc,'')")
            ' Only commissions paid directly, with a status other than 2 or 3 and no payment
            ' process yet, are projected, on their planned payment date.
            .AppendLine("WHERE PgtoDireto_ctrc = 1")
            .AppendLine("   AND Status_ctrc NOT IN (2,3)")
            .AppendLine("   AND NumProc_ctrc IS NULL")
            .AppendFormat("  AND DataPrevPgto_ctrc BETWEEN '{0}' AND '{1}' ", DataInicial.ToString("MM/dd/yyyy"), DataFinal.ToString("MM/dd/yyyy"))
            .AppendLine("")
        End With

        Return sbSql.ToString()

    End Function

    Private Function MontarConsultaAReceberConsolidado(ByVal BancoConta As String, ByVal DataInicial As Date, ByVal DataFinal As Date) As String

        Dim sbSql As New System.Text.StringBuilder()
        With sbSql
            ' The outer SELECT takes Tipo and SaldoInicialFluxo_sdcc from the inner query, where
            ' they are fixed at 15 and 0, and zeroes the balance columns so the row shape matches
            ' the other builders.
            .AppendLine(" SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, SaldoInicialFluxo_sdcc, ")
            .AppendLine("        0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ") 'Trocado para 0 já que todas as contas em aberto serão demonstradas 
            .AppendLine("        Valor_sdcc, DataSaldo_sdcc, Chave_sdcc, 0 AS Identificador_sdcc ")
            .AppendLine(" FROM ( ")
            .AppendLine(" Select 15 As Tipo, Empresa_prc As Empresa_sdcc, ISNULL(NumeroBanco_pcb, 0) As Banco_sdcc, ISNULL(ContaBanco_pcb,'') AS Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, ")
            ' The calculated installment value from ContasReceberCalc is preferred, falling back
            ' to Valor_Prc when no calculated row matches. The result is then reduced by the
            ' default percentage, so 2000.00 with 10 percent gives 1800.00.
            .AppendLine("        (CAST(ISNULL(ContasReceberCalc.ValParcela_crc, ContasReceber.Valor_Prc) * (1- (ISNULL(PorcInadimp_obr,0) / 100)) AS NUMERIC(18,2))) AS Valor_sdcc, ")
            ' The extended due date DataPror_Prc is shifted by the bank's clearing days, counted
            ' as 0 when missing, and that shifted date drives the period filter.
            .AppendLine("        DATEADD(DAY, ISNULL(PrazoCompRec_banco, 0), DataPror_Prc) AS DataSaldo_sdcc, ")
            .AppendLine("        'Num. Venda : ' + CAST(NumVend_prc AS VARCHAR) + ' - Parcela: ' + CAST(NumParc_Prc AS VARCHAR) + ' - Empresa : ' + CAST(Empresa_prc AS VARCHAR) + ' - Obra : ' + CAST(Obra_Prc AS VARCHAR)  + ' - Banco: ' + CAST(Numero_banco AS VARCHAR) AS Chave_sdcc")
            .AppendLine(" FROM ContasReceber WITH(NOLOCK) ")
            .AppendLine(" INNER JOIN Obras WITH(NOLOCK) ")
            .AppendLine("    ON  ContasReceber.Empresa_prc = Obras.Empresa_obr")
            .AppendLine("    AND ContasReceber.Obra_Prc = Obras.cod_obr")
            ' The calculated value is matched on all six key columns of the installment; when none
            ' matches, its columns are NULL and the fallback above applies.
            .AppendLine(" LEFT JOIN ContasReceberCalc WITH(NOLOCK) ")
            .AppendLine("     ON  ContasReceberCalc.Empresa_crc = ContasReceber.Empresa_prc  ")
            .AppendLine("     AND ContasReceberCalc.Obra_crc = ContasReceber.Obra_Prc  ")
            .AppendLine("     AND ContasReceberCalc.NumVend_crc = ContasReceber.NumVend_prc  ")
            .AppendLine("     AND ContasReceberCalc.NumParc_crc = ContasReceber.NumParc_Prc  ")
            .AppendLine("     AND ContasReceberCalc.Tipo_crc = ContasReceber.Tipo_Prc  ")
            .AppendLine("     AND ContasReceberCalc.NumParcGer_crc = ContasReceber.NumParcGer_Prc  ")
            .AppendLine(" LEFT JOIN ParametroCobranca WITH(NOLOCK) ")
            .AppendLine("    ON  ParametroCobranca.Empresa_pcb = ContasReceber.Empresa_prc ")
            .AppendLine("    AND ParametroCobranca.Num_pcb = ContasReceber.NumPcb_prc ")
            .AppendLine(" LEFT JOIN Bancos WITH(NOLOCK) ")
            .AppendLine("    ON  ParametroCobranca.NumeroBanco_pcb = Bancos.Numero_banco")
            .AppendLine(") AS TABELA ")
            .AppendLine("")
            .AppendFormat(" INNER JOIN fn_ListEmpBancoConta('{0}',',')", Replace(BancoConta, "'", "''"))
            .AppendLine("")
            ' Bank and account were already defaulted to 0 and '' inside TABELA, so the outer join
            ' compares them directly.
            .AppendLine("ON Empresa = Empresa_sdcc ")
            .AppendLine("AND Banco = Banco_sdcc ")
            .AppendLine("AND Conta = Conta_sdcc ")
            .AppendFormat(" WHERE DataSaldo_sdcc BETWEEN '{0}' AND '{1}' ", DataInicial.ToString("MM/dd/yyyy"), DataFinal.ToString("MM/dd/yyyy"))
            .AppendLine("")
        End With

        Return sbSql.ToString()

    End Function

    ''' <summary>
    ''' Carregar listagem de contas pendentes com JOIN
    ''' </summary>
    ''' <param name="BancoConta">ID do banco/conta para carregamento do saldo inicial do fluxo de caixa.</param>
    Private Function MontarConsultaContasAPagar(ByVal TipoContasAPagar As Byte, ByVal BancoConta As String, ByVal DataInicial As Date, ByVal DataFinal As Date, ByVal ValorCalculado As Boolean) As String

        Dim sbSql As New System.Text.StringBuilder()

        With sbSql

            ' TipoContasAPagar picks the Tipo and, further down, the matching fiscal-document
            ' filter. A value of 0 gives Tipo 1 for installments with a fiscal document, and 1
            ' gives Tipo 2 for those without one. The two filters are complementary, so an open
            ' installment in range falls in exactly one of the two queries.
            Select Case TipoContasAPagar
                Case 0 'Comercial
                    .AppendLine(" SELECT 1 AS Tipo,  ")
                Case 1 'Financeiro
                    .AppendLine(" SELECT 2 AS Tipo,  ")
            End Select

            .AppendLine("        Empresa_proc AS Empresa_sdcc, Banco AS Banco_sdcc, Conta AS Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, ")
            .AppendLine("        0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ") 'Trocado para 0 já que todas as contas em aberto serão demonstradas 
            ' The amount is installment value plus addition minus discount: 300.00 + 15.00 − 5.00
            ' = 310.00, negated when ValorCalculado is True. It is dated by DtPagParc_Proc.
            .AppendFormat("      CAST((ValorParc_Proc + AcrescParc_Proc - descParc_Proc) {0} AS NUMERIC(18,2)) As Valor_sdcc, DtPagParc_Proc as DataSaldo_sdcc ,", IIf(ValorCalculado, " * (-1) ", ""))
            .AppendLine("        'Num. Processo: ' + CAST(Num_Proc AS VARCHAR) + ' - Empresa : ' + CAST(Empresa_Proc AS VARCHAR) + ' - Obra: ' + CAST(Obra_Proc AS VARCHAR) + ' - Banco: ' + CAST(BanContParc_Proc AS VARCHAR) + ' - Conta: ' + CAST(Conta_Proc AS VARCHAR)  AS Chave_sdcc, 0 AS Identificador_sdcc")
            .AppendLine("")
            .AppendLine(" FROM Parc_Proc WITH(NOLOCK) ")
            .AppendFormat(" INNER JOIN fn_ListEmpBancoConta('{0}',',')", Replace(BancoConta, "'", "''"))
            .AppendLine("")
            .AppendLine("ON Empresa = Empresa_proc")
            .AppendLine("AND Banco = ISNULL(banContParc_proc,0)")
            .AppendLine("AND Conta = ISNULL(Conta_proc,'')")
            ' Excluding status 2 leaves the installments still to be paid, and the date filter
            ' then keeps those whose payment date falls in the period.
            .AppendLine(" WHERE StatusParc_proc <> 2 /* NÃO BUSCAR PROCESSOS PAGOS */ ")
            .AppendFormat("   AND DtPagParc_Proc BETWEEN '{0}' AND '{1}' ", DataInicial.ToString("MM/dd/yyyy"), DataFinal.ToString("MM/dd/yyyy"))
            .AppendLine("")

            ' This second branch on TipoContasAPagar must stay in step with the first, so a change
            ' to one Select Case needs the same change in the other.
            Select Case TipoContasAPagar
                Case 0 'Comercial
                    .AppendLine("  AND (DocFiscal_Proc IS NOT NULL AND DocFiscal_Proc <> '') ")
                Case 1 'Financeiro
                    .AppendLine("  AND (DocFiscal_Proc IS NULL OR DocFiscal_Proc = '') ")
            End Select

        End With

        Return sbSql.ToString()

    End Function


End Class
