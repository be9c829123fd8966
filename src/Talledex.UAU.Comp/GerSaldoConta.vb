' Keeps the SaldoConta table of daily bank balances current, and reports how the conciliated
' balance of one bank account differs from its real balance on a given date. CalculaSaldoConta
' rebuilds the balance rows inside a TransactionMgr transaction. It takes each account's last
' calculated balance, adds the later movements, and passes the data through two session temp
' tables built one after the other. BuscaDespesasReceitasNaoConciliada first calls
' SelecChequesNCompPorBanco, which packs per-bank/account totals of unconciliated items into
' twelve fixed-width text fields. The two Busca…NaoConciliadas methods then read the requested
' account back out of those fields into four Double fields. BuscaDetalhamentoSaldo lists the
' single items behind one of those totals, and all SQL is built as text, with ids passed through
' NumeroSql and TextoSql.
Imports System
Imports System.Text


''' <summary>
''' Exposed to COM through the ComClass attribute, so its public members are what COM callers reach.
''' The instance fields below carry data from one method to the next within a call sequence on the
''' same object.
''' </summary>
<Microsoft.VisualBasic.ComClass()> Public Class GerSaldoConta
    Implements IDisposable

#Region "Variáveis"
    ''' <summary>
    ''' Each of these twelve strings is a run of fixed-width entries, one per bank/account: " B" +
    ''' bank formatted "0000" + " C" + account right-aligned in 20 characters + " V" + amount
    ''' formatted "000000000.00". SelecChequesNCompPorBanco builds them for one company and date;
    ''' AteDt holds items up to that date and AposDt items after it.
    ''' </summary>
    Dim strEmNCompAteDt As String
    Dim strEmNCompAposDt As String
    Dim strChqNCompAteDt As String
    Dim strChqNCompAposDt As String
    Dim strChqDevNCompAteDt As String
    Dim strChqDevNCompAposDt As String
    Dim strDepNCompAteDt As String
    Dim strDepNCompAposDt As String
    Dim strTransfDebNCompAposDt As String
    Dim strTransfDebNCompAteDt As String
    Dim strTransfCredNCompAteDt As String
    Dim strTransfCredNCompAposDt As String
    ''' <summary>
    ''' Amounts for the requested account taken from those strings. Rec holds deposits, returned
    ''' cheques and credit transfers; Des holds issued cheques, electronic-debit parcels and debit
    ''' transfers; each is kept up to and after the date. Only the two Busca…NaoConciliadas methods
    ''' write them, and BuscaDespesasReceitasNaoConciliada reads them.
    ''' </summary>
    Dim dblRecNConcilAteData As Double
    Dim dblRecNConcilAposData As Double
    Dim dblDesNConcilAteData As Double
    Dim dblDesNConcilAposData As Double
#End Region

    ''' <summary>
    ''' One entity shared by every instance of the class, created on the first read of SQLExecutar
    ''' and returned by each later read. The methods in this class each create their own
    ''' DAL.SqlClientEntity instead.
    ''' </summary>
    Private Shared SQLExecutarValue As DAL.SqlClientEntity

    Protected Shared ReadOnly Property SQLExecutar As DAL.SqlClientEntity
        Get
            If SQLExecutarValue Is Nothing Then
                SQLExecutarValue = New DAL.SqlClientEntity
            End If
            Return SQLExecutarValue
        End Get
    End Property

    Public Sub CalculaSaldoConta(empresa As String, banco As String, conta As String)
        ' Local temp tables (the # prefix). SELECT INTO creates them in steps 2 and 4, and the
        ' DROP TABLE statements at the end remove them, so a later call on the same session can
        ' create them again.
        Dim strSaldosNaoCalc As String = "#DataCalculada"
        Dim tbResumoSaldos As String = "#ResumoCalculo"
        ' One StringBuilder is reused for every statement and cleared after each one is sent to
        ' objSql.
        Dim sqlCommand As New StringBuilder
        Dim objSql As New DAL.SqlClientEntity
        Dim mgr As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr

        ' Non-numeric company text becomes NULL, and an Empresa = NULL comparison is never true,
        ' so such a call deletes and inserts nothing.
        empresa = NumeroSql(empresa)

        Try
            ' The statements up to the DROP TABLEs run between BeginTransaction and
            ' CommitTransaction of the thread's TransactionMgr. Any exception triggers
            ' RollbackTransaction and is rethrown unchanged.
            mgr.BeginTransaction()

            With sqlCommand
                ' Step 1 removes the rows in scope that are not flagged calculated. Rows whose
                ' flag is NULL stay, because a <> comparison with NULL is not true.
                .AppendLine(" DELETE FROM SaldoConta ")
                .AppendFormat(" WHERE Empresa_sdcc= {0} ", empresa)
                .AppendLine(MontaFiltroBancoConta("Banco_sdcc", "conta_sdcc", banco, conta))
                .AppendLine("   AND Calculado_sdcc <> 1")
                objSql.ExecuteSql(.ToString)
                .Clear()

                ' Step 2 copies, for each account in scope, the row at its latest calculated date,
                ' with that balance as SaldoAnterior. An account with no calculated row gets no
                ' anchor here, and the later joins leave its anchor columns NULL.
                .AppendLine("SELECT SaldoConta.Empresa_sdcc, SaldoConta.Banco_sdcc, SaldoConta.Conta_sdcc, ")
                .AppendFormat("	data, Saldo_sdcc AS SaldoAnterior INTO {0} FROM SaldoConta ", strSaldosNaoCalc)
                .AppendLine("INNER JOIN (")
                .AppendLine("   SELECT Empresa_sdcc, Banco_sdcc, Conta_sdcc, ")
                .AppendLine("       MAX(Data_sdcc) AS data FROM SaldoConta ")
                .AppendLine("   WHERE Calculado_sdcc = 1")
                .AppendFormat("    AND Empresa_sdcc = {0} ", empresa)
                .AppendLine(MontaFiltroBancoConta("Banco_sdcc", "Conta_sdcc", banco, conta))
                .AppendLine(" GROUP BY Empresa_sdcc, Banco_sdcc, Conta_sdcc ) AS MaiorData ")
                .AppendLine("   ON SaldoConta.Empresa_sdcc = MaiorData.Empresa_sdcc")
                .AppendLine("   AND SaldoConta.Banco_sdcc = MaiorData.Banco_sdcc")
                .AppendLine("   AND SaldoConta.Conta_sdcc = MaiorData.Conta_sdcc")
                .AppendLine("   AND SaldoConta.Data_sdcc = MaiorData.data")
                objSql.ExecuteSql(.ToString)

                .Clear()
                ' Step 3 deletes exactly those anchor rows: the join matches on company, bank,
                ' account and date, and the WHERE keeps only matched rows. Step 5 inserts them
                ' again from the summary with a recomputed flag.
                .AppendLine(" DELETE SaldoConta FROM SaldoConta ")
                .AppendLine(MontaLeftDataCalculada(strSaldosNaoCalc, "SaldoConta.Empresa_sdcc", "SaldoConta.Banco_sdcc", "SaldoConta.Conta_sdcc"))
                .AppendFormat("   AND {0}.data = SaldoConta.Data_sdcc", strSaldosNaoCalc)
                .AppendFormat(" WHERE {0}.Empresa_sdcc IS NOT NULL ", strSaldosNaoCalc)
                objSql.ExecuteSql(.ToString)

                .Clear()
                ' Step 4 builds one row per account and date holding that day's net change; the
                ' anchor balance is one of the inputs on its own date. Every movement source only
                ' takes rows dated after the anchor date. ISNULL(…, 0) lets an account without an
                ' anchor take all movements after the zero date.
                .AppendLine("SELECT Empresa, Banco, Conta, Data, SUM(Saldo) AS Saldo")
                .AppendFormat("INTO {0} FROM(", tbResumoSaldos)
                .AppendLine("SELECT Empresa_sdcc As Empresa, Banco_sdcc As Banco, Conta_sdcc As Conta, ")
                .AppendLine("   data, SaldoAnterior As Saldo ")
                .AppendFormat("FROM {0} ", strSaldosNaoCalc)
                .AppendLine(" UNION ALL ")
                'Saldo Extrato
                .AppendLine(" SELECT Empresa_doc, Banco_doc, Conta_doc, Data_doc, ")
                ' Statement rows of tipo_doc 1 or 12 add their value; every other type subtracts
                ' it. Only Status_doc = 2 rows are read.
                .AppendLine("    (CASE WHEN tipo_doc IN (1, 12) THEN Valor_doc ELSE (-1) * Valor_doc END) As Saldo ")
                .AppendLine(" FROM Extrato ")
                .AppendLine(MontaLeftDataCalculada(strSaldosNaoCalc, "Empresa_doc", "Banco_doc", "Conta_doc"))
                .AppendLine(" WHERE Status_doc = 2 ")
                .AppendFormat("    AND Empresa_doc = {0} ", empresa)
                .AppendLine(MontaFiltroBancoConta("Banco_doc", "Conta_doc", banco, conta))
                .AppendFormat("AND Data_doc > ISNULL({0}.data, 0)", strSaldosNaoCalc)
                'Transferencia Bancaria(Debito Conciliado)
                .AppendLine(" UNION ALL ")
                ' Conciliated debit side of transfers whose Tipo_tb is not 1, counted negative on
                ' the debit conciliation date. The next branch adds the credit side on its own
                ' conciliation date, so a transfer between two accounts in scope moves the value
                ' from one to the other.
                .AppendLine("SELECT Empresa_tb, BcoDeb_tb, ContaDeb_tb, DataConcilDebito_doc, ")
                .AppendLine("   (-1 * Valor_tb) As Valor_tb ")
                .AppendLine("FROM VwTransfBcoExtrato ")
                .AppendLine(MontaLeftDataCalculada(strSaldosNaoCalc, "Empresa_tb", "BcoDeb_tb", "ContaDeb_tb"))
                .AppendFormat("WHERE Empresa_tb = {0} ", empresa)
                .AppendLine(MontaFiltroBancoConta("BcoDeb_tb", "ContaDeb_tb", banco, conta))
                .AppendLine("   AND Tipo_tb <> 1 ")
                .AppendLine("   AND DebitoConciliado_doc = 1 ")
                .AppendFormat("AND DataConcilDebito_doc > ISNULL({0}.data, 0)", strSaldosNaoCalc)
                'Transferencia Bancária(Credito Conciliado)
                .AppendLine(" UNION ALL ")
                .AppendLine("SELECT EmpresaCred_tb, BcoCred_tb, ContaCred_tb, DataConcilCredito_doc, Valor_tb ")
                .AppendLine("FROM VwTransfBcoExtrato  ")
                .AppendLine(MontaLeftDataCalculada(strSaldosNaoCalc, "EmpresaCred_tb", "BcoCred_tb", "ContaCred_tb"))
                .AppendFormat("WHERE EmpresaCred_tb = {0} ", empresa)
                .AppendLine(MontaFiltroBancoConta("BcoCred_tb", "ContaCred_tb", banco, conta))
                .AppendLine("   AND Tipo_tb <> 1 ")
                .AppendLine("   AND CreditoConciliado_doc = 1 ")
                .AppendFormat("  AND DataConcilCredito_doc > ISNULL({0}.data, 0)", strSaldosNaoCalc)
                'Saldo Aplicação financeira
                .AppendLine(" UNION ALL ")
                .AppendLine("SELECT Empresa_es, Banco_es, conta_es, Data_es, ")
                ' entsai_es = 0 adds the value; any other value subtracts it.
                .AppendLine("   (CASE entsai_es WHEN 0 Then Valor_es ELSE -Valor_es END) As Valor_es ")
                .AppendLine("FROM EntSaiEmpAplic ")
                .AppendLine(MontaLeftDataCalculada(strSaldosNaoCalc, "Empresa_es", "Banco_es", "conta_es"))
                .AppendFormat("WHERE Empresa_es = {0} ", empresa)
                .AppendLine(MontaFiltroBancoConta("Banco_es", "conta_es", banco, conta))
                .AppendFormat("   AND Data_es > ISNULL({0}.data, 0)", strSaldosNaoCalc)
                'Cheque Devolvido
                .AppendLine(" UNION ALL ")
                ' Returned cheques (Status_Rpg = 2) count negative on their return date, and only
                ' when their deposit is conciliated. The deposit is matched on company, number,
                ' bank and account.
                .AppendLine(" SELECT Empresa_rpg, BancoDep_Rpg, ContaDep_Rpg, DataDev_Rpg, ")
                .AppendLine("(-1 * Valor_Rpg) As Valor_Rpg")
                .AppendLine(" FROM RecebePgto ")
                .AppendLine(" INNER JOIN Depositos ")
                .AppendLine("   ON RecebePgto.Empresa_rpg = Depositos.Empresa_dep ")
                .AppendLine("   AND RecebePgto.NumDep_Rpg = Depositos.Numero_Dep ")
                .AppendLine("   AND RecebePgto.BancoDep_Rpg = Depositos.Banco_Dep ")
                .AppendLine("   AND RecebePgto.ContaDep_Rpg = Depositos.Conta_Dep ")
                .AppendLine(MontaLeftDataCalculada(strSaldosNaoCalc, "Empresa_rpg", "BancoDep_Rpg", "ContaDep_Rpg"))
                .AppendLine(" WHERE RecebePgto.Status_Rpg = 2 ")
                .AppendLine("   AND Depositos.Conciliado_Dep = 1 ")
                .AppendFormat("   AND Empresa_rpg = {0}", empresa)
                .AppendLine(MontaFiltroBancoConta("BancoDep_rpg", "ContaDep_Rpg", banco, conta))
                .AppendFormat("   AND DataDev_Rpg > ISNULL({0}.data, 0)", strSaldosNaoCalc)
                ' The outer GROUP BY merges all inputs for one account and day. For example, a
                ' statement credit of 300 and a returned cheque of 50 on the same later day give a
                ' single row of 250.
                .AppendLine(") As SaldosCalculados ")
                .AppendLine(" GROUP BY  Empresa, Banco, Conta, Data ")
                objSql.ExecuteSql(.ToString)

                .Clear()
                ' Step 5 turns the daily changes into running balances and inserts them. For
                ' example, summary rows of 1000 (the anchor), +200 two days later and −50 after
                ' that are inserted as balances 1000, 1200 and 1150.
                .AppendLine(" INSERT INTO SaldoConta (Empresa_sdcc, Banco_sdcc, Conta_sdcc, Data_sdcc, Saldo_sdcc, Calculado_sdcc) ")
                .AppendLine(" SELECT Empresa, Banco, Conta, Data, Saldo, ")
                ' A row is flagged calculated when its date is on or before the latest closing
                ' matched in Fechamento. With no matching closing, ISNULL turns the limit into 0,
                ' the zero date, which no later movement date reaches.
                .AppendLine("   (CASE WHEN Data <= MAX(ISNULL(MaiorDataFechada, 0)) THEN 1 ELSE 0 END) AS Calculado")
                .AppendLine(" FROM (")
                .AppendLine("       SELECT Lanc.Empresa, Lanc.banco, Lanc.conta, Lanc.Data, ")
                ' Self-join of the summary on account: for each Lanc date it adds the change of
                ' every Saldo date up to and including it, which gives the running total.
                .AppendLine("           SUM(CASE WHEN Lanc.Data >= Saldo.Data THEN Saldo.Saldo ELSE 0 END) AS Saldo")
                .AppendFormat("     FROM {0} AS Lanc", tbResumoSaldos)
                .AppendLine("       INNER JOIN ( ")
                .AppendLine("           SELECT empresa, banco, conta, Data, Saldo ")
                .AppendFormat("         FROM {0} ", tbResumoSaldos)
                .AppendLine("       ) AS Saldo ")
                .AppendLine("           ON Lanc.empresa = Saldo.empresa ")
                .AppendLine("           AND Lanc.banco = Saldo.banco ")
                .AppendLine("           AND Lanc.conta = Saldo.conta ")
                .AppendLine("       GROUP BY Lanc.Empresa, Lanc.banco, Lanc.conta, Lanc.Data")
                .AppendLine(") AS SaldoCalculado")
                .AppendLine(" LEFT JOIN (")
                .AppendLine("    SELECT Empresa_Fef, NumBanco_ffbc, Conta_ffbc, ")
                ' Closings of tipo_fef 1 or 4 count through the day before the same day of the
                ' following month; a closing dated on the first of a month thus covers that whole
                ' month. Other types count through data_fef itself. Only this company's closings
                ' with Status_Fef = 1 take part.
                .AppendLine("       MAX(CASE WHEN tipo_fef = 1 OR tipo_fef = 4 THEN ")
                .AppendLine("       dateadd(day, -1, DateAdd(Month, 1, data_fef)) ELSE DATA_fef End) As MaiorDataFechada ")
                .AppendLine("    FROM FechaFiscal ")
                .AppendLine("    LEFT JOIN FechaFiscalBancoConta ")
                .AppendLine("       ON Empresa_ffbc = Empresa_Fef ")
                .AppendLine("       AND TipoFef_ffbc = tipo_fef ")
                .AppendLine("       AND Data_ffbc = data_fef ")
                .AppendLine("       AND ContabilSocietario_ffbc = ContabilSocietario_fef ")
                .AppendLine("    WHERE Status_Fef = 1 ")
                .AppendFormat("      AND Empresa_Fef = {0} ", empresa)
                .AppendLine("    GROUP BY Empresa_Fef, NumBanco_ffbc, Conta_ffbc ")
                .AppendLine(" ) As Fechamento")
                ' A closing matches when its bank and account equal the row's, or when it has no
                ' bank/account row at all (Conta_ffbc NULL from the LEFT JOIN); the latter applies
                ' to every account. The MAX in the outer SELECT picks the latest of several
                ' matches.
                .AppendLine(" 	ON ((NumBanco_ffbc = Banco AND Conta_ffbc = Conta) OR Conta_ffbc IS NULL) ")
                ' Saldo has one value per account and date, so grouping on it still yields one
                ' inserted row per account and date, however many closings matched.
                .AppendLine("GROUP BY SaldoCalculado.Empresa, Banco, Conta, Data, Saldo")
                objSql.ExecuteSql(.ToString)

                ' Dropped before the commit, so each successful call ends with neither temp table
                ' left on the session.
                objSql.ExecuteSql("DROP TABLE " & strSaldosNaoCalc)
                objSql.ExecuteSql("DROP TABLE " & tbResumoSaldos)
            End With

            mgr.CommitTransaction()
        Catch ex As Exception
            mgr.RollbackTransaction()
            Throw
        End Try

    End Sub

    Private Function MontaFiltroBancoConta(bancoField As String, contaField As String, banco As String, conta As String) As String

        MontaFiltroBancoConta = ""

        If LCase(banco) <> "todos" Then
            ' The bank goes through NumeroSql, so a non-numeric value becomes "= NULL" and the
            ' filter matches no row.
            MontaFiltroBancoConta = " AND " & bancoField & " = " & NumeroSql(banco)
            If LCase(conta) <> "todas" Then
                MontaFiltroBancoConta &= "   AND " & contaField & " = '" & TextoSql(conta) & "'"
            End If
        End If

    End Function
    ''' <summary>
    ''' Builds a LEFT JOIN of the anchor temp table, matching its Empresa_sdcc, Banco_sdcc and
    ''' Conta_sdcc to the given columns. Callers add the date condition themselves, either as an
    ''' extra ON term or as ISNULL(tabela.data, 0) in WHERE. A missing anchor leaves the temp
    ''' columns NULL.
    ''' </summary>
    Private Function MontaLeftDataCalculada(ByRef tabela As String, empresaField As String, bancoField As String, contaField As String) As String

        Dim sqlCommand As New StringBuilder

        sqlCommand.AppendFormat("LEFT JOIN {0} ", tabela)
        sqlCommand.AppendFormat("   ON {0}.Empresa_sdcc = {1} ", tabela, empresaField)
        sqlCommand.AppendFormat("   AND {0}.Banco_sdcc = {1} ", tabela, bancoField)
        sqlCommand.AppendFormat("   AND {0}.Conta_sdcc = {1} ", tabela, contaField)

        MontaLeftDataCalculada = sqlCommand.ToString
    End Function
    ''' <summary>
    ''' Passes a value into SQL only when it parses as a Long: "15" and "-3" come back as given,
    ''' while "", "1.5" or "3a" become the literal NULL.
    ''' </summary>
    Private Shared Function NumeroSql(valor As String) As String
        Dim numero As Long
        If Long.TryParse(valor, numero) Then
            Return valor
        End If
        Return "NULL"
    End Function
    ''' <summary>
    ''' Doubles every apostrophe so the value can sit inside a single-quoted SQL literal; d'x
    ''' becomes d''x.
    ''' </summary>
    Private Shared Function TextoSql(valor As String) As String
        Return Replace(valor, "'", "''")
    End Function
    ''' <summary>
    ''' Reads the requested bank/account's amounts from the deposit, returned-cheque and
    ''' credit-transfer strings into dblRecNConcilAteData and dblRecNConcilAposData.
    ''' SelecChequesNCompPorBanco must fill those strings first. The deposit lines assign and the
    ''' later lines add, so each call starts from zero.
    ''' </summary>
    Private Sub BuscaReceitasNaoConciliadas(ByVal strBanco As String, ByVal strConta As String)
        Try
            ' InStr position of the 27-character key "B" + bank zero-padded to 4 + " C" + account
            ' right-aligned in 20. The amount begins 29 characters after the key's "B". Example:
            ' bank "1", account "123": the entry " B0001 C" + 17 spaces + "123 V000001500.00" is
            ' found at 2, and Mid from 31 reads "000001500.00".
            Dim intPosicaoTexto As Integer

            ' Calcula Saldo Receitas não Conciliadas até a data
            'Depósitos
            intPosicaoTexto = InStr(strDepNCompAteDt, "B" & strBanco.PadLeft(4, CChar("0")) & " C" & strConta.PadLeft(20))
            'Soma no saldo bancário real os depósitos não direcionados
            If Left(strDepNCompAteDt, 3) <> " B-" Then
                ' When the account is absent, 0 is used. When the string's first entry starts with
                ' " B-", i.e. its bank was formatted with a minus sign and is one character
                ' longer, the amount is read from one position further on.
                dblRecNConcilAteData = IIf(intPosicaoTexto > 0, Mid(strDepNCompAteDt, intPosicaoTexto + 29, 12), 0)
            Else
                dblRecNConcilAteData = IIf(intPosicaoTexto > 0, Mid(strDepNCompAteDt, intPosicaoTexto + 30, 12), 0)
            End If

            ' Calcula Saldo Recebimentos não Conciliadas após a data
            'Depósitos
            intPosicaoTexto = InStr(strDepNCompAposDt, "B" & strBanco.PadLeft(4, CChar("0")) & " C" & strConta.PadLeft(20))
            'Soma no saldo bancário real os depósitos não direcionados
            If Left(strDepNCompAposDt, 3) <> " B-" Then
                dblRecNConcilAposData = IIf(intPosicaoTexto > 0, Mid(strDepNCompAposDt, intPosicaoTexto + 29, 12), 0)
            Else
                dblRecNConcilAposData = IIf(intPosicaoTexto > 0, Mid(strDepNCompAposDt, intPosicaoTexto + 30, 12), 0)
            End If

            ' Calcula Saldo Receitas não Conciliadas até a data
            'Cheques Devolvidos
            intPosicaoTexto = InStr(strChqDevNCompAteDt, "B" & strBanco.PadLeft(4, CChar("0")) & " C" & strConta.PadLeft(20))
            'Soma no saldo bancário real os cheques devolvidos não direcionados
            If Left(strChqDevNCompAteDt, 3) <> " B-" Then
                ' Returned-cheque totals are negated in SQL, so their text carries a leading minus
                ' and is 13 characters long, e.g. "-000000250.00". Reading 13 characters keeps the
                ' sign, and += then lowers the receitas.
                dblRecNConcilAteData += IIf(intPosicaoTexto > 0, Mid(strChqDevNCompAteDt, intPosicaoTexto + 29, 13), 0)
            Else
                dblRecNConcilAteData += IIf(intPosicaoTexto > 0, Mid(strChqDevNCompAteDt, intPosicaoTexto + 30, 13), 0)
            End If

            ' Calcula Saldo Receitas não Conciliadas após a data
            'Cheques Devolvidos
            intPosicaoTexto = InStr(strChqDevNCompAposDt, "B" & strBanco.PadLeft(4, CChar("0")) & " C" & strConta.PadLeft(20))
            'Soma no saldo bancário real os cheques devolvidos não direcionados
            If Left(strChqDevNCompAposDt, 3) <> " B-" Then
                dblRecNConcilAposData += IIf(intPosicaoTexto > 0, Mid(strChqDevNCompAposDt, intPosicaoTexto + 29, 13), 0)
            Else
                dblRecNConcilAposData += IIf(intPosicaoTexto > 0, Mid(strChqDevNCompAposDt, intPosicaoTexto + 30, 13), 0)
            End If

            'Transferências Bancárias (Crédito)
            ' Calcula Saldo Recebimentos não Conciliadas até a data
            intPosicaoTexto = InStr(strTransfCredNCompAteDt, "B" & strBanco.PadLeft(4, CChar("0")) & " C" & strConta.PadLeft(20))
            'Soma no saldo bancário real as transferências não direcionadas
            If Left(strTransfCredNCompAteDt, 3) <> " B-" Then
                ' Credit transfers add to the same totals. dblRecNConcilAteData thus ends as
                ' deposits + returned cheques + credit transfers for the account up to the date,
                ' and the Apos total is built the same way.
                dblRecNConcilAteData += IIf(intPosicaoTexto > 0, Mid(strTransfCredNCompAteDt, intPosicaoTexto + 29, 12), 0)
            Else
                dblRecNConcilAteData += IIf(intPosicaoTexto > 0, Mid(strTransfCredNCompAteDt, intPosicaoTexto + 30, 12), 0)
            End If

            ' Calcula Saldo Recebimentos não Conciliadas após a data
            intPosicaoTexto = InStr(strTransfCredNCompAposDt, "B" & strBanco.PadLeft(4, CChar("0")) & " C" & strConta.PadLeft(20))
            'Soma no saldo bancário real as transferências não direcionadas
            If Left(strTransfCredNCompAposDt, 3) <> " B-" Then
                dblRecNConcilAposData += IIf(intPosicaoTexto > 0, Mid(strTransfCredNCompAposDt, intPosicaoTexto + 29, 12), 0)
            Else
                dblRecNConcilAposData += IIf(intPosicaoTexto > 0, Mid(strTransfCredNCompAposDt, intPosicaoTexto + 30, 12), 0)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Same extraction as BuscaReceitasNaoConciliadas for issued cheques, electronic-debit parcels
    ''' and debit transfers, into dblDesNConcilAteData and dblDesNConcilAposData. Every amount here
    ''' is read as 12 characters, which holds a value without a sign.
    ''' </summary>
    Private Sub BuscaDespesasNaoConciliadas(ByVal strBanco As String, ByVal strConta As String)
        Try
            Dim intPosicaoTexto As Integer
            ' Calcula Saldo Despesas não Conciliadas até a data
            'Cheques Emitidos
            intPosicaoTexto = InStr(strChqNCompAteDt, "B" & strBanco.PadLeft(4, CChar("0")) & " C" & strConta.PadLeft(20))
            'Soma no saldo bancário real os cheques emitidos não direcionados
            If Left(strChqNCompAteDt, 3) <> " B-" Then
                ' The cheque lines assign, which clears the totals of any earlier call; the parcel
                ' and transfer lines below add.
                dblDesNConcilAteData = IIf(intPosicaoTexto > 0, Mid(strChqNCompAteDt, intPosicaoTexto + 29, 12), 0)
            Else
                dblDesNConcilAteData = IIf(intPosicaoTexto > 0, Mid(strChqNCompAteDt, intPosicaoTexto + 30, 12), 0)
            End If
            ' Calcula Saldo Despesas não Conciliadas após a data
            'Cheques Emitidos
            intPosicaoTexto = InStr(strChqNCompAposDt, "B" & strBanco.PadLeft(4, CChar("0")) & " C" & strConta.PadLeft(20))
            'Soma no saldo bancário real os cheques emitidos não direcionados
            If Left(strChqNCompAposDt, 3) <> " B-" Then
                dblDesNConcilAposData = IIf(intPosicaoTexto > 0, Mid(strChqNCompAposDt, intPosicaoTexto + 29, 12), 0)
            Else
                dblDesNConcilAposData = IIf(intPosicaoTexto > 0, Mid(strChqNCompAposDt, intPosicaoTexto + 30, 12), 0)
            End If

            ' Calcula Saldo Despesas não Conciliadas até a data
            'Empenho - Débito Eletrônico
            intPosicaoTexto = InStr(strEmNCompAteDt, "B" & strBanco.PadLeft(4, CChar("0")) & " C" & strConta.PadLeft(20))
            'Soma no saldo bancário real os empenhos - débito eletrônico não direcionados
            If Left(strEmNCompAteDt, 3) <> " B-" Then
                dblDesNConcilAteData += IIf(intPosicaoTexto > 0, Mid(strEmNCompAteDt, intPosicaoTexto + 29, 12), 0)
            Else
                dblDesNConcilAteData += IIf(intPosicaoTexto > 0, Mid(strEmNCompAteDt, intPosicaoTexto + 30, 12), 0)
            End If

            ' Calcula Saldo Despesas não Conciliadas após a data
            'Empenho - Débito Eletrônico
            intPosicaoTexto = InStr(strEmNCompAposDt, "B" & strBanco.PadLeft(4, CChar("0")) & " C" & strConta.PadLeft(20))
            'Soma no saldo bancário real os empenhos - débito eletrônico não direcionados
            If Left(strEmNCompAposDt, 3) <> " B-" Then
                dblDesNConcilAposData += IIf(intPosicaoTexto > 0, Mid(strEmNCompAposDt, intPosicaoTexto + 29, 12), 0)
            Else
                dblDesNConcilAposData += IIf(intPosicaoTexto > 0, Mid(strEmNCompAposDt, intPosicaoTexto + 30, 12), 0)
            End If

            'Transferências Bancárias (Débito)
            ' Calcula Saldo Despesas não Conciliadas até a data
            intPosicaoTexto = InStr(strTransfDebNCompAteDt, "B" & strBanco.PadLeft(4, CChar("0")) & " C" & strConta.PadLeft(20))
            'Soma no saldo bancário real as transferências não direcionadas
            If Left(strTransfDebNCompAteDt, 3) <> " B-" Then
                dblDesNConcilAteData += IIf(intPosicaoTexto > 0, Mid(strTransfDebNCompAteDt, intPosicaoTexto + 29, 12), 0)
            Else
                dblDesNConcilAteData += IIf(intPosicaoTexto > 0, Mid(strTransfDebNCompAteDt, intPosicaoTexto + 30, 12), 0)
            End If

            ' Calcula Saldo Despesas não Conciliadas após a data
            intPosicaoTexto = InStr(strTransfDebNCompAposDt, "B" & strBanco.PadLeft(4, CChar("0")) & " C" & strConta.PadLeft(20))
            'Soma no saldo bancário real as transferências não direcionadas
            If Left(strTransfDebNCompAposDt, 3) <> " B-" Then
                dblDesNConcilAposData += IIf(intPosicaoTexto > 0, Mid(strTransfDebNCompAposDt, intPosicaoTexto + 29, 12), 0)
            Else
                dblDesNConcilAposData += IIf(intPosicaoTexto > 0, Mid(strTransfDebNCompAposDt, intPosicaoTexto + 30, 12), 0)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Returns a four-row recordset for one account on dmtDtSaldo: the conciliated balance passed
    ''' in, unconciliated receitas, unconciliated despesas, and the real balance. Each row has
    ''' values up to and after the date plus a sign flag for each. An empty or Nothing company skips
    ''' every query and reports zeros.
    ''' </summary>
    Public Function BuscaDespesasReceitasNaoConciliada( _
        ByVal strEmpresa As String, _
        ByVal dmtDtSaldo As Date, _
        ByVal strBanco As String, _
        ByVal strConta As String, _
        ByVal dblSaldoSdcc As Double) As UAUADODB.Recordset

        Dim resultado As New UAUADODB.Recordset
        Dim dblSdcReal As Double
        Dim dblSdcAposData As Double
        Dim sqlCommand As New StringBuilder
        Dim objSql As New DAL.SqlClientEntity
        ' en-US formatting in the AppendFormat calls below writes decimals with a point, which is
        ' what the SQL numeric literals need whatever the thread culture is.
        Dim usCulture As New System.Globalization.CultureInfo("en-US")
        Try

            ' Concatenating "" turns Nothing into an empty string, so both cases take this branch.
            ' Zeroing the four fields keeps totals of an earlier call out of the result.
            If strEmpresa & "" = "" Then
                dblSdcReal = 0
                dblSdcAposData = 0
                dblSaldoSdcc = 0
                dblDesNConcilAteData = 0
                dblRecNConcilAteData = 0
                dblDesNConcilAposData = 0
                dblRecNConcilAposData = 0

            Else
                ' Busca despesas e receitas não conciliadas, até a data selecionada.
                SelecChequesNCompPorBanco(strEmpresa, dmtDtSaldo)
                ' Order matters: SelecChequesNCompPorBanco has just filled the twelve strings for
                ' the company and date, and these two calls read only this bank/account from them.
                BuscaDespesasNaoConciliadas(strBanco, strConta)
                BuscaReceitasNaoConciliadas(strBanco, strConta)
                ' Real balance up to the date = conciliated balance − unconciliated despesas +
                ' unconciliated receitas; the after-date value also applies the later items.
                ' Example: saldo 1000, despesas 200 up to and 100 after, receitas 50 up to and 30
                ' after give 850 and 780.
                dblSdcReal = CDbl(dblSaldoSdcc) - dblDesNConcilAteData + dblRecNConcilAteData
                dblSdcAposData = CDbl(dblSaldoSdcc) - dblDesNConcilAposData - dblDesNConcilAteData + dblRecNConcilAposData + dblRecNConcilAteData
            End If

            With sqlCommand

                .Clear()
                ' SELECTs without FROM joined by UNION ALL produce four constant rows in this
                ' order: saldo conciliado, receitas, despesas, saldo real. The first row's
                ' after-date value is fixed at 0 and its after-date sign at 1.
                .AppendFormat(usCulture, " SELECT {0}  AS valorAteData, 0 AS valorPosData, 'Saldo bancário conciliado' AS Descricao, ", CDbl(dblSaldoSdcc))
                ' Sign columns hold 0 for a negative value and 1 otherwise, so zero is reported
                ' with sign 1.
                .AppendFormat(usCulture, " {0}  AS sinalAteData, 1 AS sinalPosData ", IIf(dblSaldoSdcc < 0, "0", "1"))

                '* Busca as receitas e despesas NÃO Conciliadas
                .AppendLine(" UNION ALL ")

                ' Receitas não Conciliadas
                .AppendFormat(usCulture, " SELECT {0}  AS valorAteData, {1}  AS valorPosData, ", CDbl(dblRecNConcilAteData), CDbl(dblRecNConcilAposData))
                .AppendFormat(usCulture, " 'Receitas não conciliadas' AS Descricao, {0} AS sinalAteData, ", IIf(dblRecNConcilAteData < 0, "0", "1"))
                .AppendFormat(usCulture, " {0} AS sinalPosData ", IIf(dblRecNConcilAposData < 0, "0", "1"))

                .AppendLine(" UNION ALL ")

                ' Despesas não Conciliadas
                .AppendFormat(usCulture, " SELECT {0}  AS valorAteData, {1}  AS valorPosData, ", CDbl(dblDesNConcilAteData), CDbl(dblDesNConcilAposData))
                .AppendFormat(usCulture, " 'Despesas não conciliadas' AS Descricao, {0} AS sinalAteData, ", IIf(dblDesNConcilAteData < 0, "0", "1"))
                .AppendFormat(usCulture, " {0} AS sinalPosData ", IIf(dblDesNConcilAposData < 0, "0", "1"))

                'Saldo bancário real
                .AppendLine(" UNION ALL ")
                .AppendFormat(usCulture, " SELECT {0}  AS valorAteData, {1} AS valorPosData, ", CDbl(dblSdcReal), CDbl(dblSdcAposData))
                .AppendFormat(usCulture, " 'Saldo bancário real' AS Descricao, {0} sinalAteData, ", IIf(dblSdcReal < 0, "0", "1"))
                .AppendFormat(usCulture, " {0} AS sinalPosData", IIf(dblSdcAposData < 0, "0", "1"))

                ' The result comes straight from the DAL; this method changes no table and only
                ' the four Double fields of the object.
                Return objSql.LoadSqlRecordset(.ToString)
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Runs twelve grouped queries for one company and date, none filtered by bank. Each result is
    ''' written into its field as one entry per bank/account, replacing what an earlier call left,
    ''' in the fixed-width layout the two readers slice by position.
    ''' </summary>
    Private Sub SelecChequesNCompPorBanco(ByVal lngEmpresa As String, ByVal dmtDtSaldo As Date)
        Dim resultado As New UAUADODB.Recordset
        Dim dblValor As Double
        Dim sqlCommand As New StringBuilder
        Dim objSql As New DAL.SqlClientEntity
        Dim usCulture As New System.Globalization.CultureInfo("en-US")

        Try
            lngEmpresa = NumeroSql(lngEmpresa)

            Dim strDataEtLength As String
            With sqlCommand
                ' The date text from MetodosGerais.FormatarDataBD is placed into every comparison
                ' below as is, with no quotes added here.
                strDataEtLength = MetodosGerais.FormatarDataBD(dmtDtSaldo, False)

                .Clear()
                ' Issued cheques outstanding at the date: issued on or before it and compensated
                ' after it, or issued on or before it with no compensated value (NULL or 0).
                .AppendLine(" SELECT NumBank_chq, Conta_Chq, SUM(Valor_chq) AS Valor FROM CheqEmissao")
                .AppendFormat(" WHERE((Data_chq <= {0}", strDataEtLength)
                .AppendFormat(" AND DataComp_chq > {0} ) ", strDataEtLength)
                .AppendLine(" OR ((ValorComp_chq Is Null OR ValorComp_chq = 0) ")
                .AppendFormat(" AND (Data_chq <= {0} ))) ", strDataEtLength)
                .AppendFormat(" AND Empresa_Chq = {0} ", lngEmpresa)
                .AppendLine(" GROUP BY NumBank_chq, Conta_Chq ")
                .AppendLine(" ORDER BY NumBank_chq, Conta_Chq ")

                resultado = objSql.LoadSqlRecordset(.ToString)

                strChqNCompAteDt = ""
                Do While Not resultado.EOF
                    ' Each row appends one entry: " B", the bank as four digits, " C", the account
                    ' right-aligned in 20, " V", and the 12-character amount. An empty result
                    ' leaves the field "".
                    strChqNCompAteDt &= " B" & Format(resultado("NumBank_chq").Value, "0000") & " C" & resultado("Conta_Chq").Value.ToString.PadLeft(20) & " V" & Format(resultado("Valor").Value, "000000000.00")
                    resultado.MoveNext()
                Loop
                .Clear()

                ' Seleciona Empenhos - Débito Eletrônico - não conciliados até a data informada
                ' Agrupados por Banco / Conta
                .AppendLine("  SELECT BanContParc_Proc, Conta_Proc, SUM((ValorParc_Proc + AcrescParc_Proc) - DescParc_Proc) AS Valor ")
                .AppendLine("  FROM Parc_Proc ")
                .AppendFormat("  WHERE Parc_Proc.Empresa_Proc = {0} ", lngEmpresa)
                .AppendLine(" AND Parc_Proc.StatusParc_proc = 3 ")
                .AppendLine(" AND TipoChq_Proc = 'Débito Eletrônico' ")
                .AppendFormat(" AND (DtPagParc_Proc <= {0})", strDataEtLength)
                .AppendLine("  GROUP BY BanContParc_Proc, Conta_Proc ")
                resultado = objSql.LoadSqlRecordset(.ToString)

                strEmNCompAteDt = ""
                Do While Not resultado.EOF
                    strEmNCompAteDt &= " B" & Format(resultado("BanContParc_Proc").Value, "0000") & " C" & resultado("Conta_Proc").Value.ToString.PadLeft(20) & " V" & Format(resultado("Valor").Value, "000000000.00")
                    resultado.MoveNext()
                Loop

                ' Seleciona Cheques Emitidos não compensados após a data informada
                ' Agrupados por Banco / Conta
                .Clear()
                ' Cheques issued after the date that have no compensated value (NULL or 0).
                .AppendLine(" SELECT NumBank_chq, Conta_Chq, SUM(Valor_chq) AS Valor FROM CheqEmissao ")
                .AppendLine(" WHERE (ValorComp_chq IS NULL OR ValorComp_chq = 0) ")
                .AppendFormat("  AND (Data_chq > {0})", strDataEtLength)
                .AppendFormat(" AND Empresa_Chq = {0} ", lngEmpresa)
                .AppendLine(" GROUP BY NumBank_chq, Conta_Chq ")
                .AppendLine(" ORDER BY NumBank_chq, Conta_Chq ")
                resultado = objSql.LoadSqlRecordset(.ToString)
                strChqNCompAposDt = ""
                Do While Not resultado.EOF
                    strChqNCompAposDt &= " B" & Format(resultado("NumBank_chq").Value, "0000") & " C" & resultado("Conta_Chq").Value.ToString.PadLeft(20) & " V" & Format(resultado("Valor").Value, "000000000.00")
                    resultado.MoveNext()
                Loop

                ' Seleciona Empenhos - Débito Eletrônico,  criados datas superiores à data informada,
                ' não conciliados até a data informada
                .Clear()
                ' The same electronic-debit parcels, now those paid after the date.
                .AppendLine("  SELECT BanContParc_Proc, Conta_Proc, SUM((ValorParc_Proc + AcrescParc_Proc) - DescParc_Proc) AS Valor ")
                .AppendLine(" FROM Parc_Proc ")
                .AppendFormat(" WHERE Parc_Proc.Empresa_Proc = {0} ", lngEmpresa)
                .AppendLine(" AND Parc_Proc.StatusParc_proc = 3 ")
                .AppendLine(" AND TipoChq_Proc = 'Débito Eletrônico' ")
                .AppendFormat(" AND (DtPagParc_Proc > {0})", strDataEtLength)
                .AppendLine(" GROUP BY BanContParc_Proc, Conta_Proc ")
                resultado = objSql.LoadSqlRecordset(.ToString)
                strEmNCompAposDt = ""
                Do While Not resultado.EOF
                    strEmNCompAposDt &= " B" & Format(resultado("BanContParc_Proc").Value, "0000") & " C" & resultado("Conta_Proc").Value.ToString.PadLeft(20) & " V" & Format(resultado("Valor").Value, "000000000.00")
                    resultado.MoveNext()
                Loop

                ' Busca Depósitos
                .Clear()
                ' Deposits outstanding at the date: not conciliated and dated on or before it, or
                ' conciliated but with a statement row dated after it. The statement row must be
                ' type 1 with the same company, bank, account and number. Rows come back
                ' ungrouped, sorted by bank and account, for the summing loop below.
                .AppendLine(" SELECT Depositos.Banco_Dep, Depositos.Conta_Dep, Depositos.Valor_Dep ")
                .AppendLine(" FROM Depositos LEFT JOIN  (SELECT Empresa_doc, Banco_doc, Conta_doc, Numero_doc, Data_doc, Tipo_doc ")
                .AppendLine("                     FROM Extrato ")
                .AppendFormat("                     WHERE Tipo_doc = 1 AND Empresa_doc = {0}) Extrato ", lngEmpresa)
                .AppendLine("   ON Depositos.Empresa_dep = Extrato.Empresa_doc ")
                .AppendLine("  AND Depositos.Banco_Dep = Extrato.Banco_doc ")
                .AppendLine("  AND Depositos.Conta_Dep = Extrato.Conta_doc ")
                ' Numero_Dep is cast to VARCHAR so it can be compared with the statement's
                ' Numero_doc.
                .AppendLine("  AND CAST(Depositos.Numero_Dep AS VARCHAR) = Extrato.Numero_doc ")
                .AppendFormat(" WHERE Depositos.Empresa_dep = {0}", lngEmpresa)

                .AppendFormat("   AND ((Depositos.Conciliado_Dep = 0 AND Depositos.Data_Dep <= {0}) ", strDataEtLength)

                .AppendLine(" OR (Depositos.Conciliado_Dep = 1 ")
                .AppendFormat(" AND Depositos.Data_Dep <= {0}", strDataEtLength)
                .AppendFormat(" AND Extrato.Data_doc > {0})) ", strDataEtLength)
                .AppendLine(" ORDER BY Banco_dep, Conta_dep ")

                resultado = objSql.LoadSqlRecordset(.ToString)

                strDepNCompAteDt = ""
                Dim strBancoContaAtu As String = ""
                ' Seeds the current key from the first row, so the loop's first pass adds to this
                ' group instead of writing an empty one.
                If Not resultado.EOF Then
                    strBancoContaAtu = " B" & Format(resultado("Banco_dep").Value, "0000") & " C" & resultado("Conta_dep").Value.ToString.PadLeft(20)
                    dblValor = 0
                End If
                Do While Not resultado.EOF
                    ' Control break: a row with the same key adds to the running sum, and a new
                    ' key writes the finished group and starts the next. Example: rows (1, A,
                    ' 100), (1, A, 50), (2, B, 70) give two entries, 150.00 and 70.00. This works
                    ' only because the ORDER BY keeps equal keys adjacent.
                    If strBancoContaAtu = " B" & Format(resultado("Banco_dep").Value, "0000") & " C" & resultado("Conta_dep").Value.ToString.PadLeft(20) Then
                        dblValor = dblValor + resultado("Valor_Dep").Value
                    Else
                        strDepNCompAteDt &= strBancoContaAtu & " V" & Format(dblValor, "000000000.00")
                        dblValor = resultado("Valor_Dep").Value
                        strBancoContaAtu = " B" & Format(resultado("Banco_dep").Value, "0000") & " C" & resultado("Conta_dep").Value.ToString.PadLeft(20)
                    End If
                    resultado.MoveNext()
                    ' After the last row, the open group is written, since no key change will
                    ' flush it. With no rows at all, the field stays "".
                    If resultado.EOF Then
                        strDepNCompAteDt &= strBancoContaAtu & " V" & Format(dblValor, "000000000.00")
                    End If
                Loop

                .Clear()
                ' Every deposit dated after the date, conciliated or not, summed per bank/account.
                .AppendLine("  SELECT Banco_dep, Conta_dep, SUM(Valor_Dep) AS Valor FROM Depositos ")
                .AppendFormat("  WHERE (Empresa_dep = {0}) ", lngEmpresa)
                .AppendFormat(" AND (Data_dep > {0}) ", strDataEtLength)
                .AppendLine(" GROUP BY Banco_dep, Conta_dep ")
                .AppendLine(" ORDER BY Banco_dep, Conta_dep ")
                resultado = objSql.LoadSqlRecordset(.ToString)
                strDepNCompAposDt = ""
                Do While Not resultado.EOF
                    strDepNCompAposDt &= " B" & Format(resultado("Banco_dep").Value, "0000") & " C" & resultado("Conta_Dep").Value.ToString.PadLeft(20) & " V" & Format(resultado("Valor").Value, "000000000.00")
                    resultado.MoveNext()
                Loop

                'Busca Cheques Devolvidos
                .Clear()
                ' Returned cheques (Status_Rpg = 2) grouped by deposit bank/account, summed and
                ' negated. A cheque counts when it was returned on or before the date and its
                ' deposit has either no type-1 statement row or one dated after the date.
                .AppendLine(" SELECT RecebePgto.BancoDep_Rpg, RecebePgto.ContaDep_Rpg, SUM(RecebePgto.Valor_Rpg)*(-1) AS Valor ")
                .AppendLine(" FROM   RecebePgto ")
                .AppendLine(" LEFT JOIN Extrato ")
                .AppendLine("     ON  RecebePgto.Empresa_rpg = Extrato.Empresa_doc ")
                .AppendLine("     AND RecebePgto.BancoDep_Rpg = Extrato.Banco_doc ")
                .AppendLine("     AND RecebePgto.ContaDep_Rpg = Extrato.Conta_doc ")
                .AppendLine("     AND CAST(RecebePgto.NumDep_Rpg AS VARCHAR) = Extrato.Numero_doc ")
                .AppendLine("     AND Extrato.Tipo_doc = 1 ")
                .AppendLine(" WHERE RecebePgto.Status_Rpg = 2 ")
                .AppendFormat("   AND RecebePgto.Empresa_rpg = {0} ", lngEmpresa)
                .AppendLine("   AND  ( ")
                .AppendFormat("        (Extrato.Empresa_doc IS NULL AND RecebePgto.DataDev_Rpg <= {0}) ", strDataEtLength)
                .AppendLine("        OR  ")
                .AppendFormat("        (RecebePgto.DataDev_Rpg <= {0} AND Extrato.Data_doc > {0})", strDataEtLength)
                .AppendLine("      ) ")
                .AppendLine(" GROUP BY RecebePgto.BancoDep_Rpg, RecebePgto.ContaDep_Rpg ")
                .AppendLine(" ORDER BY RecebePgto.BancoDep_Rpg, RecebePgto.ContaDep_Rpg ")
                resultado = objSql.LoadSqlRecordset(.ToString)
                strChqDevNCompAteDt = ""
                Do While Not resultado.EOF
                    strChqDevNCompAteDt &= " B" & Format(resultado("BancoDep_Rpg").Value, "0000") & " C" & resultado("ContaDep_Rpg").Value.ToString.PadLeft(20) & " V" & Format(resultado("Valor").Value, "000000000.00")
                    resultado.MoveNext()
                Loop

                .Clear()
                ' Returned cheques with a return date after the date. No condition here uses the
                ' statement columns.
                .AppendLine(" SELECT RecebePgto.BancoDep_Rpg, RecebePgto.ContaDep_Rpg, SUM(RecebePgto.Valor_Rpg)*(-1) AS Valor ")
                .AppendLine(" FROM   RecebePgto ")
                .AppendLine(" LEFT JOIN Extrato ")
                .AppendLine("     ON  RecebePgto.Empresa_rpg = Extrato.Empresa_doc ")
                .AppendLine("     AND RecebePgto.BancoDep_Rpg = Extrato.Banco_doc ")
                .AppendLine("     AND RecebePgto.ContaDep_Rpg = Extrato.Conta_doc ")
                .AppendLine("     AND CAST(RecebePgto.NumDep_Rpg AS VARCHAR) = Extrato.Numero_doc ")
                .AppendLine("     AND Extrato.Tipo_doc = 1 ")
                .AppendLine(" WHERE RecebePgto.Status_Rpg = 2 ")
                .AppendFormat(" AND RecebePgto.Empresa_rpg = {0} ", lngEmpresa)
                .AppendFormat("   AND RecebePgto.DataDev_Rpg > {0} ", strDataEtLength)
                .AppendLine(" GROUP BY RecebePgto.BancoDep_Rpg, RecebePgto.ContaDep_Rpg ")
                .AppendLine(" ORDER BY RecebePgto.BancoDep_Rpg, RecebePgto.ContaDep_Rpg ")
                resultado = objSql.LoadSqlRecordset(.ToString)
                strChqDevNCompAposDt = ""
                Do While Not resultado.EOF
                    strChqDevNCompAposDt &= " B" & Format(resultado("BancoDep_Rpg").Value, "0000") & " C" & resultado("ContaDep_Rpg").Value.ToString.PadLeft(20) & " V" & Format(resultado("Valor").Value, "000000000.00")
                    resultado.MoveNext()
                Loop


                ' Busca Transferências Bancárias (Débito)

                .Clear()
                ' Debit side of transfers with Tipo_tb = 1 that are not debit-conciliated and are
                ' dated after the date. CalculaSaldoConta, by contrast, takes only Tipo_tb <> 1
                ' transfers into balances.
                .AppendLine(" SELECT BcoDeb_tb, ContaDeb_tb, SUM(Valor_tb) AS Valor ")
                .AppendLine(" FROM VwTransfBcoExtrato  ")
                .AppendFormat(" WHERE Empresa_tb = {0} ", lngEmpresa)
                .AppendLine(" AND Tipo_tb = 1 ")
                .AppendLine(" AND DebitoConciliado_doc = 0 ")
                .AppendFormat(" AND Data_tb > {0} ", strDataEtLength)
                .AppendLine(" GROUP BY BcoDeb_tb, ContaDeb_tb ")
                resultado = objSql.LoadSqlRecordset(.ToString)
                strTransfDebNCompAposDt = ""
                Do While Not resultado.EOF
                    strTransfDebNCompAposDt &= " B" & Format(resultado("BcoDeb_tb").Value, "0000") & " C" & resultado("ContaDeb_tb").Value.ToString.PadLeft(20) & " V" & Format(resultado("Valor").Value, "000000000.00")
                    resultado.MoveNext()
                Loop

                .Clear()
                ' Debit side of Tipo_tb = 1 transfers dated on or before the date that were either
                ' conciliated only after it or are not conciliated at all.
                .AppendLine(" SELECT BcoDeb_tb, ContaDeb_tb, SUM(Valor_tb) AS Valor  ")
                .AppendLine(" FROM VwTransfBcoExtrato  ")
                .AppendFormat(" WHERE Empresa_tb = {0}", lngEmpresa)
                .AppendLine(" AND Tipo_tb = 1 ")
                .AppendLine(" AND ((DebitoConciliado_doc = 1 ")
                .AppendFormat(" AND Data_tb <= {0} ", strDataEtLength)
                .AppendFormat(" AND DataConcilDebito_doc > {0}) ", strDataEtLength)
                .AppendLine(" OR (DebitoConciliado_doc = 0 ")
                .AppendFormat(" AND Data_tb <= {0})) ", strDataEtLength)
                .AppendLine(" GROUP BY BcoDeb_tb, ContaDeb_tb ")
                resultado = objSql.LoadSqlRecordset(.ToString)
                strTransfDebNCompAteDt = ""
                Do While Not resultado.EOF
                    strTransfDebNCompAteDt &= " B" & Format(resultado("BcoDeb_tb").Value, "0000") & " C" & resultado("ContaDeb_tb").Value.ToString.PadLeft(20) & " V" & Format(resultado("Valor").Value, "000000000.00")
                    resultado.MoveNext()
                Loop

                ' Busca Transferências Bancárias (Crédito)
                .Clear()
                ' Credit side of Tipo_tb = 1 transfers, selected by EmpresaCred_tb, that are not
                ' credit-conciliated and are dated after the date.
                .AppendLine(" SELECT BcoCred_tb, ContaCred_tb, SUM(Valor_tb) AS Valor ")
                .AppendLine(" FROM VwTransfBcoExtrato  ")
                .AppendFormat(" WHERE EmpresaCred_tb = {0} ", lngEmpresa)
                .AppendLine(" AND Tipo_tb = 1 ")
                .AppendLine(" AND CreditoConciliado_doc = 0 ")
                .AppendFormat(" AND Data_tb > {0} ", strDataEtLength)
                .AppendLine(" GROUP BY BcoCred_tb, ContaCred_tb ")
                resultado = objSql.LoadSqlRecordset(.ToString)
                strTransfCredNCompAposDt = ""
                Do While Not resultado.EOF
                    strTransfCredNCompAposDt &= " B" & Format(resultado("BcoCred_tb").Value, "0000") & " C" & resultado("ContaCred_tb").Value.ToString.PadLeft(20) & " V" & Format(resultado("Valor").Value, "000000000.00")
                    resultado.MoveNext()
                Loop

                .Clear()
                ' Credit side dated on or before the date, conciliated only after it or not at
                ' all. This fills strTransfCredNCompAteDt, the last of the twelve fields.
                .AppendLine(" SELECT BcoCred_tb, ContaCred_tb, SUM(Valor_tb) AS Valor ")
                .AppendLine(" FROM VwTransfBcoExtrato  ")
                .AppendFormat(" WHERE EmpresaCred_tb = {0} ", lngEmpresa)
                .AppendLine(" AND Tipo_tb = 1 ")
                .AppendLine(" AND ((CreditoConciliado_doc = 1 ")
                .AppendFormat(" AND Data_tb <= {0} ", strDataEtLength)
                .AppendFormat(" AND DataConcilCredito_doc > {0}) ", strDataEtLength)
                .AppendLine("  OR (CreditoConciliado_doc = 0 ")
                .AppendFormat(" AND Data_tb <= {0})) ", strDataEtLength)
                .AppendLine(" GROUP BY BcoCred_tb, ContaCred_tb ")
                resultado = objSql.LoadSqlRecordset(.ToString)
                strTransfCredNCompAteDt = ""
                Do While Not resultado.EOF
                    strTransfCredNCompAteDt &= " B" & Format(resultado("BcoCred_tb").Value, "0000") & " C" & resultado("ContaCred_tb").Value.ToString.PadLeft(20) & " V" & Format(resultado("Valor").Value, "000000000.00")
                    resultado.MoveNext()
                Loop


            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Lists the single items behind one total for one account: 0 receitas up to the date, 1
    ''' receitas after it, 2 despesas up to it, 3 despesas after it. Each case uses the same
    ''' conditions as the matching queries in SelecChequesNCompPorBanco, but returns rows instead of
    ''' sums. Each case wraps a UNION ALL in an outer query that keeps only the requested bank and
    ''' account and numbers the rows with ROW_NUMBER.
    ''' </summary>
    Public Function BuscaDetalhamentoSaldo( _
       ByVal intTipoDetalhamento As Integer, _
       ByVal lngEmpresa As String, _
       ByVal dmtDtSaldo As Date, _
       ByVal strBanco As String, _
       ByVal strConta As String) As UAUADODB.Recordset
        Dim resultado As New UAUADODB.Recordset
        Dim dblValor As Double
        Dim sqlCommand As New StringBuilder
        Dim objSql As New DAL.SqlClientEntity
        Dim usCulture As New System.Globalization.CultureInfo("en-US")

        Try
            lngEmpresa = NumeroSql(lngEmpresa)
            ' A non-numeric bank becomes NULL, and the final Banco = NULL test then keeps no rows.
            ' The account is escaped for its quoted literal.
            strBanco = NumeroSql(strBanco)
            strConta = TextoSql(strConta)

            Dim strDataEtLength As String
            strDataEtLength = MetodosGerais.FormatarDataBD(dmtDtSaldo, False)

            sqlCommand.Clear()
            With sqlCommand

                ' 0    Receitas não conciliadas até a data
                ' 1    Receitas não conciliadas após a data
                ' 2    Despesas não conciliadas até a data
                ' 3    Despesas não conciliadas após a data

                Select Case intTipoDetalhamento
                    ' Receitas at the date: outstanding deposits, returned cheques with negated
                    ' values, and credit transfers.
                    Case 0
                        ' Depósitos (Crédito)
                        .AppendLine("SELECT (ROW_NUMBER() OVER (ORDER BY Banco)) as Contador, Banco,Conta,Valor,Tipo,Chave,Data  FROM (")
                        .AppendLine(" SELECT Depositos.Banco_Dep as Banco, Depositos.Conta_Dep as Conta, Depositos.Valor_Dep as Valor, 'Depósitos' as Tipo, ")
                        .AppendLine(" ('Empresa: ' + CAST(Empresa_dep AS VARCHAR) + ' | Num Dep: ' + CAST(Numero_Dep AS VARCHAR)) AS Chave, ")
                        .AppendLine(" Data_Dep as Data ")
                        .AppendLine(" FROM Depositos LEFT JOIN  (SELECT Empresa_doc, Banco_doc, Conta_doc, Numero_doc, Data_doc, Tipo_doc ")
                        .AppendLine("                     FROM Extrato ")
                        .AppendFormat("                     WHERE Tipo_doc = 1 AND Empresa_doc = {0}) Extrato ", lngEmpresa)
                        .AppendLine("   ON Depositos.Empresa_dep = Extrato.Empresa_doc ")
                        .AppendLine("  AND Depositos.Banco_Dep = Extrato.Banco_doc ")
                        .AppendLine("  AND Depositos.Conta_Dep = Extrato.Conta_doc ")
                        .AppendLine("  AND CAST(Depositos.Numero_Dep AS VARCHAR) = Extrato.Numero_doc ")
                        .AppendFormat(" WHERE Depositos.Empresa_dep = {0}", lngEmpresa)

                        .AppendFormat("   AND ((Depositos.Conciliado_Dep = 0 AND Depositos.Data_Dep <= {0}) ", strDataEtLength)

                        .AppendLine(" OR (Depositos.Conciliado_Dep = 1 ")
                        .AppendFormat(" AND Depositos.Data_Dep <= {0}", strDataEtLength)
                        .AppendFormat(" AND Extrato.Data_doc > {0})) ", strDataEtLength)

                        ' Cheques Devolvidos (Crédito)
                        .AppendLine("UNION ALL")
                        .AppendLine(" SELECT RecebePgto.BancoDep_Rpg as Banco, RecebePgto.ContaDep_Rpg as Conta, RecebePgto.Valor_Rpg * (-1) AS Valor, 'Cheque Devolvido' as Tipo, ")
                        .AppendLine(" ('Empresa: ' +	CAST(Empresa_Rpg AS VARCHAR) +' | Num. Receb: ' +	CAST(NumReceb_Rpg AS VARCHAR)) AS Chave, ")
                        .AppendLine(" DataDev_Rpg as Data")
                        .AppendLine(" FROM   RecebePgto ")
                        .AppendLine(" LEFT JOIN Extrato ")
                        .AppendLine("     ON  RecebePgto.Empresa_rpg = Extrato.Empresa_doc ")
                        .AppendLine("     AND RecebePgto.BancoDep_Rpg = Extrato.Banco_doc ")
                        .AppendLine("     AND RecebePgto.ContaDep_Rpg = Extrato.Conta_doc ")
                        .AppendLine("     AND CAST(RecebePgto.NumDep_Rpg AS VARCHAR) = Extrato.Numero_doc ")
                        .AppendLine("     AND Extrato.Tipo_doc = 1 ")
                        .AppendLine(" WHERE RecebePgto.Status_Rpg = 2 ")
                        .AppendFormat("   AND RecebePgto.Empresa_rpg = {0} ", lngEmpresa)
                        .AppendLine("   AND  ( ")
                        .AppendFormat("        (Extrato.Empresa_doc IS NULL AND RecebePgto.DataDev_Rpg <= {0}) ", strDataEtLength)
                        .AppendLine("        OR  ")
                        .AppendFormat("        (RecebePgto.DataDev_Rpg <= {0} AND Extrato.Data_doc > {0})", strDataEtLength)
                        .AppendLine("      ) ")

                        .AppendLine("UNION ALL")
                        .AppendLine(" SELECT BcoCred_tb as Banco, ContaCred_tb as Conta, Valor_tb AS Valor,'Transferência Bancária' as Tipo, ")
                        .AppendLine(" ('Empresa: ' + CAST(Empresa_tb AS VARCHAR) + ' | Num Doc: ' + CAST(NumDoc_tb AS VARCHAR)) AS Chave, ")
                        .AppendLine(" Data_tb as Data ")
                        .AppendLine(" FROM VwTransfBcoExtrato  ")
                        .AppendFormat(" WHERE EmpresaCred_tb = {0} ", lngEmpresa)
                        .AppendLine(" AND Tipo_tb = 1 ")
                        .AppendLine(" AND ((CreditoConciliado_doc = 1 ")
                        .AppendFormat(" AND Data_tb <= {0} ", strDataEtLength)
                        .AppendFormat(" AND DataConcilCredito_doc > {0}) ", strDataEtLength)
                        .AppendLine("  OR (CreditoConciliado_doc = 0 ")
                        .AppendFormat(" AND Data_tb <= {0})) ", strDataEtLength)
                        .AppendLine(" ) as RESULTADO")
                        ' The bank/account filter sits outside the union, so each branch reads the
                        ' whole company and only this outer WHERE narrows the result to one
                        ' account.
                        .AppendFormat(" WHERE Banco = {0} AND Conta = '{1}' ", strBanco, strConta)
                        .AppendLine(" ORDER BY Banco, Conta ")

                        resultado = objSql.LoadSqlRecordset(.ToString)
                        Return resultado

                    ' Receitas after the date: all later deposits, cheques returned later, and
                    ' later credit transfers that are not conciliated.
                    Case 1
                        ' Depósitos (Crédito)
                        .AppendLine("SELECT (ROW_NUMBER() OVER (ORDER BY Banco)) as Contador, Banco,Conta,Valor,Tipo,Chave,Data  FROM (")
                        .AppendLine("  SELECT Banco_dep as Banco, Conta_dep as Conta, Valor_Dep AS Valor, 'Depósitos' as Tipo, ")
                        .AppendLine(" ('Empresa: ' + CAST(Empresa_dep AS VARCHAR) + ' | Num Dep: ' + CAST(Numero_Dep AS VARCHAR)) AS Chave, ")
                        .AppendLine(" Data_Dep as Data ")
                        .AppendLine("  FROM Depositos ")
                        .AppendFormat("  WHERE (Empresa_dep = {0}) ", lngEmpresa)
                        .AppendFormat(" AND (Data_dep > {0}) ", strDataEtLength)


                        ' Cheques Devolvidos (Crédito)
                        .AppendLine("UNION ALL")
                        .AppendLine(" SELECT RecebePgto.BancoDep_Rpg as Banco, RecebePgto.ContaDep_Rpg as Conta, RecebePgto.Valor_Rpg * (-1) AS Valor, 'Cheque Devolvido' as Tipo, ")
                        .AppendLine(" ('Empresa: ' +	CAST(Empresa_Rpg AS VARCHAR) +' | Num. Receb: ' +	CAST(NumReceb_Rpg AS VARCHAR)) AS Chave, ")
                        .AppendLine(" DataDev_Rpg as Data")
                        .AppendLine(" FROM   RecebePgto ")
                        .AppendLine(" LEFT JOIN Extrato ")
                        .AppendLine("     ON  RecebePgto.Empresa_rpg = Extrato.Empresa_doc ")
                        .AppendLine("     AND RecebePgto.BancoDep_Rpg = Extrato.Banco_doc ")
                        .AppendLine("     AND RecebePgto.ContaDep_Rpg = Extrato.Conta_doc ")
                        .AppendLine("     AND CAST(RecebePgto.NumDep_Rpg AS VARCHAR) = Extrato.Numero_doc ")
                        .AppendLine("     AND Extrato.Tipo_doc = 1 ")
                        .AppendLine(" WHERE RecebePgto.Status_Rpg = 2 ")
                        .AppendFormat(" AND RecebePgto.Empresa_rpg = {0} ", lngEmpresa)
                        .AppendFormat("   AND RecebePgto.DataDev_Rpg > {0} ", strDataEtLength)


                        .AppendLine("UNION ALL")
                        .AppendLine(" SELECT BcoCred_tb as Banco, ContaCred_tb as Conta, Valor_tb AS Valor, 'Transferência Bancária' as Tipo, ")
                        .AppendLine(" ('Empresa: ' + CAST(Empresa_tb AS VARCHAR) + ' | Num Doc: ' + CAST(NumDoc_tb AS VARCHAR)) AS Chave, ")
                        .AppendLine(" Data_tb as Data ")
                        .AppendLine(" FROM VwTransfBcoExtrato  ")
                        .AppendFormat(" WHERE EmpresaCred_tb = {0} ", lngEmpresa)
                        .AppendLine(" AND Tipo_tb = 1 ")
                        .AppendLine(" AND CreditoConciliado_doc = 0 ")
                        .AppendFormat(" AND Data_tb > {0} ", strDataEtLength)
                        .AppendLine(" ) as RESULTADO")
                        .AppendFormat(" WHERE Banco = {0} AND Conta = '{1}' ", strBanco, strConta)
                        .AppendLine(" ORDER BY Banco, Conta ")

                        resultado = objSql.LoadSqlRecordset(.ToString)
                        Return resultado
                    ' Despesas at the date: outstanding issued cheques, electronic-debit parcels
                    ' and debit transfers, listed with positive values.
                    Case 2
                        .AppendLine("SELECT (ROW_NUMBER() OVER (ORDER BY Banco)) as Contador, Banco,Conta,Valor,Tipo,Chave,Data  FROM (")
                        .AppendLine(" SELECT NumBank_chq as Banco, Conta_Chq as Conta, Valor_chq AS Valor, 'Cheque Emitido' as Tipo, ")
                        .AppendLine(" ('Proc: ' +	CAST(NumProc_Chq AS VARCHAR) + ' | Obra: ' + CAST(Obra_Chq AS VARCHAR) + ' | Empresa: ' +	CAST(Empresa_Chq AS VARCHAR) + ' | Num. Cheque: ' +	CAST(Num_Chq AS VARCHAR)) AS Chave, ")
                        .AppendLine(" Data_chq as Data ")
                        .AppendLine(" FROM CheqEmissao")
                        .AppendFormat(" WHERE((Data_chq <= {0}", strDataEtLength)
                        .AppendFormat(" AND DataComp_chq > {0} ) ", strDataEtLength)
                        .AppendLine(" OR ((ValorComp_chq Is Null OR ValorComp_chq = 0) ")
                        .AppendFormat(" AND (Data_chq <= {0} ))) ", strDataEtLength)
                        .AppendFormat(" AND Empresa_Chq = {0} ", lngEmpresa)


                        ' Empenhos com Débito Eletrônico (Débito)
                        .AppendLine("UNION ALL")
                        .AppendLine("  SELECT BanContParc_Proc as Banco, Conta_Proc as Conta, (ValorParc_Proc + AcrescParc_Proc) - DescParc_Proc AS Valor, 'Processo de Pagto.' as Tipo, ")
                        .AppendLine(" ('Proc: ' +	CAST(Num_Proc AS VARCHAR) + ' | Obra: ' + CAST(Obra_Proc AS VARCHAR) + ' | Empresa: ' +	CAST(Empresa_Proc AS VARCHAR)) 	AS Chave, ")
                        .AppendLine(" DtPagParc_Proc as Data ")
                        .AppendLine("  FROM Parc_Proc ")
                        .AppendFormat("  WHERE Parc_Proc.Empresa_Proc = {0} ", lngEmpresa)
                        .AppendLine(" AND Parc_Proc.StatusParc_proc = 3 ")
                        .AppendLine(" AND TipoChq_Proc = 'Débito Eletrônico' ")
                        .AppendFormat(" AND (DtPagParc_Proc <= {0})", strDataEtLength)

                        ' Transf. Bancária (Débito)
                        .AppendLine("UNION ALL")
                        ' Valor_tb is left unaliased here; UNION ALL names its columns from the
                        ' first branch, so this value still lands in Valor.
                        .AppendLine(" SELECT BcoDeb_tb as Banco, ContaDeb_tb as Conta, Valor_tb, 'Transferência Bancária' as Tipo, ")
                        .AppendLine(" ('Empresa: ' + CAST(Empresa_tb AS VARCHAR) + ' | Num Doc: ' + CAST(NumDoc_tb AS VARCHAR)) AS Chave, ")
                        .AppendLine(" Data_tb as Data ")
                        .AppendLine(" FROM VwTransfBcoExtrato  ")
                        .AppendFormat(" WHERE Empresa_tb = {0}", lngEmpresa)
                        .AppendLine(" AND Tipo_tb = 1 ")
                        .AppendLine(" AND ((DebitoConciliado_doc = 1 ")
                        .AppendFormat(" AND Data_tb <= {0} ", strDataEtLength)
                        .AppendFormat(" AND DataConcilDebito_doc > {0}) ", strDataEtLength)
                        .AppendLine(" OR (DebitoConciliado_doc = 0 ")
                        .AppendFormat(" AND Data_tb <= {0})) ", strDataEtLength)
                        .AppendLine(" ) as RESULTADO")
                        .AppendFormat(" WHERE Banco = {0} AND Conta = '{1}' ", strBanco, strConta)
                        .AppendLine(" ORDER BY Banco, Conta ")

                        resultado = objSql.LoadSqlRecordset(.ToString)
                        Return resultado

                    ' Despesas after the date: uncompensated cheques issued later, parcels paid
                    ' later, and later debit transfers that are not conciliated.
                    Case 3
                        .AppendLine("SELECT (ROW_NUMBER() OVER (ORDER BY Banco)) as Contador, Banco,Conta,Valor,Tipo,Chave,Data FROM (")
                        .AppendLine(" SELECT NumBank_chq as Banco, Conta_Chq as Conta, Valor_chq AS Valor, 'Cheque Emitido' as Tipo, ")
                        .AppendLine(" ('Proc: ' +	CAST(NumProc_Chq AS VARCHAR) + ' | Obra: ' + CAST(Obra_Chq AS VARCHAR) + ' | Empresa: ' +	CAST(Empresa_Chq AS VARCHAR) + ' | Num. Cheque: ' +	CAST(Num_Chq AS VARCHAR)) AS Chave, ")
                        .AppendLine(" Data_chq as Data ")
                        .AppendLine(" FROM CheqEmissao ")
                        .AppendLine(" WHERE (ValorComp_chq IS NULL OR ValorComp_chq = 0) ")
                        .AppendFormat("  AND (Data_chq > {0})", strDataEtLength)
                        .AppendFormat(" AND Empresa_Chq = {0} ", lngEmpresa)

                        .AppendLine("UNION ALL")
                        .AppendLine("  SELECT BanContParc_Proc as Banco, Conta_Proc as Conta, (ValorParc_Proc + AcrescParc_Proc) - DescParc_Proc AS Valor, 'Processo de Pagto.' as Tipo, ")
                        .AppendLine(" ('Proc: ' +	CAST(Num_Proc AS VARCHAR) + ' | Obra: ' + CAST(Obra_Proc AS VARCHAR) + ' | Empresa: ' +	CAST(Empresa_Proc AS VARCHAR)) 	AS Chave, ")
                        .AppendLine(" DtPagParc_Proc as Data ")
                        .AppendLine(" FROM Parc_Proc ")
                        .AppendFormat(" WHERE Parc_Proc.Empresa_Proc = {0} ", lngEmpresa)
                        .AppendLine(" AND Parc_Proc.StatusParc_proc = 3 ")
                        .AppendLine(" AND TipoChq_Proc = 'Débito Eletrônico' ")
                        .AppendFormat(" AND (DtPagParc_Proc > {0})", strDataEtLength)

                        .AppendLine("UNION ALL")
                        ' BcoDeb_tb and ContaDeb_tb take the Banco and Conta positions, named by
                        ' the first branch of the union.
                        .AppendLine(" SELECT BcoDeb_tb, ContaDeb_tb, Valor_tb AS Valor , 'Transferência Bancária' as Tipo, ")
                        .AppendLine(" ('Empresa: ' + CAST(Empresa_tb AS VARCHAR) + ' | Num Doc: ' + CAST(NumDoc_tb AS VARCHAR)) AS Chave, ")
                        .AppendLine(" Data_tb as Data ")
                        .AppendLine(" FROM VwTransfBcoExtrato  ")
                        .AppendFormat(" WHERE Empresa_tb = {0} ", lngEmpresa)
                        .AppendLine(" AND Tipo_tb = 1 ")
                        .AppendLine(" AND DebitoConciliado_doc = 0 ")
                        .AppendFormat(" AND Data_tb > {0} ", strDataEtLength)
                        .AppendLine(" ) as RESULTADO")
                        .AppendFormat(" WHERE Banco = {0} AND Conta = '{1}' ", strBanco, strConta)
                        .AppendLine(" ORDER BY Banco, Conta ")

                        resultado = objSql.LoadSqlRecordset(.ToString)
                        Return resultado

                    ' Any other type returns the Recordset created at the start, without running a
                    ' query.
                    Case Else
                        Return resultado
                End Select
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Releases nothing; it only tells the garbage collector to skip finalization, and the class
    ''' declares no finalizer.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

End Class
