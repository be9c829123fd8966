' Builds and runs the SQL behind an analytic cash-flow report by bank account.
' GravarTabelaMovimento fills a movement table with one INSERT ... SELECT for each category
' enabled in DTOConfiguracaoFluxoCaixa, always starting with the initial balance, and raises
' StatusProcessamentoFluxoCaixa with a rising percentage before each step.
' GravaTabelaMovimentoDeTabelaExistente fills the table a different way, by copying the rows of a
' table that is already filled. MontarFluxoCaixaAnaliticoMovimento only returns query text: it
' reads the table named by tabelaMovimento, keeps rows whose Tipo matches an enabled category, and
' pivots the summed values into one column per date. The same configuration flags decide which
' categories are written and which are labelled in the report.
Imports ADODB
Imports System.Data.SqlClient
Imports UAU.Comp.Model.T117
Imports UAU.DAL
Imports Talledex.Comp.Infra
Imports Talledex.UAU.DAL
Imports UAU.DAL.Extensions
Imports UAU.Cobranca.Services.Client
Imports UAU.Cobranca.Model
Partial Public Class GerFluxoDeCaixa

    ''' <summary>
    ''' Returns the text of a PIVOT query and does not run it. The result has one row per enabled
    ''' category, holding its label and a summed value for each date column between DataInicial and
    ''' DataFinal. BancoConta is passed to Fn_ListEmpBancoConta as a comma-separated list, with
    ''' single quotes doubled so the literal stays valid. Nothing becomes an empty list string.
    ''' </summary>
    Public Function MontarFluxoCaixaAnaliticoMovimento(ByVal oConfig As DTOConfiguracaoFluxoCaixa,
                                                       ByVal BancoConta As String,
                                                       ByVal DataInicial As DateTime, ByVal DataFinal As DateTime) As String
        Dim oSB As New System.Text.StringBuilder
        Dim AColunas As New List(Of String)
        Dim TabConfiguracoes As New System.Text.StringBuilder
        ' MontarStringDias returns column lists for the date range, formatted as MM/dd/yyyy. Item
        ' 0 feeds the PIVOT IN list and item 1 feeds the outer select list. Each has its first
        ' character dropped by Substring(1), so the list must hold at least two items.
        AColunas = MontarStringDias(DataInicial, DataFinal, "MM/dd/yyyy")
        ' TabConfiguracoes always starts with the row Enum 0 'Saldo inicial', so every optional
        ' category can be prefixed with UNION ALL without checking whether it comes first.
        ' Example: with only APagarIncorrido and Tributos set, the derived table holds rows 0, 1
        ' and 5.
        TabConfiguracoes.AppendLine(" SELECT 0 AS Enum, 'Saldo inicial' AS Configuracao_sdcc ")
        ' Each flag adds one fixed Enum/label pair, numbered 1 to 21 in the same order as the
        ' steps in GravarTabelaMovimento. These numbers are matched against the Tipo column of the
        ' movement rows, so changing a number here changes which stored rows appear under that
        ' label.
        If oConfig.APagarIncorrido = True Then
            TabConfiguracoes.AppendLine("    UNION ALL ")
            TabConfiguracoes.AppendLine(" SELECT 1 AS Enum, 'A pagar incorrido' AS Configuracao_sdcc ")
        End If
        If oConfig.APagarComprometido = True Then
            TabConfiguracoes.AppendLine("    UNION ALL ")
            TabConfiguracoes.AppendLine(" SELECT 2 AS Enum, 'A pagar comprometido' AS Configuracao_sdcc ")
        End If
        If oConfig.APagarContratado = True Then
            TabConfiguracoes.AppendLine("    UNION ALL ")
            TabConfiguracoes.AppendLine(" SELECT 3 AS Enum, 'A pagar contratado' AS Configuracao_sdcc ")
        End If
        If oConfig.ContasPagas = True Then
            TabConfiguracoes.AppendLine("    UNION ALL ")
            TabConfiguracoes.AppendLine(" SELECT 4 AS Enum, 'Contas pagas' AS Configuracao_sdcc ")
        End If
        If oConfig.Tributos = True Then
            TabConfiguracoes.AppendLine("    UNION ALL ")
            TabConfiguracoes.AppendLine(" SELECT 5 AS Enum, 'Tributos' AS Configuracao_sdcc ")
        End If
        If oConfig.ControleFinanceiroSaida = True Then
            TabConfiguracoes.AppendLine("    UNION ALL ")
            TabConfiguracoes.AppendLine(" SELECT 6 AS Enum, 'Saída controle financeiro' AS Configuracao_sdcc ")
        End If
        If oConfig.TransferenciaBancariaDebito = True Then
            TabConfiguracoes.AppendLine("    UNION ALL ")
            TabConfiguracoes.AppendLine(" SELECT 7 AS Enum, 'Saída transferência' AS Configuracao_sdcc ")
        End If
        If oConfig.Distrato = True Then
            TabConfiguracoes.AppendLine("    UNION ALL ")
            TabConfiguracoes.AppendLine(" SELECT 8 AS Enum, 'Distratos' AS Configuracao_sdcc ")
        End If
        If oConfig.ComissaoPgto = True Then
            TabConfiguracoes.AppendLine("    UNION ALL ")
            TabConfiguracoes.AppendLine(" SELECT 9 AS Enum, 'Pgto comissão' AS Configuracao_sdcc ")
        End If
        If oConfig.PlanejamentoDespesa = True Then
            TabConfiguracoes.AppendLine("    UNION ALL ")
            TabConfiguracoes.AppendLine(" SELECT 10 AS Enum, 'Saída planejamento' AS Configuracao_sdcc ")
        End If
        If oConfig.ContasETributos = True Then
            TabConfiguracoes.AppendLine("    UNION ALL ")
            TabConfiguracoes.AppendLine(" SELECT 11 AS Enum, 'Contas e tributos - unidades' AS Configuracao_sdcc ")
        End If
        If oConfig.RepasseAluguel = True Then
            TabConfiguracoes.AppendLine("    UNION ALL ")
            TabConfiguracoes.AppendLine(" SELECT 12 AS Enum, 'Repasse aluguel' AS Configuracao_sdcc ")
        End If
        If oConfig.Securitizacao = True Then
            TabConfiguracoes.AppendLine("    UNION ALL ")
            TabConfiguracoes.AppendLine(" SELECT 13 AS Enum, 'Securitização' AS Configuracao_sdcc ")
        End If
        If oConfig.RequisicaoCompra = True Then
            TabConfiguracoes.AppendLine("    UNION ALL ")
            TabConfiguracoes.AppendLine(" SELECT 14 AS Enum, 'Requisição de compra' AS Configuracao_sdcc ")
        End If
        If oConfig.AReceberConsolidado = True Then
            TabConfiguracoes.AppendLine("    UNION ALL ")
            TabConfiguracoes.AppendLine(" SELECT 15 AS Enum, 'A receber consolidado' AS Configuracao_sdcc ")
        End If
        If oConfig.ReceberADepositar = True Then
            TabConfiguracoes.AppendLine("    UNION ALL ")
            TabConfiguracoes.AppendLine(" SELECT 16 AS Enum, 'Recebida a depositar' AS Configuracao_sdcc ")
        End If
        If oConfig.ReceberDepositado = True Then
            TabConfiguracoes.AppendLine("    UNION ALL ")
            TabConfiguracoes.AppendLine(" SELECT 17 AS Enum, 'Recebida depositado' AS Configuracao_sdcc ")
        End If
        If oConfig.ContratoVenda = True Then
            TabConfiguracoes.AppendLine("    UNION ALL ")
            TabConfiguracoes.AppendLine(" SELECT 18 AS Enum, 'Contrato de venda' AS Configuracao_sdcc ")
        End If
        If oConfig.ControleFinanceiroEntrada = True Then
            TabConfiguracoes.AppendLine("    UNION ALL ")
            TabConfiguracoes.AppendLine(" SELECT 19 AS Enum, 'Entrada controle financeiro' AS Configuracao_sdcc ")
        End If
        If oConfig.TransferenciaBancariaReceita = True Then
            TabConfiguracoes.AppendLine("    UNION ALL ")
            TabConfiguracoes.AppendLine(" SELECT 20 AS Enum, 'Entrada transferência' AS Configuracao_sdcc ")
        End If
        If oConfig.PlanejamentoReceita = True Then
            TabConfiguracoes.AppendLine("    UNION ALL ")
            TabConfiguracoes.AppendLine(" SELECT 21 AS Enum, 'Entrada planejamento' AS Configuracao_sdcc ")
        End If
        ' The outer select keeps Enum and the label, then adds the per-date columns taken from
        ' AColunas(1).
        oSB.AppendLine("SELECT Enum, Configuracao_sdcc, ")
        oSB.AppendLine(AColunas.Item(1).Substring(1))
        oSB.AppendLine(" FROM (")
        ' This inner projection is what PIVOT sees. Every column not named in the PIVOT clause
        ' becomes an implicit grouping column of the pivot, and the outer GROUP BY then collapses
        ' the result to one row per Enum and label.
        oSB.AppendLine("    SELECT Enum, Configuracao_sdcc, Empresa_sdcc, Banco_sdcc, Conta_sdcc, SaldoInicialFluxo_sdcc  EmpresaCred_tb, SaldoInicialFluxo_sdcc, Valor_sdcc, DataSaldo_sdcc")
        oSB.AppendLine("    FROM (")
        oSB.AppendLine(TabConfiguracoes.ToString)
        oSB.AppendLine("    ) AS TabConfiguracoes")
        ' The LEFT JOIN keeps a category's row even when no movement rows match it, so an enabled
        ' category with no data still appears with empty date columns. Tipo values with no enabled
        ' row never reach the output.
        oSB.AppendLine("    LEFT JOIN ( ")
        ' The table named by tabelaMovimento is filtered to the companies, banks and accounts
        ' listed in BancoConta, using ',' as the separator. AppendFormat adds no line break, but
        ' the next fragment begins with spaces, so the tokens stay separated.
        oSB.AppendFormat("SELECT * FROM {0} INNER JOIN Fn_ListEmpBancoConta('{1}',',') ON Empresa = Empresa_sdcc AND Banco = Banco_sdcc AND Conta = Conta_sdcc", tabelaMovimento, If(BancoConta, "").Replace("'", "''"))
        oSB.AppendLine("    ) AS TabValores")
        oSB.AppendLine("       ON TabConfiguracoes.Enum = TabValores.Tipo ")
        oSB.AppendLine(") AS TAB ")
        oSB.AppendLine("PIVOT (")
        oSB.AppendLine(vbTab & "SUM(Valor_sdcc)")
        ' AppendFormat leaves this line open, so the empty AppendLine that follows closes it
        ' before ") AS PivotTable".
        oSB.AppendFormat(vbTab & "FOR DataSaldo_sdcc IN ({0})", AColunas(0).Substring(1))
        oSB.AppendLine("")
        oSB.AppendLine(") AS PivotTable")
        ' Removes the Enum 0 'Saldo inicial' row from the result, so only the optional categories
        ' are returned even though that row is always in TabConfiguracoes.
        oSB.AppendLine(" WHERE Enum > 0 ")
        oSB.AppendLine(" GROUP BY Enum, Configuracao_sdcc ")
        Return oSB.ToString()
    End Function

    ''' <summary>
    ''' Copies every row of tabelaExistente into novaTabela, using the same twelve-column list as
    ''' GravarTabelaMovimento but writing an empty string into Chave_sdcc instead of the source
    ''' value. Both names are placed into the SQL unchanged, so they must be valid table
    ''' identifiers. An empty source table inserts nothing.
    ''' </summary>
    Private Sub GravaTabelaMovimentoDeTabelaExistente(ByVal tabelaExistente As String, ByVal novaTabela As String)
        Dim sb As New Text.StringBuilder

        sb.AppendFormat("INSERT INTO {0} (Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, SaldoInicialFluxo_sdcc, SaldoConsiliado_sdcc, Entradas_sdcc, Saidas_sdcc, Valor_sdcc, DataSaldo_sdcc, Chave_sdcc, Identificador_sdcc )", novaTabela)
        ' AppendFormat adds no newline, so this empty AppendLine ends the INSERT header and the
        ' SELECT starts on its own line.
        sb.AppendLine("")
        sb.AppendLine("SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, SaldoInicialFluxo_sdcc, SaldoConsiliado_sdcc, Entradas_sdcc, Saidas_sdcc, Valor_sdcc, DataSaldo_sdcc, '' Chave_sdcc, Identificador_sdcc")
        sb.AppendFormat("FROM {0}", tabelaExistente)
        SQLExecutar.ExecuteSql(sb.ToString)
    End Sub

    ''' <summary>
    ''' Fills novaTabela one category at a time. Each enabled flag produces its own INSERT ...
    ''' SELECT, made from the shared column header plus the SELECT returned by a Montar* builder,
    ''' and SQLExecutar runs it at once. Because each category is a separate statement, the rows of
    ''' earlier categories are already in the table when a later one runs.
    ''' </summary>
    Private Sub GravarTabelaMovimento(ByVal oConfig As DTOConfiguracaoFluxoCaixa, ByVal EmpresaBancoConta As String,
                                      ByVal DataInicial As DateTime, ByVal DataFinal As DateTime, novaTabela As String)

        Dim sb As New Text.StringBuilder

        Dim inicioExec As New Text.StringBuilder

        ' This column header is shared by every statement below, so the SELECT from each builder
        ' must return these twelve columns in this order.
        inicioExec.AppendLine($"INSERT INTO {novaTabela} (Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, SaldoInicialFluxo_sdcc, SaldoConsiliado_sdcc, Entradas_sdcc, Saidas_sdcc, Valor_sdcc, DataSaldo_sdcc, Chave_sdcc, Identificador_sdcc)")


        sb.Append(inicioExec.ToString)


        ' The initial balance step has no flag and always runs first. It reports progress 12, then
        ' queries MontarConsultaSaldoInicial with DataInicial and the whole configuration rather
        ' than a date range.
        RaiseEvent StatusProcessamentoFluxoCaixa(12, "Buscando saldo inicial...")
        sb.AppendLine(MontarConsultaSaldoInicial(EmpresaBancoConta, DataInicial, oConfig))
        SQLExecutar.ExecuteSql(sb.ToString)

        ' Each step reports a fixed percentage that rises by 4 per category, from 16 here to 92,
        ' so listeners see increasing values whichever flags are off; skipped categories just
        ' leave gaps. Before each step, sb is cleared and the header appended again, because every
        ' category needs its own complete INSERT.
        If oConfig.APagarIncorrido = True Then
            RaiseEvent StatusProcessamentoFluxoCaixa(16, "Buscando fluxo de a pagar incorrido...")
            sb.Clear()
            sb.Append(inicioExec.ToString)
            ' The first argument picks the contas a pagar variant for the same builder: 0 here for
            ' incorrido and 1 below for comprometido.
            sb.AppendLine(MontarConsultaContasAPagar(0, EmpresaBancoConta, DataInicial, DataFinal, True))
            SQLExecutar.ExecuteSql(sb.ToString)

        End If


        If oConfig.APagarComprometido = True Then
            RaiseEvent StatusProcessamentoFluxoCaixa(20, "Buscando fluxo de contas a pagar comprometido...")
            sb.Clear()
            sb.Append(inicioExec.ToString)
            sb.AppendLine(MontarConsultaContasAPagar(1, EmpresaBancoConta, DataInicial, DataFinal, True))
            SQLExecutar.ExecuteSql(sb.ToString)
        End If

        If oConfig.APagarContratado = True Then
            RaiseEvent StatusProcessamentoFluxoCaixa(24, "Buscando fluxo de contas a pagar contratado...")
            sb.Clear()
            sb.Append(inicioExec.ToString)
            sb.AppendLine(MontarConsultaContasAPagarContratado(EmpresaBancoConta, DataInicial, DataFinal, True))
            SQLExecutar.ExecuteSql(sb.ToString)
        End If

        If oConfig.ContasPagas = True Then
            RaiseEvent StatusProcessamentoFluxoCaixa(28, "Buscando fluxo de contas pagas...")
            sb.Clear()
            sb.Append(inicioExec.ToString)
            sb.AppendLine(MontarConsultaContasPagas(EmpresaBancoConta, DataInicial, DataFinal, True))
            SQLExecutar.ExecuteSql(sb.ToString)
        End If


        If oConfig.Tributos = True Then
            RaiseEvent StatusProcessamentoFluxoCaixa(32, "Buscando fluxo de tributos...")
            sb.Clear()
            sb.Append(inicioExec.ToString)
            sb.AppendLine(MontarConsultaTributos(EmpresaBancoConta, DataInicial, DataFinal, True))
            SQLExecutar.ExecuteSql(sb.ToString)
        End If

        If oConfig.ControleFinanceiroSaida = True Then
            RaiseEvent StatusProcessamentoFluxoCaixa(36, "Buscando fluxo de controle financeiro de saída...")
            sb.Clear()
            sb.Append(inicioExec.ToString)
            ' MontarConsultaControleFinanceiro serves both directions: it is called with 1 and
            ' True here for saída, and with 0 and False further down for entrada.
            sb.AppendLine(MontarConsultaControleFinanceiro(1, EmpresaBancoConta, DataInicial, DataFinal, True))
            SQLExecutar.ExecuteSql(sb.ToString)
        End If

        If oConfig.TransferenciaBancariaDebito = True Then
            RaiseEvent StatusProcessamentoFluxoCaixa(40, "Buscando fluxo de transferência bancária de débito...")
            sb.Clear()
            sb.Append(inicioExec.ToString)
            sb.AppendLine(MontarConsultaTransferenciaBancariaDebito(EmpresaBancoConta, DataInicial, DataFinal, True))
            SQLExecutar.ExecuteSql(sb.ToString)
        End If

        If oConfig.Distrato = True Then
            RaiseEvent StatusProcessamentoFluxoCaixa(44, "Buscando fluxo de distrato...")
            sb.Clear()
            sb.Append(inicioExec.ToString)
            sb.AppendLine(MontarConsultaDistratoPgto(EmpresaBancoConta, DataInicial, DataFinal, True))
            SQLExecutar.ExecuteSql(sb.ToString)
        End If

        If oConfig.ComissaoPgto = True Then
            RaiseEvent StatusProcessamentoFluxoCaixa(48, "Buscando fluxo de pagamento de comissão...")
            sb.Clear()
            sb.Append(inicioExec.ToString)
            sb.AppendLine(MontarConsultaPgtoComissoes(EmpresaBancoConta, DataInicial, DataFinal, True))
            SQLExecutar.ExecuteSql(sb.ToString)
        End If

        If oConfig.PlanejamentoDespesa = True Then
            RaiseEvent StatusProcessamentoFluxoCaixa(52, "Buscando fluxo de planejamento de despesa...")
            sb.Clear()
            sb.Append(inicioExec.ToString)
            sb.AppendLine(MontarConsultaPlanejamentoDespesa(EmpresaBancoConta, DataInicial, DataFinal, True))
            SQLExecutar.ExecuteSql(sb.ToString)
        End If

        If oConfig.ContasETributos = True Then
            RaiseEvent StatusProcessamentoFluxoCaixa(56, "Buscando fluxo de contas e tributos...")
            sb.Clear()
            sb.Append(inicioExec.ToString)
            sb.AppendLine(MontarConsultaContasETributos(EmpresaBancoConta, DataInicial, DataFinal, True))
            SQLExecutar.ExecuteSql(sb.ToString)
        End If

        If oConfig.RepasseAluguel = True Then
            RaiseEvent StatusProcessamentoFluxoCaixa(60, "Buscando fluxo de repasse de aluguel...")
            sb.Clear()
            sb.Append(inicioExec.ToString)
            sb.AppendLine(MontarConsultaRepasseAluguel(EmpresaBancoConta, DataInicial, DataFinal, True))
            SQLExecutar.ExecuteSql(sb.ToString)
        End If

        If oConfig.Securitizacao = True Then
            RaiseEvent StatusProcessamentoFluxoCaixa(64, "Buscando fluxo de securitização...")
            sb.Clear()
            sb.Append(inicioExec.ToString)
            sb.AppendLine(MontarConsultaSecuritizacao(EmpresaBancoConta, DataInicial, DataFinal, True))
            SQLExecutar.ExecuteSql(sb.ToString)
        End If

        If oConfig.RequisicaoCompra = True Then
            RaiseEvent StatusProcessamentoFluxoCaixa(68, "Buscando fluxo de requisição de compra...")
            sb.Clear()
            sb.Append(inicioExec.ToString)
            sb.AppendLine(MontarConsultaRequisicaoCompra(EmpresaBancoConta, DataInicial, DataFinal, True))
            SQLExecutar.ExecuteSql(sb.ToString)
        End If

        If oConfig.AReceberConsolidado = True Then
            RaiseEvent StatusProcessamentoFluxoCaixa(72, "Buscando fluxo de contas a receber consolidado...")
            sb.Clear()
            sb.Append(inicioExec.ToString)
            ' From here on, the receipt builders take no trailing flag. The payment builders above
            ' all pass True.
            sb.AppendLine(MontarConsultaAReceberConsolidado(EmpresaBancoConta, DataInicial, DataFinal))
            SQLExecutar.ExecuteSql(sb.ToString)
        End If

        If oConfig.ReceberADepositar = True Then
            RaiseEvent StatusProcessamentoFluxoCaixa(76, "Buscando fluxo de contas recebidas a depositar...")
            sb.Clear()
            sb.Append(inicioExec.ToString)
            sb.AppendLine(MontarConsultaRecebimentoADepositar(EmpresaBancoConta, DataInicial, DataFinal))
            SQLExecutar.ExecuteSql(sb.ToString)
        End If

        If oConfig.ReceberDepositado = True Then
            RaiseEvent StatusProcessamentoFluxoCaixa(80, "Buscando fluxo de contas recebidas depositada...")
            sb.Clear()
            sb.Append(inicioExec.ToString)
            sb.AppendLine(MontarConsultaRecebimentoDepositado(EmpresaBancoConta, DataInicial, DataFinal))
            SQLExecutar.ExecuteSql(sb.ToString)
        End If

        If oConfig.ContratoVenda = True Then
            RaiseEvent StatusProcessamentoFluxoCaixa(84, "Buscando fluxo de contrato de vendas...")
            sb.Clear()
            sb.Append(inicioExec.ToString)
            sb.AppendLine(MontarConsultaContratoVenda(EmpresaBancoConta, DataInicial, DataFinal))
            SQLExecutar.ExecuteSql(sb.ToString)
        End If

        If oConfig.ControleFinanceiroEntrada = True Then
            RaiseEvent StatusProcessamentoFluxoCaixa(88, "Buscando fluxo de controle financeiro de entrada...")
            sb.Clear()
            sb.Append(inicioExec.ToString)
            ' This is the only step that passes False as the trailing flag, while reusing the same
            ' builder as the saída step.
            sb.AppendLine(MontarConsultaControleFinanceiro(0, EmpresaBancoConta, DataInicial, DataFinal, False))
            SQLExecutar.ExecuteSql(sb.ToString)
        End If

        If oConfig.TransferenciaBancariaReceita = True Then
            RaiseEvent StatusProcessamentoFluxoCaixa(92, "Buscando fluxo de transferência bancária de crédito...")
            sb.Clear()
            sb.Append(inicioExec.ToString)
            ' TransferenciaBancariaReceita is read through
            ' MontarConsultaTransferenciaBancariaCredito, and the step reports 92.
            sb.AppendLine(MontarConsultaTransferenciaBancariaCredito(EmpresaBancoConta, DataInicial, DataFinal))
            SQLExecutar.ExecuteSql(sb.ToString)
        End If


        If oConfig.PlanejamentoReceita = True Then
            RaiseEvent StatusProcessamentoFluxoCaixa(94, "Buscando fluxo de planejamento de receita...")
            sb.Clear()
            sb.Append(inicioExec.ToString)
            ' Planejamento de receita uses MontarConsultaEntradaProjetadaVP. It is the last step,
            ' so the highest progress reported is 94 rather than 100.
            sb.AppendLine(MontarConsultaEntradaProjetadaVP(EmpresaBancoConta, DataInicial, DataFinal))
            SQLExecutar.ExecuteSql(sb.ToString)
        End If

    End Sub

End Class
