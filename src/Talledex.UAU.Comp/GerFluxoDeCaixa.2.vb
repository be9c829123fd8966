' Builds the SQL text for a cash-flow summary that has one row per company, bank and account,
' after first preparing the movement table that the query reads. The method creates the table
' named by TabelaMovimentoSintetica. It then fills that table either from the configuration,
' accounts and date range, or by copying the table named by TabelaMovimento. Next it assembles a
' UNION ALL of an opening-balance block plus one block per category flag set in oConfig. Each
' block puts its summed Valor_sdcc into its own column, and an outer query adds up all the columns
' and derives the receipt, expense and final-balance totals. The string is returned without being
' executed, so the caller must run it while the filled table still exists.
Option Explicit On

Imports System.Text

Partial Public Class GerFluxoDeCaixa


    ''' <summary>
    ''' Processar Fluxo de Caixa Sintético
    ''' </summary>
    Public Function MontarFluxoCaixaSintetico(ByVal oConfig As DTOConfiguracaoFluxoCaixa, ByVal EmpBancoConta As String, DataInicial As Date, DataFinal As Date, geraTabelaMovimento As Boolean) As String

        ' The query is built up line by line in this buffer. AppendLine ends each fragment with a
        ' newline, which keeps the assembled SQL readable when it is logged or debugged.
        Dim sb As New StringBuilder
        ' Holds a SQL expression rather than a number. It is pasted both inside a SUM and into the
        ' final-balance formula, so the list of receipt columns is defined in only one place.
        Dim vlrReceita As String
        ' Holds the matching SQL expression for the expense columns. It is reused in the same two
        ' places as vlrReceita, so a column added to or removed from the expense total must be
        ' changed only here.
        Dim vlrDespesa As String

        ' Listeners of StatusProcessamentoFluxoCaixa get a number and a message. The number passed
        ' here is lower than the one raised after the table is created, so listeners see the value
        ' rise as the steps advance.
        RaiseEvent StatusProcessamentoFluxoCaixa(5, "Criando tabela com movimento...")

        ' The table must be created before either fill path below runs, because both of them write
        ' into TabelaMovimentoSintetica and the returned query reads only from that table.
        CriarTabelaMovimento(TabelaMovimentoSintetica)

        RaiseEvent StatusProcessamentoFluxoCaixa(8, "Iniciando a gravação da tabela com movimento...")

        ' When geraTabelaMovimento is True, the rows are produced from oConfig, EmpBancoConta and
        ' the date range. When it is False, those arguments are not used to fill the table, but
        ' the oConfig flags still decide which category blocks the query includes.
        If geraTabelaMovimento Then
            ' criou tabela no horizonte selecionado
            GravarTabelaMovimento(oConfig, EmpBancoConta, DataInicial, DataFinal, TabelaMovimentoSintetica)
        Else
            ' Reuses rows already present in the table named by TabelaMovimento instead of
            ' recomputing them. The date range passed to this method has no effect on this path,
            ' because the SQL below never filters on DataSaldo_sdcc.
            GravaTabelaMovimentoDeTabelaExistente(TabelaMovimento, TabelaMovimentoSintetica)
        End If

        ' Seven receipt columns, each fed by one of the Tipo 15 to 21 blocks. The names carry the
        ' _sdcc suffix because they must match the column names set by the first member of the
        ' union, not the aliases used in the later blocks.
        vlrReceita = "VlrAReceberConsolidado_sdcc + VlrRecebidaADepoisitar_sdcc + VlrRecebidaDepositado_sdcc + VlrContratoVendas_sdcc + VlrEntradaControleFinanceiro_sdcc + VlrEntradaTransferencias_sdcc + VlrEntradaPlanejamento_sdcc"
        ' Fourteen expense columns, each fed by one of the Tipo 1 to 14 blocks. A missing space
        ' before VlrPgtoComissao_sdcc is harmless because SQL reads the plus sign as a separator.
        vlrDespesa = "VlrAPagarIncorrido_sdcc + VlrAPagarComprometido_sdcc + VlrAPagarContratado_sdcc + VlrContasPagas_sdcc + VlrTributos_sdcc + VlrSaidaControleFinanceiro_sdcc + VlrSaidasTransferencias_sdcc + VlrDistratos_sdcc +VlrPgtoComissao_sdcc + VlrSaidaPlanejamento_sdcc + VlrContasTributos_sdcc + VlrRepasseAluguel_sdcc + VlrSecuritizacao_sdcc + VlrRequisicao_sdcc"


        ' The outer query groups on company, bank and account, and also on the joined description
        ' and PrazoCompRec_banco columns, so each account yields one result row. Those joined
        ' values come from the LEFT JOINs at the end and are NULL when no match exists.
        sb.AppendLine(" SELECT Empresa_sdcc, Desc_emp, Banco_sdcc, Conta_sdcc, CCorrente.Descri_banco, Bancos.PrazoCompRec_banco, ")
        ' Only the Tipo 0 rows carry a non-zero SaldoInicialFluxo_sdcc, because every category
        ' block selects a literal 0 for it. This sum is therefore the opening balance stored for
        ' the account.
        sb.AppendLine("       SUM(SaldoInicialFluxo_sdcc) AS SaldoInicialFluxo_sdcc, ")
        ' SaldoConsiliado_sdcc, Entradas_sdcc and Saidas_sdcc likewise come only from the Tipo 0
        ' rows. Every category block zeroes them in its middle SELECT.
        sb.AppendLine("       SUM(SaldoConsiliado_sdcc) AS SaldoConsiliado_sdcc, SUM(Entradas_sdcc) AS Entradas_sdcc, SUM(Saidas_sdcc) as Saidas_sdcc, ")
        ' Each category column is summed across the union. In any one union row at most one
        ' category column is non-zero, so each sum equals the value of its own block, and a
        ' category whose flag is off sums to zero.
        sb.AppendLine("       SUM(VlrAPagarIncorrido_sdcc) As VlrAPagarIncorrido_sdcc, SUM(VlrAPagarComprometido_sdcc) As VlrAPagarComprometido_sdcc, ")
        sb.AppendLine("       SUM(VlrAPagarContratado_sdcc) AS VlrAPagarContratado_sdcc, SUM(VlrContasPagas_sdcc) AS VlrContasPagas_sdcc, ")
        sb.AppendLine("       SUM(VlrTributos_sdcc) As VlrTributos_sdcc, SUM(VlrSaidaControleFinanceiro_sdcc) As VlrSaidaControleFinanceiro_sdcc, ")
        sb.AppendLine("       SUM(VlrSaidasTransferencias_sdcc) AS VlrSaidasTransferencias_sdcc, SUM(VlrDistratos_sdcc) AS VlrDistratos_sdcc, ")
        sb.AppendLine("       SUM(VlrPgtoComissao_sdcc) As VlrPgtoComissao_sdcc, SUM(VlrSaidaPlanejamento_sdcc) As VlrSaidaPlanejamento_sdcc, ")
        sb.AppendLine("       SUM(VlrContasTributos_sdcc) AS VlrContasTributos_sdcc, SUM(VlrRepasseAluguel_sdcc) AS VlrRepasseAluguel_sdcc, ")
        sb.AppendLine("       SUM(VlrSecuritizacao_sdcc) As VlrSecuritizacao_sdcc, SUM(VlrRequisicao_sdcc) As VlrRequisicao_sdcc, SUM(VlrAReceberConsolidado_sdcc) As VlrAReceberConsolidado_sdcc, ")
        sb.AppendLine("       SUM(VlrRecebidaADepoisitar_sdcc) AS VlrRecebidaADepoisitar_sdcc, SUM(VlrRecebidaDepositado_sdcc) AS VlrRecebidaDepositado_sdcc, ")
        sb.AppendLine("       SUM(VlrContratoVendas_sdcc) As VlrContratoVendas_sdcc, SUM(VlrEntradaControleFinanceiro_sdcc) As VlrEntradaControleFinanceiro_sdcc, ")
        sb.AppendLine("       SUM(VlrEntradaTransferencias_sdcc) AS VlrEntradaTransferencias_sdcc, SUM(VlrEntradaPlanejamento_sdcc) AS VlrEntradaPlanejamento_sdcc, ")
        ' Summing the added expression per row gives the same result as adding the seven separate
        ' sums. This works because every row holds zeros in the columns that do not belong to it.
        sb.AppendLine("       SUM(" & vlrReceita & ") AS TotalReceita_sdcc, ")
        ' The total expense is built the same way from the fourteen expense columns. Because those
        ' blocks negated Valor_sdcc, this total has the opposite sign to the values stored in the
        ' movement table.
        sb.AppendLine("       SUM(" & vlrDespesa & ") AS TotalDespesa_sdcc, ")
        ' Final balance per row equals opening balance plus receipts minus expenses, summed over
        ' the rows of the account. For example, take an opening row of 1000, a Tipo 15 row of 300
        ' and a Tipo 1 row stored as -100. The expense column then holds 100, and SaldoFinal_sdcc
        ' is 1000 + 300 - 100 = 1200.
        sb.AppendLine("       SUM(SaldoInicialFluxo_sdcc + ")
        sb.AppendLine("       (" & vlrReceita & ") - ")
        sb.AppendLine("       (" & vlrDespesa & ")) AS SaldoFinal_sdcc ")
        ' The derived table FluxoCaixaSintetico is the UNION ALL of the opening-balance rows and
        ' every enabled category block. All of its members must list the same number of columns in
        ' the same order.
        sb.AppendLine("  FROM ( ")
        ' The first member of a UNION sets the result's column names. This is why the outer query
        ' refers to VlrAPagarIncorrido_sdcc and similar names, even though the later blocks alias
        ' their columns without the suffix.
        sb.AppendLine("    SELECT Empresa_sdcc, Banco_sdcc, Conta_sdcc, SaldoInicialFluxo_sdcc,SaldoConsiliado_sdcc,Entradas_sdcc,Saidas_sdcc, ")
        ' These literal zeros exist only to give the opening-balance rows the full column layout.
        ' They also fix the position of each category column, which every later block must follow.
        sb.AppendLine("       0 AS VlrAPagarIncorrido_sdcc, 0 AS VlrAPagarComprometido_sdcc, 0 AS VlrAPagarContratado_sdcc, 0 AS VlrContasPagas_sdcc, ")
        sb.AppendLine("       0 AS VlrTributos_sdcc, 0 AS VlrSaidaControleFinanceiro_sdcc, 0 AS VlrSaidasTransferencias_sdcc, 0 AS VlrDistratos_sdcc, ")
        sb.AppendLine("       0 AS VlrPgtoComissao_sdcc, 0 AS VlrSaidaPlanejamento_sdcc, 0 AS VlrContasTributos_sdcc, 0 AS VlrRepasseAluguel_sdcc, 0 AS VlrSecuritizacao_sdcc, 0 AS VlrRequisicao_sdcc, ")
        sb.AppendLine("       0 AS VlrAReceberConsolidado_sdcc, 0 AS VlrRecebidaADepoisitar_sdcc, 0 AS VlrRecebidaDepositado_sdcc, 0 AS VlrContratoVendas_sdcc,  ")
        sb.AppendLine("       0 AS VlrEntradaControleFinanceiro_sdcc, 0 AS VlrEntradaTransferencias_sdcc, 0 AS VlrEntradaPlanejamento_sdcc ")
        sb.AppendLine("     FROM ( ")
        ' The innermost query reads the movement table directly. It passes Valor_sdcc through as 0
        ' and carries DataSaldo_sdcc, but neither value is used by the levels above it.
        sb.AppendLine("            SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, SaldoInicialFluxo_sdcc,SaldoConsiliado_sdcc,Entradas_sdcc, Saidas_sdcc, 0 AS Valor_sdcc, DataSaldo_sdcc ")
        ' AppendFormat adds no line ending, so the AppendLine() call that follows is needed to
        ' keep the WHERE clause from joining the table name on the same line.
        sb.AppendFormat("            FROM {0} ", TabelaMovimentoSintetica)
        sb.AppendLine()
        ' Tipo 0 marks the rows that carry balances rather than movements. Each category block
        ' below selects a different Tipo number between 1 and 21.
        sb.AppendLine("            WHERE Tipo = 0 ")
        ' This first member has no GROUP BY, so it contributes one union row per Tipo 0 row. The
        ' outer SUM then merges them per account.
        sb.AppendLine("    ) AS TabSaldoInicial  ")

        ' Every category block follows the same pattern. An inner query filters one Tipo, a middle
        ' SELECT puts SUM(Valor_sdcc) in that category's column and zeros everywhere else, and a
        ' GROUP BY yields one row per company, bank and account. A block is appended only when its
        ' flag in oConfig is True.
        If oConfig.APagarIncorrido Then
            ' UNION ALL keeps rows that happen to be identical. Plain UNION would drop duplicates,
            ' so two blocks with equal sums for the same account would lose one amount.
            sb.AppendLine("    UNION ALL ")
            ' The aliases in this block, such as SaldoInicial, are ignored by the union. Columns
            ' are matched purely by position, so inserting or reordering a column here without
            ' doing the same in every other block shifts values into the wrong totals.
            sb.AppendLine("    SELECT Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicial, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc,  ")
            ' This is the eighth column, the VlrAPagarIncorrido_sdcc position, and it holds the
            ' sum of the Tipo 1 rows.
            sb.AppendLine("       SUM(Valor_sdcc) AS VlrAPagarIncorrido, 0 AS VlrAPagarComprometido, 0 AS VlrAPagarContratado, 0 AS VlrContasPagas,   ")
            sb.AppendLine("       0 AS VlrTributos, 0 AS VlrSaidaControleFinanceiro, 0 AS VlrSaidasTransferencias, 0 AS VlrDistratos,   ")
            sb.AppendLine("       0 AS VlrPgtoComissao, 0 AS VlrSaidaPlanejamento, 0 AS VlrContasTributos, 0 AS VlrRepasseAluguel, 0 AS VlrSecuritizacao, 0 AS VlrRequisicao,  ")
            sb.AppendLine("       0 AS VlrAReceberConsolidado, 0 AS VlrRecebidaADepoisitar, 0 AS VlrRecebidaDepositado, 0 AS VlrContratoVendas,  ")
            sb.AppendLine("       0 AS VlrEntradaControleFinanceiro, 0 AS VlrEntradaTransferencias, 0 AS VlrEntradaPlanejamento  ")
            sb.AppendLine("    FROM (  ")
            ' Expense blocks, Tipo 1 to 14, multiply Valor_sdcc by -1 before summing. The receipt
            ' blocks, Tipo 15 to 21, do not, and this difference combines with the subtraction in
            ' SaldoFinal_sdcc.
            sb.AppendLine("            SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc,0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc ,(Valor_sdcc * (-1)) AS Valor_sdcc, DataSaldo_sdcc ")
            sb.AppendFormat("            FROM {0} ", TabelaMovimentoSintetica)
            sb.AppendLine()
            ' Only the rows with Tipo 1 reach this block. Rows of any Tipo whose flag is off never
            ' enter the union, so they affect no column or total.
            sb.AppendLine("            WHERE Tipo = 1 ")
            sb.AppendLine("    ) AS ContasAPagarIncorrido  ")
            ' Grouping makes this block emit at most one row per account. An account with no Tipo
            ' 1 rows gets no row from this block, and its column still sums to zero in the outer
            ' query.
            sb.AppendLine("    GROUP BY Empresa_sdcc, Banco_sdcc, Conta_sdcc  ")
        End If

        ' The Tipo 2 block fills the ninth column, VlrAPagarComprometido_sdcc, with negated
        ' values, following the same pattern as Tipo 1.
        If oConfig.APagarComprometido Then
            sb.AppendLine("    UNION ALL ")
            sb.AppendLine("    SELECT Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicial, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc,  ")
            sb.AppendLine("       0 AS VlrAPagarIncorrido, SUM(Valor_sdcc) AS VlrAPagarComprometido, 0 AS VlrAPagarContratado, 0 AS VlrContasPagas,   ")
            sb.AppendLine("       0 AS VlrTributos, 0 AS VlrSaidaControleFinanceiro, 0 AS VlrSaidasTransferencias, 0 AS VlrDistratos,   ")
            sb.AppendLine("       0 AS VlrPgtoComissao, 0 AS VlrSaidaPlanejamento, 0 AS VlrContasTributos, 0 AS VlrRepasseAluguel, 0 AS VlrSecuritizacao, 0 AS VlrRequisicao,  ")
            sb.AppendLine("       0 AS VlrAReceberConsolidado, 0 AS VlrRecebidaADepoisitar, 0 AS VlrRecebidaDepositado, 0 AS VlrContratoVendas,  ")
            sb.AppendLine("       0 AS VlrEntradaControleFinanceiro, 0 AS VlrEntradaTransferencias, 0 AS VlrEntradaPlanejamento  ")
            sb.AppendLine("    FROM (  ")
            sb.AppendLine("            SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc , (Valor_sdcc * (-1)) AS Valor_sdcc, DataSaldo_sdcc ")
            sb.AppendFormat("            FROM {0} ", TabelaMovimentoSintetica)
            sb.AppendLine()
            sb.AppendLine("            WHERE Tipo = 2 ")
            sb.AppendLine("    ) AS ContasAPagarComprometido  ")
            sb.AppendLine("    GROUP BY Empresa_sdcc, Banco_sdcc, Conta_sdcc  ")
        End If

        ' The Tipo 3 block fills the VlrAPagarContratado_sdcc position with negated sums.
        If oConfig.APagarContratado Then
            sb.AppendLine("    UNION ALL ")
            sb.AppendLine("    SELECT Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicial, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
            sb.AppendLine("       0 AS VlrAPagarIncorrido, 0 AS VlrAPagarComprometido, SUM(Valor_sdcc) AS VlrAPagarContratado, 0 AS VlrContasPagas,   ")
            sb.AppendLine("       0 AS VlrTributos, 0 AS VlrSaidaControleFinanceiro, 0 AS VlrSaidasTransferencias, 0 AS VlrDistratos,   ")
            sb.AppendLine("       0 AS VlrPgtoComissao, 0 AS VlrSaidaPlanejamento, 0 AS VlrContasTributos, 0 AS VlrRepasseAluguel, 0 AS VlrSecuritizacao, 0 AS VlrRequisicao, ")
            sb.AppendLine("       0 AS VlrAReceberConsolidado, 0 AS VlrRecebidaADepoisitar, 0 AS VlrRecebidaDepositado, 0 AS VlrContratoVendas,  ")
            sb.AppendLine("       0 AS VlrEntradaControleFinanceiro, 0 AS VlrEntradaTransferencias, 0 AS VlrEntradaPlanejamento  ")
            sb.AppendLine("    FROM (  ")
            sb.AppendLine("            SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, 0 AS SaldoConsiliado_sdcc,0 AS Entradas_sdcc, 0 AS Saidas_sdcc ,(Valor_sdcc * (-1)) AS Valor_sdcc, DataSaldo_sdcc ")
            sb.AppendFormat("            FROM {0} ", TabelaMovimentoSintetica)
            sb.AppendLine()
            sb.AppendLine("            WHERE Tipo = 3 ")
            sb.AppendLine("    ) AS ContasAPagarContratado ")
            sb.AppendLine("    GROUP BY Empresa_sdcc, Banco_sdcc, Conta_sdcc ")
        End If

        ' The Tipo 4 block fills the VlrContasPagas_sdcc position. Like the other expense blocks,
        ' it negates Valor_sdcc.
        If oConfig.ContasPagas Then
            sb.AppendLine("    UNION ALL ")
            sb.AppendLine("    SELECT Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicial, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
            sb.AppendLine("       0 AS VlrAPagarIncorrido, 0 AS VlrAPagarComprometido, 0 AS VlrAPagarContratado, SUM(Valor_sdcc) AS VlrContasPagas,   ")
            sb.AppendLine("       0 AS VlrTributos, 0 AS VlrSaidaControleFinanceiro, 0 AS VlrSaidasTransferencias, 0 AS VlrDistratos,   ")
            sb.AppendLine("       0 AS VlrPgtoComissao, 0 AS VlrSaidaPlanejamento, 0 AS VlrContasTributos, 0 AS VlrRepasseAluguel, 0 AS VlrSecuritizacao, 0 AS VlrRequisicao,  ")
            sb.AppendLine("       0 AS VlrAReceberConsolidado, 0 AS VlrRecebidaADepoisitar, 0 AS VlrRecebidaDepositado, 0 AS VlrContratoVendas,  ")
            sb.AppendLine("       0 AS VlrEntradaControleFinanceiro, 0 AS VlrEntradaTransferencias, 0 AS VlrEntradaPlanejamento  ")
            sb.AppendLine("    FROM (  ")
            sb.AppendLine("            SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc,(Valor_sdcc * (-1)) AS Valor_sdcc, DataSaldo_sdcc ")
            sb.AppendFormat("            FROM {0} ", TabelaMovimentoSintetica)
            sb.AppendLine()
            sb.AppendLine("            WHERE Tipo = 4 ")
            sb.AppendLine("    ) AS ContasPagas ")
            sb.AppendLine("    GROUP BY Empresa_sdcc, Banco_sdcc, Conta_sdcc ")
        End If

        ' The Tipo 5 block puts its negated sum in the VlrTributos_sdcc position, which is the
        ' first column of the second row of category columns.
        If oConfig.Tributos Then
            sb.AppendLine("    UNION ALL ")
            sb.AppendLine("    SELECT Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicial, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
            sb.AppendLine("       0 AS VlrAPagarIncorrido, 0 AS VlrAPagarComprometido, 0 AS VlrAPagarContratado, 0 AS VlrContasPagas,   ")
            sb.AppendLine("       SUM(Valor_sdcc) AS VlrTributos, 0 AS VlrSaidaControleFinanceiro, 0 AS VlrSaidasTransferencias, 0 AS VlrDistratos,   ")
            sb.AppendLine("       0 AS VlrPgtoComissao, 0 AS VlrSaidaPlanejamento, 0 AS VlrContasTributos, 0 AS VlrRepasseAluguel, 0 AS VlrSecuritizacao, 0 AS VlrRequisicao,  ")
            sb.AppendLine("       0 AS VlrAReceberConsolidado, 0 AS VlrRecebidaADepoisitar, 0 AS VlrRecebidaDepositado, 0 AS VlrContratoVendas,  ")
            sb.AppendLine("       0 AS VlrEntradaControleFinanceiro, 0 AS VlrEntradaTransferencias, 0 AS VlrEntradaPlanejamento  ")
            sb.AppendLine("    FROM (  ")
            sb.AppendLine("            SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc ,(Valor_sdcc * (-1)) AS Valor_sdcc, DataSaldo_sdcc ")
            sb.AppendFormat("            FROM {0} ", TabelaMovimentoSintetica)
            sb.AppendLine()
            sb.AppendLine("            WHERE Tipo = 5 ")
            sb.AppendLine("    ) AS TributosFluxo ")
            sb.AppendLine("    GROUP BY Empresa_sdcc, Banco_sdcc, Conta_sdcc ")
        End If

        ' The Tipo 6 block feeds VlrSaidaControleFinanceiro_sdcc and is controlled by
        ' ControleFinanceiroSaida. The entry side of the same category is the Tipo 19 block.
        If oConfig.ControleFinanceiroSaida Then
            sb.AppendLine("    UNION ALL ")
            sb.AppendLine("    SELECT Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicial, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
            sb.AppendLine("       0 AS VlrAPagarIncorrido, 0 AS VlrAPagarComprometido, 0 AS VlrAPagarContratado, 0 AS VlrContasPagas,   ")
            sb.AppendLine("       0 AS VlrTributos, SUM(Valor_sdcc) AS VlrSaidaControleFinanceiro, 0 AS VlrSaidasTransferencias, 0 AS VlrDistratos,   ")
            sb.AppendLine("       0 AS VlrPgtoComissao, 0 AS VlrSaidaPlanejamento, 0 AS VlrContasTributos, 0 AS VlrRepasseAluguel, 0 AS VlrSecuritizacao, 0 AS VlrRequisicao,  ")
            sb.AppendLine("       0 AS VlrAReceberConsolidado, 0 AS VlrRecebidaADepoisitar, 0 AS VlrRecebidaDepositado, 0 AS VlrContratoVendas,  ")
            sb.AppendLine("       0 AS VlrEntradaControleFinanceiro, 0 AS VlrEntradaTransferencias, 0 AS VlrEntradaPlanejamento  ")
            sb.AppendLine("    FROM (  ")
            sb.AppendLine("            SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc,(Valor_sdcc * (-1)) AS Valor_sdcc, DataSaldo_sdcc ")
            sb.AppendFormat("            FROM {0} ", TabelaMovimentoSintetica)
            sb.AppendLine()
            sb.AppendLine("            WHERE Tipo = 6 ")
            sb.AppendLine("    ) AS SaidaControleFinanceiro ")
            sb.AppendLine("    GROUP BY Empresa_sdcc, Banco_sdcc, Conta_sdcc ")
        End If

        ' The Tipo 7 block feeds VlrSaidasTransferencias_sdcc and is controlled by
        ' TransferenciaBancariaDebito. The credit side is the Tipo 20 block.
        If oConfig.TransferenciaBancariaDebito Then
            sb.AppendLine("    UNION ALL ")
            sb.AppendLine("    SELECT Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicial, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
            sb.AppendLine("       0 AS VlrAPagarIncorrido, 0 AS VlrAPagarComprometido, 0 AS VlrAPagarContratado, 0 AS VlrContasPagas,   ")
            sb.AppendLine("       0 AS VlrTributos, 0 AS VlrSaidaControleFinanceiro, SUM(Valor_sdcc) AS VlrSaidasTransferencias, 0 AS VlrDistratos,   ")
            sb.AppendLine("       0 AS VlrPgtoComissao, 0 AS VlrSaidaPlanejamento, 0 AS VlrContasTributos, 0 AS VlrRepasseAluguel, 0 AS VlrSecuritizacao, 0 AS VlrRequisicao,  ")
            sb.AppendLine("       0 AS VlrAReceberConsolidado, 0 AS VlrRecebidaADepoisitar, 0 AS VlrRecebidaDepositado, 0 AS VlrContratoVendas,  ")
            sb.AppendLine("       0 AS VlrEntradaControleFinanceiro, 0 AS VlrEntradaTransferencias, 0 AS VlrEntradaPlanejamento  ")
            sb.AppendLine("    FROM (  ")
            sb.AppendLine("            SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc ,(Valor_sdcc * (-1)) AS Valor_sdcc, DataSaldo_sdcc ")
            sb.AppendFormat("            FROM {0} ", TabelaMovimentoSintetica)
            sb.AppendLine()
            sb.AppendLine("            WHERE Tipo = 7 ")
            sb.AppendLine("    ) AS TransfBancariaDebito ")
            sb.AppendLine("    GROUP BY Empresa_sdcc, Banco_sdcc, Conta_sdcc ")
        End If

        ' The Tipo 8 block fills the VlrDistratos_sdcc position with negated sums.
        If oConfig.Distrato Then
            sb.AppendLine("    UNION ALL ")
            sb.AppendLine("    SELECT Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicial, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
            sb.AppendLine("       0 AS VlrAPagarIncorrido, 0 AS VlrAPagarComprometido, 0 AS VlrAPagarContratado, 0 AS VlrContasPagas,   ")
            sb.AppendLine("       0 AS VlrTributos, 0 AS VlrSaidaControleFinanceiro, 0 AS VlrSaidasTransferencias, SUM(Valor_sdcc) AS VlrDistratos,   ")
            sb.AppendLine("       0 AS VlrPgtoComissao, 0 AS VlrSaidaPlanejamento, 0 AS VlrContasTributos, 0 AS VlrRepasseAluguel, 0 AS VlrSecuritizacao, 0 AS VlrRequisicao,  ")
            sb.AppendLine("       0 AS VlrAReceberConsolidado, 0 AS VlrRecebidaADepoisitar, 0 AS VlrRecebidaDepositado, 0 AS VlrContratoVendas,  ")
            sb.AppendLine("       0 AS VlrEntradaControleFinanceiro, 0 AS VlrEntradaTransferencias, 0 AS VlrEntradaPlanejamento  ")
            sb.AppendLine("    FROM (  ")
            sb.AppendLine("            SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc ,(Valor_sdcc * (-1)) AS Valor_sdcc, DataSaldo_sdcc ")
            sb.AppendFormat("            FROM {0} ", TabelaMovimentoSintetica)
            sb.AppendLine()
            sb.AppendLine("            WHERE Tipo = 8 ")
            sb.AppendLine("    ) AS Distratos ")
            sb.AppendLine("    GROUP BY Empresa_sdcc, Banco_sdcc, Conta_sdcc ")
        End If

        ' The Tipo 9 block fills VlrPgtoComissao_sdcc, which is the first column of the third row
        ' of category columns.
        If oConfig.ComissaoPgto Then
            sb.AppendLine("    UNION ALL ")
            sb.AppendLine("    SELECT  Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicial, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
            sb.AppendLine("       0 AS VlrAPagarIncorrido, 0 AS VlrAPagarComprometido, 0 AS VlrAPagarContratado, 0 AS VlrContasPagas,   ")
            sb.AppendLine("       0 AS VlrTributos, 0 AS VlrSaidaControleFinanceiro, 0 AS VlrSaidasTransferencias, 0 AS VlrDistratos,   ")
            sb.AppendLine("       SUM(Valor_sdcc) AS VlrPgtoComissao, 0 AS VlrSaidaPlanejamento, 0 AS VlrContasTributos, 0 AS VlrRepasseAluguel, 0 AS VlrSecuritizacao,  0 AS VlrRequisicao,  ")
            sb.AppendLine("       0 AS VlrAReceberConsolidado, 0 AS VlrRecebidaADepoisitar, 0 AS VlrRecebidaDepositado, 0 AS VlrContratoVendas,  ")
            sb.AppendLine("       0 AS VlrEntradaControleFinanceiro, 0 AS VlrEntradaTransferencias, 0 AS VlrEntradaPlanejamento  ")
            sb.AppendLine("    FROM (  ")
            sb.AppendLine("            SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc,(Valor_sdcc * (-1)) AS Valor_sdcc, DataSaldo_sdcc ")
            sb.AppendFormat("            FROM {0} ", TabelaMovimentoSintetica)
            sb.AppendLine()
            sb.AppendLine("            WHERE Tipo = 9 ")
            sb.AppendLine("    ) AS Comissoes ")
            sb.AppendLine("    GROUP BY Empresa_sdcc, Banco_sdcc, Conta_sdcc ")
        End If

        ' The Tipo 10 block feeds VlrContasTributos_sdcc. Its inner query passes the real
        ' SaldoConsiliado_sdcc, Entradas_sdcc and Saidas_sdcc values, but the middle SELECT
        ' replaces them with zeros, so only Valor_sdcc reaches the totals.
        If oConfig.ContasETributos Then
            sb.AppendLine("    UNION ALL ")
            sb.AppendLine("    SELECT  Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicial, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
            sb.AppendLine("       0 AS VlrAPagarIncorrido, 0 AS VlrAPagarComprometido, 0 AS VlrAPagarContratado, 0 AS VlrContasPagas,   ")
            sb.AppendLine("       0 AS VlrTributos, 0 AS VlrSaidaControleFinanceiro, 0 AS VlrSaidasTransferencias, 0 AS VlrDistratos,   ")
            sb.AppendLine("       0 AS VlrPgtoComissao, 0 AS VlrSaidaPlanejamento, SUM(Valor_sdcc) AS VlrContasTributos, 0 AS VlrRepasseAluguel, 0 AS VlrSecuritizacao, 0 AS VlrRequisicao,  ")
            sb.AppendLine("       0 AS VlrAReceberConsolidado, 0 AS VlrRecebidaADepoisitar, 0 AS VlrRecebidaDepositado, 0 AS VlrContratoVendas,  ")
            sb.AppendLine("       0 AS VlrEntradaControleFinanceiro, 0 AS VlrEntradaTransferencias, 0 AS VlrEntradaPlanejamento  ")
            sb.AppendLine("    FROM (  ")
            sb.AppendLine("            SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc,SaldoConsiliado_sdcc, Entradas_sdcc, Saidas_sdcc ,(Valor_sdcc * (-1)) AS Valor_sdcc, DataSaldo_sdcc ")
            sb.AppendFormat("            FROM {0} ", TabelaMovimentoSintetica)
            sb.AppendLine()
            sb.AppendLine("            WHERE Tipo = 10 ")
            sb.AppendLine("    ) AS ContasTributos ")
            sb.AppendLine("    GROUP BY Empresa_sdcc, Banco_sdcc, Conta_sdcc")
        End If

        ' The Tipo 11 block fills the VlrRepasseAluguel_sdcc position with negated sums.
        If oConfig.RepasseAluguel Then
            sb.AppendLine("    UNION ALL ")
            sb.AppendLine("    SELECT  Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicial, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
            sb.AppendLine("       0 AS VlrAPagarIncorrido, 0 AS VlrAPagarComprometido, 0 AS VlrAPagarContratado, 0 AS VlrContasPagas,   ")
            sb.AppendLine("       0 AS VlrTributos, 0 AS VlrSaidaControleFinanceiro, 0 AS VlrSaidasTransferencias, 0 AS VlrDistratos,   ")
            sb.AppendLine("       0 AS VlrPgtoComissao, 0 AS VlrSaidaPlanejamento, 0 AS VlrContasTributos, SUM(Valor_sdcc) AS VlrRepasseAluguel, 0 AS VlrSecuritizacao, 0 AS VlrRequisicao,  ")
            sb.AppendLine("       0 AS VlrAReceberConsolidado, 0 AS VlrRecebidaADepoisitar, 0 AS VlrRecebidaDepositado, 0 AS VlrContratoVendas,  ")
            sb.AppendLine("       0 AS VlrEntradaControleFinanceiro, 0 AS VlrEntradaTransferencias, 0 AS VlrEntradaPlanejamento  ")
            sb.AppendLine("    FROM (  ")
            sb.AppendLine("            SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc ,(Valor_sdcc * (-1)) AS Valor_sdcc, DataSaldo_sdcc ")
            sb.AppendFormat("            FROM {0} ", TabelaMovimentoSintetica)
            sb.AppendLine()
            sb.AppendLine("            WHERE Tipo = 11 ")
            sb.AppendLine("    ) AS RepasseAluguel ")
            sb.AppendLine("    GROUP BY Empresa_sdcc, Banco_sdcc, Conta_sdcc ")
        End If

        ' The Tipo 12 block fills the VlrSecuritizacao_sdcc position, and the RequisicaoCompra
        ' block that follows fills the last expense column.
        If oConfig.Securitizacao Then
            sb.AppendLine("    UNION ALL ")
            sb.AppendLine("    SELECT  Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicial, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
            sb.AppendLine("       0 AS VlrAPagarIncorrido, 0 AS VlrAPagarComprometido, 0 AS VlrAPagarContratado, 0 AS VlrContasPagas,   ")
            sb.AppendLine("       0 AS VlrTributos, 0 AS VlrSaidaControleFinanceiro, 0 AS VlrSaidasTransferencias, 0 AS VlrDistratos,   ")
            sb.AppendLine("       0 AS VlrPgtoComissao, 0 AS VlrSaidaPlanejamento, 0 AS VlrContasTributos, 0 AS VlrRepasseAluguel, SUM(Valor_sdcc) AS VlrSecuritizacao, 0 AS VlrRequisicao,  ")
            sb.AppendLine("       0 AS VlrAReceberConsolidado, 0 AS VlrRecebidaADepoisitar, 0 AS VlrRecebidaDepositado, 0 AS VlrContratoVendas,  ")
            sb.AppendLine("       0 AS VlrEntradaControleFinanceiro, 0 AS VlrEntradaTransferencias, 0 AS VlrEntradaPlanejamento  ")
            sb.AppendLine("    FROM (  ")
            sb.AppendLine("            SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc ,(Valor_sdcc * (-1)) AS Valor_sdcc, DataSaldo_sdcc ")
            sb.AppendFormat("            FROM {0} ", TabelaMovimentoSintetica)
            sb.AppendLine()
            sb.AppendLine("            WHERE Tipo = 12 ")
            sb.AppendLine("    ) AS Securitizacao ")
            sb.AppendLine("    GROUP BY Empresa_sdcc, Banco_sdcc, Conta_sdcc")
        End If

        ' The Tipo 13 block feeds VlrRequisicao_sdcc, which is the last expense column in the
        ' layout.
        If oConfig.RequisicaoCompra Then
            sb.AppendLine("    UNION ALL ")
            sb.AppendLine("    SELECT  Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicial, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
            sb.AppendLine("       0 AS VlrAPagarIncorrido, 0 AS VlrAPagarComprometido, 0 AS VlrAPagarContratado, 0 AS VlrContasPagas,   ")
            sb.AppendLine("       0 AS VlrTributos, 0 AS VlrSaidaControleFinanceiro, 0 AS VlrSaidasTransferencias, 0 AS VlrDistratos,   ")
            sb.AppendLine("       0 AS VlrPgtoComissao, 0 AS VlrSaidaPlanejamento, 0 AS VlrContasTributos, 0 AS VlrRepasseAluguel, 0 AS VlrSecuritizacao, SUM(Valor_sdcc) AS VlrRequisicao,  ")
            sb.AppendLine("       0 AS VlrAReceberConsolidado, 0 AS VlrRecebidaADepoisitar, 0 AS VlrRecebidaDepositado, 0 AS VlrContratoVendas,  ")
            sb.AppendLine("       0 AS VlrEntradaControleFinanceiro, 0 AS VlrEntradaTransferencias, 0 AS VlrEntradaPlanejamento  ")
            sb.AppendLine("    FROM (  ")
            sb.AppendLine("            SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc ,(Valor_sdcc * (-1)) AS Valor_sdcc, DataSaldo_sdcc ")
            sb.AppendFormat("            FROM {0} ", TabelaMovimentoSintetica)
            sb.AppendLine()
            sb.AppendLine("            WHERE Tipo = 13 ")
            sb.AppendLine("    ) AS RequisicaoCompra ")
            sb.AppendLine("    GROUP BY Empresa_sdcc, Banco_sdcc, Conta_sdcc")
        End If

        ' The Tipo 14 block fills VlrSaidaPlanejamento_sdcc. That column sits right after
        ' VlrPgtoComissao_sdcc, earlier than Tipo 10 to 13, so the column positions do not follow
        ' the Tipo order.
        If oConfig.PlanejamentoDespesa Then
            sb.AppendLine("    UNION ALL ")
            sb.AppendLine("    SELECT  Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicial, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
            sb.AppendLine("       0 AS VlrAPagarIncorrido, 0 AS VlrAPagarComprometido, 0 AS VlrAPagarContratado, 0 AS VlrContasPagas,   ")
            sb.AppendLine("       0 AS VlrTributos, 0 AS VlrSaidaControleFinanceiro, 0 AS VlrSaidasTransferencias, 0 AS VlrDistratos,   ")
            sb.AppendLine("       0 AS VlrPgtoComissao, SUM(Valor_sdcc) AS VlrSaidaPlanejamento, 0 AS VlrContasTributos, 0 AS VlrRepasseAluguel, 0 AS VlrSecuritizacao,  0 AS VlrRequisicao,  ")
            sb.AppendLine("       0 AS VlrAReceberConsolidado, 0 AS VlrRecebidaADepoisitar, 0 AS VlrRecebidaDepositado, 0 AS VlrContratoVendas,  ")
            sb.AppendLine("       0 AS VlrEntradaControleFinanceiro, 0 AS VlrEntradaTransferencias, 0 AS VlrEntradaPlanejamento  ")
            sb.AppendLine("    FROM (  ")
            sb.AppendLine("            SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc,0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc ,(Valor_sdcc * (-1)) AS Valor_sdcc, DataSaldo_sdcc ")
            sb.AppendFormat("            FROM {0} ", TabelaMovimentoSintetica)
            sb.AppendLine()
            sb.AppendLine("            WHERE Tipo = 14 ")
            sb.AppendLine("    ) AS PlanejamentoDespesa ")
            sb.AppendLine("    GROUP BY Empresa_sdcc, Banco_sdcc, Conta_sdcc ")
        End If

        ' Receipt blocks start here. From this point Valor_sdcc is summed with its stored sign,
        ' and the result is added to SaldoFinal_sdcc rather than subtracted.
        If oConfig.AReceberConsolidado Then
            sb.AppendLine("    UNION ALL ")
            sb.AppendLine("    SELECT  Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicial, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
            sb.AppendLine("       0 AS VlrAPagarIncorrido, 0 AS VlrAPagarComprometido, 0 AS VlrAPagarContratado, 0 AS VlrContasPagas,   ")
            sb.AppendLine("       0 AS VlrTributos, 0 AS VlrSaidaControleFinanceiro, 0 AS VlrSaidasTransferencias, 0 AS VlrDistratos,   ")
            sb.AppendLine("       0 AS VlrPgtoComissao, 0 AS VlrSaidaPlanejamento, 0 AS VlrContasTributos, 0 AS VlrRepasseAluguel, 0 AS VlrSecuritizacao, 0 AS VlrRequisicao,  ")
            sb.AppendLine("       SUM(Valor_sdcc) AS VlrAReceberConsolidado, 0 AS VlrRecebidaADepoisitar, 0 AS VlrRecebidaDepositado, 0 AS VlrContratoVendas,  ")
            sb.AppendLine("       0 AS VlrEntradaControleFinanceiro, 0 AS VlrEntradaTransferencias, 0 AS VlrEntradaPlanejamento  ")
            sb.AppendLine("    FROM (  ")
            ' There is no multiplication by -1 here. A Tipo 15 row of 300 adds 300 to
            ' VlrAReceberConsolidado_sdcc and 300 to TotalReceita_sdcc.
            sb.AppendLine("            SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc ,Valor_sdcc, DataSaldo_sdcc ")
            sb.AppendFormat("            FROM {0} ", TabelaMovimentoSintetica)
            sb.AppendLine()
            sb.AppendLine("            WHERE Tipo = 15 ")
            sb.AppendLine("    ) AS AReceberConsolidado ")
            sb.AppendLine("    GROUP BY Empresa_sdcc, Banco_sdcc, Conta_sdcc ")

        End If

        ' The Tipo 16 block fills VlrRecebidaADepoisitar_sdcc. The column keeps that spelling
        ' because vlrReceita and the outer SELECT refer to the same name.
        If oConfig.ReceberADepositar Then
            sb.AppendLine("    UNION ALL ")
            sb.AppendLine("    SELECT  Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicial, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
            sb.AppendLine("       0 AS VlrAPagarIncorrido, 0 AS VlrAPagarComprometido, 0 AS VlrAPagarContratado, 0 AS VlrContasPagas,   ")
            sb.AppendLine("       0 AS VlrTributos, 0 AS VlrSaidaControleFinanceiro, 0 AS VlrSaidasTransferencias, 0 AS VlrDistratos,   ")
            sb.AppendLine("       0 AS VlrPgtoComissao, 0 AS VlrSaidaPlanejamento, 0 AS VlrContasTributos, 0 AS VlrRepasseAluguel, 0 AS VlrSecuritizacao, 0 AS VlrRequisicao,  ")
            sb.AppendLine("       0 AS VlrAReceberConsolidado, SUM(Valor_sdcc) AS VlrRecebidaADepoisitar, 0 AS VlrRecebidaDepositado, 0 AS VlrContratoVendas,  ")
            sb.AppendLine("       0 AS VlrEntradaControleFinanceiro, 0 AS VlrEntradaTransferencias, 0 AS VlrEntradaPlanejamento  ")
            sb.AppendLine("    FROM (  ")
            sb.AppendLine("            SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, Valor_sdcc, DataSaldo_sdcc ")
            sb.AppendFormat("            FROM {0} ", TabelaMovimentoSintetica)
            sb.AppendLine()
            sb.AppendLine("            WHERE Tipo = 16 ")
            sb.AppendLine("    ) AS RecebidaADepositar ")
            sb.AppendLine("    GROUP BY Empresa_sdcc, Banco_sdcc, Conta_sdcc")
        End If

        ' The Tipo 17 block fills the VlrRecebidaDepositado_sdcc position with sums that keep
        ' their stored sign.
        If oConfig.ReceberDepositado Then
            sb.AppendLine("    UNION ALL ")
            sb.AppendLine("    SELECT  Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicial, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
            sb.AppendLine("       0 AS VlrAPagarIncorrido, 0 AS VlrAPagarComprometido, 0 AS VlrAPagarContratado, 0 AS VlrContasPagas,   ")
            sb.AppendLine("       0 AS VlrTributos, 0 AS VlrSaidaControleFinanceiro, 0 AS VlrSaidasTransferencias, 0 AS VlrDistratos,   ")
            sb.AppendLine("       0 AS VlrPgtoComissao, 0 AS VlrSaidaPlanejamento, 0 AS VlrContasTributos, 0 AS VlrRepasseAluguel, 0 AS VlrSecuritizacao, 0 AS VlrRequisicao,  ")
            sb.AppendLine("       0 AS VlrAReceberConsolidado, 0 AS VlrRecebidaADepoisitar, SUM(Valor_sdcc) AS VlrRecebidaDepositado, 0 AS VlrContratoVendas,  ")
            sb.AppendLine("       0 AS VlrEntradaControleFinanceiro, 0 AS VlrEntradaTransferencias, 0 AS VlrEntradaPlanejamento  ")
            sb.AppendLine("    FROM (  ")
            sb.AppendLine("            SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc,0 AS SaldoConsiliado_sdcc,0 AS Entradas_sdcc, 0 AS Saidas_sdcc,Valor_sdcc, DataSaldo_sdcc ")
            sb.AppendFormat("            FROM {0} ", TabelaMovimentoSintetica)
            sb.AppendLine()
            sb.AppendLine("            WHERE Tipo = 17 ")
            sb.AppendLine("    ) AS RecebidaDepositado ")
            sb.AppendLine("    GROUP BY Empresa_sdcc, Banco_sdcc, Conta_sdcc ")
        End If

        ' The Tipo 18 block fills VlrContratoVendas_sdcc, which is the last column of the first
        ' row of receipt columns.
        If oConfig.ContratoVenda Then
            sb.AppendLine("    UNION ALL ")
            sb.AppendLine("    SELECT  Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicial, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
            sb.AppendLine("       0 AS VlrAPagarIncorrido, 0 AS VlrAPagarComprometido, 0 AS VlrAPagarContratado, 0 AS VlrContasPagas,   ")
            sb.AppendLine("       0 AS VlrTributos, 0 AS VlrSaidaControleFinanceiro, 0 AS VlrSaidasTransferencias, 0 AS VlrDistratos,   ")
            sb.AppendLine("       0 AS VlrPgtoComissao, 0 AS VlrSaidaPlanejamento, 0 AS VlrContasTributos, 0 AS VlrRepasseAluguel, 0 AS VlrSecuritizacao, 0 AS VlrRequisicao,  ")
            sb.AppendLine("       0 AS VlrAReceberConsolidado, 0 AS VlrRecebidaADepoisitar, 0 AS VlrRecebidaDepositado, SUM(Valor_sdcc) AS VlrContratoVendas,  ")
            sb.AppendLine("       0 AS VlrEntradaControleFinanceiro, 0 AS VlrEntradaTransferencias, 0 AS VlrEntradaPlanejamento  ")
            sb.AppendLine("    FROM (  ")
            sb.AppendLine("            SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc,Valor_sdcc, DataSaldo_sdcc ")
            sb.AppendFormat("            FROM {0} ", TabelaMovimentoSintetica)
            sb.AppendLine()
            sb.AppendLine("            WHERE Tipo = 18 ")
            sb.AppendLine("    ) AS ContratoVenda ")
            sb.AppendLine("    GROUP BY Empresa_sdcc, Banco_sdcc, Conta_sdcc ")
        End If

        ' The Tipo 19 block feeds VlrEntradaControleFinanceiro_sdcc and is controlled by
        ' ControleFinanceiroEntrada, the entry counterpart of Tipo 6.
        If oConfig.ControleFinanceiroEntrada Then
            sb.AppendLine("    UNION ALL ")
            sb.AppendLine("    SELECT  Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicial, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
            sb.AppendLine("       0 AS VlrAPagarIncorrido, 0 AS VlrAPagarComprometido, 0 AS VlrAPagarContratado, 0 AS VlrContasPagas,   ")
            sb.AppendLine("       0 AS VlrTributos, 0 AS VlrSaidaControleFinanceiro, 0 AS VlrSaidasTransferencias, 0 AS VlrDistratos,   ")
            sb.AppendLine("       0 AS VlrPgtoComissao, 0 AS VlrSaidaPlanejamento, 0 AS VlrContasTributos, 0 AS VlrRepasseAluguel, 0 AS VlrSecuritizacao, 0 AS VlrRequisicao,  ")
            sb.AppendLine("       0 AS VlrAReceberConsolidado, 0 AS VlrRecebidaADepoisitar, 0 AS VlrRecebidaDepositado, 0 AS VlrContratoVendas,  ")
            sb.AppendLine("       SUM(Valor_sdcc) AS VlrEntradaControleFinanceiro, 0 AS VlrEntradaTransferencias, 0 AS VlrEntradaPlanejamento  ")
            sb.AppendLine("    FROM (  ")
            sb.AppendLine("            SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc,Valor_sdcc, DataSaldo_sdcc ")
            sb.AppendFormat("            FROM {0} ", TabelaMovimentoSintetica)
            sb.AppendLine()
            sb.AppendLine("            WHERE Tipo = 19 ")
            sb.AppendLine("    ) AS EntradaControleFinanceiro ")
            sb.AppendLine("    GROUP BY Empresa_sdcc, Banco_sdcc, Conta_sdcc ")
        End If

        ' The Tipo 20 block feeds VlrEntradaTransferencias_sdcc and is controlled by
        ' TransferenciaBancariaReceita, the credit counterpart of Tipo 7.
        If oConfig.TransferenciaBancariaReceita Then
            sb.AppendLine("    UNION ALL ")
            sb.AppendLine("    SELECT  Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicial, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
            sb.AppendLine("       0 AS VlrAPagarIncorrido, 0 AS VlrAPagarComprometido, 0 AS VlrAPagarContratado, 0 AS VlrContasPagas,   ")
            sb.AppendLine("       0 AS VlrTributos, 0 AS VlrSaidaControleFinanceiro, 0 AS VlrSaidasTransferencias, 0 AS VlrDistratos,   ")
            sb.AppendLine("       0 AS VlrPgtoComissao, 0 AS VlrSaidaPlanejamento, 0 AS VlrContasTributos, 0 AS VlrRepasseAluguel, 0 AS VlrSecuritizacao, 0 AS VlrRequisicao,  ")
            sb.AppendLine("       0 AS VlrAReceberConsolidado, 0 AS VlrRecebidaADepoisitar, 0 AS VlrRecebidaDepositado, 0 AS VlrContratoVendas,  ")
            sb.AppendLine("       0 AS VlrEntradaControleFinanceiro, SUM(Valor_sdcc) AS VlrEntradaTransferencias, 0 AS VlrEntradaPlanejamento  ")
            sb.AppendLine("    FROM (  ")
            sb.AppendLine("            SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, 0  AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc,Valor_sdcc, DataSaldo_sdcc ")
            sb.AppendFormat("            FROM {0} ", TabelaMovimentoSintetica)
            sb.AppendLine()
            sb.AppendLine("            WHERE Tipo = 20 ")
            sb.AppendLine("    ) AS TransfBancariaCredito ")
            sb.AppendLine("    GROUP BY Empresa_sdcc, Banco_sdcc, Conta_sdcc ")
        End If

        ' The Tipo 21 block fills the final column, VlrEntradaPlanejamento_sdcc. It is the last
        ' optional member of the union.
        If oConfig.PlanejamentoReceita Then
            sb.AppendLine("    UNION ALL ")
            sb.AppendLine("    SELECT  Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicial, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
            sb.AppendLine("       0 AS VlrAPagarIncorrido, 0 AS VlrAPagarComprometido, 0 AS VlrAPagarContratado, 0 AS VlrContasPagas,   ")
            sb.AppendLine("       0 AS VlrTributos, 0 AS VlrSaidaControleFinanceiro, 0 AS VlrSaidasTransferencias, 0 AS VlrDistratos,   ")
            sb.AppendLine("       0 AS VlrPgtoComissao, 0 AS VlrSaidaPlanejamento, 0 AS VlrContasTributos, 0 AS VlrRepasseAluguel, 0 AS VlrSecuritizacao, 0 AS VlrRequisicao,  ")
            sb.AppendLine("       0 AS VlrAReceberConsolidado, 0 AS VlrRecebidaADepoisitar, 0 AS VlrRecebidaDepositado, 0 AS VlrContratoVendas,  ")
            sb.AppendLine("       0 AS VlrEntradaControleFinanceiro, 0 AS VlrEntradaTransferencias, SUM(Valor_sdcc) AS VlrEntradaPlanejamento  ")
            sb.AppendLine("    FROM (  ")
            sb.AppendLine("            SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, 0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc,Valor_sdcc, DataSaldo_sdcc ")
            sb.AppendFormat("            FROM {0} ", TabelaMovimentoSintetica)
            sb.AppendLine()
            sb.AppendLine("            WHERE Tipo = 21 ")
            sb.AppendLine("    ) AS PlanejamentoReceita ")
            sb.AppendLine("    GROUP BY Empresa_sdcc, Banco_sdcc, Conta_sdcc ")
        End If

        ' The union is closed and named FluxoCaixaSintetico. The join conditions below qualify
        ' Banco_sdcc, Conta_sdcc and Empresa_sdcc with this alias.
        sb.AppendLine(") As FluxoCaixaSintetico ")
        ' With an INNER JOIN, union rows whose Empresa_sdcc has no matching Codigo_emp in Empresas
        ' are dropped before grouping, so their amounts appear in no result row.
        sb.AppendLine("INNER JOIN Empresas")
        sb.AppendLine("   ON Codigo_emp = Empresa_sdcc")
        ' A LEFT JOIN keeps accounts whose bank number is missing from Bancos. For those accounts
        ' PrazoCompRec_banco is NULL, and the NULL still forms its own group.
        sb.AppendLine("  LEFT JOIN Bancos ")
        sb.AppendLine("    ON FluxoCaixaSintetico.Banco_sdcc = Bancos.Numero_banco ")
        ' The current-account match needs bank, account and company to agree, so the same account
        ' number under another company or bank is not picked up.
        sb.AppendLine("  LEFT JOIN CCorrente ")
        sb.AppendLine("    ON FluxoCaixaSintetico.Banco_sdcc = CCorrente.Numero_banco ")
        sb.AppendLine("    AND FluxoCaixaSintetico.Conta_sdcc = CCorrente.Conta_banco ")
        sb.AppendLine("    AND FluxoCaixaSintetico.Empresa_sdcc = CCorrente.Empresa_banco ")
        ' This grouping collapses the opening-balance rows and every block row of an account into
        ' one result row. The joined columns are included because the outer SELECT lists them
        ' without an aggregate.
        sb.AppendLine(" GROUP BY Empresa_sdcc, Desc_emp, Banco_sdcc, Conta_sdcc, CCorrente.Descri_banco, Bancos.PrazoCompRec_banco ")

        ' Only the SQL text is returned, and nothing is executed here. The movement table filled
        ' above must still exist, with its contents unchanged, when the caller runs the query.
        Return sb.ToString

    End Function

End Class
