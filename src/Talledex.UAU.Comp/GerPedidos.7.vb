' Checks an order's linked SI quantities against planning funds, e-mails an order, and spreads one
' order item's linked quantity across planning months. CalcularVerbaSiDisponivelTotalPL passes the
' linked items to ValidarSaldoVerbaPedido. PreencherListaPlanejamentoInsuficiente then turns the
' resulting table into ItemPlanejamentoInsuficiente objects, and the caller's SI links whose
' insumo appears among them are flagged. EnviarEmailPedido validates the sender, blind-copy and
' main addresses, builds an EmailMensagem and sends it, reporting bad input and send failures
' through a ResultadoExecucao rather than by throwing. CriarListaTransfCustoPedido walks pending
' SI rows and splits an item's quantity over the months that still have room under their planning
' limit.
Imports Talledex.UAU.Comp.Seguranca
Imports System.Data.OleDb
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Interfaces.Infra
Imports Talledex.UAU.Comp.DocumentosDigitais
Imports Talledex.UAU.Comp.Contratos.Edocs
Imports Talledex.UAU.Pessoas.Services
Imports Talledex.UAU.Dal.Interfaces

Partial Public Class GerPedidos
    Implements IDisposable

    ''' <summary>
    ''' Método que calcula o Valor das Verbas (Solicitada, Cotação, Contrato) da PL tendo como origem as informações de Si - PL por Inf.Vinc. Planejamento
    ''' </summary>
    ''' <returns>Retorna a Lista de Planejamento Insuficiente da PL (ItemPlanejamentoInsuficiente)</returns>
    ''' <remarks></remarks>
    Public Function CalcularVerbaSiDisponivelTotalPL(ByVal CodigoEmpresa As Short, ByVal CodigoObra As String, ByRef ListaVinculoSiPedido As List(Of SiPendente.VinculoSiPedido), ByVal ListaInfoSiVinculadaVerba As List(Of ItemPedSIInfo)) As List(Of SiPendente.ItemPlanejamentoInsuficiente)
        ' Starts empty, so a Nothing or empty ListaInfoSiVinculadaVerba returns an empty list and
        ' leaves every link in ListaVinculoSiPedido untouched.
        Dim ListaItemPlanejamentoInsuficiente As List(Of SiPendente.ItemPlanejamentoInsuficiente) = New List(Of SiPendente.ItemPlanejamentoInsuficiente)
        ' The table is handed to ValidarSaldoVerbaPedido and then read by
        ' PreencherListaPlanejamentoInsuficiente, so the rows that call leaves in it decide which
        ' insumos are reported.
        Dim ResultadoVerbaSiDisponivelTotalPL As DataTable = New DataTable()
        Try
            If Not IsNothing(ListaInfoSiVinculadaVerba) AndAlso ListaInfoSiVinculadaVerba.Count > 0 Then
                ' The call's return value is not read; what matters is what it leaves in
                ' ResultadoVerbaSiDisponivelTotalPL.
                Me.ValidarSaldoVerbaPedido(ListaInfoSiVinculadaVerba.ToArray, ResultadoVerbaSiDisponivelTotalPL, True, 0, Nothing)
                ListaItemPlanejamentoInsuficiente = Me.PreencherListaPlanejamentoInsuficiente(ResultadoVerbaSiDisponivelTotalPL)
                ' Each short item scans the whole link list once, so the cost grows with short
                ' items times links.
                For Each ItemPlan In ListaItemPlanejamentoInsuficiente
                    ' Every link whose InsumoSi equals the short item's Insumo is
                    ' flagged, not just the first. The items inside the caller's list are changed
                    ' in place.
                    Dim VinculoSiFiltrado = (From Sis In ListaVinculoSiPedido Where Sis.InsumoSi = ItemPlan.Insumo Select Sis)
                    ' The deferred LINQ query runs here against the caller's list. Several short
                    ' items with the same Insumo set the same links to 1 again, and nothing here
                    ' ever resets the flag to another value.
                    For Each VinculosiItem In VinculoSiFiltrado
                        VinculosiItem.IndicadorPlanejamentoSiDisponivelInsuficiente = 1
                    Next
                Next
            End If
            ' The returned list holds the same items whose Insumo values drove the flagging, so a
            ' caller can show them next to the flagged links.
            Return ListaItemPlanejamentoInsuficiente
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Método que Preenche a Lista de Planejamento Insuficiente da PL.
    ''' </summary>
    ''' <returns>Retorna a Lista de Planejamento Insuficiente da PL (ItemPlanejamentoInsuficiente)</returns>
    ''' <remarks></remarks>
    Public Function PreencherListaPlanejamentoInsuficiente(ByVal ResultadoVerbaSiDisponivelTotalPL As DataTable) As List(Of SiPendente.ItemPlanejamentoInsuficiente)
        Try
            Dim ListaItemPlanejamentoInsuficiente As New List(Of SiPendente.ItemPlanejamentoInsuficiente)
            Dim ItemPlan As SiPendente.ItemPlanejamentoInsuficiente
            ' Rows become items in table order, and an empty table gives an empty list. Each row
            ' must carry Insumo, DescInsumo, VerbaSolicitada, VerbaPendente, VerbaCotacao,
            ' VerbaContrato, Servico, DescServico, Item, Produto, Contrato, Mes and Obs; a missing
            ' column makes the DataRow indexer throw, and that exception leaves through the Catch.
            For Each dr As DataRow In ResultadoVerbaSiDisponivelTotalPL.Rows
                ' Row values reach the constructor through late-bound conversion. Mes arrives as
                ' text and is parsed by ConverterTextoEmData with the pt-BR culture. The two
                ' Decimal.Zero arguments and the final 2 are the same for every row.
                ItemPlan = New SiPendente.ItemPlanejamentoInsuficiente(dr("Insumo"), dr("DescInsumo"), dr("VerbaSolicitada"), dr("VerbaPendente"), Decimal.Zero, Decimal.Zero, dr("VerbaCotacao"), dr("VerbaContrato"), dr("Servico"), dr("DescServico"), dr("Item"), dr("Produto"), dr("Contrato"), ConversaoDatas.ConverterTextoEmData(dr("Mes"), "pt-BR"), dr("Obs"), 2)
                ListaItemPlanejamentoInsuficiente.Add(ItemPlan)
            Next
            Return ListaItemPlanejamentoInsuficiente
        Catch ex As Exception

            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Método que envia o E-Mail do pedido
    ''' </summary>
    ''' <param name="dadosEmail">Dados do E-mail (Remetente, Destinatários, Assunto, Corpo, Confirmação de entrega e leitura)</param>
    ''' <returns>Retorna o resultado da Execução (ResultadoExecucao)</returns>
    ''' <remarks></remarks>
    Public Function EnviarEmailPedido(ByVal loginUsuario As String, ByVal dadosEmail As DadosEmail) As ResultadoExecucao
        ' Bad input, failed validation and a failed send are all reported here through Continua,
        ' Sucesso and added messages; only exceptions outside the inner send block leave through
        ' the outer Catch.
        Dim resultadoDaExecucao As New ResultadoExecucao
        Dim resultadoValidacaoEmail As New ResultadoExecucao
        Dim dadosEmailUAU As New GerMailInterno
        Dim temErro As Boolean = False
        Dim temErroCopiaOculta As Boolean = False
        ' True here means the group is still acceptable. temErroDestinatario starts True and turns
        ' False on any recipient failure. temErroCopiaOculta starts False and turns True only when
        ' blind copies are requested. The two are read together before the sender check.
        Dim temErroDestinatario As Boolean = True
        Dim validadorPermissao As New ValidadePermissao()
        Dim gerPermissoes As New GerPermissoes()
        Dim DestinatariosEmails As New List(Of EmailDestinatario)
        Dim envioEmailPedido As New EnviarMail
        Dim Smtp As EmailSmtpServidor
        Dim Mensagem As EmailMensagem
        Dim LoginSmtp As EmailSmtpServidor.TipoContaEmail
        Dim strMsg As String = ""
        Dim strListaCopiaOculta As String
        Dim arrEmail As String()
        Dim inti As Integer
        ' Despite its name, this collects every address actually added to the message, one per
        ' line, and is reused in both the failure text and the success text.
        Dim listaDeEmailsNaoEnviada As String = ""
        Dim enviadoComSucesso As Boolean = False
        ' Each failed check sets both flags to False. Address checks keep looping after a failure,
        ' so all bad addresses are reported in one result.
        resultadoDaExecucao.Continua = True
        resultadoDaExecucao.Sucesso = True

        Try
            Smtp = New EmailSmtpServidor()

            If IsNothing(dadosEmail) Then
                strMsg = "Não foi possível iniciar a configuração do e-mail" & vbNewLine & _
                                                "Verifique as configurações de e-mail. Não será possível enviar o e-mail."

                resultadoDaExecucao.AddMensagem(strMsg)
                resultadoDaExecucao.Continua = False
                resultadoDaExecucao.Sucesso = False
                Return resultadoDaExecucao
            End If

            If IsNothing(dadosEmail.selectedRemetente) Then
                strMsg = "Email do remetente não encontrado!" & vbNewLine & "Verifique as configurações de e-mail."
                resultadoDaExecucao.AddMensagem(strMsg)
                resultadoDaExecucao.Continua = False
                resultadoDaExecucao.Sucesso = False
                Return resultadoDaExecucao
            End If
            ' The text before the first "-" in tipo is trimmed and compared with 0 by late-bound
            ' conversion. For example, "0-Conta" selects the user account, and any other number
            ' selects the corporate account. A prefix that is not numeric makes the comparison
            ' throw into the outer Catch.
            LoginSmtp = IIf(Trim(Split(dadosEmail.selectedRemetente.tipo, "-")(0)) = 0, EmailSmtpServidor.TipoContaEmail.Usuario, EmailSmtpServidor.TipoContaEmail.Corporativo)

            ' A user account is looked up by loginUsuario and a corporate one by the sender's
            ' e-mail. A False result stops the method before any message is built.
            If Smtp.InicializarServidor(LoginSmtp, IIf(LoginSmtp = EmailSmtpServidor.TipoContaEmail.Usuario, loginUsuario, dadosEmail.selectedRemetente.email), 0) = False Then

                strMsg = "Não foi possível iniciar a configuração do e-mail para o usuário " & loginUsuario & ". " & vbNewLine & _
                                                "Verifique as configurações de e-mail para este usuário. Não será possível enviar o e-mail." & vbNewLine

                resultadoDaExecucao.AddMensagem(strMsg)
                resultadoDaExecucao.Continua = False
                resultadoDaExecucao.Sucesso = False
                Return resultadoDaExecucao
            End If

            Mensagem = New EmailMensagem

            ' When the option is off, this block is skipped and temErroCopiaOculta stays False.
            If dadosEmail.AdicionarCopiaOculta Then
                temErroCopiaOculta = True

                ' ============ Destinatários Cópia Oculta ============
                If dadosEmail.selectedCopiaOculta.Count > 0 Then
                    For Each EmailDest As EmailDestinatario In dadosEmail.selectedCopiaOculta
                        ' One field may hold several addresses separated by ";". "a@x;b@y" gives
                        ' two parts that are checked one by one. "a@x;" also gives two parts, the
                        ' second empty, and the empty part is validated like any other.
                        arrEmail = Split(EmailDest.email, ";")

                        If arrEmail.Count = 1 Then

                            ' A blank single-address field is skipped silently; it adds no address
                            ' and raises no error.
                            If EmailDest.email.Trim() <> "" Then
                                resultadoValidacaoEmail = dadosEmailUAU.ValidaEmail(EmailDest.email.Trim())

                                If resultadoValidacaoEmail.Sucesso Then
                                    Mensagem.AddCopiaOculta(EmailDest.email.Trim())
                                    listaDeEmailsNaoEnviada += EmailDest.email.Trim() & vbNewLine
                                Else
                                    strMsg = "E-mail destinátario(s) cópia oculta inválido(s)!" & vbNewLine & _
                                    "E-mail(s): " & resultadoValidacaoEmail.Mensagem

                                    resultadoDaExecucao.AddMensagem(strMsg)
                                    resultadoDaExecucao.Continua = False
                                    resultadoDaExecucao.Sucesso = False
                                    ' The blind-copy group is marked as failed, but the loop
                                    ' continues over the remaining entries so they are still
                                    ' checked.
                                    temErroCopiaOculta = False
                                End If
                            End If
                        ElseIf arrEmail.Count > 1 Then
                            ' temErro is per field: it is cleared before the parts are checked and
                            ' again after they are reported, so one bad field does not mark the
                            ' next.
                            temErro = False
                            strMsg = "E-mail destinátario(s) cópia oculta inválido(s)!" & vbNewLine & _
                                   "E-mail(s): " & vbNewLine
                            ' Valid parts are added even when another part of the same field
                            ' fails; the message lists only the failing parts' validation text.
                            For inti = 0 To UBound(arrEmail)
                                resultadoValidacaoEmail = dadosEmailUAU.ValidaEmail(arrEmail(inti).Trim())

                                If resultadoValidacaoEmail.Sucesso Then
                                    Mensagem.AddCopiaOculta(arrEmail(inti).Trim())
                                    listaDeEmailsNaoEnviada = listaDeEmailsNaoEnviada & Trim(arrEmail(inti)) & vbNewLine
                                Else
                                    strMsg = strMsg & resultadoValidacaoEmail.Mensagem & vbNewLine
                                    temErro = True
                                End If
                            Next inti

                            If temErro Then
                                resultadoDaExecucao.AddMensagem(strMsg)
                                resultadoDaExecucao.Continua = False
                                resultadoDaExecucao.Sucesso = False
                                temErroCopiaOculta = False
                                temErro = False
                            End If
                        End If
                    Next
                Else
                    ' Requesting blind copies with an empty list counts as a blind-copy failure.
                    strMsg = "E-mail destinátario(s) cópia oculta não encontrado(s)! É necessário inserir o(s) e-mail(s) ou desmarcar a opção de cópia oculta!"

                    resultadoDaExecucao.AddMensagem(strMsg)
                    resultadoDaExecucao.Continua = False
                    resultadoDaExecucao.Sucesso = False
                    temErroCopiaOculta = False
                End If
            End If

            ' ============ Destinatários Principais ============
            If dadosEmail.selectedDestinatarios.Count > 0 Then
                For Each EmailDest As EmailDestinatario In dadosEmail.selectedDestinatarios
                    arrEmail = Split(EmailDest.email, ";")

                    If arrEmail.Count = 1 Then

                        If EmailDest.email.Trim() <> "" Then
                            resultadoValidacaoEmail = dadosEmailUAU.ValidaEmail(EmailDest.email.Trim())

                            If resultadoValidacaoEmail.Sucesso Then
                                Mensagem.AddDestinatario(EmailDest.email.Trim())
                                listaDeEmailsNaoEnviada += EmailDest.email.Trim() & vbNewLine
                            Else
                                strMsg = "E-mail destinátario(s) inválido(s)!" & vbNewLine & _
                                "E-mail(s): " & resultadoValidacaoEmail.Mensagem

                                resultadoDaExecucao.AddMensagem(strMsg)
                                resultadoDaExecucao.Continua = False
                                resultadoDaExecucao.Sucesso = False
                                temErroDestinatario = False
                            End If

                        End If
                        'Else If tem mais de um email no campo
                    ElseIf arrEmail.Count > 1 Then
                        temErro = False
                        strMsg = "E-mail destinátario(s) inválido(s)!" & vbNewLine & _
                               "E-mail(s): " & vbNewLine
                        For inti = 0 To UBound(arrEmail)
                            resultadoValidacaoEmail = dadosEmailUAU.ValidaEmail(arrEmail(inti).Trim())

                            If resultadoValidacaoEmail.Sucesso Then
                                Mensagem.AddDestinatario(arrEmail(inti))
                                listaDeEmailsNaoEnviada = listaDeEmailsNaoEnviada & Trim(arrEmail(inti)) & vbNewLine
                            Else
                                strMsg = strMsg & resultadoValidacaoEmail.Mensagem & vbNewLine
                                temErro = True
                            End If
                        Next inti

                        If temErro Then
                            resultadoDaExecucao.AddMensagem(strMsg)
                            resultadoDaExecucao.Continua = False
                            resultadoDaExecucao.Sucesso = False
                            temErroDestinatario = False
                            temErro = False
                        End If
                    End If
                Next

            Else
                strMsg = "E-mail destinátario(s) não encontrado(s)! É necessário inserir o(s) e-mail(s)!"

                resultadoDaExecucao.AddMensagem(strMsg)
                resultadoDaExecucao.Continua = False
                resultadoDaExecucao.Sucesso = False
                temErroDestinatario = False
            End If

            ' The early return fires only when both group flags are False: blind copies were not
            ' requested or failed, and the recipients failed. In every other combination the
            ' method goes on to the sender check with whatever Continua and Sucesso already hold.
            If (Not temErroCopiaOculta And Not temErroDestinatario) Then
                resultadoDaExecucao.Continua = False
                resultadoDaExecucao.Sucesso = False
                Return resultadoDaExecucao
            End If

            ' The sender address comes from the configured server (SmtpRemetente), not from
            ' dadosEmail.selectedRemetente. That field only chose the account type and the lookup
            ' key above.
            resultadoValidacaoEmail = dadosEmailUAU.ValidaEmail(Smtp.SmtpRemetente.Trim())

            If resultadoValidacaoEmail.Sucesso Then
                Mensagem.Remetente = Smtp.SmtpRemetente
            Else
                strMsg = "E-mail remetente inválido!" & vbNewLine & _
                                    "E-mail: " & resultadoValidacaoEmail.Mensagem

                resultadoDaExecucao.AddMensagem(strMsg)
                resultadoDaExecucao.Continua = False
                resultadoDaExecucao.Sucesso = False
                Return resultadoDaExecucao
            End If

            ' Line breaks in the subject become spaces, so the subject fits on one header line.
            Mensagem.Assunto = Replace(dadosEmail.AssuntoEmail, vbCrLf, " ")
            Mensagem.Conteudo = dadosEmail.CorpoEmail

            If dadosEmail.ConfirmacaoEntrega Then
                Mensagem.ConfirmaEntrega = True
            Else
                Mensagem.ConfirmaEntrega = False
            End If

            If dadosEmail.ConfirmacaoLeitura Then
                Mensagem.ConfirmaLeitura = True
            Else
                Mensagem.ConfirmaLeitura = False
            End If

            ' Formats 1 to 4 attach the same byte array under NomeAnexo plus .xls, .pdf, .rtf or
            ' .txt, and a failed attach stops before sending. Format 5 attaches nothing. Any other
            ' value sends the message without an attachment.
            Select Case dadosEmail.FormatoAnexo
                Case 1  'Excel
                    If Not (Mensagem.AddAnexoArrayByte(dadosEmail.AnexoByteArray, dadosEmail.NomeAnexo & ".xls")) Then
                        strMsg = "Não foi possível anexar o relatório ao e-mail." & vbNewLine

                        resultadoDaExecucao.AddMensagem(strMsg)
                        resultadoDaExecucao.Continua = False
                        resultadoDaExecucao.Sucesso = False
                        Return resultadoDaExecucao
                    End If
                Case 2  'PDF
                    If Not (Mensagem.AddAnexoArrayByte(dadosEmail.AnexoByteArray, dadosEmail.NomeAnexo & ".pdf")) Then
                        strMsg = "Não foi possível anexar o relatório ao e-mail." & vbNewLine

                        resultadoDaExecucao.AddMensagem(strMsg)
                        resultadoDaExecucao.Continua = False
                        resultadoDaExecucao.Sucesso = False
                        Return resultadoDaExecucao
                    End If
                Case 3  'RTF
                    If Not (Mensagem.AddAnexoArrayByte(dadosEmail.AnexoByteArray, dadosEmail.NomeAnexo & ".rtf")) Then
                        strMsg = "Não foi possível anexar o relatório ao e-mail." & vbNewLine

                        resultadoDaExecucao.AddMensagem(strMsg)
                        resultadoDaExecucao.Continua = False
                        resultadoDaExecucao.Sucesso = False
                        Return resultadoDaExecucao
                    End If
                Case 4  'Texto
                    If Not (Mensagem.AddAnexoArrayByte(dadosEmail.AnexoByteArray, dadosEmail.NomeAnexo & ".txt")) Then
                        strMsg = "Não foi possível anexar o relatório ao e-mail." & vbNewLine

                        resultadoDaExecucao.AddMensagem(strMsg)
                        resultadoDaExecucao.Continua = False
                        resultadoDaExecucao.Sucesso = False
                        Return resultadoDaExecucao
                    End If
                Case 5  'HTML
                    ' The bytes are decoded with the platform default encoding and appended after
                    ' the body text. For example, body "Segue:" plus a byte array holding a
                    ' table's markup gives "Segue:" followed by that markup.
                    Mensagem.Conteudo = dadosEmail.CorpoEmail & System.Text.Encoding.Default.GetString(dadosEmail.AnexoByteArray)
            End Select

            ' Send failures are caught here, so they become a result message instead of leaving
            ' through the outer Catch.
            Try
                envioEmailPedido.Inicializador(Smtp, Mensagem)
                ' The True is overwritten by EnviarEmail's return value. If Inicializador or
                ' EnviarEmail throws, the Catch sets the flag to False and keeps the exception
                ' text for the message.
                enviadoComSucesso = True
                enviadoComSucesso = envioEmailPedido.EnviarEmail()
            Catch ex_email As Exception
                enviadoComSucesso = False
                strMsg = "E-mail não enviados para o(s) seguintes problema(s)  : " & ex_email.Message & vbNewLine
            End Try

            If enviadoComSucesso = False Then

                ' The failure text lists every address that was added, because a single send
                ' covers all of them.
                If listaDeEmailsNaoEnviada.Trim() <> "" Then
                    strMsg = strMsg & "E-mail não enviado para o(s) destinatário(s) abaixo: " & vbNewLine & _
                             listaDeEmailsNaoEnviada & vbNewLine & _
                             "Certifique-se de que o(s) e-mail(s) sejam válido(s) ou esteja(m) com ponto e vírgula no final cada endereço!" & vbNewLine
                End If

                resultadoDaExecucao.AddMensagem(strMsg)
                resultadoDaExecucao.Continua = False
                resultadoDaExecucao.Sucesso = False
                Return resultadoDaExecucao
            End If

            ' On success, the same collected addresses are listed, one per line.
            resultadoDaExecucao.AddMensagem("E-mail enviado com sucesso para o(s) destinatário(s) abaixo: " & vbNewLine & _
                                            listaDeEmailsNaoEnviada & vbNewLine)

            ' Both flags are set True here, whatever the address checks above left in them.
            resultadoDaExecucao.Continua = True
            resultadoDaExecucao.Sucesso = True

            Return resultadoDaExecucao

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Método que cria a Lista de Transferência de Custo do Pedido distribuída pelos meses de planejamento.
    ''' </summary>
    ''' <returns>Retorna a Lista de Transferência de Custo do Pedido (ItemPedSIInfo)</returns>
    ''' <remarks></remarks>
    Public Function CriarListaTransfCustoPedido(ByVal CodigoEmpresa As Short, ByVal CodigoObra As String, _
                                                ByVal InfoVincItens As ItemPedSIInfo, ByVal UnidadeItem As String, ByVal QtdeCasas As String, _
                                                ByVal ListaSiVinculada As List(Of ItemPedSIInfo), ByRef resultadoDaExecucao As ResultadoExecucao) As List(Of ItemPedSIInfo)

        Dim GerPlan As New GerPlanejamento
        Dim GerObr As New GerObras
        Dim GerConv As New GerConversaoUnid
        Dim GerCot As New GerCotacao
        Dim InfoCustaos As New List(Of ItemPedSIInfo)
        Dim TipoOperador As WhereParameter.Operand
        Dim TipoUtilFis As Byte = 0
        Dim ObraUtilizaFisico As Boolean
        Dim TipoQtdeCasas As String = ""
        Dim QtdeLimitePlanejamento As Double
        Dim QtdeEmCotacao As Double
        Dim StrErro As String = ""
        Dim QtdeExcedenteInsuficiente As Double
        Dim QuantidadeSiPedido As Double
        Dim QtdeLimitePlanejamentoConv As Decimal
        Dim QtdeEmCotacaoConv As Decimal
        Dim QuantidadeSiPedidoTotalConv As Decimal
        Dim QuantidadeSiPedidoTotal As Decimal
        ' Both rounding flags stay True and are passed to each of the three GerConv.Converter
        ' calls.
        Dim _ArredondaPl As Boolean = True
        Dim _ArredondaQtd As Boolean = True
        Dim InfoAux As ItemPedSIInfo
        Dim InsumoR As Insumos = New Insumos()
        Dim InfoInsumo As InsumosInfo = New InsumosInfo()
        Dim UnidadeInsumo As String = ""

        Try
            ' Whatever the caller passed in resultadoDaExecucao is replaced. On a conversion
            ' failure it carries the converter's message alongside the partial list.
            resultadoDaExecucao = New ResultadoExecucao()
            resultadoDaExecucao.Sucesso = True
            resultadoDaExecucao.Continua = True

            ' The insumo row is loaded by the linked insumo (InsVinc_pedsi), not Insumo_pedsi. Its
            ' unit is the source unit for every conversion, and G1G2_ins decides whether the month
            ' split applies. With no row found, the unit stays "" and TipoUtilFis stays 0, so the
            ' item is returned unsplit.
            InsumoR.LoadByPrimaryKey(InfoVincItens.InsVinc_pedsi, CodigoEmpresa, CodigoObra)

            If (InsumoR.RowCount > 0) Then
                UnidadeInsumo = InsumoR.Unid_ins

                TipoUtilFis = InsumoR.G1G2_ins

            End If

            ' The work's setting is read only when G1G2_ins is 1. For any other value,
            ' ObraUtilizaFisico keeps its default False and the item is returned as given.
            If TipoUtilFis = 1 Then

                ' QuantidadeSiPedido is the amount still to place; the loop lowers it month by
                ' month.
                QuantidadeSiPedido = InfoVincItens.Qtde_pedsi

                'verifica se é fisico ou financeiro, fisico vai mostrara a quantidade de item, financeiro traz o total da Si
                Dim objObraInfo As Obras = CType(GerObr.ConsultarObraChave(CodigoEmpresa, CodigoObra), Obras)

                If (objObraInfo.TipoUtilFis_Obr) Then
                    ObraUtilizaFisico = True
                Else
                    ObraUtilizaFisico = False
                End If

                If Val(QtdeCasas) > 0 Then
                    ' TipoQtdeCasas is "" here, so PadLeft yields only zeros. For example,
                    ' QtdeCasas "3" gives "{0:###,###,###,###,##0.000}".
                    TipoQtdeCasas = "{0:###,###,###,###,##0." & TipoQtdeCasas.PadLeft(CInt(QtdeCasas), "0"c) & "}"
                End If

            End If

            If ObraUtilizaFisico Then
                TipoOperador = WhereParameter.Operand.Menor
                TipoUtilFis = 1
                ' Pending SI rows are fetched for the item's contract, product, item, month,
                ' service and linked insumo with the Menor operand. The recordset's row order
                ' decides which months are filled first.
                Dim SiPendRecT = GerPlan.ConsultarSiPend(CodigoEmpresa, CodigoObra, InfoVincItens.Contrato_pedsi, InfoVincItens.Produto_pedsi, InfoVincItens.Item_pedsi, CStr(InfoVincItens.PlMes_pedsi), InfoVincItens.Servico_pedsi, InfoVincItens.InsVinc_pedsi, TipoUtilFis, "E", 3, 0, False, False, TipoOperador, "", 0, False, "")

                Do While (Not SiPendRecT.EOF)
                    ' FormatNumber rounds Qdade_si to QtdeCasas decimals and returns grouped text,
                    ' which CDbl reads back under the current culture. For example, 1234.5678 with
                    ' QtdeCasas "2" becomes 1234.57.
                    QtdeLimitePlanejamento = CDbl(FormatNumber(CDbl(SiPendRecT.Fields("Qdade_si").Value), Val(QtdeCasas)))

                    ' Quantity already in quotation for this row's month (PlMes_si), with the same
                    ' service, linked insumo, item, contract and product as the order item.
                    QtdeEmCotacao = GerCot.BuscarQtEmCotacaoPorInsumoPL(CodigoEmpresa, CodigoObra, SiPendRecT.Fields("PlMes_si").Value & "", InfoVincItens.Servico_pedsi, InfoVincItens.InsVinc_pedsi, InfoVincItens.Item_pedsi, InfoVincItens.Contrato_pedsi, InfoVincItens.Produto_pedsi, WhereParameter.Operand.Igual, False)

                    ' Sum of Qtde_pedsi over every linked SI with the same linked insumo. It does
                    ' not depend on the current row, so it is the same for every month.
                    QuantidadeSiPedidoTotal = (From I As ItemPedSIInfo In ListaSiVinculada Where I.InsVinc_pedsi = InfoVincItens.InsVinc_pedsi Select I.Qtde_pedsi).Sum
                    QuantidadeSiPedidoTotal = FormatNumber(QuantidadeSiPedidoTotal, Val(QtdeCasas))

                    StrErro = ""
                    'converte limite de planejamento para unid de cons
                    If Not GerConv.Converter(0, MetodosGerais.Dec(QtdeLimitePlanejamento), QtdeLimitePlanejamentoConv, UnidadeInsumo, UnidadeItem, CInt(QtdeCasas), _ArredondaPl, _ArredondaQtd, StrErro, "") Then
                        resultadoDaExecucao.Sucesso = False
                        resultadoDaExecucao.Continua = False
                        resultadoDaExecucao.AddMensagem(StrErro)
                        Return InfoCustaos
                    End If

                    QtdeLimitePlanejamentoConv = FormatNumber(QtdeLimitePlanejamentoConv, Val(QtdeCasas))

                    StrErro = ""
                    'converte qtd em cotação para unid de cons
                    If Not GerConv.Converter(0, MetodosGerais.Dec(QtdeEmCotacao), QtdeEmCotacaoConv, UnidadeInsumo, UnidadeItem, CInt(QtdeCasas), _ArredondaPl, _ArredondaQtd, StrErro, "") Then
                        resultadoDaExecucao.Sucesso = False
                        resultadoDaExecucao.Continua = False
                        resultadoDaExecucao.AddMensagem(StrErro)
                        Return InfoCustaos
                    End If

                    QtdeEmCotacaoConv = FormatNumber(QtdeEmCotacaoConv, Val(QtdeCasas))

                    StrErro = ""
                    'converte qtd em SiPedido para unid de cons
                    If Not GerConv.Converter(0, MetodosGerais.Dec(QuantidadeSiPedidoTotal), QuantidadeSiPedidoTotalConv, UnidadeInsumo, UnidadeItem, CInt(QtdeCasas), _ArredondaPl, _ArredondaQtd, StrErro, "") Then
                        resultadoDaExecucao.Sucesso = False
                        resultadoDaExecucao.Continua = False
                        resultadoDaExecucao.AddMensagem(StrErro)
                        Return InfoCustaos
                    End If

                    QuantidadeSiPedidoTotalConv = FormatNumber(QuantidadeSiPedidoTotalConv, Val(QtdeCasas))

                    ' Room left in the month is the limit minus quotation minus the linked order
                    ' total; for example, 10 - 3 - 4 gives 3.
                    QtdeExcedenteInsuficiente = MetodosGerais.Dec(QtdeLimitePlanejamentoConv) - MetodosGerais.Dec(QtdeEmCotacaoConv) - MetodosGerais.Dec(QuantidadeSiPedidoTotalConv)

                    ' Each placement is a fresh copy of the input item, so InfoVincItens itself is
                    ' never changed; only quantity and month are overwritten below.
                    InfoAux = New ItemPedSIInfo(InfoVincItens.Empresa_pedsi, InfoVincItens.Obra_pedsi, InfoVincItens.Insumo_pedsi, _
                                            InfoVincItens.Contrato_pedsi, InfoVincItens.Produto_pedsi, InfoVincItens.Servico_pedsi, InfoVincItens.Item_pedsi,
                                            InfoVincItens.PlMes_pedsi, InfoVincItens.InsVinc_pedsi, InfoVincItens.NumPedido_pedsi, InfoVincItens.ItemPed_pedsi,
                                            InfoVincItens.Qtde_pedsi, InfoVincItens.Num_PedSi, InfoVincItens.ItemContrato_PedSi)

                    ' If the room covers what is still to place, this month takes all of it and
                    ' the loop ends. Otherwise a positive room is filled in full and subtracted
                    ' from the remainder, and zero or negative room adds nothing. For example,
                    ' quantity 5 with rooms 3 then 4 gives 3 to the first month and 2 to the
                    ' second.
                    If QtdeExcedenteInsuficiente >= QuantidadeSiPedido Then
                        InfoAux.Qtde_pedsi = QuantidadeSiPedido
                        InfoAux.PlMes_pedsi = SiPendRecT.Fields("PlMes_si").Value & ""
                        InfoCustaos.Add(InfoAux)

                        Exit Do
                    Else
                        If QtdeExcedenteInsuficiente > 0 Then
                            InfoAux.Qtde_pedsi = QtdeExcedenteInsuficiente
                            InfoAux.PlMes_pedsi = SiPendRecT.Fields("PlMes_si").Value & ""
                            InfoCustaos.Add(InfoAux)
                        Else
                            'Não tem nada pra adicionar nesse caso
                        End If

                        If QtdeExcedenteInsuficiente < 0 Then
                            QuantidadeSiPedido = QuantidadeSiPedido
                        Else
                            QuantidadeSiPedido -= QtdeExcedenteInsuficiente
                        End If
                    End If

                    ' If rows run out before the quantity is placed, the results add up to less
                    ' than Qtde_pedsi and no error is raised. With no rows at all, the list is
                    ' empty.
                    SiPendRecT.MoveNext()
                Loop
            Else
                ' Without the split, the result is a single copy of the item with its original
                ' month and quantity.
                InfoAux = New ItemPedSIInfo(InfoVincItens.Empresa_pedsi, InfoVincItens.Obra_pedsi, InfoVincItens.Insumo_pedsi, _
                                            InfoVincItens.Contrato_pedsi, InfoVincItens.Produto_pedsi, InfoVincItens.Servico_pedsi, InfoVincItens.Item_pedsi,
                                            InfoVincItens.PlMes_pedsi, InfoVincItens.InsVinc_pedsi, InfoVincItens.NumPedido_pedsi, InfoVincItens.ItemPed_pedsi,
                                            InfoVincItens.Qtde_pedsi, InfoVincItens.Num_PedSi, InfoVincItens.ItemContrato_PedSi)
                InfoCustaos.Add(InfoAux)
            End If

            ' On success the list holds one entry per month that received quantity, in recordset
            ' order, or the single unsplit copy.
            Return InfoCustaos
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
