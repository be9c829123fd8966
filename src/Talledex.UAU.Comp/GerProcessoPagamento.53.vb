' Confirms one payment-process installment for emission: it loads the installment with its process
' header and parameters, runs a fixed chain of checks, and on success sets its status to 1 and
' records who approved it and when. The method returns an empty string on success and a
' user-facing Portuguese message on the first failed check, so callers test for an empty result
' rather than catching errors. Each check returns as soon as it fails. The local Confirma flag
' lets the later checks and the UPDATE be skipped without returning. Configuration values arrive
' as "Sim"/other strings and Boolean flags chosen by the caller.
Imports System.Runtime.InteropServices
Imports UAU.Cobranca.Services.Dto
Imports UAU.Pagamentos.Dtos
Imports UAU.Pagamentos.Interfaces
Imports UAU.Recebimentos.Dto

Partial Public Class GerProcessoPagamento

    ''' <summary>
    ''' Empresa, Obra, Processo and Parcela together identify one row of Parc_Proc. The strConfig*
    ''' strings switch optional checks on when they equal "Sim" in any letter case.
    ''' confCodBarraDivergente and confProcessoPagamentoDuplicado are the caller's answers for
    ''' letting a divergent barcode or a detected duplicate go through. repBanco holds the bank
    ''' accounts used for the permission step.
    ''' </summary>
    Public Function ConfirmaParcela(Empresa As Integer, Obra As String, Processo As Integer,
                                    Parcela As Integer, Usuario As String, strConfigDuploCodBarra As String, strConfigDuploRecProc As String,
                                    confCodBarraDivergente As Boolean, strConfigObrigarNfConferida As String,
                                    strConfigRelacProvisionamento As String, confProcessoPagamentoDuplicado As Boolean, repBanco As Repositorio.BancoContaUsuarios) As String

        ' Confirma starts True and is only turned False by a failed check. The later blocks test
        ' it, so clearing it skips the remaining validations and the UPDATE.
        Dim SqlConf As String = "", Mens As String = "", rs As New UAUADODB.Recordset, rsConfig As New UAUADODB.Recordset,
            Confirma As Boolean = True
        ' This keeps its default False unless the Débito Eletrônico branch sets it. It exempts
        ' grouped payroll processes from the payment-form and boleto-status checks.
        Dim isGerarPagamentoFolha As Boolean

        Dim Banco As String = ""
        ' intExt is never assigned here, so ValidaDadosArqPagBanco always receives an empty string
        ' through it.
        Dim intExt As String = ""
        Dim daoImpl As New DAL.SqlClientEntity

        Dim abFechamFiscal As New GerFechamFiscal
        Dim Respos As New ResultadoExecucao
        Dim strBarraProc As String
        Dim neg As New GerConfiguracoesUAU
        Dim negFinanceiro As New GerFinanceiro
        Dim chaveProcesso As String = ""

        Try
            ' The key is built in the order company-site-process-installment and is embedded in
            ' every message. For example, Empresa 3, Obra "OB1", Processo 120 and Parcela 2 give
            ' "3-OB1-120-2".
            chaveProcesso = String.Concat(Empresa.ToString(), "-", Obra, "-", Processo.ToString(), "-", Parcela.ToString())

            ' ValPagar_proc is the net amount passed to the comment routine after confirmation:
            ' value plus additions minus discount. For example, 1000 + 50 - 20 gives 1030.
            SqlConf = "select p.Empresa_proc, p.Obra_Proc, p.Num_Proc, p.NumParc_Proc, p.Conf_Proc, p.banContParc_proc, " & vbCrLf &
                      "                    p.Conta_Proc, p.DtPagParc_Proc, p.TipoChq_Proc, p.CodPesNovoBeneficiario_proc, p.tipopagParc_proc," & vbCrLf &
                      "                    p.CodigoBarra_Proc, p.Grupo_Proc, p.PixCopiaCola_Proc, p.StatusBoleto_Proc, " & vbCrLf &
                      "                    ((p.ValorParc_Proc + p.AcrescParc_Proc) - p.DescParc_Proc) AS ValPagar_proc, " & vbCrLf &
                      "                    d.IntExt_Proc, d.TipoDoc_Proc, dpp.EmpresaProcPaiReemb_ProcPar, dpp.ChaveNFe_ProcPar, dpp.StatusNFe_ProcPar, d.CodForn_Proc, d.Contrato_Proc, d.CodMed_Proc from Parc_Proc p "
            SqlConf &= " inner join Dados_Proc d on d.Empresa_proc = p.Empresa_proc and d.Obra_Proc = p.Obra_Proc and d.Num_Proc = p.Num_Proc "
            ' These are inner joins, so an installment with no matching Dados_Proc or
            ' DadosProcParam row comes back as EOF and produces the "not found" message at the
            ' end.
            SqlConf &= " inner join DadosProcParam dpp on dpp.Empresa_ProcPar = p.Empresa_proc and dpp.Obra_ProcPar = p.Obra_Proc and dpp.NumProc_ProcPar = p.Num_Proc "

            ' Only Obra is text and has its single quotes doubled. Empresa, Processo and Parcela
            ' are integers and are formatted straight into the filter.
            SqlConf &= String.Format(" where  p.Empresa_proc = {0} And p.Obra_Proc = '{1}' and p.Num_Proc = {2} and p.NumParc_Proc = {3}",
                                 Empresa, Replace(Obra, "'", "''"), Processo, Parcela)
            rs = daoImpl.LoadSqlRecordset(SqlConf, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

            If Not rs.EOF Then
                ' The view is filtered to the installment's bank and account only when the
                ' repository has rows. The bank number goes through MetodosGerais.Dbl and the
                ' account is quoted as text.
                If repBanco.RowCount > 0 Then repBanco.DefaultView.Filter = String.Format("Banco_BcoCont = {0} AND Conta_BcoCont = '{1}'",
                                                                                          MetodosGerais.Dbl(rs.Fields("BanContParc_Proc").Value),
                                                                                          rs.Fields("Conta_Proc").Value)
                ' Processing continues only when RowCount reads zero at this point. Any other
                ' count returns the no-permission message near the end of the method.
                If repBanco.RowCount = 0 Then
                    ' Checks whether the cash/accounting period is closed for the installment's
                    ' payment date, bank and account. A failed result returns its message
                    ' unchanged from the matching Else.
                    Respos = abFechamFiscal.FechouCaixaContabil(rs.Fields("DtPagParc_Proc").Value, 5, Empresa, rs.Fields("DtPagParc_Proc").Value, 0, MetodosGerais.Dbl(rs.Fields("BanContParc_Proc").Value), rs.Fields("Conta_Proc").Value, True)

                    If Respos.Sucesso Then

                        ' This is a validation by document type for the operation. It runs before
                        ' the bank and emission-type checks, so its message takes precedence over
                        ' theirs.
                        Respos = ValidarConfirmacaoProcessoTipoOperacao(rs.Fields("Empresa_proc").Value,
                                                                        rs.Fields("obra_proc").Value,
                                                                        rs.Fields("Num_Proc").Value,
                                                                        rs.Fields("TipoDoc_Proc").Value,
                                                                        rs.Fields("NumParc_Proc").Value)

                        If Not Respos.Sucesso Then
                            Return Respos.Mensagem
                        End If

                        ' A bank code of 0 means no bank was chosen, and an empty TipoChq_Proc
                        ' means no emission type. Each returns its own message further down.
                        If rs.Fields("BanContParc_Proc").Value <> 0 Then
                            If rs.Fields("TipoChq_Proc").Value <> "" Then
                                ' Banco is a quoted key in the order
                                ' process-site-company-installment, which differs from
                                ' chaveProcesso. The earlier example gives "'120-OB1-3-2'". It is
                                ' passed to ValidaDadosArqPagBanco and AprovouVincProcTributo.
                                Banco = "'" & rs.Fields("Num_proc").Value & "-" & rs.Fields("Obra_proc").Value & "-" & rs.Fields("Empresa_proc").Value & "-" & rs.Fields("NumParc_proc").Value & "'"

                                ' Conf_Proc is read again from Parc_Proc at this point instead of
                                ' being taken from the first query's row. This means the DVQ
                                ' decision uses the stored value as it stands now.
                                SqlConf = "SELECT Conf_proc FROM Parc_Proc WHERE Empresa_proc = " & rs.Fields("Empresa_proc").Value & " AND Num_Proc = " & rs.Fields("Num_Proc").Value & " AND Obra_Proc = '" & rs.Fields("Obra_Proc").Value & "'"
                                SqlConf &= " AND NumParc_proc = " & rs.Fields("NumParc_proc").Value
                                rsConfig = daoImpl.LoadSqlRecordset(SqlConf, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                                ' The comparison ignores letter case, so "dvq" also passes. Any
                                ' other value goes to Case Else, which refuses the installment.
                                Select Case UCase(rsConfig.Fields("Conf_Proc").Value)
                                    Case "DVQ"
                                        ' This passes when there is no reimbursement parent
                                        ' company (0), or when there is one and the emission type
                                        ' is exactly "Débito Eletrônico". For example, a parent
                                        ' company of 5 with a cheque emission type gets the
                                        ' reimbursement message.
                                        If MetodosGerais.Dbl(rs.Fields("EmpresaProcPaiReemb_ProcPar").Value) = 0 Or
                                            (MetodosGerais.Dbl(rs.Fields("EmpresaProcPaiReemb_ProcPar").Value) > 0 And
                                             rs.Fields("TipoChq_Proc").Value = "Débito Eletrônico") Then
                                            Confirma = True

                                            ' The NF-e status is checked only when a key is
                                            ' present and its status is nonzero. Only status 1
                                            ' blocks; a status such as 2 passes.
                                            If Not String.IsNullOrEmpty(rs.Fields("ChaveNFe_ProcPar").Value.ToString()) And
                                                MetodosGerais.Dbl(rs.Fields("StatusNFe_ProcPar").Value) <> 0 Then
                                                If rs.Fields("StatusNFe_ProcPar").Value = 1 Then
                                                    Dim Mensagem = $"O item com chave '{chaveProcesso}' está com nota fiscal eletrônica pendente de geração, não será possível confirmá-lo."
                                                    Confirma = False
                                                    Return Mensagem
                                                End If
                                            End If

                                            If rs.Fields("TipoChq_Proc").Value = "Débito Eletrônico" Then
                                                ' Type 18 is payroll. A payroll installment set to
                                                ' Débito Eletrônico is rejected when the check
                                                ' against arquivoGerado returns False.
                                                If rs.Fields("TipoDoc_Proc").Value = 18 AndAlso Not ValidarStatusProcTipoFolha(rs.Fields("Empresa_Proc").Value,
                                                       rs.Fields("Obra_Proc").Value,
                                                       rs.Fields("Num_Proc").Value,
                                                       ResultadoExecucao.StatusProcessoGerdProc.arquivoGerado) Then
                                                    Confirma = False
                                                    Return $"Processos de pagamento de folha (18), onde o arquivo foi gerado na tela de 'Gerar arquivo pagamento folha', não podem ser configurados como Débito Eletrônico. Chave - '{chaveProcesso}'"
                                                End If

                                                If Confirma Then

                                                    isGerarPagamentoFolha = False

                                                    ' A payroll installment whose check against
                                                    ' agrupadoGerarArquivo returns True is treated as
                                                    ' grouped for file generation. This skips the
                                                    ' payment-form and boleto-status requirements below.
                                                    If rs.Fields("TipoDoc_Proc").Value = 18 Then
                                                        isGerarPagamentoFolha = ValidarStatusProcTipoFolha(rs.Fields("Empresa_Proc").Value,
                                                       rs.Fields("Obra_Proc").Value,
                                                       rs.Fields("Num_Proc").Value,
                                                       ResultadoExecucao.StatusProcessoGerdProc.agrupadoGerarArquivo)
                                                    End If

                                                    If rs.Fields("tipopagparc_proc").Value.ToString() = "" And Not isGerarPagamentoFolha Then
                                                        Dim Mensagem = $"O item com chave '{chaveProcesso}' não tem forma de pagamento escolhida, não será possível confirmá-lo."
                                                        Confirma = False
                                                        Return Mensagem
                                                    End If

                                                    'Verificação banco x tipo pagamento -> OK
                                                    strBarraProc = ""
                                                    ' This checks that the bank, account, supplier,
                                                    ' payment form, barcode, group, new-beneficiary and
                                                    ' PIX data fit together. After the call, Mens
                                                    ' supplies the failure text, and a non-empty
                                                    ' strBarraProc marks a divergent barcode.
                                                    Dim Resp As Boolean = ValidaDadosArqPagBanco(1,
                                                    MetodosGerais.Dbl(rs.Fields("BanContParc_Proc").Value),
                                                    rs.Fields("Conta_Proc").Value.ToString(),
                                                    rs.Fields("Empresa_Proc").Value,
                                                    rs.Fields("CodForn_Proc").Value,
                                                    MetodosGerais.Dbl(rs.Fields("tipopagparc_proc").Value.ToString()),
                                                    rs.Fields("CodigoBarra_Proc").Value.ToString(), "", rs.Fields("Grupo_Proc").Value.ToString(), Banco, intExt, Mens, strBarraProc, 0, rs.Fields("CodPesNovoBeneficiario_proc").Value.ToString(), rs.Fields("PixCopiaCola_Proc").Value.ToString(), strConfigDuploCodBarra)
                                                    If Resp = False Then
                                                        Confirma = False
                                                        Return Mens & $" Item com chave '{chaveProcesso}'"
                                                    End If
                                                    ' When the barcode diverges and the caller did not
                                                    ' allow it, Confirma becomes False without a return.
                                                    ' The remaining checks and the UPDATE are then
                                                    ' skipped, and the method still reaches the
                                                    ' empty-string return.
                                                    If Not String.IsNullOrEmpty(strBarraProc) Then
                                                        Confirma = confCodBarraDivergente
                                                    End If
                                                End If
                                                ' A StatusBoleto_Proc that is empty or 0 (through
                                                ' MetodosGerais.Dbl) counts as no payment type
                                                ' chosen, except for grouped payroll installments.
                                                If MetodosGerais.Dbl(rs.Fields("StatusBoleto_Proc").Value.ToString()) = 0 And Not isGerarPagamentoFolha Then
                                                    Dim Mensagem = $"O item com chave '{chaveProcesso}' não tem tipo de pagamento escolhido, não será possível confirmá-lo."
                                                    Confirma = False
                                                    Return Mensagem
                                                End If
                                            ElseIf rs.Fields("TipoDoc_Proc").Value = 18 AndAlso
                                                ValidarStatusProcTipoFolha(rs.Fields("Empresa_Proc").Value,
                                                       rs.Fields("Obra_Proc").Value,
                                                       rs.Fields("Num_Proc").Value,
                                                       ResultadoExecucao.StatusProcessoGerdProc.agrupadoGerarArquivo) Then
                                                Confirma = False
                                                Return $"Processos de pagamento de folha (18) que estão agrupados para pagamento (Status 4 - Gerar arquivo), só podem ser configurados como Débito Eletrônico. - Chave '{chaveProcesso}'"
                                            End If

                                            If Confirma Then
                                                ' For payroll this check runs the opposite way from
                                                ' the others. A successful result from
                                                ' ValidaProcessoPagamentoFolha is what blocks
                                                ' confirmation, with the message about missing
                                                ' payroll calculations.
                                                If rs.Fields("TipoDoc_Proc").Value = 18 Then
                                                    'M584 - Pagamento de folha será realizado no modo de lote
                                                    Respos = ValidaProcessoPagamentoFolha(rs.Fields("Num_Proc").Value.ToString(), _
                                                 CInt(rs.Fields("TipoDoc_Proc").Value.ToString()), CInt(rs.Fields("Empresa_Proc").Value), rs.Fields("Obra_Proc").Value.ToString())
                                                    If Respos.Sucesso Then
                                                        Confirma = False
                                                        Return "Não será possível gerar o processo: " & rs.Fields("Num_Proc").Value & ", da Empresa: " & rs.Fields("Empresa_Proc").Value & " Obra: " _
                                 & rs.Fields("Obra_Proc").Value & ", pois o mesmo é do tipo " & rs.Fields("TipoDoc_Proc").Value & " - Folha de pagamento, e não foi encontrado " _
                                 & vbCrLf & "cálculo gerados para este processo no módulo folha de pagamento :" & vbCrLf & "Por favor, entre em contato com o suporte."
                                                    End If
                                                End If

                                                If Confirma Then
                                                    'CONFIRMAÇÃO DE EMISSÃO DE PARCELAS: IMPEDIR A CONFIRMAÇÃO DE TRIBUTOS NÃO CONFIRMADOS. 
                                                    Respos = negFinanceiro.AprovouVincProcTributo(Banco, True, "")
                                                    If Not Respos.Sucesso Then
                                                        Confirma = False
                                                        Return Respos.Mensagem
                                                    End If
                                                End If

                                                'Válidação do recebimento duplicado
                                                If Confirma AndAlso String.Equals(strConfigDuploRecProc, "Sim", StringComparison.OrdinalIgnoreCase) Then

                                                    'M1103
                                                    'Se não estiver na configuração "Percentual m1103", então permitir a geração, pois não é duplicação para valores de crédito a menor
                                                    Respos = VerificaPagamentoDuplicado(rs.Fields("Empresa_proc").Value, rs.Fields("Obra_Proc").Value,
                                                    rs.Fields("Num_Proc").Value, rs.Fields("NumParc_Proc").Value, 0, Usuario)

                                                    ' A successful result with a message means a
                                                    ' duplicate was found. A Confirmacao-type result can
                                                    ' be overridden by confProcessoPagamentoDuplicado;
                                                    ' any other type returns the message. A failed
                                                    ' result also returns its message, and a successful
                                                    ' result with an empty message passes.
                                                    If Respos.Sucesso And Not String.IsNullOrEmpty(Respos.Mensagem) Then
                                                        Confirma = False
                                                        If Respos.Tipo = ResultadoExecucao.TipoMensagemResultadoExecucao.Confirmacao Then
                                                            If (confProcessoPagamentoDuplicado) Then
                                                                Confirma = True
                                                            Else
                                                                SqlConf = String.Format("Existe outro processo em emissão pago, onde o documento fiscal vínculado a ele possui mesmo VALOR e FORNECEDOR do documento fiscal vínculado ao processo da empresa - chave do processo: {0}", chaveProcesso)

                                                                Return SqlConf
                                                            End If
                                                        Else
                                                            Return Respos.Mensagem
                                                        End If
                                                    ElseIf Respos.Sucesso = False Then
                                                        Return Respos.Mensagem
                                                    End If
                                                End If

                                            End If

                                            ' This runs whatever the value of Confirma. Any
                                            ' nonzero status found at this point means the
                                            ' installment was confirmed after the first read, and
                                            ' it is reported as confirmed by another user.
                                            SqlConf = "SELECT StatusParc_proc FROM Parc_Proc " & vbCrLf &
                                                      "WHERE Empresa_proc = " & rs.Fields("Empresa_proc").Value & vbCrLf &
                                                      "AND Obra_Proc = '" & rs.Fields("Obra_Proc").Value & "'" & vbCrLf &
                                                      "AND Num_Proc = " & rs.Fields("Num_Proc").Value & vbCrLf &
                                                      "AND NumParc_Proc = " & rs.Fields("NumParc_Proc").Value & vbCrLf &
                                                      "AND StatusParc_proc <> 0"

                                            rsConfig = daoImpl.LoadSqlRecordset(SqlConf, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)

                                            If Not rsConfig.EOF Then
                                                Confirma = False
                                                Return $"O item com chave '{chaveProcesso}' já foi confirmado por outro usuário."
                                            End If

                                            If Confirma Then
                                                'Verifico se existe Nota fiscal com valor total menor do que o valor de processo, 
                                                'mas que esteja em processo de liquidação para revisão em substituições, 
                                                'para verificar se já existe uma substituição feita, porém menor do que a total e não liquidada. 
                                                Respos = ValidarTotalProcessoComTotalNotaFiscal(rs.Fields("Empresa_proc").Value, rs.Fields("Obra_Proc").Value, rs.Fields("Num_Proc").Value, 0, rs.Fields("NumParc_Proc").Value)
                                                If Not Respos.Sucesso Then
                                                    Dim Mensagem = $"O item com chave '{chaveProcesso}' não pode ser confirmado!" & ControlChars.NewLine & ControlChars.NewLine & Respos.Mensagem
                                                    Confirma = False
                                                    Return Mensagem
                                                End If
                                            End If

                                            If Confirma Then
                                                ' Both sides are upper-cased, so any letter case of
                                                ' "Sim" turns on the requirement for a checked
                                                ' invoice.
                                                If UCase(strConfigObrigarNfConferida) = UCase("Sim") Then

                                                    Respos = ValidarNotaFiscalConferida(rs.Fields("Empresa_proc").Value, rs.Fields("Obra_Proc").Value, rs.Fields("Num_Proc").Value, rs.Fields("NumParc_Proc").Value)
                                                    If Not Respos.Sucesso Then
                                                        Dim Mensagem = $"O item com chave '{chaveProcesso}' não pode ser confirmado!" & ControlChars.NewLine & ControlChars.NewLine & Respos.Mensagem
                                                        Confirma = False
                                                        Return Mensagem
                                                    End If
                                                End If
                                            End If

                                            If Confirma Then
                                                ' The provisioning-invoice check follows the same
                                                ' on/off rule. Like the two checks before it, its
                                                ' message is prefixed with the key and a blank line.
                                                If UCase(strConfigRelacProvisionamento) = UCase("Sim") Then

                                                    Respos = VerificarNotaFiscalProvisionamento(rs.Fields("Empresa_proc").Value, rs.Fields("Obra_Proc").Value, rs.Fields("Num_Proc").Value, rs.Fields("NumParc_Proc").Value)
                                                    If Not Respos.Sucesso Then
                                                        Dim Mensagem = $"O item com chave '{chaveProcesso}' não pode ser confirmado!" & ControlChars.NewLine & ControlChars.NewLine & Respos.Mensagem
                                                        Confirma = False
                                                        Return Mensagem
                                                    End If
                                                End If
                                            End If

                                            If Confirma Then
                                                ' This sets status 1 and stamps the approval time as
                                                ' local time in ISO form with a T separator,
                                                ' together with the user name with its quotes
                                                ' doubled. The WHERE clause uses the row's own key
                                                ' fields.
                                                SqlConf = "UPDATE PARC_PROC SET StatusParc_proc = 1, DataAprovEmissao_proc = '" & DateAndTime.Now.ToString("yyyy-MM-ddTHH:mm:ss") & "',UsrAprovEmissao_proc = '" & Replace(Usuario, "'", "''") & "' WHERE Empresa_proc = " & rs.Fields("empresa_proc").Value & " " &
                                          "AND Obra_Proc = '" & rs.Fields("obra_proc").Value & "' " &
                                          "AND Num_Proc = " & rs.Fields("Num_Proc").Value & " " &
                                          "AND NumParc_Proc = " & rs.Fields("NumParc_Proc").Value

                                                daoImpl.ExecuteSql(SqlConf, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

                                                'Apenas chama o comentário se o processo confirmar.

                                                negFinanceiro.MontaComentarioProcessoPgto(rs.Fields("Empresa_proc").Value, rs.Fields("Obra_Proc").Value, rs.Fields("Num_Proc").Value, rs.Fields("NumParc_Proc").Value, 0,
                                                rs.Fields("TipoChq_Proc").Value, Convert.ToDouble(rs.Fields("ValPagar_proc").Value),
                                                Usuario, True)

                                                ' This runs after the UPDATE, and only when both
                                                ' Contrato_Proc and CodMed_Proc are numeric. A
                                                ' process with no contract or measurement linked
                                                ' has no measurement status to update.
                                                If IsNumeric(rs.Fields("Contrato_Proc").Value.ToString()) AndAlso IsNumeric(rs.Fields("CodMed_Proc").Value.ToString()) Then
                                                    ' The contract and measurement codes are converted
                                                    ' to Int32 and the process number to Long. The
                                                    ' company is passed as a string, and the measurement
                                                    ' status is set to Liquidado.
                                                    negFinanceiro.AtualiaStatusMedicao(CLng(rs.Fields("Num_Proc").Value), CInt(rs.Fields("NumParc_Proc").Value), Convert.ToInt32(rs.Fields("Contrato_Proc").Value.ToString()), Convert.ToInt32(rs.Fields("CodMed_Proc").Value.ToString()), ResultadoExecucao.StatusMedicao.Liquidado, True, "", False, CStr(rs.Fields("Empresa_Proc").Value))
                                                End If
                                            End If

                                            ' This empty string is returned whenever execution
                                            ' reaches this point, including when Confirma was
                                            ' cleared by the divergent-barcode rule and no UPDATE
                                            ' ran.
                                            Return String.Empty
                                        Else
                                            ' Reached when the reimbursement condition above
                                            ' fails: a parent reimbursement company is set but the
                                            ' emission type is not "Débito Eletrônico".
                                            Return $"Só é possível confirmar transação financeira (processo de reembolso) com tipo de emissão 'Débito eletrônico'. Chave '{chaveProcesso}'"
                                        End If

                                    Case Else
                                        Return $"O item com chave '{chaveProcesso}' não tem confirmação de 'DVQ'(Data, Valor e Quantidade), não será possível confirmá-lo."
                                End Select

                            Else
                                Return $"O item com chave '{chaveProcesso}' não tem um tipo de emissão escolhido, não será possível confirmá-lo."
                            End If
                        Else
                            Return $"O item com chave '{chaveProcesso}' não tem um banco escolhido, não será possível confirmá-lo."
                        End If

                    Else
                        Return Respos.Mensagem
                    End If
                Else
                    Return $"O item com chave '{chaveProcesso}', O usuário não tem permissão no banco."
                End If
            Else
                ' Reported when the joined query returns no row, either because the installment
                ' does not exist or because a joined header or parameter row is missing.
                Return $"Não foram encontrados registros com a empresa: {Empresa}, obra: {Obra}, processo: {Processo}, parcela: {Parcela}"
            End If

        Catch ex As Exception
            ' Any exception is turned into its message text and returned like a validation
            ' message, so callers cannot tell it apart from a refused confirmation.
            Return ex.Message
        End Try

    End Function


End Class
