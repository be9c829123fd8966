' Validation rules for payment processes and their installments, called before a financial screen
' saves a change. Each public function returns a ResultadoExecucao, with Sucesso and messages
' telling the caller whether the change may go ahead. The functions are independent of each other.
' Each builds its own permission, process and repository helpers, then reads data through
' repository queries or SQL strings in which single quotes in obra are doubled. Most checks return
' at the first failure, and any exception is rethrown unchanged. The class holds no state shared
' between calls apart from the disposal flag.
Imports System.Text
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.GerStatusPgtoAbst
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Dal.Contracts
Imports Talledex.UAU.Repositorio.Excecoes
Imports Talledex.UAU.Infra
Imports UAU.Pessoas.Services
Imports UAU.TeldeLin
Imports Talledex.UAU.Interfaces.Infra


<ComClass()>
Partial Public Class GerFinanceiro
    Implements IDisposable

    ''' <summary>
    ''' Valida alteração de forncedor na tela de FIINCPROC e FIPAGAMENTO
    ''' </summary>
    Public Function ValidarAlterarFornecedorManutencaoParcela(
                ByVal empresa As Integer,
                ByVal obra As String,
                ByVal processo As Integer,
                ByVal confProc As String,
                ByVal usuario As String,
                ByVal numParcela As Short) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim resultadoCaixaContabil As New ResultadoExecucao
        Dim parcProc As New Parc_Proc
        Dim validadePermissao As New ValidadePermissao
        Dim gerPermissoes As New GerPermissoes
        Dim gerProcessoPagamento As New GerProcessoPagamento
        Dim gerFechamFiscal As New GerFechamFiscal

        Try

            ' The broad Autorizacao_Aprovacao permission on FIALTERAFORN is tried first. Only when
            ' it is missing does the code fall back to Alteracao scoped to this empresa and obra,
            ' and only the fallback's message reaches the caller.
            validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuario, TelasConhecidas.FIALTERAFORN, EnumPermissaoUAU.Autorizacao_Aprovacao)
            If Not validadePermissao.TemPermissao Then
                validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuario,
                                                                         empresa,
                                                                         obra,
                                                                         TelasConhecidas.FIALTERAFORN,
                                                                         EnumPermissaoUAU.Alteracao)
                If Not validadePermissao.TemPermissao Then
                    resultado.Sucesso = validadePermissao.TemPermissao
                    resultado.AddMensagem(validadePermissao.MensValidacao)
                    Return resultado
                End If
            End If

            ' Only the length of confProc is tested here: a 3-character value is rejected, while a
            ' value of 2 characters or fewer passes to the paid-installment check.
            If Len(confProc) > 2 Then
                resultado.Sucesso = False
                resultado.AddMensagem("Para alterar o Fornecedor, a confirmação D, V ou Q deverá ser retirada.")
                Return resultado
            End If

            ' Any paid-account row for the process, whatever its status, blocks the supplier
            ' change for every installment, not only numParcela.
            Dim cpRep = gerProcessoPagamento.ConsultarContasPagas(empresa, obra, processo, GerProcessoPagamento.StatusContasPagas.Ambos, 0)

            If cpRep.RowCount > 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("Já possui parcela(s) paga(s) desse processo, o fornecedor não pode ser alterado.")
                Return resultado
            End If

            ' Loads every installment of the process once. The same recordset serves both the
            ' emission-confirmation search and the lookup of the requested installment.
            parcProc = gerProcessoPagamento.ConsultarDadosParcProc(empresa, obra, processo)


            If parcProc.RowCount > 0 Then
                ' Find moves the cursor to the first matching row, so not being at EOF means at
                ' least one installment is confirmed for emission.
                parcProc.DefaultView.Find("ConfEmissao_Proc = 1 ")
                If Not parcProc.DefaultView.EOF Then
                    resultado.Sucesso = False
                    resultado.AddMensagem("Já possui parcela(s) confirmada(s) para emissão desse processo, o fornecedor não pode ser alterado.")
                    Return resultado
                End If
            End If

            parcProc.DefaultView.Filter = ""
            ' Positions on the installment being edited. If it is not found the cursor stays at
            ' EOF, the accounting-close check is skipped and the result is success.
            parcProc.DefaultView.Find($"NumParc_Proc = {numParcela} ")

            If Not parcProc.DefaultView.EOF Then
                ' The installment's payment date DtPagParc_Proc is passed as both date arguments,
                ' so only that single day is tested. On failure, the returned Mensagem is appended
                ' to the user text.
                resultadoCaixaContabil = gerFechamFiscal.FechouCaixaContabil(CDate(parcProc.DefaultView.Fields("DtPagParc_Proc").Value), 0, empresa, CDate(parcProc.DefaultView.Fields("DtPagParc_Proc").Value), 0, 0, "", True)

                If Not resultadoCaixaContabil.Sucesso Then
                    resultado.Sucesso = False
                    resultado.AddMensagem($"O fornecedor não pode ser alterado. {resultadoCaixaContabil.Mensagem}")
                    Return resultado
                End If
            End If

            ' Success is reached only after permission, confirmation length, paid accounts,
            ' emission confirmation and accounting close have all passed.
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            ' A bare Throw keeps the original stack trace; the handler adds nothing to the error.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Valida se a alteração de valorAlterado é permitida
    ''' </summary>
    ''' <property name="valorAlterado">Valor que será alterado, precisa referenciar outra condição antes de ser utilizado fora da validação (ConfQ_Proc = True É equivalente ao ValorAlterado = Sim</property>
    Public Function ValidarAlteracaoAntecipadoProc(
                    ByVal empresa As Integer,
                    ByVal obra As String,
                    ByVal processo As Integer,
                    ByVal valorAlterado As ProcAntecipado,
                    ByVal tipoDocumento As Byte,
                    ByVal usuario As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim repParcProc As New Parc_Proc
        Dim validadePermissao As New ValidadePermissao
        Dim gerPermissoes As New GerPermissoes
        Dim gerProcessoPagamento As New GerProcessoPagamento
        Dim contasPagas As New ContasPagas
        Dim historicoEntrega As New HistoricoEntrega

        Try

            ' Starts as success because the checks below only switch it to False. Several of them
            ' may add messages before the final return.
            resultado.Sucesso = True

            Dim listaTipoOrigemAntecipado As Byte() = {0, 2, 10, 11}

            ' The origin-type restriction applies only when switching to Sim. For example,
            ' tipoDocumento 5 with Sim is rejected with the allowed list, while 5 with Nao goes on
            ' to the permission check.
            If (valorAlterado = ProcAntecipado.Sim AndAlso Not listaTipoOrigemAntecipado.Contains(tipoDocumento)) Then
                resultado.AddMensagem("Não é possível que o processo seja antecipado quando não for do tipo:")
                resultado.AddMensagem("0 - Cotação")
                resultado.AddMensagem("2 - Compra de materiais")
                resultado.AddMensagem("10 - Acomp. de entr. s/ estoque")
                resultado.AddMensagem("11 - Compra de patrimônio")
                resultado.Sucesso = False
                Return resultado
            End If

            ' The same Inclusao permission on FICONFQANTECIPADO is required in both directions,
            ' and it is checked only after the type test.
            validadePermissao = gerPermissoes.UsuarioPossuiPermissao(usuario, TelasConhecidas.FICONFQANTECIPADO, EnumPermissaoUAU.Inclusao)

            If Not validadePermissao.TemPermissao Then
                resultado.Sucesso = validadePermissao.TemPermissao
                resultado.AddMensagem(validadePermissao.MensValidacao)
                Return resultado
            End If

            'Quando a alteração for para NÃO que seja antecipado, será verificado se existem entregas do processo e se existem parcelas com confirmação Q
            If valorAlterado = ProcAntecipado.Nao Then

                'Verificando se existe parcelas com confirmação Q
                repParcProc = gerProcessoPagamento.ConsultarDadosParcProc(empresa, obra, processo)
                ' Stops at the first installment whose Conf_Proc contains Q in any case. Assigning
                ' Mensagem, rather than adding to it, sets the single Q message.
                Do While Not repParcProc.DefaultView.EOF
                    If repParcProc.Conf_Proc.ToString.ToUpper.Contains("Q") Then
                        resultado.Mensagem = "Há parcelas com confirmação Q."
                        resultado.Sucesso = False
                        Exit Do
                    End If
                    repParcProc.MoveNext()
                Loop

                ' Paid accounts are scanned only when no pending installment had Q, because both
                ' scans produce the same message.
                If resultado.Sucesso Then
                    contasPagas = gerProcessoPagamento.ConsultarContasPagas(empresa, obra, processo, GerProcessoPagamento.StatusContasPagas.Ambos, 0)
                    Do While Not contasPagas.DefaultView.EOF

                        If contasPagas.ConfProc_Pag.ToString.ToUpper.Contains("Q") Then
                            resultado.Mensagem = "Há parcelas com confirmação Q."
                            resultado.Sucesso = False
                            Exit Do
                        End If
                        contasPagas.MoveNext()
                    Loop
                End If

                'Verificando se existe entregas do processo
                historicoEntrega.loadDefaultView(String.Format("SELECT NumProc_Hen
                                                                 FROM HistoricoEntrega 
                                                                WHERE Empresa_Hen = {0}
                                                                  AND Obra_Hen =  '{1}'
                                                                  AND NumProc_Hen = {2}
                                                                  AND Qtde_Hen <> QtdeCancelada_Hen", empresa, Replace(obra, "'", "''"), processo))

                ' The delivery query runs whether or not a Q was found, so a process can fail with
                ' both the Q message and the deliveries message. Rows whose delivered quantity
                ' equals the cancelled quantity are excluded by the query.
                If historicoEntrega.RowCount > 0 Then
                    resultado.AddMensagem("O processo já possui entregas.")
                    resultado.Sucesso = False
                End If


                ' The closing sentence is appended once whenever any of the three checks failed.
                If Not resultado.Sucesso Then
                    resultado.AddMensagem("Não é possível retornar o processo para não antecipado.")
                    Return resultado
                End If


            End If

            ' For a change to Sim, reaching here means the type and permission checks passed and
            ' Sucesso is still True.
            Return resultado

        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Rejects installment maintenance when the process is linked to a sale in VincProcVend or has
    ''' one of the listed origin types. On rejection Sucesso is left as the new ResultadoExecucao
    ''' created it.
    ''' </summary>
    Public Function ValidarTipoProcPermiteManutencaoParcela(ByVal empresa As Integer, ByVal obra As String, ByVal processo As Integer, ByVal tipoDocumento As Byte) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim repVinculoProcessoVenda As New VincProcVend

        Try
            repVinculoProcessoVenda.loadDefaultView(String.Format(" SELECT * 
                                                              FROM VincProcVend 
                                                             WHERE EmpresaProc_Vpv = {0}
                                                               AND ObraProc_Vpv = '{1}'
                                                               AND Proc_Vpv = {2}", empresa, Replace(obra, "'", "''"), processo))

            ' Or evaluates both operands and the link query has already run, so either condition
            ' alone rejects. For example, tipoDocumento 2 with one VincProcVend row is still
            ' refused.
            If (New Byte() {5, 13, 14, 20, 21, 22, 23, 24}.Contains(tipoDocumento) Or repVinculoProcessoVenda.RowCount > 0) Then
                resultado.AddMensagem($"Não será possível dar manutenção em parcelas de venda interna ou com tipo de origem: 
   5 - Processo Interno
  13 - Adiantamento de Caixa de Obra
  14 - Repasse de Aluguel
  20 - Adiantamento de Comissão
  21 - Contas e Tributos
  22 - Processo de securitização
  23 - Impostos
  24 - Devolução de receita não reconhecida")
                Return resultado
            End If

            ' Success is set explicitly only when neither condition applies.
            resultado.Sucesso = True
            Return resultado


        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Bloco de validações da tela do FIPAGAMENTO quando a coluna do grid é alterada
    ''' </summary>
    ''' <param name="empresa">Empresa do processo</param>
    ''' <param name="obra">Obra do processo</param>
    ''' <param name="processo">Número do processo de pagamento</param>
    ''' <param name="parcela">"Número da parcela de pagamento"</param>
    ''' <param name="valorAnterior">"Valor anterior da coluna que será alterada"</param>
    ''' <param name="colunaAlterada">"Nome da coluna que será alterada"</param>
    Public Function VerificaGrupo(ByVal empresa As Integer,
                                  ByVal obra As String,
                                  ByVal processo As Integer,
                                  ByVal parcela As Integer,
                                  ByVal valorAnterior As String,
                                  ByVal colunaAlterada As String) As ResultadoExecucao

        ' msg collects the label of the changed column and is later concatenated into the user
        ' message.
        Dim res As New ResultadoExecucao
        Dim msg As Object = String.Empty
        Dim parcProc As New Parc_Proc

        Try

            ' Defaults to success, so every Case Else or early return means the changed column is
            ' not locked by a group.
            res.Sucesso = True

            ' The LEFT JOIN keeps the installment even without a linked tributo, in which case
            ' TipoTri_tvp comes back empty and the & "" turns it into an empty string.
            parcProc.loadDefaultView(String.Format(" SELECT Parc_Proc.Grupo_Proc, Parc_Proc.TipoChq_Proc, TributoVincProc.TipoTri_tvp
                                          FROM Parc_Proc 
                                     LEFT JOIN TributoVincProc
                                            ON Parc_Proc.Empresa_proc = TributoVincProc.Empresa_tvp
                                           AND Parc_Proc.Obra_Proc = TributoVincProc.ObraProc_tvp
                                           AND Parc_Proc.Num_Proc = TributoVincProc.NumProc_tvp
                                           AND Parc_Proc.NumParc_Proc = TributoVincProc.NumParcProc_tvp
                                         WHERE Parc_Proc.Empresa_Proc = {0}
                                           AND Parc_Proc.Obra_Proc = '{1}'
                                           AND Parc_Proc.Num_Proc = {2}
                                           AND Parc_Proc.NumParc_Proc = {3}", empresa, Replace(obra, "'", "''"), processo, parcela))

            ' No row means the installment was removed or changed after the screen loaded it, so
            ' the caller is told to refresh.
            If parcProc.RowCount = 0 Then
                res.Mensagem = "O registro foi alterado por outro usuário, favor atualizar a tela."
                res.Sucesso = False
                Return res
            End If

            'Verifica se é grupo
            If Trim(parcProc.GetColumn("GRUPO_PROC") & "") = "" Then Return res

            'tipo chq
            Select Case UCase(parcProc.GetColumn("TipoChq_Proc") & "")

                ' For DÉBITO ELETRÔNICO, bank, account, type, barcode and Pix are locked only when
                ' no tributo is linked. Supplier, nominal, payment code, payment type and convênio
                ' are locked regardless.
                Case "DÉBITO ELETRÔNICO"
                    Select Case UCase(colunaAlterada)
                        Case "BANCONTPARC_PROC", "CONTA_PROC", "TIPOCHQ_PROC", "CODIGOBARRA_PROC", "PIXCOPIACOLA_PROC"
                            ' A linked tributo of any type frees these five columns and returns
                            ' success immediately.
                            If UCase(parcProc.GetColumn("TipoTri_tvp") & "") = "" Then
                                Select Case UCase(colunaAlterada)
                                    Case "BANCONTPARC_PROC"
                                        msg = "O Banco"

                                    Case "CONTA_PROC"
                                        msg = "A Conta"

                                    Case "TIPOCHQ_PROC"
                                        msg = "Este processo com tipo Emissão"

                                    Case "CODIGOBARRA_PROC"
                                        msg = "O Cod. Barras"

                                    Case "PIXCOPIACOLA_PROC"
                                        msg = "O Pix copia e cola"

                                    Case Else
                                        Return res

                                End Select
                            Else
                                Return res
                            End If

                        Case "CODFORN_PROC"
                            msg = "O Cod. Fornecedor"

                        Case "CHQNOME_PROC"
                            msg = "O Nominal"

                        Case "TIPOPAGPARC_PROC"
                            msg = "O Cod. Pgto."

                        Case "STATUSBOLETO_PROC"
                            msg = "O Tipo Pgto."

                        Case "CONVENIOCONTA_PROC"
                            msg = "O convênio"

                        Case Else
                            Return res

                    End Select

                ' For CHEQUE AVULSO and DÉBITO C/C, only the nominal is always locked. Bank,
                ' account and type are locked only without a tributo link.
                Case "CHEQUE AVULSO", "DÉBITO C/C"
                    Select Case UCase(colunaAlterada)
                        Case "CHQNOME_PROC"
                            msg = "O Nominal"

                        Case "BANCONTPARC_PROC", "CONTA_PROC", "TIPOCHQ_PROC"
                            If UCase(parcProc.GetColumn("TipoTri_tvp") & "") = "" Then
                                Select Case UCase(colunaAlterada)
                                    Case "BANCONTPARC_PROC"
                                        msg = "O Banco"

                                    Case "CONTA_PROC"
                                        msg = "A Conta"

                                    Case "TIPOCHQ_PROC"
                                        msg = "Este processo com tipo Emissão"

                                    Case Else
                                        Return res

                                End Select
                            Else
                                Return res
                            End If

                        Case Else
                            Return res

                    End Select
                ' Any other cheque type, including an empty one, leaves grouped installments free
                ' to change.
                Case Else
                    Return res
            End Select

            ' Reaching this point means a locked column was changed. Success is restored below
            ' only for tributo type 6.
            res.Sucesso = False

            ' The payment code and payment type labels get tributo-specific messages when a
            ' tributo other than 6 is linked. For example, msg "O Cod. Pgto." with TipoTri_tvp "3"
            ' gives the form-of-payment message, while an empty TipoTri_tvp falls to the generic
            ' group message.
            If msg = "O Cod. Pgto." And parcProc.GetColumn("TipoTri_tvp") & "" <> "" And parcProc.GetColumn("TipoTri_tvp") & "" <> "6" Then
                res.Mensagem = "Não é possível alterar a forma do pagamento de processo vinculado a um tributo."
            ElseIf msg = "O Tipo Pgto." And parcProc.GetColumn("TipoTri_tvp") & "" <> "" And parcProc.GetColumn("TipoTri_tvp") & "" <> "6" Then
                res.Mensagem = "Não é possível alterar o tipo do pagamento de processo vinculado a um tributo."
            ElseIf parcProc.GetColumn("TipoTri_tvp") & "" <> "6" Then
                res.Mensagem = msg & " ( " & valorAnterior & " ) pertence há um grupo de emissão, por isso, não pode ser alterado."
            Else
                res.Sucesso = True
            End If


            Return res


        Catch
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Verifica o status dos pagamentos de folha vinculados ao processo.
    ''' </summary>
    ''' <param name="empresa">Código da empresa.</param>
    ''' <param name="obra">Código da obra.</param>
    ''' <param name="processo">Número do processo.</param>
    ''' <param name="tipoTeste">Tipo de teste a ser feito
    ''' 1-Também retorna sucesso quando não há pagamentos vinculados.
    ''' 4-Considera somente os pagamentos com Status 4-Baixado.
    ''' </param>
    ''' <returns>Retorna sucesso quando existe pagamento com Status 4-Baixado.</returns>
    Public Function ValidarStatusProcessoTipoFolha(
            ByVal empresa As Integer,
            ByVal obra As String,
            ByVal processo As Integer,
            ByVal tipoTeste As Byte) As ResultadoExecucao
        Dim result As New ResultadoExecucao
        ' A StringBuilder is used so the optional status filter can be appended to the base query.
        Dim strSQl As New StringBuilder
        Dim dadosProc As Dados_Proc

        Try
            'Faz o tratamento do filtro principal.
            strSQl.Append(String.Format("SELECT DISTINCT NumCapRH_Pgto, Status_Pgto 
                                           FROM PgtoFuncBanco  
                                          WHERE Empresa_pgto = {0}
                                            AND Obra_pgto = '{1}'
                                            AND NumProc_pgto = {2}", empresa, Replace(obra, "'", "''"), processo))

            'Faz o tratamento para a outra condição.
            If tipoTeste = 4 Then
                ' With tipoTeste 4 only status-4 rows are loaded, so any returned row already
                ' satisfies the Find below.
                strSQl.Append(" AND Status_Pgto = 4 ")
            End If

            dadosProc = New Dados_Proc()
            dadosProc.loadDefaultView(strSQl.ToString())

            ' With rows present, success means at least one row has Status_Pgto 4. With no rows,
            ' success depends only on tipoTeste being 1. Examples: tipoTeste 1 with only status-2
            ' rows fails, tipoTeste 1 with no rows succeeds, and tipoTeste 4 with only status-2
            ' rows loads nothing and fails.
            If dadosProc.RowCount > 0 Then
                dadosProc.DefaultView.Find("Status_Pgto = 4")
                result.Sucesso = (Not dadosProc.DefaultView.EOF)
            Else
                result.Sucesso = (tipoTeste = 1)
            End If

            Return result
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Valida se o tipo de operação, pode ser alterada para o processo/parcela do processo.
    ''' </summary>
    ''' <param name="empresa">Código da empresa.</param>
    ''' <param name="obra">Código da obra do processo.</param>
    ''' <param name="processo">Número do processo.</param>
    ''' <param name="parcela">Número da parcela.</param>
    ''' <param name="tipoOperacao">Tipo de operação à ser alterada.</param>
    ''' <param name="usuario">Usuário que fez a alteração.</param>
    ''' <returns>Retorna resultados da validação.</returns>
    Public Function ValidarAlteracaoTipoOperacaoProc(
    ByVal empresa As Integer,
    ByVal obra As String,
    ByVal processo As Integer,
    ByVal parcela As Integer,
    ByVal tipoOperacao As TipoOperacaoProcesso,
    ByVal usuario As String) As ResultadoExecucao

        ' Sucesso is assigned only in the branches below that allow the change. A path that
        ' assigns nothing keeps the initial value, and the explanation is appended only when that
        ' value is false.
        Dim resultadoNegocio As New ResultadoExecucao
        Dim validadorPermissao As New ValidadePermissao
        Dim objGerPermissoes As New GerPermissoes
        Dim cfg As New GerConfiguracoesUAU
        Dim aso As UAUADODB.Recordset
        Dim repNotFiscProc As New Notfisc_Proc
        Dim gerProcessoPagamento As New GerProcessoPagamento


        Try
            'Verifica se o usuário tem permissão para alterar o processo para ser sobrecarregado pelo selecionado. 
            validadorPermissao = objGerPermissoes.UsuarioPossuiPermissao(usuario, TelasConhecidas.CLPROVISIONADO, EnumPermissaoUAU.Alteracao)

            ' Without Alteracao on CLPROVISIONADO the permission message replaces Mensagem and
            ' nothing else is checked.
            If Not validadorPermissao.TemPermissao Then
                resultadoNegocio.Sucesso = validadorPermissao.TemPermissao
                resultadoNegocio.Mensagem = validadorPermissao.MensValidacao
                Return resultadoNegocio
            End If

            ' Narrowing empresa to Short throws an OverflowException for values outside the Short
            ' range. A successful result here means a linked fiscal document falls in a closed
            ' period, which blocks the change.
            If gerProcessoPagamento.PossuiDataDocFiscalFechada(CType(empresa, Short), processo, parcela, obra, True).Sucesso Then
                resultadoNegocio.Sucesso = False
                resultadoNegocio.Mensagem = "Não pode alterar o campo provisionado de um processo, 
que esteja vinculado a um doc. fiscal com data fechada contabilmente."
                Return resultadoNegocio
            End If


            'Verifica se na tela de alterar processo para sobrecarregado, esta configurado para processos provisionados quando o mesmo tiver doc fiscal vinculado
            If (cfg.ConsultarConfigGerais("ConfGeral", "WProvisionamentoDocFiscal", "-1") = "Sim") And (tipoOperacao <> TipoOperacaoProcesso.Adiantamento) Then
                'Consulta processos que possuem doc fiscal vinculados.
                aso = ConsultarDadosProcessosProvisionados(CShort(empresa), obra, processo, parcela).DefaultView

                ' Only the first row returned for the provisioned-process query is examined.
                If Not aso.EOF Then
                    'Verifica se o tipo de documento do processo é diferente de '18 - Comissão' e de '9 - Imposto'
                    If (aso.Fields("TipoDoc").Value <> 18) And (aso.Fields("TipoDoc").Value <> 9) Then

                        'Verifica se processo possui doc fiscal vinculado.
                        repNotFiscProc.Where.Empresa_proc.Value = empresa
                        ' The Where values are combined with AND by Query.Load, limiting the
                        ' lookup to fiscal documents of this exact installment.
                        repNotFiscProc.Where.Obra_Proc.Value = obra
                        repNotFiscProc.Where.Num_Proc.Value = processo
                        repNotFiscProc.Where.NumParc_Proc.Value = parcela
                        repNotFiscProc.Query.Load("AND")
                        ' Only two combinations assign success: a linked fiscal document with
                        ' Provisionado, and no fiscal document with NaoProvisionado. For example,
                        ' a document with NaoProvisionado assigns nothing and leads to the
                        ' configuration message below.
                        If (repNotFiscProc.RowCount > 0) And (tipoOperacao = TipoOperacaoProcesso.Provisionado) Then 'Caso selecionado 'não provisionado' e tenha doc fiscal o retorno será erro impedindo alteração
                            resultadoNegocio.Sucesso = True
                        ElseIf (repNotFiscProc.RowCount = 0) And (tipoOperacao = TipoOperacaoProcesso.NaoProvisionado) Then 'Caso selecionado 'provisionado' e não tenha doc fiscal o retorno será erro impedindo alteração
                            resultadoNegocio.Sucesso = True
                        End If
                    Else
                        'Permite alterar o tipo de operação quando tipo do doc. do processo é de 'impostos' ou 'comissão'
                        resultadoNegocio.Sucesso = True
                    End If
                Else
                    ' No provisioned-process row means there is nothing to enforce, so the change
                    ' is allowed.
                    resultadoNegocio.Sucesso = True
                End If
            Else
                ' The rule applies only when WProvisionamentoDocFiscal is "Sim" and the operation
                ' is not Adiantamento; otherwise the change is always allowed.
                resultadoNegocio.Sucesso = True
            End If

            ' The message lists the allowed alternatives, naming the operation opposite to the one
            ' requested: PROVISIONADO when NaoProvisionado was chosen, NÃO PROVISIONADO otherwise.
            If Not resultadoNegocio.Sucesso Then
                resultadoNegocio.AddMensagem("A configuração do sistema 'relacionar provisionamento de processos ao vínculo com documento fiscal' está definida como 'sim'." &
vbCrLf & "Sendo assim, todo processo(ou parcela do processo) que contém documento fiscal vinculado deve ser 'provisionado' e os que não contêm, devem ter a operação 'não provisionado'. " &
vbCrLf &
vbCrLf &
"Alterações do tipo de operação permitidas: " &
vbCrLf & "'ADIANTAMENTO' ou " & IIf(tipoOperacao = TipoOperacaoProcesso.NaoProvisionado, "'PROVISIONADO'.", "'NÃO PROVISIONADO'."))
            End If

            Return resultadoNegocio
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "IDisposable Support"

    ''' <summary>
    ''' Starts False. In the IDisposable pattern, a flag like this lets repeated Dispose calls skip
    ''' cleanup that has already run.
    ''' </summary>
    Private disposedValue As Boolean = False ' To detect redundant calls

#End Region

End Class
