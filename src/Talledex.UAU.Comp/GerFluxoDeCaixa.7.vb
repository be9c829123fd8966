' Builds the SQL text for each source that feeds the detail of the available balance in the cash
' flow: payables by contract, taxes, receipts not yet deposited and already deposited, expense
' planning, rent transfers, bank transfers, securitization and purchase requisitions. Every
' builder returns the same twelve columns in the same order and tags its rows with a fixed Tipo
' number, so the results of different builders line up column by column. Each one limits its rows
' to the company/bank/account list passed in BancoConta by joining fn_ListEmpBancoConta. Each one
' also limits rows to the inclusive DataInicial–DataFinal range. Builders that take ValorCalculado
' negate the amount when it is True, so outflows can come back as negative values.
Option Strict Off
Option Explicit On

Imports System.Text
Imports Talledex.UAU.BoletoRegistroOnLine.Negocio
Imports Talledex.UAU.Data
Imports Talledex.UAU.Dal.Contracts


Partial Public Class GerFluxoDeCaixa

#Region " Consultas - Detalhamento do Saldo Disponível "

    ''' <summary>
    ''' Tipo 3 rows: PagamentosSI installments that have a contract (CodCont_psi filled), dated by
    ''' DataPgto_psi. Amount is Valor_psi plus the surcharge, with ISNULL so a missing Acresc_psi
    ''' counts as zero instead of turning the whole sum into NULL.
    ''' </summary>
    Private Function MontarConsultaContasAPagarContratado(ByVal BancoConta As String, ByVal DataInicial As Date, ByVal DataFinal As Date, ByVal ValorCalculado As Boolean) As String
        Dim Consulta = New StringBuilder
        'Não considera parcelas baixadas (Pagamento) - Por Grupo
        Consulta.AppendLine(" SELECT 3 AS Tipo, Empresa_psi AS Empresa_sdcc, Banco AS Banco_sdcc, Conta AS Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, ")
        Consulta.AppendLine("        0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
        ' AppendFormat adds no line break, so this text runs straight into the next AppendLine.
        ' With ValorCalculado True, a value of 150 with a surcharge of 10 becomes CAST((150 + 10)
        ' * (-1) ...) = -160.00; with False it stays 160.00.
        Consulta.AppendFormat("      CAST((Valor_psi + ISNULL(Acresc_psi, 0)) {0} AS NUMERIC(18,2)) As Valor_sdcc, DataPgto_psi AS DataSaldo_sdcc, ", IIf(ValorCalculado, " * (-1) ", ""))
        ' CONVERT style 103 writes PlMes_psi day-first (dd/mm/yyyy) inside the key text. Every
        ' part is cast to VARCHAR because '+' on a number and a string would otherwise try numeric
        ' addition.
        Consulta.AppendLine("        'Empresa : ' + CAST(Empresa_psi AS VARCHAR) + ' - Obra: ' + CAST(Obra_psi AS VARCHAR)  + ' - Mês PL: ' + CONVERT(varchar, PlMes_psi, 103)  + ' - Insumo: ' + CAST(Ins_psi AS VARCHAR) AS Chave_sdcc, ")
        Consulta.AppendLine("        0 As Identificador_sdcc")
        Consulta.AppendLine("")
        Consulta.AppendLine(" FROM PagamentosSI With(NOLOCK) ")
        ' Single quotes in BancoConta are doubled so the whole list stays one SQL string literal;
        ' the second argument is the comma separator the function splits on. The AppendLine("")
        ' after each AppendFormat ends the line, otherwise the ON clause would be glued to the
        ' function call.
        Consulta.AppendFormat(" INNER JOIN fn_ListEmpBancoConta('{0}',',')", Replace(BancoConta, "'", "''"))
        Consulta.AppendLine("")
        Consulta.AppendLine("ON Empresa = Empresa_psi")
        ' A payment with no bank or account matches only a list entry whose bank is 0 and whose
        ' account is empty, because NULL would never equal anything in the join.
        Consulta.AppendLine("AND Banco = ISNULL(Banco_psi,0)")
        Consulta.AppendLine("AND Conta = ISNULL(Conta_psi,'')")
        Consulta.AppendLine(" WHERE CodCont_psi IS NOT NULL ")
        ' Dates are written month-first, so the fifth of March becomes 03/05. BETWEEN includes
        ' both ends of the range.
        Consulta.AppendFormat("   AND DataPgto_psi BETWEEN '{0}' AND '{1}' ", DataInicial.ToString("MM/dd/yyyy"), DataFinal.ToString("MM/dd/yyyy"))
        Consulta.AppendLine("")

        Return Consulta.ToString
    End Function

    ''' <summary>
    ''' Tipo 10 rows: open installments of tax/bill payables, wrapped in a derived table so the
    ''' outer SELECT only adds the constant zero columns around the computed values.
    ''' </summary>
    Private Function MontarConsultaContasETributos(ByVal BancoConta As String, ByVal DataInicial As Date, ByVal DataFinal As Date, ByVal ValorCalculado As Boolean) As String
        Dim Consulta = New StringBuilder
        Consulta.AppendLine(" SELECT 10 AS Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, ")
        Consulta.AppendLine("        0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
        Consulta.AppendLine("        Valor_sdcc, DataSaldo_sdcc, Chave_sdcc, 0 AS Identificador_sdcc ")
        Consulta.AppendLine(" FROM (  ")
        'Contas a Pagar Tributo
        Consulta.AppendLine("    Select ISNULL(EmpresaBanco_ct, Empresa_ct) AS Empresa_sdcc, Banco AS Banco_sdcc, ")
        Consulta.AppendFormat("         Conta AS Conta_sdcc, CAST((Valor_ctp) {0} AS NUMERIC(18,2)) AS Valor_sdcc, Vencimento_ctp AS DataSaldo_sdcc,  ", IIf(ValorCalculado, " * (-1) ", ""))
        Consulta.AppendLine("           'Num. : ' + CAST(Num_ct AS VARCHAR) + ' - Empresa : ' + CAST(Empresa_ct AS VARCHAR)  + ' - Parcela: ' + CAST(Parcela_ctp AS VARCHAR) AS Chave_sdcc ")
        Consulta.AppendLine("")
        Consulta.AppendLine("    FROM ContaTributo WITH(NOLOCK) ")
        Consulta.AppendLine("    INNER JOIN ContaTributoParcela WITH(NOLOCK) ")
        Consulta.AppendLine("       ON TipoCt_ctp = ContaTributo.Tipo_ct   ")
        Consulta.AppendLine("       And ContaTributoParcela.NumCt_ctp = ContaTributo.Num_ct  ")
        Consulta.AppendFormat("     INNER JOIN fn_ListEmpBancoConta('{0}',',')", Replace(BancoConta, "'", "''"))
        Consulta.AppendLine("")
        Consulta.AppendLine("           ON Empresa = ISNULL(EmpresaBanco_ct, Empresa_ct)")
        Consulta.AppendLine("           AND Banco = ISNULL(NumeroBanco_ct,0)")
        Consulta.AppendLine("           AND Conta = ISNULL(ContaBanco_ct,'')")
        ' Keeps only installments still to pay and with none of the three payment-process columns
        ' filled, so items already sent to a payment process are not counted again.
        Consulta.AppendLine("    WHERE Situacao_ctp = 0 /* Situação - A pagar */  ")
        Consulta.AppendLine("      AND EmpresaProc_ctp IS NULL ")
        Consulta.AppendLine("      AND ObraProc_ctp IS NULL ")
        Consulta.AppendLine("      AND NumProc_ctp IS NULL /* Não tem processo de pagamento gerado */  ")
        Consulta.AppendLine("      AND Pagador_ctp = 2 /* 2 - Empresa */  ")
        Consulta.AppendFormat("      AND Vencimento_ctp BETWEEN   '{0}' AND '{1}' ", DataInicial.ToString("MM/dd/yyyy"), DataFinal.ToString("MM/dd/yyyy"))
        Consulta.AppendLine("")
        Consulta.AppendLine(" ) AS ContasTributos  ")

        Return Consulta.ToString
    End Function

    ''' <summary>
    ''' Tipo 16 rows: receipts with Status_rpg = 0, one row per RecebePgtoDiv division, so a receipt
    ''' split across several sales or installments yields several rows. No ValorCalculado parameter,
    ''' so the amounts always keep their stored sign.
    ''' </summary>
    Private Function MontarConsultaRecebimentoADepositar(ByVal BancoConta As String, ByVal DataInicial As Date, ByVal DataFinal As Date) As String

        Dim strConsulta As New StringBuilder

        strConsulta.AppendLine("SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, SaldoInicialFluxo_sdcc, ")
        strConsulta.AppendLine("       0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
        strConsulta.AppendLine("       Valor_sdcc, DataSaldo_sdcc, Chave_sdcc, 0 AS Identificador_sdcc")
        strConsulta.AppendLine("FROM (")
        strConsulta.AppendLine("       Select 16 As Tipo, Empresa_rpg As Empresa_sdcc, NumeroBanco_pcb As Banco_sdcc, ContaBanco_pcb As Conta_sdcc, 0 As SaldoInicialFluxo_sdcc, ")
        ' The balance date is the cheque extension date pushed forward by the bank's clearing
        ' days; a ProrrogaChq_Rpg on the 10th with PrazoCompRec_banco = 2 lands on the 12th, and a
        ' NULL clearing term adds 0 days.
        strConsulta.AppendLine("              CAST((PercentValor_Rpd) As NUMERIC(18, 2)) As Valor_sdcc, DATEADD(DAY, ISNULL(PrazoCompRec_banco, 0), ProrrogaChq_Rpg) As DataSaldo_sdcc, ")
        strConsulta.AppendLine("              'Num. Recebimento: ' + CAST(NumReceb_Rpg AS VARCHAR) + ' - Empresa : ' + CAST(RecebePgto.Empresa_rpg AS VARCHAR) + ' - Num. Venda: ' + CAST(NumVend_Rpd AS VARCHAR) + ' - Num. Parcela: ' + CAST(NumParc_Rpd AS VARCHAR) AS Chave_sdcc ")
        strConsulta.AppendLine("FROM RecebePgto WITH(NOLOCK) ")
        strConsulta.AppendLine("INNER JOIN RecebePgtoDiv WITH(NOLOCK) ")
        strConsulta.AppendLine("   ON Empresa_Rpd = RecebePgto.Empresa_rpg")
        strConsulta.AppendLine("   And RecebePgtoDiv.NumReceb_Rpd = RecebePgto.NumReceb_Rpg")
        strConsulta.AppendLine("   And RecebePgtoDiv.TipoRpg_Rpd = RecebePgto.Tipo_Rpg")
        strConsulta.AppendLine("   And RecebePgtoDiv.NumCont_Rpd = RecebePgto.NumCont_Rpg")
        strConsulta.AppendLine("INNER JOIN Recebidas WITH(NOLOCK) ")
        strConsulta.AppendLine("   ON Empresa_rec= Empresa_Rpd")
        strConsulta.AppendLine("   And NumVend_Rec = NumVend_Rpd")
        strConsulta.AppendLine("   And Obra_Rec = Obra_Rpd")
        strConsulta.AppendLine("   And NumParc_Rec = NumParc_Rpd")
        strConsulta.AppendLine("   And ParcType_Rec = ParcType_Rpd")
        strConsulta.AppendLine("   And Tipo_Rec = Tipo_Rpd")
        strConsulta.AppendLine("   And NumParcGer_Rec = NumParcGer_Rpd")
        ' ParametroCobranca supplies the bank and account the receipt will be credited to; Bancos
        ' supplies the clearing term for that bank.
        strConsulta.AppendLine("INNER JOIN ParametroCobranca WITH(NOLOCK) ")
        strConsulta.AppendLine("   ON Empresa_pcb = Empresa_rec")
        strConsulta.AppendLine("   And ParametroCobranca.Num_pcb = Recebidas.NumPcb_rec")
        strConsulta.AppendLine("       INNER JOIN Bancos")
        strConsulta.AppendLine("          ON Numero_banco = NumeroBanco_pcb")
        strConsulta.AppendLine("       WHERE Status_rpg = 0")
        strConsulta.AppendLine(" ) AS TABELA")
        ' The list join and the date filter sit outside the derived table because both work on the
        ' computed aliases, which SQL cannot reference in the WHERE of the SELECT that defines
        ' them.
        strConsulta.AppendFormat(" INNER JOIN fn_ListEmpBancoConta('{0}',',')", Replace(BancoConta, "'", "''"))
        strConsulta.AppendLine("")
        strConsulta.AppendLine("   ON Empresa = Empresa_sdcc")
        strConsulta.AppendLine("   AND Banco = Banco_sdcc")
        strConsulta.AppendLine("   AND Conta = Conta_sdcc")
        strConsulta.AppendFormat("WHERE DataSaldo_sdcc BETWEEN '{0}' AND '{1}' ", DataInicial.ToString("MM/dd/yyyy"), DataFinal.ToString("MM/dd/yyyy"))
        strConsulta.AppendLine("")
        Return strConsulta.ToString

    End Function

    ''' <summary>
    ''' Tipo 17 rows: deposited receipts (Status_rpg = 1), built from two UNION ALL branches.
    ''' Identificador_sdcc tells them apart: 0 when the deposit has no matching bank statement row,
    ''' 1 when it does.
    ''' </summary>
    Private Function MontarConsultaRecebimentoDepositado(ByVal BancoConta As String, ByVal DataInicial As Date, ByVal DataFinal As Date) As String
        Dim strConsulta As New StringBuilder

        strConsulta.AppendLine("SELECT Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, SaldoInicialFluxo_sdcc, ")
        strConsulta.AppendLine("       0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
        strConsulta.AppendLine("       Valor_sdcc, DataSaldo_sdcc, Chave_sdcc, Identificador_sdcc ")
        strConsulta.AppendLine("FROM (")
        ' First branch: deposits not yet found in the statement view. Their balance date is the
        ' deposit date plus the bank's clearing days, the same rule used for receipts still to
        ' deposit.
        strConsulta.AppendLine("       Select 17 As Tipo, Empresa_rpg As Empresa_sdcc, BancoDep_rpg As Banco_sdcc, ContaDep_rpg As Conta_sdcc, 0 As SaldoInicialFluxo_sdcc, ")
        strConsulta.AppendLine("              0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
        strConsulta.AppendLine("              CAST((Valor_rpg) As NUMERIC(18, 2)) As Valor_sdcc, ")
        strConsulta.AppendLine("              DATEADD(DAY, ISNULL(PrazoCompRec_banco, 0), DataDep_Rpg) As DataSaldo_sdcc, ")
        strConsulta.AppendLine("              'Num. Recebimento: ' + CAST(NumReceb_Rpg AS VARCHAR) + ' - Empresa : ' + CAST(RecebePgto.Empresa_rpg AS VARCHAR) + ' - Banco: ' + CAST(RecebePgto.BancoDep_Rpg AS VARCHAR) + ' - Conta: ' + CAST(RecebePgto.ContaDep_Rpg  AS VARCHAR) AS Chave_sdcc, ")
        strConsulta.AppendLine("              0 AS Identificador_sdcc ")
        strConsulta.AppendLine("FROM RecebePgto With(NOLOCK) ")
        strConsulta.AppendLine("       INNER JOIN Bancos With(NOLOCK) ")
        strConsulta.AppendLine("          On Bancos.Numero_banco = RecebePgto.BancoDep_Rpg")
        ' LEFT JOIN followed by Extrato.Empresa_doc IS NULL keeps only deposits with no statement
        ' row, so this branch and the next never pick up the same deposit.
        strConsulta.AppendLine("       LEFT JOIN vwExtratoDeposito As Extrato With(NOLOCK) ")
        strConsulta.AppendLine("          On RecebePgto.Empresa_rpg = Extrato.Empresa_doc ")
        strConsulta.AppendLine("         And RecebePgto.BancoDep_Rpg = Extrato.Banco_doc ")
        strConsulta.AppendLine("         And RecebePgto.ContaDep_Rpg = Extrato.Conta_doc ")
        strConsulta.AppendLine("         And RecebePgto.NumDep_Rpg = Extrato.Numero_doc")
        strConsulta.AppendLine("       WHERE Status_rpg = 1")
        strConsulta.AppendLine("         And Extrato.Empresa_doc Is NULL ")
        ' The date filter repeats the DATEADD expression because the alias DataSaldo_sdcc cannot
        ' be used in this WHERE.
        strConsulta.AppendFormat("        And DATEADD(DAY, ISNULL(PrazoCompRec_banco, 0), DataDep_Rpg) BETWEEN '{0}' AND '{1}'", DataInicial.ToString("MM/dd/yyyy"), DataFinal.ToString("MM/dd/yyyy"))
        strConsulta.AppendLine("")
        strConsulta.AppendLine("       UNION ALL ")
        ' Second branch: deposits that appear in the statement view take the statement date
        ' (Data_doc) as the balance date instead of the estimated clearing date.
        strConsulta.AppendLine("       SELECT 17 AS Tipo, Empresa_rpg AS Empresa_sdcc, BancoDep_rpg AS Banco_sdcc, ContaDep_rpg AS Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, ")
        strConsulta.AppendLine("              0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
        strConsulta.AppendLine("              CAST((Valor_rpg) As NUMERIC(18, 2)) As Valor_sdcc, ")
        strConsulta.AppendLine("              Extrato.Data_doc As DataSaldo_sdcc, ")
        strConsulta.AppendLine("              'Num. Recebimento: ' + CAST(NumReceb_Rpg AS VARCHAR) + ' - Empresa : ' + CAST(RecebePgto.Empresa_rpg AS VARCHAR) + ' - Banco: ' + CAST(RecebePgto.BancoDep_Rpg AS VARCHAR) + ' - Conta: ' + CAST(RecebePgto.ContaDep_Rpg  AS VARCHAR) AS Chave_sdcc, ")
        strConsulta.AppendLine("              1 AS Identificador_sdcc ")
        strConsulta.AppendLine("       FROM RecebePgto With(NOLOCK) ")
        strConsulta.AppendLine("       INNER JOIN vwExtratoDeposito As Extrato With(NOLOCK) ")
        strConsulta.AppendLine("          ON RecebePgto.Empresa_rpg = Extrato.Empresa_doc ")
        strConsulta.AppendLine("         And RecebePgto.BancoDep_Rpg = Extrato.Banco_doc ")
        strConsulta.AppendLine("         And RecebePgto.ContaDep_Rpg = Extrato.Conta_doc ")
        strConsulta.AppendLine("         And RecebePgto.NumDep_Rpg = Extrato.Numero_doc")
        strConsulta.AppendLine("WHERE Status_rpg = 1")
        strConsulta.AppendFormat("        And Extrato.Data_doc BETWEEN '{0}' AND '{1}'", DataInicial.ToString("MM/dd/yyyy"), DataFinal.ToString("MM/dd/yyyy"))
        strConsulta.AppendLine("")
        strConsulta.AppendLine("  ) AS TABELA ")
        ' The outer join restricts both branches to the requested company/bank/account list in one
        ' place. The outer WHERE applies the same range again on the chosen balance date.
        strConsulta.AppendFormat("  INNER JOIN fn_ListEmpBancoConta('{0}',',')", Replace(BancoConta, "'", "''"))
        strConsulta.AppendLine("")
        strConsulta.AppendLine("       ON Empresa = Empresa_sdcc")
        strConsulta.AppendLine("       AND Banco = Banco_sdcc")
        strConsulta.AppendLine("       AND Conta = Conta_sdcc")
        strConsulta.AppendFormat(" WHERE DataSaldo_sdcc BETWEEN '{0}' AND '{1}' ", DataInicial.ToString("MM/dd/yyyy"), DataFinal.ToString("MM/dd/yyyy"))
        strConsulta.AppendLine("")

        Return strConsulta.ToString
    End Function

    ''' <summary>
    ''' Tipo 14 rows: PagamentosSI entries with neither a contract nor a purchase requisition. This
    ''' makes them disjoint from the contract (Tipo 3) and requisition (Tipo 13) builders. The
    ''' amount includes the surcharge, like Tipo 3.
    ''' </summary>
    Private Function MontarConsultaPlanejamentoDespesa(ByVal BancoConta As String, ByVal DataInicial As Date, ByVal DataFinal As Date, ByVal ValorCalculado As Boolean) As String
        Dim strConsulta As New StringBuilder

        strConsulta.AppendLine(" SELECT 14 AS Tipo, Empresa_psi AS Empresa_sdcc, Banco_psi AS Banco_sdcc, Conta_psi AS Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, ")
        strConsulta.AppendLine("        0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
        strConsulta.AppendLine("        Valor_sdcc, DataPgto_psi As DataSaldo_sdcc, ")
        ' Banco_psi and Conta_psi here are the list's bank and account, renamed inside the derived
        ' table, not the raw PagamentosSI columns.
        strConsulta.AppendLine("        'Empresa : ' + CAST(Empresa_psi AS VARCHAR) + ' - Banco: ' + CAST(Banco_psi AS VARCHAR) + ' - Conta: ' + CAST(Conta_psi AS VARCHAR) AS Chave_sdcc, ")
        strConsulta.AppendLine("        0 AS Identificador_sdcc")
        strConsulta.AppendLine(" FROM (  ")
        strConsulta.AppendLine("    Select Empresa_psi, Banco As Banco_psi, ")
        strConsulta.AppendLine("           Conta As Conta_psi, ")
        strConsulta.AppendFormat("         CAST((Valor_psi + ISNULL(Acresc_psi, 0)) {0} AS NUMERIC(18,2)) AS Valor_sdcc, DataPgto_psi ", IIf(ValorCalculado, " * (-1) ", ""))
        strConsulta.AppendLine("")
        strConsulta.AppendLine("    FROM PagamentosSI WITH(NOLOCK) ")
        ' The inner join drops payments whose project is missing from Obras. The project supplies
        ' the fallback paying bank and account.
        strConsulta.AppendLine("    INNER JOIN Obras ON Empresa_psi = Empresa_obr And Obra_psi = Cod_obr ")
        strConsulta.AppendFormat("     INNER JOIN fn_ListEmpBancoConta('{0}',',')", Replace(BancoConta, "'", "''"))
        strConsulta.AppendLine("")
        strConsulta.AppendLine("   ON Empresa = Empresa_psi")
        ' Bank resolution order: the payment's own bank, then the project's paying bank, then 0;
        ' the account follows the same chain ending in an empty string.
        strConsulta.AppendLine("   AND Banco = ISNULL(ISNULL(Banco_psi, NumeroBancoPg_obr), 0) ")
        strConsulta.AppendLine("   AND Conta = ISNULL(ISNULL(Conta_psi, ContaBancoPg_obr), '') ")
        strConsulta.AppendLine("    WHERE CodCont_psi IS NULL ")
        strConsulta.AppendLine("         AND NumPedReq_psi IS NULL ")
        strConsulta.AppendFormat("       AND DataPgto_psi BETWEEN '{0}' AND '{1}' ", DataInicial.ToString("MM/dd/yyyy"), DataFinal.ToString("MM/dd/yyyy"))
        strConsulta.AppendLine("")
        strConsulta.AppendLine(" ) AS PlanejDespesa   ")

        Return strConsulta.ToString
    End Function

    ''' <summary>
    ''' Tipo 11 rows: owner cost divisions (ValCustas_cpd) dated by DataRepasse_cpd that have not
    ''' yet been passed on. The bank defaults are applied inside the derived table so the outer join
    ''' compares plain columns.
    ''' </summary>
    Private Function MontarConsultaRepasseAluguel(ByVal BancoConta As String, ByVal DataInicial As Date, ByVal DataFinal As Date, ByVal ValorCalculado As Boolean) As String
        Dim Consulta = New StringBuilder

        Consulta.AppendLine(" SELECT 11 AS Tipo, Empresa_sdcc, Banco_sdcc, Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, ")
        Consulta.AppendLine("        0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
        Consulta.AppendLine("        Valor_sdcc, DataSaldo_sdcc, Chave_sdcc, 0 AS Identificador_sdcc ")
        Consulta.AppendLine(" FROM (  ")
        Consulta.AppendLine("    Select ISNULL(EmpresaBanco_cpd, Empresa_cpd) AS Empresa_sdcc, ISNULL(NumeroBanco_cpd, 0) AS Banco_sdcc, ")
        Consulta.AppendFormat("         ISNULL(ContaBanco_cpd, '') AS Conta_sdcc, CAST((ValCustas_cpd) {0} AS NUMERIC(18,2)) AS Valor_sdcc, DataRepasse_cpd AS DataSaldo_sdcc, ", IIf(ValorCalculado, " * (-1) ", ""))
        Consulta.AppendLine("           'Empresa : ' + CAST(Empresa_cpd AS VARCHAR) + ' - Produto: ' + CAST(Prod_cpd AS VARCHAR) + ' - Num.Per: ' + CAST(NumPer_cpd AS VARCHAR) +  ' - Número: ' + CAST(Num_cpd AS VARCHAR) AS Chave_sdcc ")
        Consulta.AppendLine("")
        Consulta.AppendLine("    FROM CustasProprietarioDivisao WITH(NOLOCK) ")
        ' LEFT JOIN plus NumRepasseRpp_cpp IS NULL keeps divisions with no payment row at all, as
        ' well as those whose payment row has no transfer number yet.
        Consulta.AppendLine("    LEFT JOIN CustaProprietarioPagamento WITH(NOLOCK) ")
        Consulta.AppendLine("       ON CodPes_cpp = CustasProprietarioDivisao.CodPes_cpd ")
        Consulta.AppendLine("       AND CustaProprietarioPagamento.NumPer_cpp = CustasProprietarioDivisao.NumPer_cpd ")
        Consulta.AppendLine("       AND CustaProprietarioPagamento.Prod_cpp = CustasProprietarioDivisao.Prod_cpd ")
        Consulta.AppendLine("       AND CustaProprietarioPagamento.Empresa_cpp = CustasProprietarioDivisao.Empresa_cpd ")
        Consulta.AppendLine("       AND CustaProprietarioPagamento.NumCpd_cpp = CustasProprietarioDivisao.Num_cpd ")
        Consulta.AppendLine("    WHERE NumRepasseRpp_cpp IS NULL ")
        Consulta.AppendFormat("       AND DataRepasse_cpd BETWEEN '{0}' AND '{1}' ", DataInicial.ToString("MM/dd/yyyy"), DataFinal.ToString("MM/dd/yyyy"))
        Consulta.AppendLine("")
        Consulta.AppendLine(" ) AS RepasseAluguel  ")
        ' Here the list join is outside the derived table, while the date filter stays inside on
        ' the raw DataRepasse_cpd column.
        Consulta.AppendFormat("     INNER JOIN fn_ListEmpBancoConta('{0}',',')", Replace(BancoConta, "'", "''"))
        Consulta.AppendLine("")
        Consulta.AppendLine("           ON Empresa = Empresa_sdcc")
        Consulta.AppendLine("           AND Banco = Banco_sdcc")
        Consulta.AppendLine("           AND Conta = Conta_sdcc")

        Return Consulta.ToString
    End Function

    ''' <summary>
    ''' Tipo 20 rows: the credit side of bank transfers, matched on the receiving company, bank and
    ''' account. Values are never negated because this builder has no ValorCalculado parameter.
    ''' </summary>
    Private Function MontarConsultaTransferenciaBancariaCredito(ByVal BancoConta As String, ByVal DataInicial As Date, ByVal DataFinal As Date) As String
        Dim strConsulta As New StringBuilder

        strConsulta.AppendLine(" SELECT 20 AS Tipo, EmpresaCred_tb AS Empresa_sdcc, Banco AS Banco_sdcc, Conta AS Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, ")
        strConsulta.AppendLine("        0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
        strConsulta.AppendLine("        CAST((Valor_tb) AS NUMERIC(18,2)) AS Valor_sdcc, Data_tb AS DataSaldo_sdcc, ")
        ' The key names the debit bank and account, so each credit row points to the account the
        ' money came from.
        strConsulta.AppendLine("        'Num. Doc: ' + CAST(NumDoc_tb AS VARCHAR) + ' - Empresa : ' + CAST(Empresa_tb AS VARCHAR) + ' - Banco: ' + CAST(BcoDeb_tb AS VARCHAR) + ' - Conta: ' + CAST(ContaDeb_tb AS VARCHAR) AS Chave_sdcc, ")
        strConsulta.AppendLine("        0 AS Identificador_sdcc")
        strConsulta.AppendLine(" FROM VwTransfBcoExtrato WITH(NOLOCK) ")
        strConsulta.AppendFormat(" INNER JOIN fn_ListEmpBancoConta('{0}',',')", Replace(BancoConta, "'", "''"))
        strConsulta.AppendLine("")
        strConsulta.AppendLine("   ON Empresa = EmpresaCred_tb")
        strConsulta.AppendLine("   AND Banco = ISNULL(BcoCred_tb,0)")
        strConsulta.AppendLine("   AND Conta = ISNULL(ContaCred_tb,'')")
        strConsulta.AppendFormat(" WHERE Data_tb BETWEEN '{0}' AND '{1}' ", DataInicial.ToString("MM/dd/yyyy"), DataFinal.ToString("MM/dd/yyyy"))
        strConsulta.AppendLine("")

        Return strConsulta.ToString
    End Function

    ''' <summary>
    ''' Tipo 7 rows: the debit side of the same transfer view, matched on the sending company, bank
    ''' and account. A transfer between two listed accounts therefore shows up once here and once as
    ''' Tipo 20.
    ''' </summary>
    Private Function MontarConsultaTransferenciaBancariaDebito(ByVal BancoConta As String, ByVal DataInicial As Date, ByVal DataFinal As Date, ByVal ValorCalculado As Boolean) As String
        Dim strConsulta As New StringBuilder

        strConsulta.AppendLine("SELECT 7 AS Tipo, Empresa_tb AS Empresa_sdcc, Banco AS Banco_sdcc, Conta AS Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, ")
        strConsulta.AppendLine("       0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
        strConsulta.AppendFormat("     CAST((Valor_tb) {0} AS NUMERIC(18,2)) As Valor_sdcc, Data_tb AS DataSaldo_sdcc ,", IIf(ValorCalculado, " * (-1) ", ""))
        ' The key names the credit bank and account, the destination of the outgoing transfer.
        strConsulta.AppendLine("       'Num. Doc: ' + CAST(NumDoc_tb AS VARCHAR) + ' - Empresa : ' + CAST(Empresa_tb AS VARCHAR) + ' - Banco: ' + CAST(BcoCred_tb AS VARCHAR) + ' - Conta: ' + CAST(ContaCred_tb AS VARCHAR) AS chave_sdcc, ")
        strConsulta.AppendLine("       0 AS Identificador_sdcc ")
        strConsulta.AppendLine("")
        strConsulta.AppendLine(" FROM VwTransfBcoExtrato WITH(NOLOCK) ")
        strConsulta.AppendFormat(" INNER JOIN fn_ListEmpBancoConta('{0}',',')", Replace(BancoConta, "'", "''"))
        strConsulta.AppendLine("")
        strConsulta.AppendLine("   ON Empresa = Empresa_tb")
        strConsulta.AppendLine("   AND Banco = ISNULL(BcoDeb_tb,0)")
        strConsulta.AppendLine("   AND Conta = ISNULL(ContaDeb_tb,'')")
        strConsulta.AppendFormat(" WHERE Data_tb BETWEEN '{0}' AND '{1}' ", DataInicial.ToString("MM/dd/yyyy"), DataFinal.ToString("MM/dd/yyyy"))
        strConsulta.AppendLine("")

        Return strConsulta.ToString
    End Function

    ''' <summary>
    ''' Tipo 12 rows: securitization payment schedule lines with no payment process and a positive
    ''' amount due with charges, dated by Vencimento_sfp.
    ''' </summary>
    Private Function MontarConsultaSecuritizacao(ByVal BancoConta As String, ByVal DataInicial As Date, ByVal DataFinal As Date, ByVal ValorCalculado As Boolean) As String
        Dim strConsulta As New StringBuilder

        strConsulta.AppendLine("SELECT 12 AS Tipo, Empresa_sec as Empresa_sdcc, Banco AS Banco_sdcc, Conta AS Conta_sdcc, ")
        strConsulta.AppendLine("       0 AS SaldoInicialFluxo_sdcc, ")
        strConsulta.AppendLine("       0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
        strConsulta.AppendFormat("     CAST((ValorTotalDevidoComEncargos_sfp) {0} As NUMERIC(18, 2)) As Valor_sdcc, Vencimento_sfp As DataSaldo_sdcc, ", IIf(ValorCalculado, " * (-1) ", ""))
        ' The key shows the contract's own Banco_sec and Conta_sec, which may differ from the
        ' project bank used for the list match.
        strConsulta.AppendLine("       'Num. Sec. : ' + CAST(Num_sec AS VARCHAR)  +  ' - Empresa : ' + CAST(Empresa_sec AS VARCHAR)  + ' - Banco: ' + CAST(Banco_sec AS VARCHAR) + ' - Conta: ' + CAST(Conta_sec AS VARCHAR) AS Chave_sdcc, ")
        strConsulta.AppendLine("       0 AS Identificador_sdcc")
        strConsulta.AppendLine("")
        strConsulta.AppendLine("FROM SecuritizacaoContrato With(NOLOCK) ")
        strConsulta.AppendLine("INNER JOIN SecuritizacaoFluxoPGTO With(NOLOCK) ")
        strConsulta.AppendLine("   On NumSec_sfp = Num_sec")
        ' The bank and account come from the project's paying account. The LEFT JOIN keeps
        ' contracts without a matching project, which then fall back to bank 0 and an empty
        ' account in the list join.
        strConsulta.AppendLine("LEFT JOIN Obras With(NOLOCK)")
        strConsulta.AppendLine("   On Empresa_obr = Empresa_sec")
        strConsulta.AppendLine("   And Obras.cod_obr = ObraProc_sec")
        strConsulta.AppendFormat("INNER JOIN fn_ListEmpBancoConta('{0}',',')", Replace(BancoConta, "'", "''"))
        strConsulta.AppendLine("")
        strConsulta.AppendLine("   ON Empresa = Empresa_sec")
        strConsulta.AppendLine("   AND Banco = ISNULL(NumeroBancoPg_obr,0)")
        strConsulta.AppendLine("   AND Conta = ISNULL(ContaBancoPg_obr,'')")
        strConsulta.AppendLine("WHERE NumProc_sfp IS NULL")
        strConsulta.AppendLine("   AND ValorTotalDevidoComEncargos_sfp > 0")
        strConsulta.AppendFormat("   AND Vencimento_sfp BETWEEN '{0}' AND '{1}' ", DataInicial.ToString("MM/dd/yyyy"), DataFinal.ToString("MM/dd/yyyy"))
        strConsulta.AppendLine("")

        Return strConsulta.ToString
    End Function

    ''' <summary>
    ''' Tipo 13 rows: PagamentosSI entries tied to a purchase requisition (NumPedReq_psi filled).
    ''' The amount is Valor_psi alone, without Acresc_psi.
    ''' </summary>
    Private Function MontarConsultaRequisicaoCompra(ByVal BancoConta As String, ByVal DataInicial As Date, ByVal DataFinal As Date, ByVal ValorCalculado As Boolean) As String
        Dim strConsulta As New StringBuilder

        strConsulta.AppendLine(" SELECT 13 AS Tipo, Empresa_psi AS Empresa_sdcc, Banco AS Banco_sdcc, Conta AS Conta_sdcc, 0 AS SaldoInicialFluxo_sdcc, ")
        strConsulta.AppendLine("        0 AS SaldoConsiliado_sdcc, 0 AS Entradas_sdcc, 0 AS Saidas_sdcc, ")
        strConsulta.AppendFormat("      CAST((Valor_psi) {0} AS NUMERIC(18,2)) As Valor_sdcc, DataPgto_psi AS DataSaldo_sdcc ,", IIf(ValorCalculado, " * (-1) ", ""))
        ' Same key layout as Tipo 3, so contract and requisition rows from PagamentosSI are
        ' identified by company, project, planning month and input.
        strConsulta.AppendLine("        'Empresa : ' + CAST(Empresa_psi AS VARCHAR) + ' - Obra: ' + CAST(Obra_psi AS VARCHAR)  + ' - Mês PL: ' + CONVERT(varchar, PlMes_psi, 103)  + ' - Insumo: ' + CAST(Ins_psi AS VARCHAR) AS Chave_sdcc, ")
        strConsulta.AppendLine("        0 AS Identificador_sdcc")
        strConsulta.AppendLine("")
        strConsulta.AppendLine(" FROM PagamentosSI WITH(NOLOCK) ")
        strConsulta.AppendFormat(" INNER JOIN fn_ListEmpBancoConta('{0}',',')", Replace(BancoConta, "'", "''"))
        strConsulta.AppendLine("")
        strConsulta.AppendLine("ON Empresa = Empresa_psi")
        ' As in the contract builder, entries without bank or account only match the list entry
        ' with bank 0 and an empty account.
        strConsulta.AppendLine("AND Banco = ISNULL(Banco_psi,0)")
        strConsulta.AppendLine("AND Conta = ISNULL(Conta_psi,'')")
        strConsulta.AppendLine(" WHERE NumPedReq_psi IS NOT NULL ")
        strConsulta.AppendFormat("   AND DataPgto_psi BETWEEN '{0}' AND '{1}' ", DataInicial.ToString("MM/dd/yyyy"), DataFinal.ToString("MM/dd/yyyy"))
        strConsulta.AppendLine("")

        Return strConsulta.ToString
    End Function

#End Region

End Class
