' Builds the SQL text that works out a balance for each bank account as of a cut-off date. The
' balance is the latest stored balance before that date, plus the inflows and minus the outflows
' that are not yet reflected in it. BuscarSaldoBancoContaFluxo appends one UNION ALL branch per
' source table: cheques, deposits, returned deposits, electronic debits and bank transfers, and in
' cash-flow mode also payables, taxes, commissions, receivables and projections. Every branch
' follows the same column layout, and in summary mode an outer query sums them per account.
' MontarJoinEmpBancoConta supplies the company/bank/account filter for the later branches, so one
' Condicao list narrows every branch. The only state shared between branches is the stbJoinGeral
' builder, which is cleared and refilled before each branch that needs a new filter; the method
' returns the text without executing it.
Imports UAU.Cobranca.Interfaces.DTOs
Imports UAU.Dal.Interfaces
Imports UAU.Dal.Contracts
Imports UAU.Cobranca.Services
Imports UAU.Recebimentos.Services
Imports UAU.Recebimentos.Contracts
Imports UAU.Pagamentos.Services
Imports UAU.Pessoas.Contracts.DTOs
Imports UAU.Cobranca.Repository.DTOs
Imports System.Text
Imports UAU.Interfaces.Infra
Imports UAU.ContratosVendas.Services
Imports UAU.ContratosVendas.Contratos
Imports UAU.Api.Client.Core

Partial Public Class GerFluxoDeCaixa
    ''' <summary>
    ''' Returns one T-SQL statement whose shape depends on three flags. blnDetalhamento picks
    ''' between one summed row per account and one row per underlying document. FluxoDeCaixa picks
    ''' between a cash-flow projection (more branches, dates moved to expected clearing) and an
    ''' as-of reconciliation view. TipoConta only affects summary mode. Condicao is a
    ''' comma-separated list handed to fn_ListEmpBancoConta; when it is empty, no account filter is
    ''' applied. Every date test compares against dtmDataSaldo with a strict "&lt;", so items dated
    ''' on the cut-off day itself are left out.
    ''' </summary>
    Public Function BuscarSaldoBancoContaFluxo(Condicao As String, dtmDataSaldo As Date, RecalculaSaldo As Boolean, TipoConta As Byte, FluxoDeCaixa As Boolean, oConfig As DTOConfiguracaoFluxoCaixa, Optional blnDetalhamento As Boolean = False) As String
        Dim stbSQL As New StringBuilder
        Dim stbJoinGeral As New StringBuilder
        Dim stbCampoEntrada As New StringBuilder
        Dim stbCampoSaida As New StringBuilder

        ' Summary mode wraps the whole union in a derived table named SaldoReal and aggregates it
        ' per account. Detail mode skips this header and the stored-balance branch, so its result
        ' is just the raw union of document rows, with no SaldoTeorico and no account description.
        If Not blnDetalhamento Then
            stbSQL.AppendLine("  SELECT SaldoReal.Empresa_sdcc, SaldoReal.Banco_sdcc, SaldoReal.Conta_sdcc, MAX(SaldoReal.DataSaldo) AS DataAntSaldo,  ")

            stbSQL.AppendLine("     SUM(SaldoTeorico) AS SaldoTeorico,  ")
            stbSQL.AppendLine("     SUM(ValorDeposito) AS ValorDeposito, ")
            stbSQL.AppendLine("     SUM(ValorTransfBcoCred) AS ValorTransfBcoCred, ")
            stbSQL.AppendLine("     SUM(ValorVendasProjetadas) AS ValorVendasProjetadas, ")
            stbSQL.AppendLine("     SUM(ValorAReceber) AS ValorAReceber, ")
            stbSQL.AppendLine("     SUM(ValorRecebidasADepositar) AS ValorRecebidasADepositar, ")
            stbSQL.AppendLine("     SUM(ValorControleFinanceiroCredito) AS ValorControleFinanceiroCredito, /* NÃO É NECESSÁRIO BUSCAR, POIS JÁ COMPOE NO SALDOCONTA */  ")
            stbSQL.AppendLine("     SUM(ValorCheqEmissao) AS ValorCheqEmissao, ")
            stbSQL.AppendLine("     SUM(ValorRecebPgto) AS ValorRecebPgto, /* Depósito/cheque devolvido */ ")
            stbSQL.AppendLine("     SUM(ValorParc_Proc) AS ValorParc_Proc, ")
            stbSQL.AppendLine("     SUM(ValorTransfBcoDeb) AS ValorTransfBcoDeb, ")
            stbSQL.AppendLine("     SUM(ValorPlanejamentoDespesa) AS ValorPlanejamentoDespesa, ")
            stbSQL.AppendLine("     SUM(ValorContasAPagar) AS ValorContasAPagar, ")
            stbSQL.AppendLine("     SUM(ValorContasAPagarContratado) AS ValorContasAPagarContratado, ")
            stbSQL.AppendLine("     SUM(ValorTributos) AS ValorTributos, ")
            stbSQL.AppendLine("     SUM(ValorControleFinanceiroDebito) AS ValorControleFinanceiroDebito, /* NÃO É NECESSÁRIO BUSCAR, POIS JÁ COMPOE NO SALDOCONTA */  ")
            stbSQL.AppendLine("     SUM(ValorDistrato) AS ValorDistrato, ")
            stbSQL.AppendLine("     SUM(ValorComissao) AS ValorComissao, ")
            stbSQL.AppendLine("     SUM(ValorContasETributos) AS ValorContasETributos, ")
            stbSQL.AppendLine("     SUM(ValorRepasseAluguel) AS ValorRepasseAluguel, ")
            stbSQL.AppendLine("     SUM(ValorSecuritizacao) AS ValorSecuritizacao, ")
            stbSQL.AppendLine("     SUM(ValorRequisicao) AS ValorRequisicao, ")

            ' These two expressions list which union columns count as money coming in and which
            ' count as money going out. They are pasted into several SUM expressions below, so a
            ' new value column must be added here, in both TipoConta = 3 CASE blocks (through
            ' these builders), and as a zero in every union branch.
            stbCampoEntrada.AppendLine("ValorDeposito + ValorTransfBcoCred + ValorVendasProjetadas + ValorAReceber + ValorRecebidasADepositar + ValorControleFinanceiroCredito")
            stbCampoSaida.AppendLine("ValorCheqEmissao + ValorRecebPgto + ValorParc_Proc + ValorTransfBcoDeb + ValorPlanejamentoDespesa + ")
            stbCampoSaida.AppendLine("         ValorContasAPagar + ValorContasAPagarContratado + ValorTributos + ValorControleFinanceiroDebito + ValorDistrato + ")
            stbCampoSaida.AppendLine("         ValorComissao + ValorContasETributos + ValorRepasseAluguel + ValorSecuritizacao + ValorRequisicao")

            ' Real balance = stored balance + pending inflows - pending outflows, summed over all
            ' union rows of the account. Example: SaldoTeorico 1000, an unreconciled deposit of
            ' 200 and an uncashed cheque of 300 give 1000 + 200 - 300 = 900.
            stbSQL.AppendLine("     SUM(SaldoTeorico +  ")
            stbSQL.AppendFormat("        ({0}) -  ", stbCampoEntrada)
            stbSQL.AppendFormat("        ({0})) AS SaldoReal, ", stbCampoSaida)

            ' The same inflow and outflow sums, exposed on their own so the caller can show what
            ' was added to and taken from the stored balance. In the example above these would be
            ' 200 and 300.
            stbSQL.AppendFormat("SUM({0}) AS EntradaNaoConsiliada, ", stbCampoEntrada)
            stbSQL.AppendFormat("SUM({0}) AS SaidaNaoConsiliada, ", stbCampoSaida)

            ' TipoConta 3 adds no WHERE filter below; instead it splits the real balance by
            ' CCorrente.Tipo_Banco into two extra columns. An account whose Tipo_Banco is 2
            ' contributes only to SaldoContaAplicacao, one whose Tipo_Banco is 1 only to
            ' SaldoContaCorrente, and an account with no CCorrente row gets 0 in both.
            If TipoConta = 3 Then
                stbSQL.AppendLine("     SUM(CASE WHEN CCorrente.Tipo_Banco = 2 ")
                stbSQL.AppendFormat("            THEN SaldoTeorico + ({0}) ", stbCampoEntrada)
                stbSQL.AppendFormat("                              - ({0})", stbCampoSaida)
                stbSQL.AppendLine("            ELSE 0 END ")
                stbSQL.AppendLine("        ) AS SaldoContaAplicacao, ")

                stbSQL.AppendLine("     SUM(CASE WHEN CCorrente.Tipo_Banco = 1 ")
                stbSQL.AppendFormat("            THEN SaldoTeorico + ({0}) ", stbCampoEntrada)
                stbSQL.AppendFormat("                              - ({0}) ", stbCampoSaida)
                stbSQL.AppendLine("            ELSE 0 END ")
                stbSQL.AppendLine("        ) AS SaldoContaCorrente, ")
            End If

            ' Descri_banco comes from the LEFT JOIN on CCorrente further down and is listed in the
            ' outer GROUP BY, which is why it can appear here without an aggregate.
            stbSQL.AppendLine("        CCorrente.Descri_banco ")

            ' Every branch of the following union must list its columns in the same order: key,
            ' date, SaldoTeorico, then the value columns in the stored-balance branch's order.
            ' UNION ALL matches columns by position and takes the column names from the first
            ' SELECT. The outer query reads those names (Empresa_sdcc, Banco_sdcc, Conta_sdcc,
            ' DataSaldo), so moving a zero column in one branch silently shifts the amounts into
            ' the wrong sum.
            stbSQL.AppendLine("  FROM ( ")

            ' In this first branch the filter joins directly on SaldoConta's columns. When
            ' Condicao is empty no join is emitted, so every account with a stored balance takes
            ' part. Apostrophes in Condicao are doubled so the list can be written inside a T-SQL
            ' string literal.
            If Condicao <> "" Then
                stbJoinGeral.AppendFormat(" INNER JOIN fn_ListEmpBancoConta('{0}',',') ", Replace(Condicao, "'", "''"))
                stbJoinGeral.AppendLine("    ON Empresa = Empresa_sdcc ")
                stbJoinGeral.AppendLine("   AND Banco = Banco_sdcc ")
                stbJoinGeral.AppendLine("   AND Conta = Conta_sdcc ")
            End If

            'INÍCIO - BUSCA DO ÚLTIMO SALDO EXISTENTE PARA CADA CONTA ATÉ A DATA FINAL DE INFORMADA
            stbSQL.AppendLine("     SELECT SaldoConta.Empresa_sdcc, SaldoConta.Banco_sdcc, SaldoConta.Conta_sdcc, DataSaldo, SaldoConta.Saldo_sdcc AS SaldoTeorico, ")
            stbSQL.AppendLine("       0 AS ValorCheqEmissao, 0 AS ValorDeposito, 0 AS ValorRecebPgto, 0 AS ValorParc_Proc, 0 AS ValorTransfBcoDeb,")
            stbSQL.AppendLine("       0 AS ValorTransfBcoCred, 0 AS ValorPlanejamentoDespesa, 0 AS ValorContasAPagar, 0 AS ValorContasAPagarContratado, ")
            stbSQL.AppendLine("       0 AS ValorTributos, 0 AS ValorControleFinanceiroDebito, 0 AS ValorDistrato, 0 AS ValorComissao, 0 AS ValorContasETributos, ")
            stbSQL.AppendLine("       0 AS ValorRepasseAluguel, 0 AS ValorSecuritizacao, 0 AS ValorRequisicao, 0 AS ValorVendasProjetadas, 0 AS ValorAReceber, ")
            stbSQL.AppendLine("       0 AS ValorRecebidasADepositar, 0 AS ValorControleFinanceiroCredito ")
            stbSQL.AppendLine("     FROM ( ")
            ' The MaiorData subquery finds, for each account, the latest Data_sdcc strictly before
            ' the cut-off; the join back to SaldoConta then fetches the balance stored on that
            ' day. Example: with balances on days 1, 5 and 10 and dtmDataSaldo on day 10, the
            ' day-5 balance is used. An account with no earlier balance gets no row here but can
            ' still appear through other branches, with SaldoTeorico 0.
            stbSQL.AppendLine("        SELECT Empresa_sdcc, Banco_sdcc, Conta_sdcc, MAX(Data_sdcc) AS DataSaldo ")
            stbSQL.AppendLine("        FROM SaldoConta ")
            stbSQL.AppendFormat("        {0} ", stbJoinGeral.ToString)
            ' The cut-off is written into the SQL as a month-first literal (MM/dd/yyyy), and every
            ' branch repeats this same formatting.
            stbSQL.AppendFormat("        WHERE Data_sdcc < '{0}'", dtmDataSaldo.ToString("MM/dd/yyyy"))
            stbSQL.AppendLine("        GROUP BY Empresa_sdcc, Banco_sdcc, Conta_sdcc ")
            stbSQL.AppendLine("     ) AS MaiorData ")
            stbSQL.AppendLine("     INNER JOIN SaldoConta ")
            stbSQL.AppendLine("        ON SaldoConta.Empresa_sdcc = MaiorData.Empresa_sdcc ")
            stbSQL.AppendLine("       AND SaldoConta.Banco_sdcc = MaiorData.Banco_sdcc ")
            stbSQL.AppendLine("       AND SaldoConta.Conta_sdcc = MaiorData.Conta_sdcc ")
            stbSQL.AppendLine("       AND SaldoConta.Data_sdcc = MaiorData.DataSaldo ")
            ' UNION ALL rather than UNION keeps identical rows from different branches. Two
            ' branches can produce the same account, date and amounts, and UNION would collapse
            ' them into one before the outer SUM.
            stbSQL.AppendLine("     UNION ALL ")
            'FIM - BUSCA DO ÚLTIMO SALDO EXISTENTE PARA CADA CONTA ATÉ A DATA FINAL DE INFORMADA
        End If

        'INÍCIO - Cheque a emitir
        stbJoinGeral.Clear()
        ' From here on each branch rebuilds stbJoinGeral against its own table's column names,
        ' because fn_ListEmpBancoConta has to be matched against the company, bank and account
        ' columns of whichever table the branch reads.
        If Condicao <> "" Then
            stbJoinGeral.AppendFormat(" INNER JOIN fn_ListEmpBancoConta('{0}',',') ", Replace(Condicao, "'", "''"))
            stbJoinGeral.AppendLine("")
            stbJoinGeral.AppendLine("    ON Empresa = Empresa_chq ")
            stbJoinGeral.AppendLine("   AND Banco = NumBank_Chq ")
            stbJoinGeral.AppendLine("   AND Conta = Conta_Chq ")
        End If
        ' In detail mode this cheque SELECT is the first one in the statement, so its column names
        ' (Empresa_chq, NumBank_chq, Conta_Chq, Data, Valor, TipoValor, Tipo, Chave) become the
        ' names of the whole result.
        stbSQL.AppendLine("     SELECT Empresa_chq, NumBank_chq, Conta_Chq, ")

        ' Detail rows carry one document each: the date, the amount, a label, Tipo 'E' for an
        ' inflow or 'S' for an outflow, and a readable Chave built from the document's identifying
        ' fields. Every detail branch below follows this same eight-column layout.
        If blnDetalhamento Then
            stbSQL.AppendLine("  ISNULL(DataComp_chq, Data_chq) As Data, Valor_chq AS Valor, 'Cheque' AS TipoValor, 'S' as Tipo, ")
            stbSQL.AppendLine("  'Num. Cheque: ' + CAST(Num_Chq AS VARCHAR) + ' - Tipo Cheque: ' + CAST(Tipo_Chq AS VARCHAR) + ' - Obra: ' + CAST(Obra_Chq AS VARCHAR)  AS Chave ")
        Else
            ' In cash-flow mode a cheque is dated by its clearing date when it has one, otherwise
            ' by its issue date. In the as-of view only the issue date is used.
            If FluxoDeCaixa Then
                stbSQL.AppendLine("       MAX(ISNULL(DataComp_chq, Data_chq)) As Data_chq, 0 As SaldoTeorico, ")
            Else
                stbSQL.AppendLine("       MAX(Data_chq) AS Data_chq, 0 As SaldoTeorico, ")
            End If
            stbSQL.AppendLine("       SUM(Valor_chq) AS ValorCheqEmissao, 0 AS ValorDeposito, 0 AS ValorRecebPgto, 0 AS ValorParc_Proc, 0 AS ValorTransfBcoDeb, ")
            stbSQL.AppendLine("       0 AS ValorTransfBcoCred, 0 AS ValorPlanejamentoDespesa, 0 AS ValorContasAPagar, 0 AS ValorContasAPagarContratado, ")
            stbSQL.AppendLine("       0 AS ValorTributos, 0 AS ValorControleFinanceiroDebito, 0 AS ValorDistrato, 0 AS ValorComissao, 0 AS ValorContasETributos, ")
            stbSQL.AppendLine("       0 AS ValorRepasseAluguel, 0 AS ValorSecuritizacao, 0 AS ValorRequisicao, 0 AS ValorVendasProjetadas, 0 AS ValorAReceber, ")
            stbSQL.AppendLine("       0 AS ValorRecebidasADepositar, 0 AS ValorControleFinanceiroCredito ")
        End If
        stbSQL.AppendLine("     FROM CheqEmissao WITH(NOLOCK) ")
        stbSQL.AppendFormat("     {0}", stbJoinGeral.ToString)
        ' Cash-flow mode counts every cheque issued before the cut-off whose clearing amount is
        ' NULL or 0, that is, one not yet cleared.
        If FluxoDeCaixa Then
            stbSQL.AppendFormat("   WHERE (Data_chq < '{0}'", dtmDataSaldo.ToString("MM/dd/yyyy"))
            stbSQL.AppendLine("")
            stbSQL.AppendLine("      AND (ValorComp_chq IS NULL OR ValorComp_chq = 0))  ")
        Else
            ' The as-of view counts two kinds of cheque: one issued before the cut-off but cleared
            ' on or after it, and one issued before the cut-off and not cleared at all. Either way
            ' the cheque was outstanding on the cut-off day. Example: a cheque issued two days
            ' before the cut-off and cleared the day after is counted.
            stbSQL.AppendFormat("     WHERE ((Data_chq < '{0}'", dtmDataSaldo.ToString("MM/dd/yyyy"))
            stbSQL.AppendFormat("       AND DataComp_chq >= '{0}' ) ", dtmDataSaldo.ToString("MM/dd/yyyy"))
            stbSQL.AppendLine("        OR ((ValorComp_chq IS NULL OR ValorComp_chq = 0) ")
            stbSQL.AppendFormat("       AND (Data_chq < '{0}'))) ", dtmDataSaldo.ToString("MM/dd/yyyy"))
        End If

        ' Only summary mode collapses the branch to one row per account; detail mode keeps each
        ' cheque. The same pattern repeats in every branch below.
        If Not blnDetalhamento Then
            stbSQL.AppendLine("     GROUP BY Empresa_chq, NumBank_chq, Conta_Chq ")
        End If
        stbSQL.AppendLine("     UNION ALL ")
        'FIM - Cheque a emitir

        'INICIO - DEPOSITOS (NÃO CONCILIADOS)
        stbJoinGeral.Clear()
        If Condicao <> "" Then
            stbJoinGeral.AppendFormat(" INNER JOIN fn_ListEmpBancoConta('{0}',',') ", Replace(Condicao, "'", "''"))
            stbJoinGeral.AppendLine("")
            stbJoinGeral.AppendLine("    ON Empresa = Empresa_dep ")
            stbJoinGeral.AppendLine("   AND Banco = Banco_Dep ")
            stbJoinGeral.AppendLine("   AND Conta = Conta_Dep ")
        End If
        ' The deposit branch joins Bancos to read PrazoCompRec_banco, the bank's clearing delay in
        ' days, which is used both to shift dates and to filter.
        stbSQL.AppendLine("     SELECT Depositos.Empresa_dep, Depositos.Banco_Dep, Depositos.Conta_Dep, ")

        If blnDetalhamento Then
            ' The detail date is the bank-statement date when a matching statement line exists;
            ' otherwise it is the deposit date plus the bank's clearing delay. This line is shared
            ' by both FluxoDeCaixa modes.
            stbSQL.AppendLine("   ISNULL(Extrato.Data_doc, DateAdd(Day, ISNULL(PrazoCompRec_banco, 0), Depositos.Data_Dep)) As Data_Dep, Depositos.Valor_Dep As ValorDeposito, 'Depósito' AS TipoValor, 'E' as Tipo, ")
            stbSQL.AppendLine("  'Num. Depósito: ' + CAST(Numero_Dep AS VARCHAR) + ' - Empresa : ' + CAST(Depositos.Empresa_dep AS VARCHAR) + ' - Banco: ' + CAST(Depositos.Banco_Dep AS VARCHAR) + ' - Conta: ' + Depositos.Conta_Dep  AS Chave ")
        Else
            If FluxoDeCaixa Then
                stbSQL.AppendLine("       MAX(ISNULL(Extrato.Data_doc, DateAdd(Day, ISNULL(PrazoCompRec_banco, 0), Depositos.Data_Dep))) As Data_Dep, 0 As SaldoTeorico, ")
            Else
                stbSQL.AppendLine("       MAX(Depositos.Data_Dep) As Data_Dep, 0 As SaldoTeorico, ")
            End If

            stbSQL.AppendLine("       0 As ValorCheqEmissao, SUM(Depositos.Valor_Dep) As ValorDeposito, 0 As ValorRecebPgto, 0 As ValorParc_Proc, 0 As ValorTransfBcoDeb, ")
            stbSQL.AppendLine("       0 As ValorTransfBcoCred, 0 As ValorPlanejamentoDespesa, 0 As ValorContasAPagar, 0 As ValorContasAPagarContratado, ")
            stbSQL.AppendLine("       0 As ValorTributos, 0 As ValorControleFinanceiroDebito, 0 As ValorDistrato, 0 As ValorComissao, 0 As ValorContasETributos, ")
            stbSQL.AppendLine("       0 As ValorRepasseAluguel, 0 As ValorSecuritizacao,  0 AS ValorRequisicao, 0 As ValorVendasProjetadas, 0 As ValorAReceber, ")
            stbSQL.AppendLine("       0 As ValorRecebidasADepositar, 0 As ValorControleFinanceiroCredito ")
        End If

        stbSQL.AppendLine("     FROM  Depositos With(NOLOCK) ")
        stbSQL.AppendLine("     INNER JOIN Bancos ")
        stbSQL.AppendLine("     " & vbTab & "  ON Banco_Dep = Numero_banco ")
        ' Cash-flow mode uses OUTER APPLY, so deposits with no statement line (Tipo_doc 1) are
        ' kept with a NULL Data_doc. The as-of view uses CROSS APPLY, so only deposits that have a
        ' matching statement line survive.
        If FluxoDeCaixa = True Then
            stbSQL.AppendLine("     OUTER APPLY (SELECT Data_doc FROM Extrato With(NOLOCK) ")
        Else
            stbSQL.AppendLine("     CROSS APPLY (SELECT Data_doc FROM Extrato With(NOLOCK) ")
        End If
        stbSQL.AppendLine("                   WHERE Depositos.Empresa_dep = Extrato.Empresa_doc  ")
        stbSQL.AppendLine("                      AND Depositos.Banco_Dep = Extrato.Banco_doc  ")
        stbSQL.AppendLine("                      AND Depositos.Conta_Dep = Extrato.Conta_doc  ")
        stbSQL.AppendLine("                      AND Depositos.Numero_Dep = Extrato.Numero_doc  ")
        stbSQL.AppendLine("                      AND Extrato.Tipo_doc = 1  ")
        ' In the as-of view the statement line must be dated on or after the cut-off. Combined
        ' with Conciliado_Dep = 1 below, this selects deposits made before the cut-off but
        ' reconciled on or after it.
        If Not FluxoDeCaixa Then
            stbSQL.AppendFormat("                      AND Extrato.Data_doc >= '{0}'   ", dtmDataSaldo.ToString("MM/dd/yyyy"))
            stbSQL.AppendLine("")
        End If
        stbSQL.AppendLine("         ) AS Extrato ")
        stbSQL.AppendFormat(" {0}", stbJoinGeral.ToString)
        stbSQL.AppendLine("")
        ' The cut-off is moved back by the bank's clearing delay so that only deposits old enough
        ' to have cleared are counted. Example: with a 2-day delay, a deposit made 3 days before
        ' dtmDataSaldo qualifies and one made 2 days before does not. A NULL delay counts as 0.
        If FluxoDeCaixa Then
            stbSQL.AppendFormat("   WHERE Depositos.Data_Dep < DATEADD(DAY, ISNULL(PrazoCompRec_banco, 0) * (-1), '{0}')", dtmDataSaldo.ToString("MM/dd/yyyy"))
            stbSQL.AppendLine("")
            stbSQL.AppendLine("      AND Conciliado_Dep = 0  ")
        Else
            ' As-of view, first half: deposits made before the cut-off that are reconciled,
            ' restricted above to a statement date on or after the cut-off.
            stbSQL.AppendFormat("     WHERE Depositos.Data_Dep < '{0}'", dtmDataSaldo.ToString("MM/dd/yyyy"))
            stbSQL.AppendLine("       AND Depositos.Conciliado_Dep = 1 ")
        End If

        If Not blnDetalhamento Then
            stbSQL.AppendLine("     GROUP BY Depositos.Empresa_dep, Depositos.Banco_Dep, Depositos.Conta_Dep  ")
        End If

        ' The as-of view adds a second deposit branch for unreconciled deposits made before the
        ' cut-off, which together with the first branch covers every deposit still pending on that
        ' day. It reuses the deposit filter still held in stbJoinGeral, so that builder must not
        ' be cleared between the two branches.
        If Not FluxoDeCaixa Then
            stbSQL.AppendLine("     UNION ALL ")
            stbSQL.AppendLine("     SELECT Depositos.Empresa_dep, Depositos.Banco_Dep, Depositos.Conta_Dep, ")

            If blnDetalhamento Then
                stbSQL.AppendLine("   DateAdd(Day, ISNULL(PrazoCompRec_banco, 0), Depositos.Data_Dep) As Data_Dep,Depositos.Valor_Dep As ValorDeposito, 'Depósito' AS TipoValor, 'E' as Tipo, ")
                stbSQL.AppendLine("  'Num. Depósito: ' + CAST(Numero_Dep AS VARCHAR) + ' - Empresa : ' + CAST(Depositos.Empresa_dep AS VARCHAR) + ' - Banco: ' + CAST(Depositos.Banco_Dep AS VARCHAR) + ' - Conta: ' + Depositos.Conta_Dep  AS Chave ")
            Else
                stbSQL.AppendLine("       MAX(Depositos.Data_Dep) As Data_Dep, 0 As SaldoTeorico, ")
                stbSQL.AppendLine("       0 As ValorCheqEmissao, SUM(Depositos.Valor_Dep) As ValorDeposito, 0 As ValorRecebPgto, 0 As ValorParc_Proc, 0 As ValorTransfBcoDeb, ")
                stbSQL.AppendLine("       0 As ValorTransfBcoCred, 0 As ValorPlanejamentoDespesa, 0 As ValorContasAPagar, 0 As ValorContasAPagarContratado, ")
                stbSQL.AppendLine("       0 As ValorTributos, 0 As ValorControleFinanceiroDebito, 0 As ValorDistrato, 0 As ValorComissao, 0 As ValorContasETributos, ")
                stbSQL.AppendLine("       0 As ValorRepasseAluguel, 0 As ValorSecuritizacao,  0 AS ValorRequisicao, 0 As ValorVendasProjetadas, 0 As ValorAReceber, ")
                stbSQL.AppendLine("       0 As ValorRecebidasADepositar, 0 As ValorControleFinanceiroCredito ")
            End If

            stbSQL.AppendLine("     FROM  Depositos With(NOLOCK) ")
            stbSQL.AppendLine("     INNER JOIN Bancos ")
            stbSQL.AppendLine("     " & vbTab & "  ON Banco_Dep = Numero_banco ")
            stbSQL.AppendFormat(" {0}", stbJoinGeral.ToString)
            stbSQL.AppendLine("")
            stbSQL.AppendFormat("     WHERE Depositos.Data_Dep < '{0}'", dtmDataSaldo.ToString("MM/dd/yyyy"))
            stbSQL.AppendLine("       AND Depositos.Conciliado_Dep = 0 ")

            If Not blnDetalhamento Then
                stbSQL.AppendLine("     GROUP BY Depositos.Empresa_dep, Depositos.Banco_Dep, Depositos.Conta_Dep  ")
            End If
        End If

        ' This separator is appended in both modes, after either the single cash-flow deposit
        ' branch or the second as-of deposit branch.
        stbSQL.AppendLine("     UNION ALL ")

        stbJoinGeral.Clear()
        If Condicao <> "" Then
            stbJoinGeral.AppendFormat(" INNER JOIN fn_ListEmpBancoConta('{0}',',') ", Replace(Condicao, "'", "''"))
            stbJoinGeral.AppendLine("")
            stbJoinGeral.AppendLine("    ON Empresa = Empresa_rpg ")
            stbJoinGeral.AppendLine("   AND Banco = BancoDep_Rpg ")
            stbJoinGeral.AppendLine("   AND Conta = ContaDep_Rpg ")
        End If

        ' Returned deposits: receipts with Status_Rpg = 2 that are linked to a still-unreconciled
        ' deposit and were returned before the cut-off. They count as an outflow (ValorRecebPgto)
        ' that offsets the deposit branch.
        stbSQL.AppendLine("       SELECT RecebePgto.Empresa_rpg, RecebePgto.BancoDep_Rpg, RecebePgto.ContaDep_Rpg, ")

        If blnDetalhamento Then
            stbSQL.AppendLine("   DataDev_Rpg AS DataDev_Rpg, Valor_Rpg AS ValorRecebPgto, 'Depósitos devolvidos' AS TipoValor, 'S' as Tipo,  ")
            stbSQL.AppendLine("  'Num. Recebimento: ' + CAST(NumReceb_Rpg AS VARCHAR) + ' - Empresa : ' + CAST(RecebePgto.Empresa_rpg AS VARCHAR) + ' - Banco: ' + CAST(RecebePgto.BancoDep_Rpg AS VARCHAR) + ' - Conta: ' + CAST(RecebePgto.ContaDep_Rpg  AS VARCHAR) AS Chave ")
        Else
            stbSQL.AppendLine("       MAX(DataDev_Rpg) AS DataDev_Rpg, 0 AS SaldoTeorico, ")
            stbSQL.AppendLine("       0 AS ValorCheqEmissao, 0 AS ValorDeposito, SUM(Valor_Rpg) AS ValorRecebPgto, 0 AS ValorParc_Proc, 0 AS ValorTransfBcoDeb, ")
            stbSQL.AppendLine("       0 AS ValorTransfBcoCred, 0 AS ValorPlanejamentoDespesa, 0 AS ValorContasAPagar, 0 AS ValorContasAPagarContratado, ")
            stbSQL.AppendLine("       0 AS ValorTributos, 0 AS ValorControleFinanceiroDebito, 0 AS ValorDistrato, 0 AS ValorComissao, 0 AS ValorContasETributos, ")
            stbSQL.AppendLine("       0 AS ValorRepasseAluguel, 0 AS ValorSecuritizacao,  0 AS ValorRequisicao, 0 AS ValorVendasProjetadas, 0 AS ValorAReceber, ")
            stbSQL.AppendLine("       0 AS ValorRecebidasADepositar, 0 AS ValorControleFinanceiroCredito ")
        End If

        stbSQL.AppendLine("     FROM   RecebePgto WITH(NOLOCK) ")
        stbSQL.AppendLine("     INNER JOIN Depositos WITH(NOLOCK) ")
        stbSQL.AppendLine("        ON  RecebePgto.Empresa_rpg = Depositos.Empresa_dep ")
        stbSQL.AppendLine("        AND RecebePgto.NumDep_Rpg = Depositos.Numero_Dep ")
        stbSQL.AppendLine("        AND RecebePgto.BancoDep_Rpg = Depositos.Banco_Dep ")
        stbSQL.AppendLine("        AND RecebePgto.ContaDep_Rpg = Depositos.Conta_Dep ")
        stbSQL.AppendFormat("        {0}", stbJoinGeral.ToString)
        stbSQL.AppendLine("")
        ' Joining Depositos and requiring Conciliado_Dep = 0 keeps only returns whose deposit is
        ' still pending; a return on an already reconciled deposit is expected to be in the stored
        ' balance.
        stbSQL.AppendLine("     WHERE Status_Rpg = 2 ")
        stbSQL.AppendLine("       AND Depositos.Conciliado_Dep = 0 ")
        stbSQL.AppendFormat("       AND DataDev_Rpg < '{0}'", dtmDataSaldo.ToString("MM/dd/yyyy"))
        stbSQL.AppendLine("")

        If Not blnDetalhamento Then
            stbSQL.AppendLine("     GROUP BY RecebePgto.Empresa_rpg, RecebePgto.BancoDep_Rpg, RecebePgto.ContaDep_Rpg ")
        End If
        stbSQL.AppendLine("     UNION ALL ")
        'FIM - DEPOSITO DEVOLVIDO (NÃO CONCILIADO)

        'INICIO - EFETUADOS DO PAGAR - (Ocorrência - Status = Débito Eletronico "3")
        stbJoinGeral.Clear()
        If Condicao <> "" Then
            stbJoinGeral.AppendFormat(" INNER JOIN fn_ListEmpBancoConta('{0}',',') ", Replace(Condicao, "'", "''"))
            stbJoinGeral.AppendLine("")
            stbJoinGeral.AppendLine("    ON Empresa = Empresa_Proc ")
            stbJoinGeral.AppendLine("   AND Banco = BanContParc_proc ")
            stbJoinGeral.AppendLine("   AND Conta = Conta_proc ")
        End If

        ' Electronic-debit instalments are included in both modes. Each amount is instalment +
        ' surcharge - discount; for example 1000 + 20 - 50 gives 970.
        stbSQL.AppendLine("      SELECT Empresa_Proc, BanContParc_Proc, Conta_Proc, ")

        If blnDetalhamento Then
            stbSQL.AppendLine("      DtPagParc_Proc AS Data, (ValorParc_Proc + AcrescParc_Proc) - DescParc_Proc AS ValorParc_Proc, 'Débito Eletrônico' AS TipoValor, 'S' as Tipo,  ")
            stbSQL.AppendLine("      'Num. Processo: ' + CAST(Num_Proc AS VARCHAR) + ' - Empresa : ' + CAST(Empresa_Proc AS VARCHAR) + ' - Obra: ' + CAST(Obra_Proc AS VARCHAR) + ' - Banco: ' + CAST(BanContParc_Proc AS VARCHAR) + ' - Conta: ' + CAST(Conta_Proc AS VARCHAR) AS Chave ")
        Else
            stbSQL.AppendLine("      MAX(DtPagParc_Proc) AS Data, 0 AS SaldoTeorico,  ")
            stbSQL.AppendLine("       0 AS ValorCheqEmissao, 0 AS ValorDeposito, 0 AS ValorRecebPgto, SUM((ValorParc_Proc + AcrescParc_Proc) - DescParc_Proc) AS ValorParc_Proc, 0 AS ValorTransfBcoDeb, ")
            stbSQL.AppendLine("       0 AS ValorTransfBcoCred, 0 AS ValorPlanejamentoDespesa, 0 AS ValorContasAPagar, 0 AS ValorContasAPagarContratado, ")
            stbSQL.AppendLine("       0 AS ValorTributos, 0 AS ValorControleFinanceiroDebito, 0 AS ValorDistrato, 0 AS ValorComissao, 0 AS ValorContasETributos, ")
            stbSQL.AppendLine("       0 AS ValorRepasseAluguel, 0 AS ValorSecuritizacao,  0 AS ValorRequisicao, 0 AS ValorVendasProjetadas, 0 AS ValorAReceber, ")
            stbSQL.AppendLine("       0 AS ValorRecebidasADepositar, 0 AS ValorControleFinanceiroCredito ")
        End If

        stbSQL.AppendLine("     FROM Parc_Proc WITH(NOLOCK) ")
        stbSQL.AppendFormat("        {0}", stbJoinGeral.ToString)
        ' Status 3 together with the 'Débito Eletrônico' cheque type selects this branch's rows.
        ' Instalments with StatusParc_proc below 2 are handled separately by the payables branch
        ' in cash-flow mode.
        stbSQL.AppendLine("     WHERE Parc_Proc.StatusParc_proc = 3 ")
        stbSQL.AppendLine("       AND TipoChq_Proc = 'Débito Eletrônico' ")
        stbSQL.AppendFormat("       AND DtPagParc_Proc < '{0}'", dtmDataSaldo.ToString("MM/dd/yyyy"))

        If Not blnDetalhamento Then
            stbSQL.AppendLine("     GROUP BY Empresa_Proc, BanContParc_Proc, Conta_Proc  ")
        End If
        stbSQL.AppendLine("     UNION ALL ")
        'FIM - EFETUADOS DO PAGAR - (Ocorrência - Status = Débito Eletrônico "3")

        'INICIO - TED COM PREVISÃO DO DÉBITO 
        stbJoinGeral.Clear()
        If Condicao <> "" Then
            stbJoinGeral.AppendFormat(" INNER JOIN fn_ListEmpBancoConta('{0}',',') ", Replace(Condicao, "'", "''"))
            stbJoinGeral.AppendLine("")
            stbJoinGeral.AppendLine("    ON Empresa = Empresa_tb ")
            stbJoinGeral.AppendLine("   AND Banco = BcoDeb_tb ")
            stbJoinGeral.AppendLine("   AND Conta = ContaDeb_tb ")
        End If

        ' Outgoing side of bank transfers: rows from VwTransfBcoExtrato with Tipo_tb = 1, keyed by
        ' the debited company, bank and account.
        stbSQL.AppendLine("  SELECT Empresa_tb, BcoDeb_tb, ContaDeb_tb, ")

        If blnDetalhamento Then
            stbSQL.AppendLine("      Data_tb AS Data_tb, Valor_tb AS ValorTransfBcoDeb, 'Transf. Bancária' AS TipoValor, 'S' as Tipo,  ")
            stbSQL.AppendLine("      'Num. Doc: ' + CAST(NumDoc_tb AS VARCHAR) + ' - Empresa : ' + CAST(Empresa_tb AS VARCHAR) + ' - Banco: ' + CAST(BcoDeb_tb AS VARCHAR) + ' - Conta: ' + CAST(ContaDeb_tb AS VARCHAR)   AS Chave ")
        Else
            stbSQL.AppendLine("      MAX(Data_tb) AS Data_tb, 0 AS SaldoTeorico, ")
            stbSQL.AppendLine("       0 AS ValorCheqEmissao, 0 AS ValorDeposito, 0 AS ValorRecebPgto, 0 AS ValorParc_Proc, SUM(Valor_tb) AS ValorTransfBcoDeb, ")
            stbSQL.AppendLine("       0 AS ValorTransfBcoCred, 0 AS ValorPlanejamentoDespesa, 0 AS ValorContasAPagar, 0 AS ValorContasAPagarContratado, ")
            stbSQL.AppendLine("       0 AS ValorTributos, 0 AS ValorControleFinanceiroDebito, 0 AS ValorDistrato, 0 AS ValorComissao, 0 AS ValorContasETributos, ")
            stbSQL.AppendLine("       0 AS ValorRepasseAluguel, 0 AS ValorSecuritizacao,  0 AS ValorRequisicao, 0 AS ValorVendasProjetadas, 0 AS ValorAReceber, ")
            stbSQL.AppendLine("       0 AS ValorRecebidasADepositar, 0 AS ValorControleFinanceiroCredito ")
        End If

        stbSQL.AppendLine("     FROM VwTransfBcoExtrato WITH(NOLOCK) ")
        stbSQL.AppendFormat("     {0}", stbJoinGeral.ToString)
        stbSQL.AppendLine("     WHERE Tipo_tb = 1  ")
        stbSQL.AppendFormat("       AND Data_tb < '{0}'", dtmDataSaldo.ToString("MM/dd/yyyy"))
        ' A transfer dated before the cut-off is counted while its debit is unreconciled, or when
        ' it was reconciled on or after the cut-off. Example: a transfer made the day before the
        ' cut-off whose debit was reconciled the day after still counts.
        stbSQL.AppendLine("       AND ((DebitoConciliado_doc = 1 ")
        stbSQL.AppendFormat("       AND DataConcilDebito_doc >= '{0}')  ", dtmDataSaldo.ToString("MM/dd/yyyy"))
        stbSQL.AppendLine("        OR  (DebitoConciliado_doc = 0))   ")
        If Not blnDetalhamento Then
            stbSQL.AppendLine("     GROUP BY Empresa_tb, BcoDeb_tb, ContaDeb_tb  ")
        End If
        stbSQL.AppendLine("     UNION ALL ")
        'TED COM PREVISÃO DO DÉBITO 

        'INICIO - TED COM PREVISÃO DO CRÉDITO
        stbJoinGeral.Clear()
        If Condicao <> "" Then
            stbJoinGeral.AppendFormat(" INNER JOIN fn_ListEmpBancoConta('{0}',',') ", Replace(Condicao, "'", "''"))
            stbJoinGeral.AppendLine("")
            stbJoinGeral.AppendLine("    ON Empresa = EmpresaCred_tb ")
            stbJoinGeral.AppendLine("   AND Banco = BcoCred_tb ")
            stbJoinGeral.AppendLine("   AND Conta = ContaCred_tb ")
        End If

        ' Incoming side of the same transfers, keyed by the crediting company, bank and account,
        ' so one transfer can raise one account's pending outflows and another's pending inflows.
        stbSQL.AppendLine("  SELECT EmpresaCred_tb, BcoCred_tb, ContaCred_tb,    ")
        If blnDetalhamento Then
            stbSQL.AppendLine("      Data_tb AS Data_tb, Valor_tb AS ValorTransfBcoCred, 'Transf. Bancária' AS TipoValor, 'E' as Tipo,  ")
            stbSQL.AppendLine("      'Num. Doc: ' + CAST(NumDoc_tb AS VARCHAR) + ' - Empresa : ' + CAST(Empresa_tb AS VARCHAR) + ' - Banco: ' + CAST(BcoDeb_tb AS VARCHAR) + ' - Conta: ' + CAST(ContaDeb_tb AS VARCHAR) AS Chave ")
        Else
            stbSQL.AppendLine("      MAX(Data_tb) AS Data_tb, 0 AS SaldoTeorico, ")
            stbSQL.AppendLine("       0 AS ValorCheqEmissao, 0 AS ValorDeposito, 0 AS ValorRecebPgto, 0 AS ValorParc_Proc, 0 AS ValorTransfBcoDeb, ")
            stbSQL.AppendLine("       SUM(Valor_tb) AS ValorTransfBcoCred, 0 AS ValorPlanejamentoDespesa, 0 AS ValorContasAPagar, 0 AS ValorContasAPagarContratado, ")
            stbSQL.AppendLine("       0 AS ValorTributos, 0 AS ValorControleFinanceiroDebito, 0 AS ValorDistrato, 0 AS ValorComissao, 0 AS ValorContasETributos, ")
            stbSQL.AppendLine("       0 AS ValorRepasseAluguel, 0 AS ValorSecuritizacao,  0 AS ValorRequisicao, 0 AS ValorVendasProjetadas, 0 AS ValorAReceber, ")
            stbSQL.AppendLine("       0 AS ValorRecebidasADepositar, 0 AS ValorControleFinanceiroCredito ")
        End If
        stbSQL.AppendLine("     FROM VwTransfBcoExtrato WITH(NOLOCK) ")
        stbSQL.AppendFormat("    {0} ", stbJoinGeral.ToString)
        ' The same date rule as the debit side, applied to the credit reconciliation flag and
        ' date.
        stbSQL.AppendLine("     WHERE Tipo_tb = 1  ")
        stbSQL.AppendFormat("       AND Data_tb < '{0}'", dtmDataSaldo.ToString("MM/dd/yyyy"))
        stbSQL.AppendLine("       AND ((CreditoConciliado_doc = 1 ")
        stbSQL.AppendFormat("       AND DataConcilCredito_doc >= '{0}')  ", dtmDataSaldo.ToString("MM/dd/yyyy"))
        stbSQL.AppendLine("        OR  (CreditoConciliado_doc = 0)) ")

        If Not blnDetalhamento Then
            stbSQL.AppendLine("     GROUP BY EmpresaCred_tb, BcoCred_tb, ContaCred_tb  ")
        End If

        ' The remaining branches (payables, taxes, commissions, receivables and projections) are
        ' added only in cash-flow mode. From here each branch appends UNION ALL before itself
        ' rather than after, so the last branch ends the union with no separator after it.
        If FluxoDeCaixa Then
            ' Planned expenses take part only when the configuration enables PlanejamentoDespesa.
            ' They are PagamentosSI rows with neither a contract nor a requisition.
            If oConfig.PlanejamentoDespesa Then
                stbSQL.AppendLine("     UNION ALL ")
                stbJoinGeral.Clear()
                ' From here the helper builds the filter and also exposes Empresa, Banco and
                ' Conta. A NULL bank or account becomes 0 or '', so such rows are grouped under
                ' that pseudo-account and match a Condicao only if the list contains it.
                stbJoinGeral.Append(MontarJoinEmpBancoConta(Condicao, "Empresa_psi", "ISNULL(Banco_psi, 0)", "ISNULL(Conta_psi, '')"))

                stbSQL.AppendLine(" SELECT Empresa, Banco, Conta, ")

                If blnDetalhamento Then
                    ' The expense amount is value plus surcharge, with a NULL surcharge counted as
                    ' 0; for example 500 and NULL give 500.
                    stbSQL.AppendLine("      DataPgto_psi AS Data, Valor_psi + ISNULL(Acresc_psi, 0) AS ValorPlanejamentoDespesa, 'Pagamentos Despesas' AS TipoValor, 'S' as Tipo,  ")
                    stbSQL.AppendLine("      'Empresa : ' + CAST(Empresa AS VARCHAR) + ' - Obra: ' + CAST(Obra_psi AS VARCHAR) + ' - Sequência: ' + CAST(Sequencia_psi AS VARCHAR) + ' - Banco: ' + CAST(Banco AS VARCHAR) + ' - Conta: ' + CAST(Conta AS VARCHAR) AS Chave ")
                Else
                    stbSQL.AppendLine("      MAX(DataPgto_psi) AS Data, 0 AS SaldoTeorico, ")
                    stbSQL.AppendLine("       0 AS ValorCheqEmissao, 0 AS ValorDeposito, 0 AS ValorRecebPgto, 0 AS ValorParc_Proc, 0 AS ValorTransfBcoDeb, ")
                    stbSQL.AppendLine("       0 AS ValorTransfBcoCred, SUM(Valor_psi + ISNULL(Acresc_psi, 0)) AS ValorPlanejamentoDespesa, 0 AS ValorContasAPagar, 0 AS ValorContasAPagarContratado, ")
                    stbSQL.AppendLine("       0 AS ValorTributos, 0 AS ValorControleFinanceiroDebito, 0 AS ValorDistrato, 0 AS ValorComissao, 0 AS ValorContasETributos, ")
                    stbSQL.AppendLine("       0 AS ValorRepasseAluguel, 0 AS ValorSecuritizacao,  0 AS ValorRequisicao, 0 AS ValorVendasProjetadas, 0 AS ValorAReceber, ")
                    stbSQL.AppendLine("       0 AS ValorRecebidasADepositar, 0 AS ValorControleFinanceiroCredito ")
                End If

                stbSQL.AppendLine("     FROM PagamentosSI WITH(NOLOCK) ")
                stbSQL.AppendFormat("     {0}", stbJoinGeral.ToString)
                stbSQL.AppendLine("     WHERE CodCont_psi IS NULL /* Registros que NÃO possuem contratos */ ")
                stbSQL.AppendLine("         AND NumPedReq_psi IS NULL /* Registros que NÃO possuem requisições */ ")
                stbSQL.AppendFormat("       AND DataPgto_psi < '{0}'", dtmDataSaldo.ToString("MM/dd/yyyy"))

                If Not blnDetalhamento Then
                    stbSQL.AppendLine("     GROUP BY Empresa, Banco, Conta  ")
                End If
            End If

            'INICIO - CONTAS A PAGAR INCORRIDO 
            stbSQL.AppendLine("     UNION ALL ")
            ' Payables already incurred: instalments of payment processes due before the cut-off,
            ' filtered by the process's company, bank and account.
            stbJoinGeral.Clear()
            stbJoinGeral.Append(MontarJoinEmpBancoConta(Condicao, "Empresa_proc", "banContParc_proc", "Conta_proc"))
            stbSQL.AppendLine("     SELECT Empresa, Banco, Conta, ")

            If blnDetalhamento Then
                stbSQL.AppendLine("      DtPagParc_Proc AS Data, ValorParc_Proc + AcrescParc_Proc - descParc_Proc AS ValorContasAPagar, 'Contas a Pagar Incorrido' AS TipoValor, 'S' as Tipo,  ")
                stbSQL.AppendLine("      'Num. Processo: ' + CAST(Num_Proc AS VARCHAR) + ' - Empresa : ' + CAST(Empresa_Proc AS VARCHAR) + ' - Obra: ' + CAST(Obra_Proc AS VARCHAR) + ' - Banco: ' + CAST(BanContParc_Proc AS VARCHAR) + ' - Conta: ' + CAST(Conta_Proc AS VARCHAR) AS Chave ")
            Else
                stbSQL.AppendLine("     MAX(DtPagParc_Proc) AS Data, 0 AS SaldoTeorico, ")
                stbSQL.AppendLine("       0 AS ValorCheqEmissao, 0 AS ValorDeposito, 0 AS ValorRecebPgto, 0 AS ValorParc_Proc, 0 AS ValorTransfBcoDeb, ")
                stbSQL.AppendLine("       0 AS ValorTransfBcoCred, 0 AS ValorPlanejamentoDespesa, SUM(ValorParc_Proc + AcrescParc_Proc - descParc_Proc) AS ValorContasAPagar, 0 AS ValorContasAPagarContratado, ")
                stbSQL.AppendLine("       0 AS ValorTributos, 0 AS ValorControleFinanceiroDebito, 0 AS ValorDistrato, 0 AS ValorComissao, 0 AS ValorContasETributos, ")
                stbSQL.AppendLine("       0 AS ValorRepasseAluguel, 0 AS ValorSecuritizacao,  0 AS ValorRequisicao, 0 AS ValorVendasProjetadas, 0 AS ValorAReceber, ")
                stbSQL.AppendLine("       0 AS ValorRecebidasADepositar, 0 AS ValorControleFinanceiroCredito ")
            End If

            stbSQL.AppendLine("     FROM Parc_Proc WITH(NOLOCK) ")
            stbSQL.AppendFormat("    {0} ", stbJoinGeral.ToString)
            ' StatusParc_proc below 2 keeps these instalments apart from the status-3 rows taken
            ' by the electronic-debit branch, so the same instalment is not picked up by both.
            stbSQL.AppendLine("     WHERE StatusParc_proc < 2 /* NÃO BUSCAR PROCESSOS PAGOS E PROCESSOS EM BANCO (DÉBITO ELETRÔNICO) */ ")
            stbSQL.AppendFormat("       AND DtPagParc_Proc < '{0}'", dtmDataSaldo.ToString("MM/dd/yyyy"))

            If Not blnDetalhamento Then
                stbSQL.AppendLine("     GROUP BY Empresa, Banco, Conta  ")
            End If

            'FIM - CONTAS A PAGAR INCORRIDO 
            'INICIO - CONTAS A PAGAR CONTRATADO
            stbSQL.AppendLine("     UNION ALL ")
            stbJoinGeral.Clear()
            ' Contracted payables come from the same PagamentosSI table as planned expenses but
            ' are split by whether CodCont_psi is set, and this branch does not depend on the
            ' PlanejamentoDespesa setting.
            stbJoinGeral.Append(MontarJoinEmpBancoConta(Condicao, "Empresa_psi", "ISNULL(Banco_psi, 0)", "ISNULL(Conta_psi, '')"))

            stbSQL.AppendLine("      SELECT Empresa, Banco, Conta, ")
            If blnDetalhamento Then
                stbSQL.AppendLine("      DataPgto_psi AS Data, Valor_psi + ISNULL(Acresc_psi, 0) AS ValorContasAPagarContratado, 'Contas a Pagar Contratado' AS TipoValor, 'S' as Tipo,  ")
                stbSQL.AppendLine("      'Empresa : ' + CAST(Empresa AS VARCHAR) + ' - Obra : ' + CAST(Obra_psi AS VARCHAR)   + ' - Sequência: ' + CAST(Sequencia_psi AS VARCHAR) + ' - Banco: ' + CAST(Banco AS VARCHAR) + ' - Conta: ' + CAST(Conta AS VARCHAR) AS Chave ")
            Else
                stbSQL.AppendLine("      MAX(DataPgto_psi) AS Data, 0 AS SaldoTeorico, ")
                stbSQL.AppendLine("       0 AS ValorCheqEmissao, 0 AS ValorDeposito, 0 AS ValorRecebPgto, 0 AS ValorParc_Proc, 0 AS ValorTransfBcoDeb, ")
                stbSQL.AppendLine("       0 AS ValorTransfBcoCred, 0 AS ValorPlanejamentoDespesa, 0 AS ValorContasAPagar, SUM(Valor_psi + ISNULL(Acresc_psi, 0)) AS ValorContasAPagarContratado, ")
                stbSQL.AppendLine("       0 AS ValorTributos, 0 AS ValorControleFinanceiroDebito, 0 AS ValorDistrato, 0 AS ValorComissao, 0 AS ValorContasETributos, ")
                stbSQL.AppendLine("       0 AS ValorRepasseAluguel, 0 AS ValorSecuritizacao,  0 AS ValorRequisicao, 0 AS ValorVendasProjetadas, 0 AS ValorAReceber, ")
                stbSQL.AppendLine("       0 AS ValorRecebidasADepositar, 0 AS ValorControleFinanceiroCredito ")
            End If

            stbSQL.AppendLine("     FROM PagamentosSI WITH(NOLOCK) ")
            stbSQL.AppendFormat("     {0}", stbJoinGeral.ToString)
            stbSQL.AppendLine("     WHERE CodCont_psi IS NOT NULL /* Registros que possuem contratos */ ")
            stbSQL.AppendFormat("       AND DataPgto_psi < '{0}'", dtmDataSaldo.ToString("MM/dd/yyyy"))

            If Not blnDetalhamento Then
                stbSQL.AppendLine("     GROUP BY Empresa, Banco, Conta  ")
            End If

            stbSQL.AppendLine("     UNION ALL ")

            'INICIO - TRIBUTOS
            stbJoinGeral.Clear()
            ' Tax documents due before the cut-off, keyed by the tax's company and its optional
            ' bank and account.
            stbJoinGeral.Append(MontarJoinEmpBancoConta(Condicao, "Empresa_tri", "ISNULL(Banco_tri, 0)", "ISNULL(Conta_tri, '')"))

            stbSQL.AppendLine("  SELECT Empresa, Banco, Conta,")

            If blnDetalhamento Then
                stbSQL.AppendLine("      DataVenc_tri AS Data, ValTotal_tri AS ValorTributos, 'Tributos' AS TipoValor, 'S' as Tipo,  ")
                stbSQL.AppendLine("      'Num. Tributo : ' + CAST(Num_tri AS VARCHAR) + ' - Empresa : ' + CAST(Empresa AS VARCHAR) + ' - Banco: ' + CAST(Banco AS VARCHAR) + ' - Conta: ' + CAST(Conta AS VARCHAR) AS Chave ")
            Else
                stbSQL.AppendLine("      MAX(DataVenc_tri) AS Data, 0 AS SaldoTeorico, ")
                stbSQL.AppendLine("       0 AS ValorCheqEmissao, 0 AS ValorDeposito, 0 AS ValorRecebPgto, 0 AS ValorParc_Proc, 0 AS ValorTransfBcoDeb, ")
                stbSQL.AppendLine("       0 AS ValorTransfBcoCred, 0 AS ValorPlanejamentoDespesa, 0 AS ValorContasAPagar, 0 AS ValorContasAPagarContratado, ")
                stbSQL.AppendLine("       SUM(ValTotal_tri) AS ValorTributos, 0 AS ValorControleFinanceiroDebito, 0 AS ValorDistrato, 0 AS ValorComissao, 0 AS ValorContasETributos, ")
                stbSQL.AppendLine("       0 AS ValorRepasseAluguel, 0 AS ValorSecuritizacao, 0 AS ValorRequisicao, 0 AS ValorVendasProjetadas, 0 AS ValorAReceber, ")
                stbSQL.AppendLine("       0 AS ValorRecebidasADepositar, 0 AS ValorControleFinanceiroCredito ")
            End If

            stbSQL.AppendLine("     FROM Tributo WITH(NOLOCK) ")
            stbSQL.AppendFormat("     {0}", stbJoinGeral.ToString)
            ' The LEFT JOIN together with NumProc_tvp IS NULL keeps only taxes that have no linked
            ' payment process, so taxes already turned into processes are not counted again here
            ' and in the payables branch. Zero-value taxes are excluded.
            stbSQL.AppendLine("     LEFT JOIN TributoVincProc WITH(NOLOCK) ")
            stbSQL.AppendLine("        ON Empresa_tvp = Empresa_tri ")
            stbSQL.AppendLine("        AND TipoTri_tvp = Tipo_tri ")
            stbSQL.AppendLine("        AND NumTri_tvp = Num_tri ")
            stbSQL.AppendLine("     WHERE NumProc_tvp IS NULL /* TRIBUTO QUE NÃO TEM PROCESSO DE PAGAMENTO GERADO */ ")
            stbSQL.AppendFormat("       AND DataVenc_tri < '{0}'", dtmDataSaldo.ToString("MM/dd/yyyy"))
            stbSQL.AppendLine("        AND ValTotal_tri <> 0 ")

            If Not blnDetalhamento Then
                stbSQL.AppendLine("     GROUP BY Empresa, Banco, Conta  ")
            End If
            'FIM - TRIBUTOS
            stbSQL.AppendLine("     UNION ALL ")

            stbJoinGeral.Clear()
            ' Cancelled-sale refunds: each is filtered by the bank the refund is paid from, with a
            ' missing bank or account becoming 0 or ''.
            stbJoinGeral.Append(MontarJoinEmpBancoConta(Condicao, "EmpresaBanco_vdd", "ISNULL(NumeroBanco_vdd, 0)", "ISNULL(ContaBanco_vdd, '')"))

            stbSQL.AppendLine("      SELECT Empresa, Banco, Conta, ")

            If blnDetalhamento Then
                ' When a refund has payment instalments, each instalment gives its own row with
                ' its own due date and amount. Otherwise the refund gives one row with its total
                ' and its own due date. Example: a 3000 refund split into 3 instalments of 1000
                ' gives three rows; an unsplit one gives one row of 3000.
                stbSQL.AppendLine("      ISNULL(DataVenc_vdpp, DataVenc_vdd) AS Data, ISNULL(ValParc_vdpp, ValTotDistrato_vdd) AS ValorDistrato, 'Venda Distrato' AS TipoValor, 'S' as Tipo,  ")
                stbSQL.AppendLine("      'Num. Venda : ' + CAST(NumVend_vdd AS VARCHAR) + ' - Empresa : ' + CAST(Empresa AS VARCHAR) + ' - Obra : ' + CAST(Obra_vdd AS VARCHAR)  + ' - Banco: ' + CAST(Banco AS VARCHAR) + ' - Conta: ' + CAST(Conta AS VARCHAR) AS Chave ")
            Else
                stbSQL.AppendLine("      MAX(ISNULL(DataVenc_vdpp, DataVenc_vdd)) AS Data, 0 AS SaldoTeorico, ")
                stbSQL.AppendLine("       0 AS ValorCheqEmissao, 0 AS ValorDeposito, 0 AS ValorRecebPgto, 0 AS ValorParc_Proc, 0 AS ValorTransfBcoDeb, ")
                stbSQL.AppendLine("       0 AS ValorTransfBcoCred, 0 AS ValorPlanejamentoDespesa, 0 AS ValorContasAPagar, 0 AS ValorContasAPagarContratado, ")
                stbSQL.AppendLine("       0 AS ValorTributos, 0 AS ValorControleFinanceiroDebito, SUM(ISNULL(ValParc_vdpp, ValTotDistrato_vdd)) AS ValorDistrato, 0 AS ValorComissao, 0 AS ValorContasETributos, ")
                stbSQL.AppendLine("       0 AS ValorRepasseAluguel, 0 AS ValorSecuritizacao,  0 AS ValorRequisicao, 0 AS ValorVendasProjetadas, 0 AS ValorAReceber, ")
                stbSQL.AppendLine("       0 AS ValorRecebidasADepositar, 0 AS ValorControleFinanceiroCredito ")
            End If

            stbSQL.AppendLine("     FROM VendaDistrato WITH(NOLOCK) ")
            stbSQL.AppendLine("     LEFT JOIN VendaDistratoParcPgto WITH(NOLOCK) ")
            stbSQL.AppendLine("        ON  Empresa_vdpp  = Empresa_vdd ")
            stbSQL.AppendLine("        AND Obra_vdpp     = Obra_vdd ")
            stbSQL.AppendLine("        AND NumVend_vdpp  = NumVend_vdd ")
            stbSQL.AppendLine("        AND NumVhist_vdpp = NumVhist_vdd ")
            stbSQL.AppendLine("        AND NumVdd_vdpp   = Num_vdd ")
            stbSQL.AppendFormat("    {0} ", stbJoinGeral.ToString)
            ' Only refunds marked to generate a payment process that do not yet have one are
            ' counted; the due-date test uses the same instalment-or-total date chosen above.
            stbSQL.AppendLine("     WHERE NumProc_vdd Is NULL /* TRIBUTO QUE NÃO TEM PROCESSO DE PAGAMENTO GERADO */ ")
            stbSQL.AppendLine("       AND GerarProcPgto_vdd = 1 /* MARCADO A OPÇÃO DE GERAR PROCESSO DE PAGAMENTO */ ")
            stbSQL.AppendFormat("       AND ISNULL(DataVenc_vdpp, DataVenc_vdd) < '{0}'", dtmDataSaldo.ToString("MM/dd/yyyy"))

            If Not blnDetalhamento Then
                stbSQL.AppendLine("     GROUP BY Empresa, Banco, Conta  ")
            End If
            stbSQL.AppendLine("     UNION ALL ")

            'INICIO - COMISSÃO 
            stbJoinGeral.Clear()
            ' Commissions paid directly (PgtoDireto_ctrc = 1) and with a status other than 2 or 3,
            ' due before the cut-off. Each amount is commission + surcharge - discount.
            stbJoinGeral.Append(MontarJoinEmpBancoConta(Condicao, "EmpresaBanco_ctrc", "ISNULL(NumeroBanco_ctrc, 0)", "ISNULL(ContaBanco_ctrc, '')"))

            stbSQL.AppendLine(" SELECT Empresa, Banco, Conta,")
            If blnDetalhamento Then
                stbSQL.AppendLine("      DataPrevPgto_ctrc AS Data, ValComissao_ctrc + ValAcrescimo_ctrc - ValDesconto_ctrc AS ValorComissao, 'Comissão' AS TipoValor, 'S' as Tipo,  ")
                stbSQL.AppendLine("      'Num. Comissão : ' + CAST(NumComissao_ctrc AS VARCHAR) + ' - Empresa : ' + CAST(Empresa AS VARCHAR) + ' - Obra : ' + CAST(Obra_ctrc AS VARCHAR)  + ' - Banco: ' + CAST(Banco AS VARCHAR) + ' - Conta: ' + CAST(Conta AS VARCHAR) AS Chave ")
            Else
                stbSQL.AppendLine("      MAX(DataPrevPgto_ctrc) AS Data, 0 AS SaldoTeorico, ")
                stbSQL.AppendLine("       0 AS ValorCheqEmissao, 0 AS ValorDeposito, 0 AS ValorRecebPgto, 0 AS ValorParc_Proc, 0 AS ValorTransfBcoDeb, ")
                stbSQL.AppendLine("       0 AS ValorTransfBcoCred, 0 AS ValorPlanejamentoDespesa, 0 AS ValorContasAPagar, 0 AS ValorContasAPagarContratado, ")
                stbSQL.AppendLine("       0 AS ValorTributos, 0 AS ValorControleFinanceiroDebito, 0 AS ValorDistrato, SUM(ValComissao_ctrc + ValAcrescimo_ctrc - ValDesconto_ctrc) AS ValorComissao, 0 AS ValorContasETributos, ")
                stbSQL.AppendLine("       0 AS ValorRepasseAluguel, 0 AS ValorSecuritizacao,  0 AS ValorRequisicao, 0 AS ValorVendasProjetadas, 0 AS ValorAReceber, ")
                stbSQL.AppendLine("       0 AS ValorRecebidasADepositar, 0 AS ValorControleFinanceiroCredito ")
            End If
            stbSQL.AppendLine("     FROM ControleComissao WITH(NOLOCK) ")
            stbSQL.AppendFormat("     {0}", stbJoinGeral.ToString)
            stbSQL.AppendLine("     WHERE PgtoDireto_ctrc = 1 ")
            stbSQL.AppendLine("       AND Status_ctrc NOT IN (2,3) ")
            stbSQL.AppendFormat("       AND DataPrevPgto_ctrc < '{0}'", dtmDataSaldo.ToString("MM/dd/yyyy"))

            If Not blnDetalhamento Then
                stbSQL.AppendLine("     GROUP BY Empresa, Banco, Conta  ")
            End If
            'FIM - COMISSÃO 
            ' CONTA A PAGAR E TRIBUTO
            stbSQL.AppendLine("     UNION ALL ")

            stbJoinGeral.Clear()
            ' Bill and tax instalments (ContaTributo with its parcels) that are still open, have
            ' no payment process and are paid by the company, due before the cut-off.
            stbJoinGeral.Append(MontarJoinEmpBancoConta(Condicao, "EmpresaBanco_ct", "ISNULL(NumeroBanco_ct, 0)", "ISNULL(ContaBanco_ct, '')"))

            stbSQL.AppendLine("      SELECT Empresa, Banco, Conta,")
            If blnDetalhamento Then
                stbSQL.AppendLine("      Vencimento_ctp AS Data, Valor_ctp AS ValorContasETributos, 'Contas e Tributos' AS TipoValor, 'S' as Tipo,  ")
                stbSQL.AppendLine("      'Num. : ' + CAST(Num_ct AS VARCHAR) + ' - Empresa : ' + CAST(Empresa AS VARCHAR)  + ' - Banco: ' + CAST(Banco AS VARCHAR) + ' - Conta: ' + CAST(Conta AS VARCHAR) AS Chave ")
            Else
                stbSQL.AppendLine("      MAX(Vencimento_ctp) AS Data, 0 AS SaldoTeorico, ")
                stbSQL.AppendLine("       0 AS ValorCheqEmissao, 0 AS ValorDeposito, 0 AS ValorRecebPgto, 0 AS ValorParc_Proc, 0 AS ValorTransfBcoDeb, ")
                stbSQL.AppendLine("       0 AS ValorTransfBcoCred, 0 AS ValorPlanejamentoDespesa, 0 AS ValorContasAPagar, 0 AS ValorContasAPagarContratado, ")
                stbSQL.AppendLine("       0 AS ValorTributos, 0 AS ValorControleFinanceiroDebito, 0 AS ValorDistrato, 0 AS ValorComissao, SUM(Valor_ctp) AS ValorContasETributos, ")
                stbSQL.AppendLine("       0 AS ValorRepasseAluguel, 0 AS ValorSecuritizacao,  0 AS ValorRequisicao, 0 AS ValorVendasProjetadas, 0 AS ValorAReceber, ")
                stbSQL.AppendLine("       0 AS ValorRecebidasADepositar, 0 AS ValorControleFinanceiroCredito ")
            End If
            stbSQL.AppendLine("     FROM ContaTributo WITH(NOLOCK) ")
            stbSQL.AppendLine("     INNER JOIN ContaTributoParcela WITH(NOLOCK)   ")
            stbSQL.AppendLine("       ON TipoCt_ctp = ContaTributo.Tipo_ct     ")
            stbSQL.AppendLine("       AND ContaTributoParcela.NumCt_ctp = ContaTributo.Num_ct   ")
            stbSQL.AppendFormat("     {0}", stbJoinGeral.ToString)
            stbSQL.AppendLine("     WHERE Situacao_ctp = 0 /* Situação - A pagar */  ")
            stbSQL.AppendLine("       AND EmpresaProc_ctp IS NULL   ")
            stbSQL.AppendLine("       AND ObraProc_ctp IS NULL   ")
            stbSQL.AppendLine("       AND NumProc_ctp IS NULL /* Não tem processo de pagamento gerado */    ")
            stbSQL.AppendLine("       AND Pagador_ctp = 2 /* 2 - Empresa */  ")
            stbSQL.AppendFormat("       AND Vencimento_ctp < '{0}'", dtmDataSaldo.ToString("MM/dd/yyyy"))

            If Not blnDetalhamento Then
                stbSQL.AppendLine("     GROUP BY Empresa, Banco, Conta  ")
            End If
            stbSQL.AppendLine("     UNION ALL ")
            ' END CONTA DE PAGAR E TRIBUTO

            ' INICIO = REPASSE ALUGUEL 

            stbJoinGeral.Clear()
            ' Rent pass-through: the inner query reads owner cost divisions and renames their
            ' columns to Empresa_sdcc, Banco_sdcc, Conta_sdcc, Valor_sdcc and DataSaldo_sdcc, so
            ' the helper's filter can be written against those names.
            stbJoinGeral.Append(MontarJoinEmpBancoConta(Condicao, "Empresa_sdcc", "Banco_sdcc", "Conta_sdcc"))

            stbSQL.AppendLine("  SELECT Empresa, Banco, Conta,")
            If blnDetalhamento Then
                stbSQL.AppendLine("       DataSaldo_sdcc AS Data, Valor_sdcc AS ValorRepasseAluguel, 'Repasse Aluguel' AS TipoValor, 'S' as Tipo,  ")
                stbSQL.AppendLine("       'Empresa : ' + CAST(Empresa AS VARCHAR)  + ' - Num. : ' + CAST(Num_cpd AS VARCHAR) + ' - Cod. Pessoa: ' + CAST(CodPes_cpd AS VARCHAR) + ' - Cod. Produto: ' + CAST(Prod_cpd AS VARCHAR)  AS Chave ")
            Else
                stbSQL.AppendLine("      MAX(DataSaldo_sdcc) AS Data, 0 AS SaldoTeorico, ")
                stbSQL.AppendLine("       0 AS ValorCheqEmissao, 0 AS ValorDeposito, 0 AS ValorRecebPgto, 0 AS ValorParc_Proc, 0 AS ValorTransfBcoDeb, ")
                stbSQL.AppendLine("       0 AS ValorTransfBcoCred, 0 AS ValorPlanejamentoDespesa, 0 AS ValorContasAPagar, 0 AS ValorContasAPagarContratado, ")
                stbSQL.AppendLine("       0 AS ValorTributos, 0 AS ValorControleFinanceiroDebito, 0 AS ValorDistrato, 0 AS ValorComissao, 0 AS ValorContasETributos, ")
                stbSQL.AppendLine("       SUM(Valor_sdcc) AS ValorRepasseAluguel, 0 AS ValorSecuritizacao,  0 AS ValorRequisicao, 0 AS ValorVendasProjetadas, 0 AS ValorAReceber, ")
                stbSQL.AppendLine("       0 AS ValorRecebidasADepositar, 0 AS ValorControleFinanceiroCredito ")
            End If
            stbSQL.AppendLine("     FROM (    ")
            ' The company is the division's bank company when it is set, otherwise the division's
            ' own company; a missing bank or account becomes 0 or ''.
            stbSQL.AppendLine("          SELECT ISNULL(EmpresaBanco_cpd, Empresa_cpd) AS Empresa_sdcc, ISNULL(NumeroBanco_cpd, 0) AS Banco_sdcc, ISNULL(ContaBanco_cpd, '') AS Conta_sdcc,  ")

            If blnDetalhamento Then
                stbSQL.AppendLine("                CAST(ValCustas_cpd AS NUMERIC(18,2)) AS Valor_sdcc, DataRepasse_cpd AS DataSaldo_sdcc,CodPes_cpd,Num_cpd,Prod_cpd  ")
            Else
                ' In summary mode the inner query first sums costs per company, bank, account and
                ' pass-through date, and the outer GROUP BY then collapses those dates into one
                ' row per account. The date column takes the latest pass-through date.
                stbSQL.AppendLine("                CAST(SUM(ValCustas_cpd) AS NUMERIC(18,2)) AS Valor_sdcc, DataRepasse_cpd AS DataSaldo_sdcc ")
            End If

            stbSQL.AppendLine("          FROM CustasProprietarioDivisao WITH(NOLOCK)   ")
            stbSQL.AppendLine("          LEFT JOIN CustaProprietarioPagamento WITH(NOLOCK)   ")
            stbSQL.AppendLine("             ON CodPes_cpp = CustasProprietarioDivisao.CodPes_cpd   ")
            stbSQL.AppendLine("             AND CustaProprietarioPagamento.NumPer_cpp = CustasProprietarioDivisao.NumPer_cpd   ")
            stbSQL.AppendLine("             AND CustaProprietarioPagamento.Prod_cpp = CustasProprietarioDivisao.Prod_cpd   ")
            stbSQL.AppendLine("             AND CustaProprietarioPagamento.Empresa_cpp = CustasProprietarioDivisao.Empresa_cpd   ")
            stbSQL.AppendLine("             AND CustaProprietarioPagamento.NumCpd_cpp = CustasProprietarioDivisao.Num_cpd   ")
            ' The LEFT JOIN keeps divisions with no payment row, and NumRepasseRpp_cpp IS NULL
            ' then keeps only divisions that have not yet been assigned a pass-through number.
            stbSQL.AppendLine("          WHERE NumRepasseRpp_cpp IS NULL ")
            stbSQL.AppendFormat("             AND DataRepasse_cpd < '{0}'", dtmDataSaldo.ToString("MM/dd/yyyy"))
            If Not blnDetalhamento Then
                stbSQL.AppendLine("          GROUP BY ISNULL(EmpresaBanco_cpd, Empresa_cpd), NumeroBanco_cpd, ContaBanco_cpd, DataRepasse_cpd    ")
            End If
            stbSQL.AppendLine("        ) AS RepasseAluguel    ")
            stbSQL.AppendFormat("     {0}", stbJoinGeral.ToString)


            If Not blnDetalhamento Then
                stbSQL.AppendLine("     GROUP BY Empresa, Banco, Conta ")
            End If

            stbSQL.AppendLine("     UNION ALL ")

            ' FIM = REPASSE ALUGUEL 




            'SECURITIZAÇÃO
            stbJoinGeral.Clear()
            ' Securitization payments: the bank and account come from the project (Obras) through
            ' a LEFT JOIN, so a contract whose project has no payment bank falls under bank 0 and
            ' account ''.
            stbJoinGeral.Append(MontarJoinEmpBancoConta(Condicao, "Empresa_sec", "ISNULL(NumeroBancoPg_obr, 0)", "ISNULL(ContaBancoPg_obr, '')"))

            stbSQL.AppendLine(" SELECT Empresa, Banco, Conta,")
            If blnDetalhamento Then
                stbSQL.AppendLine("       Vencimento_sfp AS Data, ValorTotalDevidoComEncargos_sfp AS ValorSecuritizacao, 'Securitização' AS TipoValor, 'S' as Tipo,  ")
                stbSQL.AppendLine("      'Num. Sec. : ' + CAST(Num_sec AS VARCHAR)  +  ' - Empresa : ' + CAST(Empresa AS VARCHAR)  + ' - Banco: ' + CAST(Banco AS VARCHAR) + ' - Conta: ' + CAST(Conta AS VARCHAR) AS Chave ")
            Else
                stbSQL.AppendLine("      MAX(Vencimento_sfp) AS Data, 0 AS SaldoTeorico, ")
                stbSQL.AppendLine("       0 AS ValorCheqEmissao, 0 AS ValorDeposito, 0 AS ValorRecebPgto, 0 AS ValorParc_Proc, 0 AS ValorTransfBcoDeb, ")
                stbSQL.AppendLine("       0 AS ValorTransfBcoCred, 0 AS ValorPlanejamentoDespesa, 0 AS ValorContasAPagar, 0 AS ValorContasAPagarContratado, ")
                stbSQL.AppendLine("       0 AS ValorTributos, 0 AS ValorControleFinanceiroDebito, 0 AS ValorDistrato, 0 AS ValorComissao, 0 AS ValorContasETributos, ")
                stbSQL.AppendLine("       0 AS ValorRepasseAluguel, SUM(ValorTotalDevidoComEncargos_sfp) AS ValorSecuritizacao,  0 AS ValorRequisicao, 0 AS ValorVendasProjetadas, 0 AS ValorAReceber, ")
                stbSQL.AppendLine("       0 AS ValorRecebidasADepositar, 0 AS ValorControleFinanceiroCredito ")
            End If

            stbSQL.AppendLine("     FROM SecuritizacaoContrato WITH(NOLOCK)   ")
            stbSQL.AppendLine("     INNER JOIN SecuritizacaoFluxoPGTO WITH(NOLOCK)   ")
            stbSQL.AppendLine("       ON NumSec_sfp = Num_sec  ")
            stbSQL.AppendLine("     LEFT JOIN Obras WITH(NOLOCK)  ")
            stbSQL.AppendLine("       ON Empresa_obr = Empresa_sec  ")
            stbSQL.AppendLine("       AND Obras.cod_obr = ObraProc_sec  ")
            stbSQL.AppendFormat("   {0}  ", stbJoinGeral.ToString)
            ' Only positive amounts due before the cut-off and not yet turned into a payment
            ' process are counted.
            stbSQL.AppendLine("     WHERE NumProc_sfp IS NULL /* NÃO TEM PROCESSO DE PAGAMENTO GERADO */ ")
            stbSQL.AppendLine("       AND ValorTotalDevidoComEncargos_sfp > 0 ")
            stbSQL.AppendFormat("       AND Vencimento_sfp < '{0}'", dtmDataSaldo.ToString("MM/dd/yyyy"))

            If Not blnDetalhamento Then
                stbSQL.AppendLine("     GROUP BY Empresa, Banco, Conta  ")
            End If
            'SECURITIZAÇÃO

            If oConfig.PlanejamentoReceita Then
                'Inicio - Requisição

                'Requisitado 
                stbSQL.AppendLine("     UNION ALL ")

                ' When PlanejamentoReceita is enabled, two more branches are added: purchase
                ' requisitions, counted as an outflow, and projected sales, counted as an inflow.
                stbJoinGeral.Clear()
                ' Banco_psi and Conta_psi are passed here without ISNULL. With a Condicao, a
                ' requisition with no bank or account therefore has NULL in the equality join and
                ' gets no row, unlike the other PagamentosSI branches.
                stbJoinGeral.Append(MontarJoinEmpBancoConta(Condicao, "Empresa_psi", "Banco_psi", "Conta_psi"))

                stbSQL.AppendLine("  SELECT Empresa, Banco, Conta, ")
                If blnDetalhamento Then
                    stbSQL.AppendLine("       DataPgto_psi AS Data, Valor_psi AS ValorRequisicao, 'Requisição de Compra' AS TipoValor, 'S' as Tipo,  ")
                    stbSQL.AppendLine("      'Empresa : ' + CAST(Empresa AS VARCHAR) + ' - Obra : ' + CAST(Obra_psi AS VARCHAR)  + ' - Banco: ' + CAST(Banco AS VARCHAR) + ' - Conta: ' + CAST(Conta AS VARCHAR) AS Chave ")
                Else
                    stbSQL.AppendLine("      MAX(DataPgto_psi) AS Data, 0 AS SaldoTeorico, ")
                    stbSQL.AppendLine("       0 AS ValorCheqEmissao, 0 AS ValorDeposito, 0 AS ValorRecebPgto, 0 AS ValorParc_Proc, 0 AS ValorTransfBcoDeb, ")
                    stbSQL.AppendLine("       0 AS ValorTransfBcoCred, 0 AS ValorPlanejamentoDespesa, 0 AS ValorContasAPagar, 0 AS ValorContasAPagarContratado, ")
                    stbSQL.AppendLine("       0 AS ValorTributos, 0 AS ValorControleFinanceiroDebito, 0 AS ValorDistrato, 0 AS ValorComissao, 0 AS ValorContasETributos, ")
                    stbSQL.AppendLine("       0 AS ValorRepasseAluguel, 0 AS ValorSecuritizacao,  SUM(Valor_psi) AS ValorRequisicao, 0 AS ValorVendasProjetadas, 0 AS ValorAReceber, ")
                    stbSQL.AppendLine("       0 AS ValorRecebidasADepositar, 0 AS ValorControleFinanceiroCredito ")
                End If

                stbSQL.AppendLine("     FROM PagamentosSI WITH(NOLOCK) ")
                stbSQL.AppendFormat("     {0}", stbJoinGeral.ToString)
                stbSQL.AppendLine("     WHERE NumPedReq_psi IS NOT NULL /* Registros que possuem requisições */ ")
                stbSQL.AppendFormat("       AND DataPgto_psi < '{0}'", dtmDataSaldo.ToString("MM/dd/yyyy"))


                If Not blnDetalhamento Then
                    stbSQL.AppendLine("     GROUP BY Empresa, Banco, Conta  ")
                End If
                'Fim - Requisição

                'Vendas Projetadas
                stbSQL.AppendLine("     UNION ALL ")

                ' Projected sales: the inner query turns PlanRecProd rows into the Empresa_sdcc,
                ' Banco_sdcc, Conta_sdcc, Valor_sdcc and DataSaldo_sdcc shape used by the helper.
                stbJoinGeral.Clear()
                stbJoinGeral.Append(MontarJoinEmpBancoConta(Condicao, "Empresa_sdcc", "Banco_sdcc", "Conta_sdcc"))

                stbSQL.AppendLine("      SELECT Empresa, Banco, Conta,")
                If blnDetalhamento Then
                    stbSQL.AppendLine("       DataSaldo_sdcc AS Data, Valor_sdcc AS ValorVendasProjetadas, 'Vendas Projetadas' AS TipoValor, 'E' as Tipo,  ")
                    stbSQL.AppendLine("      'Empresa : ' + CAST(Empresa AS VARCHAR)   + ' - Obra: ' + CAST(Obra_pr AS VARCHAR) + ' - Mês: ' + CAST(CONVERT(VARCHAR, Mes_pr, 103) AS VARCHAR) + ' - Parcela: ' + CAST(Parcela_pr AS VARCHAR)  AS Chave ")
                Else
                    stbSQL.AppendLine("      MAX(DataSaldo_sdcc) AS Data, 0 AS SaldoTeorico, ")
                    stbSQL.AppendLine("       0 AS ValorCheqEmissao, 0 AS ValorDeposito, 0 AS ValorRecebPgto, 0 AS ValorParc_Proc, 0 AS ValorTransfBcoDeb, ")
                    stbSQL.AppendLine("       0 AS ValorTransfBcoCred, 0 AS ValorPlanejamentoDespesa, 0 AS ValorContasAPagar, 0 AS ValorContasAPagarContratado, ")
                    stbSQL.AppendLine("       0 AS ValorTributos, 0 AS ValorControleFinanceiroDebito, 0 AS ValorDistrato, 0 AS ValorComissao, 0 AS ValorContasETributos, ")
                    stbSQL.AppendLine("       0 AS ValorRepasseAluguel, 0 AS ValorSecuritizacao, 0 AS ValorRequisicao, SUM(Valor_sdcc) AS ValorVendasProjetadas, 0 AS ValorAReceber, ")
                    stbSQL.AppendLine("       0 AS ValorRecebidasADepositar, 0 AS ValorControleFinanceiroCredito ")
                End If

                stbSQL.AppendLine("     FROM (   ")
                stbSQL.AppendLine("           SELECT Empresa_pr As Empresa_sdcc, ISNULL(NumeroBanco_pcb, 0) As Banco_sdcc, ISNULL(ContaBanco_pcb,'') AS Conta_sdcc,   ")
                If blnDetalhamento Then
                    ' The projected amount is reduced by the project's expected default rate and
                    ' moved forward by the bank's clearing delay. Example: 10000 at 5% default
                    ' gives 9500.00, and a date plus a 2-day delay lands two days later. A NULL
                    ' rate or delay counts as 0.
                    stbSQL.AppendLine("                  CAST(ValorReaj_pr * (1 - (ISNULL(PorcInadimp_obr,0) / 100)) AS NUMERIC(18,2)) AS Valor_sdcc, DATEADD(DAY,ISNULL(PrazoCompRec_banco,0), Data_pr) AS DataSaldo_sdcc,Obra_pr,Mes_pr,Parcela_pr  ")
                Else
                    stbSQL.AppendLine("                  SUM(CAST(ValorReaj_pr * (1 - (ISNULL(PorcInadimp_obr,0) / 100)) AS NUMERIC(18,2))) AS Valor_sdcc, DATEADD(DAY,ISNULL(PrazoCompRec_banco,0), Data_pr) AS DataSaldo_sdcc  ")
                End If

                stbSQL.AppendLine("           FROM PlanRecProd WITH(NOLOCK)   ")
                stbSQL.AppendLine("           INNER JOIN Obras WITH(NOLOCK)   ")
                stbSQL.AppendLine("             ON Empresa_pr = Empresa_obr  ")
                stbSQL.AppendLine("             AND Obra_pr = cod_obr  ")
                stbSQL.AppendLine("           LEFT JOIN ParametroCobranca WITH(NOLOCK)   ")
                stbSQL.AppendLine("             ON Empresa_pcb = Empresa_obr  ")
                stbSQL.AppendLine("             AND Num_pcb = NumPcbObra_obr  ")
                stbSQL.AppendLine("           LEFT JOIN Bancos WITH(NOLOCK)   ")
                stbSQL.AppendLine("             ON NumeroBanco_pcb = Numero_banco  ")
                If Not blnDetalhamento Then
                    ' The inner grouping includes Data_pr and PrazoCompRec_banco, so each
                    ' projected date stays a separate row until the outer GROUP BY collapses them
                    ' per account.
                    stbSQL.AppendLine("           GROUP BY Empresa_pr, ISNULL(NumeroBanco_pcb,0), ISNULL(ContaBanco_pcb,''), PrazoCompRec_banco, Data_pr  ")
                End If
                stbSQL.AppendLine("       ) AS PlanRecProd  ")
                stbSQL.AppendFormat("     {0}", stbJoinGeral.ToString)
                ' The cut-off test runs outside the derived table because it compares the shifted
                ' date (Data_pr plus the delay), not the raw Data_pr.
                stbSQL.AppendFormat("     WHERE DataSaldo_sdcc < '{0}'", dtmDataSaldo.ToString("MM/dd/yyyy"))
                If Not blnDetalhamento Then
                    stbSQL.AppendLine("     GROUP BY Empresa, Banco, Conta  ")
                End If
                'FIM - Vendas Projetadas
            End If

            'INICIO - CONTAS A RECEBER
            stbSQL.AppendLine("     UNION ALL ")

            ' Open receivable instalments, filtered by the bank and account set in each
            ' instalment's collection parameters; with no parameter the row falls under bank 0 and
            ' account ''.
            stbJoinGeral.Clear()
            stbJoinGeral.Append(MontarJoinEmpBancoConta(Condicao, "Empresa_sdcc", "Banco_sdcc", "Conta_sdcc"))

            stbSQL.AppendLine("  SELECT Empresa, Banco, Conta, ")
            If blnDetalhamento Then
                stbSQL.AppendLine("       DataSaldo_sdcc AS Data, Valor_sdcc AS ValorAReceber, 'Conta a Receber' AS TipoValor, 'E' as Tipo,  ")
                stbSQL.AppendLine("      'Num. Venda : ' + CAST(NumVend_prc AS VARCHAR) + ' - Parcela: ' + CAST(NumParc_Prc AS VARCHAR) + ' - Empresa : ' + CAST(Empresa AS VARCHAR) + ' - Obra : ' + CAST(Obra_Prc AS VARCHAR)  + ' - Banco: ' + CAST(Banco AS VARCHAR) + ' - Conta: ' + CAST(Conta AS VARCHAR) AS Chave ")
            Else
                stbSQL.AppendLine("      MAX(DataSaldo_sdcc) AS Data, 0 AS SaldoTeorico, ")
                stbSQL.AppendLine("       0 AS ValorCheqEmissao, 0 AS ValorDeposito, 0 AS ValorRecebPgto, 0 AS ValorParc_Proc, 0 AS ValorTransfBcoDeb, ")
                stbSQL.AppendLine("       0 AS ValorTransfBcoCred, 0 AS ValorPlanejamentoDespesa, 0 AS ValorContasAPagar, 0 AS ValorContasAPagarContratado, ")
                stbSQL.AppendLine("       0 AS ValorTributos, 0 AS ValorControleFinanceiroDebito, 0 AS ValorDistrato, 0 AS ValorComissao, 0 AS ValorContasETributos, ")
                stbSQL.AppendLine("       0 AS ValorRepasseAluguel, 0 AS ValorSecuritizacao, 0 AS ValorRequisicao, 0 AS ValorVendasProjetadas, SUM(Valor_sdcc) AS ValorAReceber, ")
                stbSQL.AppendLine("       0 AS ValorRecebidasADepositar, 0 AS ValorControleFinanceiroCredito ")
            End If

            stbSQL.AppendLine("     FROM (   ")
            stbSQL.AppendLine("        SELECT Empresa_prc As Empresa_sdcc, ISNULL(NumeroBanco_pcb, 0) As Banco_sdcc, ISNULL(ContaBanco_pcb,'') AS Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc,   ")
            If blnDetalhamento Then
                ' The amount is the recalculated instalment value when ContasReceberCalc has a
                ' row, otherwise the stored value, reduced by the project's default rate. Example:
                ' a stored 2000 with no recalculation and a 10% rate gives 1800.00.
                stbSQL.AppendLine("          CAST(ISNULL(ContasReceberCalc.ValParcela_crc, ContasReceber.Valor_Prc) * (1- (ISNULL(PorcInadimp_obr,0) / 100)) AS NUMERIC(18,2)) AS Valor_sdcc, NumVend_prc, Obra_Prc,NumParc_Prc, ")
            Else
                stbSQL.AppendLine("          SUM(CAST(ISNULL(ContasReceberCalc.ValParcela_crc, ContasReceber.Valor_Prc) * (1- (ISNULL(PorcInadimp_obr,0) / 100)) AS NUMERIC(18,2))) AS Valor_sdcc,   ")
            End If

            ' Receivables are dated at their possibly extended due date plus the bank's clearing
            ' delay, and the outer WHERE applies the cut-off to this shifted date.
            stbSQL.AppendLine("          DATEADD(DAY, ISNULL(PrazoCompRec_banco, 0), DataPror_Prc) AS DataSaldo_sdcc")
            stbSQL.AppendLine("        FROM ContasReceber WITH(NOLOCK)   ")
            stbSQL.AppendLine("        INNER JOIN Obras WITH(NOLOCK)   ")
            stbSQL.AppendLine("          ON  ContasReceber.Empresa_prc = Obras.Empresa_obr  ")
            stbSQL.AppendLine("          AND ContasReceber.Obra_Prc = Obras.cod_obr  ")
            stbSQL.AppendLine("        LEFT JOIN ContasReceberCalc WITH(NOLOCK)   ")
            stbSQL.AppendLine("           ON  ContasReceberCalc.Empresa_crc = ContasReceber.Empresa_prc    ")
            stbSQL.AppendLine("           AND ContasReceberCalc.Obra_crc = ContasReceber.Obra_Prc    ")
            stbSQL.AppendLine("           AND ContasReceberCalc.NumVend_crc = ContasReceber.NumVend_prc    ")
            stbSQL.AppendLine("           AND ContasReceberCalc.NumParc_crc = ContasReceber.NumParc_Prc    ")
            stbSQL.AppendLine("           AND ContasReceberCalc.Tipo_crc = ContasReceber.Tipo_Prc    ")
            stbSQL.AppendLine("           AND ContasReceberCalc.NumParcGer_crc = ContasReceber.NumParcGer_Prc    ")
            stbSQL.AppendLine("        LEFT JOIN ParametroCobranca WITH(NOLOCK)   ")
            stbSQL.AppendLine("          ON  ParametroCobranca.Empresa_pcb = ContasReceber.Empresa_prc   ")
            stbSQL.AppendLine("          AND ParametroCobranca.Num_pcb = ContasReceber.NumPcb_prc   ")
            stbSQL.AppendLine("        LEFT JOIN Bancos WITH(NOLOCK)   ")
            stbSQL.AppendLine("          ON  ParametroCobranca.NumeroBanco_pcb = Bancos.Numero_banco  ")
            If Not blnDetalhamento Then
                stbSQL.AppendLine("        GROUP BY Empresa_prc, ISNULL(NumeroBanco_pcb,0), ISNULL(ContaBanco_pcb,''), DataPror_Prc, PrazoCompRec_banco   ")
            End If
            stbSQL.AppendLine("       ) AS TABELA   ")
            stbSQL.AppendFormat("     {0}", stbJoinGeral.ToString)
            stbSQL.AppendFormat("     WHERE DataSaldo_sdcc < '{0}'", dtmDataSaldo.ToString("MM/dd/yyyy"))
            If Not blnDetalhamento Then
                stbSQL.AppendLine("     GROUP BY Empresa, Banco, Conta  ")
            End If
            'FIM - CONTAS A RECEBER
            'INICIO - Recebido à depositar
            stbSQL.AppendLine("     UNION ALL ")
            ' Received amounts not yet deposited: receipts with Status_rpg = 0, dated at the
            ' extended cheque date plus the clearing delay. Amounts are taken per receipt division
            ' (PercentValor_Rpd).
            stbJoinGeral.Clear()
            stbJoinGeral.Append(MontarJoinEmpBancoConta(Condicao, "Empresa_rec", "NumeroBanco_pcb", "ContaBanco_pcb"))

            stbSQL.AppendLine("      SELECT Empresa, Banco, Conta,")
            If blnDetalhamento Then
                stbSQL.AppendLine("       Data, ValorRecebidasADepositar, 'Receber a depositar' AS TipoValor, 'E' as Tipo,  ")
                stbSQL.AppendLine("      ' Num. Receber : ' + CAST(NumReceb_Rpg AS VARCHAR) + ' - Empresa : ' + CAST(Empresa AS VARCHAR) + ' - Banco: ' + CAST(Banco AS VARCHAR) + ' - Conta: ' + CAST(Conta AS VARCHAR) AS Chave ")
            Else
                ' In summary mode the inner query has already grouped by company, bank and
                ' account, so the outer SELECT takes Data and ValorRecebidasADepositar as they
                ' are, with no second aggregation or GROUP BY. As the last branch, it is not
                ' followed by UNION ALL.
                stbSQL.AppendLine("      Data, 0 AS SaldoTeorico, ")
                stbSQL.AppendLine("       0 AS ValorCheqEmissao, 0 AS ValorDeposito, 0 AS ValorRecebPgto, 0 AS ValorParc_Proc, 0 AS ValorTransfBcoDeb, ")
                stbSQL.AppendLine("       0 AS ValorTransfBcoCred, 0 AS ValorPlanejamentoDespesa, 0 AS ValorContasAPagar, 0 AS ValorContasAPagarContratado, ")
                stbSQL.AppendLine("       0 AS ValorTributos, 0 AS ValorControleFinanceiroDebito, 0 AS ValorDistrato, 0 AS ValorComissao, 0 AS ValorContasETributos, ")
                stbSQL.AppendLine("       0 AS ValorRepasseAluguel, 0 AS ValorSecuritizacao, 0 AS ValorRequisicao, 0 AS ValorVendasProjetadas, 0 AS ValorAReceber, ")
                stbSQL.AppendLine("       ValorRecebidasADepositar, 0 AS ValorControleFinanceiroCredito ")
            End If

            stbSQL.AppendLine("     FROM(")
            stbSQL.AppendLine("      SELECT Empresa_rec, NumeroBanco_pcb, ContaBanco_pcb,")
            If blnDetalhamento Then
                stbSQL.AppendLine("      DateAdd(Day, ISNULL(PrazoCompRec_banco, 0), ProrrogaChq_Rpg) As Data, ")
                stbSQL.AppendLine("       PercentValor_Rpd As ValorRecebidasADepositar, NumReceb_Rpg")
            Else
                stbSQL.AppendLine("      MAX(DateAdd(Day, ISNULL(PrazoCompRec_banco, 0), ProrrogaChq_Rpg)) As Data, ")
                stbSQL.AppendLine("       SUM(PercentValor_Rpd) As ValorRecebidasADepositar")
            End If

            stbSQL.AppendLine("     FROM RecebePgto With(NOLOCK)   ")
            stbSQL.AppendLine("     INNER JOIN RecebePgtoDiv With(NOLOCK)   ")
            stbSQL.AppendLine("       ON Empresa_Rpd = RecebePgto.Empresa_rpg  ")
            stbSQL.AppendLine("       AND RecebePgtoDiv.NumReceb_Rpd = RecebePgto.NumReceb_Rpg  ")
            stbSQL.AppendLine("       AND RecebePgtoDiv.TipoRpg_Rpd = RecebePgto.Tipo_Rpg  ")
            stbSQL.AppendLine("       AND RecebePgtoDiv.NumCont_Rpd = RecebePgto.NumCont_Rpg  ")
            stbSQL.AppendLine("     INNER JOIN Recebidas With(NOLOCK)   ")
            stbSQL.AppendLine("       ON Empresa_rec= Empresa_Rpd  ")
            stbSQL.AppendLine("       AND NumVend_Rec = NumVend_Rpd  ")
            stbSQL.AppendLine("       AND Obra_Rec = Obra_Rpd  ")
            stbSQL.AppendLine("       AND NumParc_Rec = NumParc_Rpd  ")
            stbSQL.AppendLine("       AND ParcType_Rec = ParcType_Rpd  ")
            stbSQL.AppendLine("       AND Tipo_Rec = Tipo_Rpd  ")
            stbSQL.AppendLine("       AND NumParcGer_Rec = NumParcGer_Rpd  ")
            stbSQL.AppendLine("     INNER JOIN ParametroCobranca With(NOLOCK)   ")
            stbSQL.AppendLine("       ON Empresa_pcb = Empresa_rec  ")
            stbSQL.AppendLine("       AND ParametroCobranca.Num_pcb = Recebidas.NumPcb_rec  ")
            stbSQL.AppendLine("     INNER JOIN Bancos")
            stbSQL.AppendLine("       ON Numero_banco = NumeroBanco_pcb")
            ' The cut-off test repeats the shifted-date expression because a WHERE clause cannot
            ' refer to the SELECT alias Data.
            stbSQL.AppendLine("     WHERE Status_rpg = 0  ")
            stbSQL.AppendFormat("       AND DATEADD(DAY, ISNULL(PrazoCompRec_banco, 0), ProrrogaChq_Rpg) < '{0}'", dtmDataSaldo.ToString("MM/dd/yyyy"))
            If Not blnDetalhamento Then
                stbSQL.AppendLine("     GROUP BY Empresa_rec, NumeroBanco_pcb, ContaBanco_pcb  ")
            End If
            ' The helper's join is appended after the derived table ADepositar, so it refers to
            ' the inner column names Empresa_rec, NumeroBanco_pcb and ContaBanco_pcb.
            stbSQL.AppendLine(") ADepositar")

            stbSQL.AppendFormat("   {0}  ", stbJoinGeral.ToString)

            'FIM - Recebido à depositar
        End If

        ' Closes the SaldoReal derived table opened in the summary header. Detail mode adds
        ' nothing here, so its statement ends with the last branch.
        If Not blnDetalhamento Then
            stbSQL.AppendLine("  ) AS SaldoReal ")
            ' The LEFT JOIN keeps accounts that have no CCorrente row, with a NULL description. A
            ' WHERE on CCorrente columns then drops those accounts, because their Tipo_banco is
            ' NULL.
            stbSQL.AppendLine("  LEFT JOIN CCorrente ")
            stbSQL.AppendLine("       ON  (Empresa_Banco = SaldoReal.Empresa_sdcc) ")
            stbSQL.AppendLine("       AND (Numero_Banco = SaldoReal.Banco_sdcc) ")
            stbSQL.AppendLine("       AND (Conta_Banco = SaldoReal.Conta_sdcc) ")

            ' TipoConta 1 or 2 keeps only accounts of that CCorrente type. TipoConta 3 splits the
            ' balance into columns instead of filtering, and any other value applies neither.
            If TipoConta = 1 Or TipoConta = 2 Then
                stbSQL.AppendFormat("  WHERE CCorrente.Tipo_banco = {0}", TipoConta)
            End If

            ' Grouping per account means that DataAntSaldo, the MAX over every union row, is the
            ' latest date among the stored balance and all pending items, not just the
            ' stored-balance date.
            stbSQL.AppendLine("  GROUP BY SaldoReal.Empresa_sdcc, SaldoReal.Banco_sdcc, SaldoReal.Conta_sdcc, CCorrente.Descri_banco ")
        End If

        ' The statement is returned as text; in detail mode the result has one row per document,
        ' and in summary mode one row per account.
        Return stbSQL.ToString

    End Function

    ''' <summary>
    ''' Builds the account filter of one union branch from the branch's company, bank and account
    ''' expressions. With a Condicao it is an INNER JOIN on fn_ListEmpBancoConta; without one it is
    ''' a CROSS APPLY that exposes the same expressions as Empresa, Banco and Conta.
    ''' </summary>
    Private Shared Function MontarJoinEmpBancoConta(Condicao As String, empresa As String, banco As String, conta As String) As String
        Dim stbJoin As New StringBuilder

        ' With a Condicao, the branch's company, bank and account expressions are matched against
        ' fn_ListEmpBancoConta, whose Empresa, Banco and Conta columns the branch's SELECT then
        ' reads. Apostrophes in the list are doubled so it fits inside the literal.
        If Condicao <> "" Then
            stbJoin.AppendFormat(" INNER JOIN fn_ListEmpBancoConta('{0}',',') ", Replace(Condicao, "'", "''"))
            stbJoin.AppendLine("")
            stbJoin.AppendLine("    ON Empresa = " & empresa & " ")
            stbJoin.AppendLine("   AND Banco = " & banco & " ")
            stbJoin.AppendLine("   AND Conta = " & conta & " ")
        Else
            ' With no Condicao, a CROSS APPLY over a SELECT with no FROM returns exactly one row
            ' for each source row, so no rows are filtered out. It only aliases the given
            ' expressions as Empresa, Banco and Conta, so the same SELECT and GROUP BY text works
            ' in both cases. The expressions are pasted in verbatim, so callers may pass ISNULL
            ' expressions as well as plain column names.
            stbJoin.AppendLine(" CROSS APPLY (SELECT " & empresa & " AS Empresa, " & banco & " AS Banco, " & conta & " AS Conta) AS EmpBancoConta ")
        End If

        Return stbJoin.ToString
    End Function

End Class
