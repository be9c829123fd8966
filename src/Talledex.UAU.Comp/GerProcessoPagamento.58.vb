' Checks one payment-process parcel and, if every check passes, approves it for current-account
' debit. It returns an error message, or an empty string on success. EmitirParcela reads the
' parcel and its process header in one joined query. It then runs its checks in a fixed order and
' returns a message at the first one that fails. A parcel that passes is turned into a text key,
' reloaded grouped by bank, account, payment date, company and a document flag, and passed to
' GerFinanceiro.AprovarDebitoConta. The caller's BancoContaUsuarios repository gets a view filter
' during the call, which is cleared only on the path that reaches the end of the found-record
' branch.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.Comp.Obras.Classes
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.Financeiro.Classes
Imports Talledex.UAU.Comp.Comum.Classes
Imports Talledex.UAU.API.Client.Comum
Imports Talledex.UAU.Api.Client.Comum.Dados
Imports Talledex.UAU.Comp.API.Interfaces.Dados
Imports Talledex.UAU.Seguranca

Partial Public Class GerProcessoPagamento
    Implements IDisposable

    ''' <summary>
    ''' Coloca o processo da parcela em condição de emissão
    ''' </summary>
    ''' <param name="Empresa">Empresa</param>
    ''' <param name="Obra">Obra</param>
    ''' <param name="Processo">Processo</param>
    ''' <param name="Parcela">Parcela</param>
    ''' <returns>String com a mensagem de erro ou uma string vazia</returns>
    Public Function EmitirParcela(Empresa As Integer, Obra As String, Processo As Integer, Parcela As Integer, usuario As String, strConfirmaAutoContab As String, repBanco As Repositorio.BancoContaUsuarios) As String
        ' Holds the contractual-retention check result. A False result always ends in an early
        ' Return, so code after those checks only sees it True.
        Dim bLiberouEmissao As Boolean
        Dim strMsg As String
        Dim strChaveLog As String
        Dim ActR As UAUADODB.Recordset
        Dim sql As New DAL.SqlClientEntity
        Dim objgerAnexo As New GerAnexo
        Dim objGerFinanceiro As New GerFinanceiro
        Dim objResultadoExecucao As New ResultadoExecucao
        ' Collects quoted parcel keys, each followed by a comma, to be used later as the SQL IN
        ' list.
        Dim strProcessos As String = String.Empty
        Dim ActEAux As UAUADODB.Recordset = New UAUADODB.RecordsetClass
        Dim objGerFechamFiscal As New GerFechamFiscal
        ' Starts False and is not reassigned in this method, so approved debit parcels always go
        ' through the cash-closing check.
        Dim bPermiteFechamento As Boolean = False
        Dim strRetorno As String = ""

        Try
            strMsg = String.Empty
            strChaveLog = String.Empty
            ActR = New UAUADODB.RecordsetClass
            ' Key placed at the start of most messages, e.g. Empresa 1, Obra "OB1", Processo 10,
            ' Parcela 2 gives "1-OB1-10-2".
            strChaveLog = Empresa.ToString & "-" & Obra & "-" & Processo.ToString & "-" & Parcela.ToString
            ' Selects the parcel matching all four key parts, joined to Dados_Proc for supplier,
            ' document type and contract. Apostrophes in Obra are doubled so the value stays
            ' inside its quoted SQL literal.
            strMsg = String.Format("select p.banContParc_proc, p.CodPesNovoBeneficiario_proc, p.tipopagParc_proc, p.CodPesNovoBeneficiario_proc, d.CodForn_Proc, p.Empresa_proc, p.Num_Proc, p.Obra_Proc,
                    d.TipoDoc_Proc, d.Contrato_Proc, p.NumParc_Proc, p.TipoChq_Proc, p.ConfEmissao_Proc, p.StatusParc_proc, p.DtPagParc_Proc, p.Conta_Proc from Parc_Proc p
                    inner join Dados_Proc d on d.Empresa_proc = p.Empresa_proc and d.Obra_Proc = p.Obra_Proc and d.Num_Proc = p.Num_Proc
                    where  p.Empresa_proc = {0} And p.Obra_Proc = '{1}' and p.Num_Proc = {2} and p.NumParc_Proc = {3}", Empresa, Replace(Obra, "'", "''"), Processo, Parcela)
            ActR = sql.LoadSqlRecordset(strMsg, Nothing, 4)

            ' EOF means no parcel matches the key; the Else branch returns a message naming all
            ' four values.
            If Not ActR.EOF Then
                If repBanco.RowCount > 0 Then
                    ' Filters the caller's bank/account repository to the parcel's bank, compared
                    ' as a number, and its account, compared as quoted text.
                    repBanco.DefaultView.Filter = $"Banco_BcoCont = {Dbl(ActR.Fields("BanContParc_Proc").Value)} AND Conta_BcoCont = '{ActR.Fields("Conta_Proc").Value}'"
                End If

                ' The whole emission path runs only when RowCount is zero at this point. Otherwise
                ' the method clears the filter and returns an empty string without emitting.
                If repBanco.RowCount = 0 Then
                    Dim objTipoDebito As Object = "Débito C/C"

                    ' Both sides are trimmed and upper-cased, so a stored " débito c/c " still
                    ' matches "Débito C/C". Any other type returns the message in the Else branch.
                    If UCase$(Trim(ActR.Fields("TipoChq_Proc").Value.ToString)) = UCase$(Trim(CStr(objTipoDebito))) Then

                        ' Only a parcel whose status is 1 can be emitted here.
                        If ActR.Fields("StatusParc_proc").Value <> 1 Then
                            Return $"O registro com chave: {strChaveLog}, tem que estar em emissão de pagamentos."
                        End If

                        ' An approval state of 2 is rejected; the message calls it reprovado.
                        If Dbl(ActR.Fields("ConfEmissao_Proc").Value) = 2 Then
                            Return $"O registro com chave: {strChaveLog}, não será possível emitir/confirmar com o status de Aprovação [2 - Reprovado]."
                        End If

                        ' For one of four listed bank codes with a new beneficiary code above
                        ' zero, the restriction check may target the new beneficiary instead of
                        ' the supplier.
                        If ((Dbl(ActR.Fields("BanContParc_Proc").Value) = 444) Or (Dbl(ActR.Fields("BanContParc_Proc").Value) = 341) Or (Dbl(ActR.Fields("BanContParc_Proc").Value) = 104) Or (Dbl(ActR.Fields("BanContParc_Proc").Value) = 246)) And (Dbl(ActR.Fields("CodPesNovoBeneficiario_proc").Value) > 0) Then

                            ' The payment type is wrapped in semicolons before the lookup, so "06"
                            ' matches ";06;" while "6" or "0" match nothing. Listed types check
                            ' the new beneficiary's person record and other types check the
                            ' supplier.
                            If ";01;06;07;03;05;08;10;".IndexOf(";" & ActR.Fields("TipoPagParc_Proc").Value.ToString & ";") >= 0 Then
                                ' strMsg, which held the SQL text, is reused to receive the
                                ' restriction message, and that message is put into the returned
                                ' text.
                                If Not objgerAnexo.ValidarRestOcorrenciaVinculo(GerAnexo.EnumOcorrenciaRestricao.BloqueiaEmissaoPagamento, "PESSOAS " & Dbl(ActR.Fields("CodPesNovoBeneficiario_proc").Value), 0, strMsg) Then
                                    Return $"O registro com chave: {strChaveLog}, retornou a seguinte mensagem: {strMsg}"
                                End If
                            Else
                                If Not objgerAnexo.ValidarRestOcorrenciaVinculo(GerAnexo.EnumOcorrenciaRestricao.BloqueiaEmissaoPagamento, "PESSOAS " & Dbl(ActR.Fields("CodForn_Proc").Value), 0, strMsg) Then
                                    Return $"O registro com chave: {strChaveLog}, retornou a seguinte mensagem: {strMsg}"
                                End If
                            End If
                        Else
                            If Not objgerAnexo.ValidarRestOcorrenciaVinculo(GerAnexo.EnumOcorrenciaRestricao.BloqueiaEmissaoPagamento, "PESSOAS " & Dbl(ActR.Fields("CodForn_Proc").Value), 0, strMsg) Then
                                Return $"O registro com chave: {strChaveLog}, retornou a seguinte mensagem: {strMsg}"
                            End If
                        End If

                        ' Checks whether a retention-type process may be paid, given its document
                        ' type, company, obra, contract and process number. False leads to the
                        ' retention message below.
                        bLiberouEmissao = objGerFinanceiro.ValidaDescontoRetencao(ActR.Fields("TipoDoc_Proc").Value, ActR.Fields("Empresa_Proc").Value, ActR.Fields("Obra_Proc").Value, Dbl(ActR.Fields("Contrato_Proc").Value), ActR.Fields("Num_Proc").Value)

                        If Not bLiberouEmissao Then
                            Return $"O registro com chave: {strChaveLog}, retornou a seguinte mensagem:" & vbNewLine &
                                "-----------------------------------------------------------------------------------------------------------------------" & vbNewLine &
                                "Não será efetuado o pagamento do processo " & ActR.Fields("Num_Proc").Value & " da obra '" & ActR.Fields("Obra_Proc").Value & "', " &
                                vbNewLine &
                                "pois o tipo do processo é de Retenção Contratual, e o contrato " & ActR.Fields("Contrato_Proc").Value & " não está com a situação concluída!" &
                                vbNewLine &
                                "-----------------------------------------------------------------------------------------------------------------------" &
                                vbNewLine &
                                "Este processo não pôde ser confirmado " &
                                " pois o seu tipo é de Retenção Contratual, e o contrato " & ActR.Fields("Contrato_Proc").Value & " não está com a situação concluída!"
                        End If

                        ' Compares the process total with its invoice total for this parcel. On
                        ' failure the helper's Mensagem is put into the returned text.
                        objResultadoExecucao = ValidarTotalProcessoComTotalNotaFiscal(ActR.Fields("Empresa_proc").Value, ActR.Fields("Obra_Proc").Value, ActR.Fields("Num_Proc").Value, 0, ActR.Fields("NumParc_Proc").Value)

                        If Not objResultadoExecucao.Sucesso Then

                            bLiberouEmissao = False
                            strMsg = $"O registro com chave: {strChaveLog}, retornou a seguinte mensagem:" & vbNewLine &
                                "-----------------------------------------------------------------------------------------------------------------------" & vbNewLine &
                                "Não será efetuado o pagamento do processo " & ActR.Fields("Num_Proc").Value & " da obra '" & ActR.Fields("Obra_Proc").Value & "'." &
                                vbNewLine & objResultadoExecucao.Mensagem &
                                vbNewLine &
                                "-----------------------------------------------------------------------------------------------------------------------" &
                                vbNewLine &
                                "Este processo não pôde ser confirmado, " & "pelo fato do total da nota fiscal está menor que total do(s) processo(s) vinculado(s)!"

                            Return strMsg
                        End If

                        If bLiberouEmissao Then

                            ' A parcel already confirmed is rejected, so the debit approval is not
                            ' run a second time for it.
                            If ProcessoEstaConfirmado(2, ActR.Fields("Empresa_Proc").Value, ActR.Fields("Obra_Proc").Value, ActR.Fields("Num_Proc").Value, ActR.Fields("NumParc_Proc").Value, "2") Then
                                strMsg = $"O registro com chave: {strChaveLog}, retornou a seguinte mensagem:" & vbNewLine &
                                    "O processo: " & ActR.Fields("Num_Proc").Value & " da obra: " & ActR.Fields("Obra_Proc").Value & " já foi confirmado!" &
                                    vbNewLine &
                                    "Este processo não pôde ser confirmado pois já se encontra dessa forma!"

                                Return strMsg
                            End If

                            ' Document type 18 is payroll, per the message. Here a successful
                            ' result from ValidaProcessoPagamentoFolha is the blocking case,
                            ' reported as no payroll calculation found.
                            If ActR.Fields("TipoDoc_Proc").Value = 18 Then
                                objResultadoExecucao = ValidaProcessoPagamentoFolha(ActR.Fields("Num_Proc").Value, ActR.Fields("TipoDoc_Proc").Value, ActR.Fields("Empresa_Proc").Value, ActR.Fields("Obra_Proc").Value)

                                If objResultadoExecucao.Sucesso Then
                                    strMsg = $"O registro com chave: {strChaveLog}, retornou a seguinte mensagem:" & vbNewLine &
                                        "Não foi possível realizar a confirmação do processo: " & ActR.Fields("Num_Proc").Value &
                                        ", da Empresa: " &
                                        ActR.Fields("Empresa_Proc").Value & " Obra: " & ActR.Fields("Obra_Proc").Value & ", pois o mesmo é do tipo " &
                                        ActR.Fields("TipoDoc_Proc").Value & " - Folha de pagamento, e não foi encontrado " &
                                        vbNewLine & "cálculo gerados para este processo no módulo folha de pagamento :" &
                                        vbNewLine & "Por favor, entre em contato com o suporte." &
                                        vbNewLine & "-----------------------------------------------------------------------------------------------------------------------"

                                    Return strMsg
                                End If
                            End If

                            'Valida a aprovação somente no débito c/c
                            If objGerFinanceiro.RetornaTipoEmissaoProcPagto(ActR.Fields("Empresa_Proc").Value, ActR.Fields("Obra_Proc").Value, ActR.Fields("Num_Proc").Value, ActR.Fields("NumParc_Proc").Value) = "Débito C/C" Then

                                'Verifica se tem conta cadastrada, caso tenha verifica aprovação
                                If Not String.IsNullOrEmpty(ActR.Fields("Conta_Proc").Value.ToString) Then
                                    ' Reached only when the emission type read again through
                                    ' GerFinanceiro is "Débito C/C" and the parcel has an account.
                                    ' An unsuccessful approval result returns the message in the
                                    ' Else branch.
                                    objResultadoExecucao = VerificaAprovacao(ActR.Fields("Empresa_Proc").Value, ActR.Fields("Obra_Proc").Value, ActR.Fields("Num_Proc").Value, ActR.Fields("NumParc_Proc").Value)
                                    If objResultadoExecucao.Sucesso Then
                                        If Not bPermiteFechamento Then
                                            ' Passes the payment date twice, the company, the bank
                                            ' and the account. Success means confirmation may go
                                            ' ahead; failure returns the message saying the cash
                                            ' closing is already done.
                                            objResultadoExecucao = objGerFechamFiscal.FechouCaixaContabil(ActR.Fields("DtPagParc_proc").Value,
                                                                                 5,
                                                                                 Dbl(ActR.Fields("Empresa_Proc").Value),
                                                                                 ActR.Fields("DtPagParc_proc").Value,
                                                                                 0,
                                                                                 Dbl(ActR.Fields("BanContParc_Proc").Value),
                                                                                 ActR.Fields("Conta_Proc").Value,
                                                                                 True)

                                            If objResultadoExecucao.Sucesso Then
                                                ' Builds a key that must match the SQL expression
                                                ' Num-Obra-Empresa-Parcela, e.g. Num 12, Obra "A'B",
                                                ' Empresa 1, Parcela 3 gives "'12-A''B-1-3',". The
                                                ' doubled apostrophe keeps the value inside its SQL
                                                ' literal.
                                                strProcessos = strProcessos & "'" & ActR.Fields("Num_proc").Value.ToString & "-" & Replace(ActR.Fields("Obra_proc").Value.ToString, "'", "''") & "-" & ActR.Fields("Empresa_proc").Value.ToString & "-" & ActR.Fields("NumParc_proc").Value.ToString & "',"
                                            Else
                                                strMsg = $"O registro com chave: {strChaveLog}, retornou a seguinte mensagem:" & vbNewLine &
                                                    "-----------------------------------------------------------------------------------------------------------------------" & vbNewLine &
                                                    objResultadoExecucao.Mensagem & vbNewLine &
                                                    "-----------------------------------------------------------------------------------------------------------------------" & vbNewLine &
                                                    "Este processo não pôde ser confirmado pois já foi feito fechamento de caixa!"
                                                Return strMsg
                                            End If
                                        Else
                                            ' Same key as above, added without the cash-closing
                                            ' check.
                                            strProcessos = strProcessos & "'" & ActR.Fields("Num_proc").Value.ToString & "-" & Replace(ActR.Fields("Obra_proc").Value.ToString, "'", "''") & "-" & ActR.Fields("Empresa_proc").Value.ToString & "-" & ActR.Fields("NumParc_proc").Value.ToString & "',"
                                        End If
                                    Else
                                        strMsg = $"O registro com chave: {strChaveLog}, retornou a seguinte mensagem:" & vbNewLine &
                                            "O processo: " & ActR.Fields("Num_Proc").Value &
                                            " da obra: " & ActR.Fields("Obra_Proc").Value.ToString &
                                            " não está aprovado, não será possível Confirmá-lo." & vbNewLine &
                                            "-----------------------------------------------------------------------------------------------------------------------" & vbNewLine &
                                            objResultadoExecucao.Mensagem & vbNewLine &
                                            "-----------------------------------------------------------------------------------------------------------------------" & vbNewLine &
                                            "Este processo não pôde ser confirmado pois não se encontra aprovado, ou não foram aprovado a quantidade de aprovações configuradas para a empresa!"

                                        Return strMsg
                                    End If
                                Else
                                    ' objResultadoExecucao still holds the result of the last
                                    ' check that ran earlier, so the Mensagem in this text comes
                                    ' from that check.
                                    strMsg = $"O registro com chave: {strChaveLog}, retornou a seguinte mensagem:" & vbNewLine &
                                        "O processo: " & ActR.Fields("Num_Proc").Value &
                                        " da obra: " & ActR.Fields("Obra_Proc").Value.ToString &
                                        " não possui Conta definida, não será possível Confirmá-lo." & vbNewLine &
                                        "-----------------------------------------------------------------------------------------------------------------------" & vbNewLine &
                                        objResultadoExecucao.Mensagem & vbNewLine &
                                        "-----------------------------------------------------------------------------------------------------------------------" & vbNewLine &
                                        "Este processo não pôde ser confirmado pois não possui Conta definida!"

                                    Return strMsg
                                End If
                            End If
                        End If

                        ' Stays empty when the emission type is not "Débito C/C". In that case no
                        ' approval is made and the method ends with an empty string.
                        If strProcessos <> "" Then
                            ' Drops the trailing comma, so "'12-A''B-1-3'," becomes
                            ' "'12-A''B-1-3'".
                            strProcessos = Left(strProcessos, Len(strProcessos) - 1)

                            ' Reloads the keyed parcels grouped by company, bank, account and
                            ' payment date, plus a flag that maps document type 13 to 1 and any
                            ' other type to 0.
                            strMsg = "SELECT " &
                                     " Parc_Proc.Empresa_Proc, " &
                                     " Parc_Proc.bancontparc_proc, " &
                                     " Parc_Proc.Conta_Proc, " &
                                     " Parc_Proc.DtPagParc_Proc, " &
                                     "  CASE Dados_Proc.TipoDoc_Proc WHEN 13 THEN 1  " &
                                     " ELSE 0  " &
                                     " END AS TipoDoc " &
                                     " FROM Parc_Proc " &
                                     "INNER JOIN Dados_Proc " &
                                     "     ON Parc_Proc.Empresa_proc = Dados_Proc.Empresa_proc " &
                                     "     AND Parc_Proc.Obra_Proc = Dados_Proc.Obra_Proc " &
                                     "     AND Parc_Proc.Num_Proc = Dados_Proc.Num_Proc " &
                                     " WHERE CAST(Parc_Proc.Num_Proc AS VARCHAR)+'-'+Parc_Proc.Obra_Proc+'-'+CAST(Parc_Proc.Empresa_Proc AS VARCHAR)+'-'+CAST(Parc_Proc.NumParc_Proc AS VARCHAR) IN (" & strProcessos & ") " &
                                     "GROUP BY " &
                                     " Parc_Proc.Empresa_Proc, " &
                                     " Parc_Proc.banContParc_proc, " &
                                     " Parc_Proc.Conta_Proc, " &
                                     " Parc_Proc.DtPagParc_Proc, " &
                                     "  CASE Dados_Proc.TipoDoc_Proc WHEN 13 THEN 1  " &
                                     " ELSE 0  " &
                                     " END"

                            ActEAux = sql.LoadSqlRecordset(strMsg, Nothing, 4)

                            ' Five rows by RecordCount columns. Each column holds one grouped row:
                            ' bank, account, date, company and flag. A RecordCount of 0 gives an
                            ' empty second dimension.
                            Dim arrResultado(4, ActEAux.RecordCount - 1) As Object
                            Dim i As Integer = 0

                            Do While Not ActEAux.EOF
                                arrResultado(0, i) = ActEAux.Fields("banContParc_proc").Value
                                arrResultado(1, i) = ActEAux.Fields("Conta_Proc").Value

                                If Not IsDBNull(ActEAux.Fields("DtPagParc_Proc").Value) Then
                                    ' The date is parsed from its string form and rewritten as
                                    ' dd/MM/yyyy; a null date is stored as an empty string.
                                    arrResultado(2, i) = DateTime.Parse(ActEAux.Fields("DtPagParc_Proc").Value.ToString).ToString("dd/MM/yyyy")
                                Else
                                    arrResultado(2, i) = ""
                                End If

                                arrResultado(3, i) = ActEAux.Fields("Empresa_Proc").Value

                                arrResultado(4, i) = ActEAux.Fields("TipoDoc").Value

                                ActEAux.MoveNext()
                                i += 1
                            Loop

                            ' Hands the key list, the grouped matrix, the user, the
                            ' auto-accounting confirmation argument and strRetorno to the approval
                            ' routine. Any non-empty result is returned as an error.
                            strMsg = objGerFinanceiro.AprovarDebitoConta(strProcessos, arrResultado, usuario, strConfirmaAutoContab, strRetorno, "")

                            If Not String.IsNullOrEmpty(strMsg) Then
                                Return strMsg
                            End If

                        End If
                    Else

                        ' Reports the parcel's actual trimmed payment type next to the one
                        ' required for this API.
                        Return $"O tipo de envio pela api deve ser '{objTipoDebito}', o registro com a empresa: {Empresa}, obra: {Obra}, processo: {Processo}, parcela: {Parcela}, são do tipo {Trim(ActR.Fields("TipoChq_Proc").Value.ToString)}"

                    End If
                End If

                ' Clears the filter applied above. The Return statements inside this branch leave
                ' the method before this line.
                repBanco.DefaultView.Filter = ""
            Else
                Return $"Não foram encontrados registros com a empresa: {Empresa}, obra: {Obra}, processo: {Processo}, parcela: {Parcela}"
            End If

            ' An empty string is the success result for callers of EmitirParcela.
            Return String.Empty

        Catch ex As Exception
            ' Rethrows unchanged, so errors from the queries or helpers reach the caller with
            ' their original stack trace.
            Throw
        End Try
    End Function

    Public Function ConfirmarDebitoConta() As String

        Return ""

    End Function

End Class
