' Validates the payment forms attached to an installment receipt and drives a standalone receipt
' from a simplified request through to the sale or proposal receipt routines.
' ValidarFormasDePagamento checks each cheque, asset, cash, electronic credit and card entry
' against the receipt date and the logged user. For cards it also checks NSU reuse, the terminal,
' the modality, the installment count and the terminal's link to the company, collecting problems
' as messages rather than stopping at the first. RealizarRecebimentoAvulso validates the
' simplified request, expands it into an assistant DTO, spreads the amount over the parcels,
' applies discount and surcharge, validates again and then records the receipt. For partial
' receipts it first calls OrdenaParcelasRecebimentoParcial, which replaces the caller's parcel
' list with a sorted one.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Vendas.Enumeradores
Imports Talledex.UAU.Vendas.ObjetosDeNegocio

Namespace Gerenciadores
Partial Public Class GerRecebimento

    ''' <summary>
    ''' Messages from every payment kind accumulate, so a caller sees all problems at once, and
    ''' Sucesso ends up False exactly when at least one message was added. parcelas is read only
    ''' when a card NSU is already recorded elsewhere; its first element then supplies the sale
    ''' number and obra, so it must hold at least one parcel in that case.
    ''' </summary>
    Private Function ValidarFormasDePagamento(ByRef dtoFormaPagamento As Vendas.DTOs.Recebimento.DTOFormaPagamento,
                                              ByVal dataRecebimento As Date,
                                              ByVal usuarioLogado As String,
                                              ByVal empresa As Integer,
                                              ByVal origemRecebimento As EnumeradoresVenda.OrigemRecebimento,
                                              ByVal parcelas As List(Of DTOs.Recebimento.DTORecebimentoParcela)) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try

            Dim gerMeioPag As New Comp.GerMeioPagamento
            ' -1 means no card has been seen yet. The first card's terminal is kept and used for
            ' every later NSU and company check, even when later cards name a different terminal.
            Dim terminal As Integer = -1
            ' NSUs already checked in this call, compared ignoring case, so the lookups for an NSU
            ' that appears on several cards run only once.
            Dim nsus As New List(Of String)
            Dim codAut As New List(Of String)
            Dim gerPropostaVenda As New Comp.GerPropostaVenda
            Dim dtpropostavenda As New Repositorio.PropostaVenda
            Dim rsPro As New UAUADODB.Recordset
            Dim gerProspect As New Comp.GerProspect
            Dim dtProspect As New Repositorio.Prospect
            Dim gerPessoas As New Comp.GerPessoas
            Dim pessoas As New Repositorio.Pessoas
            Dim gerenciadorVenda As New GerVenda
            Dim numVenda As Integer
            Dim vendas As New List(Of Venda.Venda)
            Dim exportaVendas As New Vendas.Exportacao.ExportacaoVenda
            Dim terminaisPagto As New Repositorio.TerminaisPgto
            Dim obra As String
            Dim rsVen As UAUADODB.Recordset
            Dim gerenciadorRecebimento As New GerRecebimento
            Dim qtdParcelasSaoIguais As Integer
            Dim rsNSU As New UAUADODB.Recordset
            ' Starts as successful; the flag is reset only at the end, from the message count.
            resultado.Sucesso = True

            'Verifica Cheques

            For Each itCheque As Vendas.DTOs.Recebimento.DTOCheque In dtoFormaPagamento.Cheques
                ' Each cheque must be registered on the receipt date by the logged user, and its
                ' post-dated date may equal the receipt date but not precede it.
                If itCheque.DataCadastro <> dataRecebimento Then
                    resultado.AddMensagem(String.Concat("A data de cadastro do cheque ", itCheque.NumCheque, " está diferente da data de recebimento das parcelas!"))
                End If
                If itCheque.QuemRecebeu <> usuarioLogado Then
                    resultado.AddMensagem(String.Concat("O usuário que recebeu o cheque ", itCheque.NumCheque, " está diferente do usuário que está realizando o recebimento das parcelas!"))
                End If
                If itCheque.Predatado < dataRecebimento Then
                    resultado.AddMensagem(String.Concat("A data de predatada do cheque ", itCheque.NumCheque, " não pode ser menor que data de recebimento!"))
                End If
            Next

            'Verifica Bens

            For Each itBens As Vendas.DTOs.Recebimento.DTOBens In dtoFormaPagamento.Bens
                If itBens.DataRecebeu <> dataRecebimento Then
                    resultado.AddMensagem(String.Concat("A data de recebimento do Bem ", itBens.Descricao, " está diferente da data de recebimento das parcelas!"))
                End If
                If itBens.QuemRecebeu <> usuarioLogado Then
                    resultado.AddMensagem(String.Concat("O usuário que recebeu o Bem ", itBens.Descricao, " está diferente do usuário que está realizando o recebimento das parcelas!"))
                End If
                If itBens.QuemRespons <> usuarioLogado Then
                    resultado.AddMensagem(String.Concat("O usuário que é responsável pelo Bem ", itBens.Descricao, " está diferente do usuário que está realizando o recebimento das parcelas!"))
                End If
                ' Concatenating with an empty string turns Nothing into an empty string, so a
                ' missing description and a blank one are both rejected.
                If itBens.Descricao & "" = "" Then
                    resultado.AddMensagem("A descrição de recebimento do Bem deve ser preenchida!")
                End If
            Next

            'Verifica Dinheiro

            For Each itDinheiro As Vendas.DTOs.Recebimento.DTODinheiro In dtoFormaPagamento.Dinheiro
                If itDinheiro.DataRecebeu <> dataRecebimento Then
                    resultado.AddMensagem("A data de recebimento do dinheiro está diferente da data de recebimento das parcelas!")
                End If
                If itDinheiro.QuemRecebeu <> usuarioLogado Then
                    resultado.AddMensagem("O usuário que recebeu o dinheiro está diferente do usuário que está realizando o recebimento das parcelas!")
                End If
            Next

            'Verifica Credito Eletronico

            For Each itCredEletro As Vendas.DTOs.Recebimento.DTOCreditoEletronico In dtoFormaPagamento.CredEletro
                If itCredEletro.DataRecebimento <> dataRecebimento Then
                    resultado.AddMensagem("A data de recebimento do crédito eletrônico está diferente da data de recebimento das parcelas!")
                End If
                If itCredEletro.QuemRecebeu <> usuarioLogado Then
                    resultado.AddMensagem("O usuário que recebeu o crédito eletrônico está diferente do usuário que está realizando o recebimento das parcelas!")
                End If
                ' #12:00:00 AM# is the default Date value, so the order is checked only when a
                ' deposit date was filled in. The same applies to the reconciliation date below,
                ' which is compared with the deposit date rather than the receipt date.
                If itCredEletro.DataDeposito > #12:00:00 AM# And itCredEletro.DataDeposito < itCredEletro.DataRecebimento Then
                    resultado.AddMensagem("A data de deposito do crédito eletrônico não pode ser menor que data de recebimento!")
                End If
                If itCredEletro.DataConciliacao > #12:00:00 AM# And itCredEletro.DataConciliacao < itCredEletro.DataDeposito Then
                    resultado.AddMensagem("A data de conciliação do crédito eletrônico não pode ser menor que data de deposito!")
                End If
            Next

            'Verifica Cartoes de Credito ou Debito
            For Each itCartao As Vendas.DTOs.Recebimento.DTOCartao In dtoFormaPagamento.Cartao
                If itCartao.DataRecebimento <> dataRecebimento Then
                    resultado.AddMensagem("A data de recebimento do cartão de crédito está diferente da data de recebimento das parcelas!")
                End If
                If itCartao.QuemRecebeu <> usuarioLogado Then
                    resultado.AddMensagem("O usuário que recebeu por cartão de crédito está diferente do usuário que está realizando o recebimento das parcelas!")
                End If
                If terminal = -1 Then
                    terminal = itCartao.NumTerminal
                End If
                ' Only the first card with a given NSU triggers the NSU checks. Later cards with
                ' the same NSU still go through the receipt-document check.
                If Not nsus.Contains(itCartao.NSU, StringComparer.CurrentCultureIgnoreCase) Then
                    'VERIFICA NSU
                    If VerificarNSURepetidoEmVendaEProposta(itCartao.NSU) Then
                        numVenda = parcelas(0).NumVenda
                        obra = parcelas(0).Obra
                        Select Case origemRecebimento
                            ' On a proposal receipt, the NSU must not already belong to a sale
                            ' receipt. Reuse is accepted only when the company and the proposal's
                            ' prospect person match the NSU's existing link.
                            Case EnumeradoresVenda.OrigemRecebimento.Proposta
                                If VerificarNSURepetidoEmVendas(itCartao.NSU) Then
                                    resultado.AddMensagem(String.Concat("[", itCartao.NSU, "] O NSU informado não pode ser utilizado porque já está vinculado a um recebimento de venda!"))
                                Else
                                    dtpropostavenda = gerPropostaVenda.ConsultarPropostaVendaPorChave(numVenda)
                                    dtProspect = gerProspect.ConsultarProspectPorChave(dtpropostavenda.NumPptCliente_pven)
                                    If Not ValidaSeEmpresaEClientePropostaSaoIguais(itCartao.NSU, empresa, dtProspect.CodPes_ppt) Then
                                        resultado.AddMensagem(String.Concat("[", itCartao.NSU, "] O NSU informado não pode ser utilizado porque só é permitido vincular NSU a mais de uma parcela desde que a empresa e o cliente sejam iguais!"))
                                    End If
                                End If
                            Case EnumeradoresVenda.OrigemRecebimento.Venda
                                If VerificarNSURepetidoEmPropostas(itCartao.NSU) Then
                                    resultado.AddMensagem(String.Concat("[", itCartao.NSU, "] O NSU informado não pode ser utilizado porque já está vinculado a um recebimento de proposta!"))
                                Else
                                    ' The sale key is built as company-obra/sale. For example,
                                    ' company 1, obra OB01 and sale 25 give 1-OB01/25. The
                                    ' header's Cliente_Ven is then matched against the NSU's
                                    ' existing link.
                                    rsVen = gerenciadorVenda.CarregarCabecalhoDasVendas(String.Format("{0}-{1}/{2}", empresa, obra, numVenda), False)
                                    If Not ValidaSeEmpresaEClienteVendaSaoIguais(itCartao.NSU, empresa, rsVen.Fields("Cliente_Ven").Value) Then
                                        resultado.AddMensagem(String.Concat("[", itCartao.NSU, "] O NSU informado não pode ser utilizado porque só é permitido vincular NSU a mais de uma parcela desde que a empresa e o cliente sejam iguais!"))
                                    End If
                                End If
                        End Select
                        'VerificaNSUTemVinculoComTerminal
                        If Not gerenciadorRecebimento.VerificaNSUTemVinculoComTerminal(itCartao.NSU, terminal) Then
                            resultado.AddMensagem(String.Concat("[", itCartao.NSU, "] O NSU está vinculado a outro terminal de pagamento!"))
                        End If
                        'VerificaNSUTemVinculoComModalidade
                        If Not gerenciadorRecebimento.VerificaNSUTemVinculoComModalidade(itCartao.NSU, itCartao.Modalidade) Then
                            resultado.AddMensagem(String.Concat("Não é permitido vincular o NSU [", itCartao.NSU, "] devido já está vinculado a outra modalidade!"))
                        End If
                        'RetornoQuantidadeParcelasVinculadoNSU
                        qtdParcelasSaoIguais = gerenciadorRecebimento.RetornaQtdParcelasVinculadoNSUSaoIguais(itCartao.NSU)
                        ' For example, if the NSU is already linked with 3 installments and this
                        ' card says 6, the message asks for 3.
                        If qtdParcelasSaoIguais <> itCartao.TotalParcelas Then
                            resultado.AddMensagem(String.Concat("Já existe um NSU [", itCartao.NSU, "] vinculado a um recebimento com a quantidade de parcelas [", CStr(qtdParcelasSaoIguais), "]. Por favor, informar a mesma quantidade de parcelas!"))
                        End If
                    End If
                    nsus.Add(itCartao.NSU)
                End If
                codAut.Add(itCartao.CodAutorizacao)
                If itCartao.Comprovante & "" = "" Then
                    resultado.AddMensagem("O comprovante do recebimento por cartão deve ser preenchida!")
                End If
            Next

            ' Second pass over all cards, grouping by NSU and reference number, so an NSU may
            ' appear on several cards only with a single reference number. For example, cards
            ' (A,1), (A,1) and (A,2) form groups (A,1) and (A,2). The second group repeats NSU A
            ' right after the first and produces one message, while the two (A,1) cards collapse
            ' into one group and pass.
            If dtoFormaPagamento.Cartao.Count > 0 Then
                nsus.Clear()
                codAut.Clear()
                Dim ordenacao = From cartoes In dtoFormaPagamento.Cartao
                                Order By cartoes.NSU, cartoes.NumReferencia
                                Group By NumRef = cartoes.NumReferencia,
                                         cartoes.NSU
                                Into grupoCartao = Group,
                                     Count()
                                Order By NSU, NumRef
                Dim controleNSU As Integer = 0
                Dim ultimoNSU As String = String.Empty
                For Each ordNSU In ordenacao
                    controleNSU += 1
                    ' controleNSU skips the first group, whose NSU has no predecessor to compare
                    ' with.
                    If controleNSU > 1 And ordNSU.NSU = ultimoNSU Then
                        resultado.AddMensagem("[" & ordNSU.NSU & "] O NSU informado deve ser único por recebimento!")
                    End If
                    ultimoNSU = ordNSU.NSU
                Next

            End If

            ' Runs only when at least one card was given. The terminal passes if it has a
            ' checking-account entry for the company or is linked to the company; the message is
            ' added only when both lookups fail.
            If terminal <> -1 Then
                Dim itensTerminaisPagtoRs As New UAUADODB.Recordset
                Dim itensTerminaisUsuRs As New UAUADODB.Recordset
                Dim VincEmpTermT As Boolean = gerMeioPag.VerificaEmpresaVinculoTerminal(empresa, terminal)
                itensTerminaisUsuRs = gerMeioPag.BuscaTerminalContaCorrente(terminal, empresa)
                If itensTerminaisUsuRs.EOF And VincEmpTermT = False Then
                    resultado.AddMensagem(String.Format("É necessário que o terminal {0} esteja cadastrado ou vinculado na empresa: ", terminal) & empresa)
                End If
            End If

            ' Any message from any of the checks above turns the result into a failure.
            If resultado.Mensagem.Length > 0 Then
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            ' The rethrow keeps the original stack trace, so lookup errors surface as exceptions
            ' rather than as messages.
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Each stage returns early when its result fails. Each call replaces resultado, so the object
    ''' returned comes from the last stage that ran.
    ''' </summary>
    Public Function RealizarRecebimentoAvulso(dtoRecebimentoSimplificado As Vendas.DTOs.Recebimento.DTORecebimentoSimplificado, dtoformaPagamento As Vendas.DTOs.Recebimento.DTOFormaPagamento) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao With {.Sucesso = True}
        Dim auxPix As New Vendas.Integracoes.Cobrancas.PixCobranca
        Try

            'Valida DTORecebimento.. 
            resultado = ValidarRecebimentoSimplificado(dtoRecebimentoSimplificado)
            If Not resultado.Sucesso Then Return resultado

            ' The assistant DTO built from the simplified request carries the parcels and the
            ' receipt type that every later step uses.
            Dim dtoRecebimento As New Vendas.DTOs.Recebimento.DTOAssistenteRecebimento
            'Preenche DTORecebimentoAvulso
            dtoRecebimento = PreencheDTOAssistenteRecebimento(dtoRecebimentoSimplificado)

            'TiposRecebimentoSimplificado
            Select Case dtoRecebimento.TipoRecebimento
                Case EnumeradoresVenda.TipoRecebimento.TotalParcelas
                    ' Whole parcels are filled from their own values, and ReceberResiduo is passed
                    ' through from the request.
                    PreencheValoresRecebimentoTotalParc(dtoRecebimento.Parcelas, False, dtoRecebimentoSimplificado.ReceberResiduo)
                Case EnumeradoresVenda.TipoRecebimento.ParteParcelas
                    'define ordenação da parcela parcial
                    OrdenaParcelasRecebimentoParcial(dtoRecebimento.Parcelas, dtoRecebimentoSimplificado.DataRecebimento)
                    DistribuirParteParcela(dtoRecebimento.Parcelas, dtoRecebimentoSimplificado.ValorLiquidoRecebido)
                Case EnumeradoresVenda.TipoRecebimento.TotalParcParteRes, EnumeradoresVenda.TipoRecebimento.TotalResiduo
                    ' Residue-based types are refused before any parcel value is changed.
                    resultado.AddMensagem("Não é possível realizar recebimento avulso para as opções Total parcelas e parte do residuo e Total do residuo")
                    resultado.Sucesso = False
                    Return resultado
            End Select

            ' At this point resultado still holds the outcome of ValidarRecebimentoSimplificado.
            ' It is marked failed if that outcome carried messages, but it is not returned here
            ' and later calls replace it.
            If resultado.Mensagem.Length > 0 Then
                resultado.Sucesso = False
            End If

            ' The discount from the request is applied only for digital intermediary receipts. A
            ' failed discount stops the receipt before the parcels are updated.
            If dtoRecebimento.EhRecebimentoIntermediarioDigital Then
                resultado = AplicarDesconto(dtoRecebimento, dtoRecebimentoSimplificado.ValorDesconto, True, 0, False)

                If Not resultado.Sucesso Then
                    Return resultado
                End If
            End If

            'ATUALIZA PARCELAS PARA QUE POSSA SER ENVIADA PARA VALIDAÇÃO

            AtualizarParcelasComDescontoAcrescimo(dtoRecebimento.Parcelas, dtoRecebimento.TipoRecebimento, dtoRecebimento.DataRecebimento, dtoRecebimentoSimplificado.ValorLiquidoRecebido)

            If resultado.Mensagem.Length > 0 Then
                resultado.Sucesso = False
            End If

            ' Runs after the parcels carry their discount and surcharge and before
            ' ValidarRecebimento, which receives the parcels in that state.
            AtualizaPorcRecParcela(dtoRecebimento.Parcelas, dtoRecebimento.TipoRecebimento, dtoRecebimentoSimplificado.ValorLiquidoRecebido)

            'Valida DTORecebimento

            resultado = ValidarRecebimento(dtoRecebimento, dtoformaPagamento, dtoRecebimentoSimplificado.ValorLiquidoRecebido, IIf(dtoRecebimento.EhRecebimentoIntermediarioDigital, True, False))
            ' The full validation, including the payment forms, receives the net amount and
            ' whether this is a digital intermediary receipt. If it fails, the method returns
            ' before anything is recorded.
            If Not resultado.Sucesso Then Return resultado

            '05BC683-4889 - INFORMACAO TRANSITORIA PARA EXCLUSAO 
            If dtoRecebimentoSimplificado.EhRecebimentoIntermediario Then
                ' For intermediary receipts, the boleto number and the electronic-receipt
                ' exclusion reason travel with the DTO into the recording step.
                dtoRecebimento.SeuNumeroBoleto = dtoRecebimentoSimplificado.SeuNumeroBoleto
                dtoRecebimento.MotivoExclusaoBoleto = Comp.EnumeradoresBoleto.OcorrenciaExclusaoBoleto.RecebimentoEletronico
            End If

            'RealizarRecebimento
            If dtoRecebimentoSimplificado.OrigemRecebimento = EnumeradoresVenda.OrigemRecebimento.Venda Then

                ' Only sale receipts carry the linked financial control number; proposal receipts
                ' go to a separate routine.
                dtoRecebimento.NumControleFinanceiroVinculadoRecebimento = dtoRecebimentoSimplificado.NumControleFinanceiroVinculadoRecebimento
                resultado = RealizarRecebimento(dtoRecebimento, dtoformaPagamento)
            Else
                resultado = RealizarRecebimentoProposta(dtoRecebimento, dtoformaPagamento)
            End If

            Return resultado

        Catch ex As Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' Gives each parcel a sort key from the receipt date, its due date, its type and the
    ''' custas-first setting, then replaces the list with one sorted by that key and then by type.
    ''' Because the parameter is ByRef, a property passed in, such as dtoRecebimento.Parcelas, is
    ''' written back with the sorted list.
    ''' </summary>
    Public Sub OrdenaParcelasRecebimentoParcial(ByRef parcelas As List(Of DTOs.Recebimento.DTORecebimentoParcela), dataRecebimento As Date)
        Try
            Dim gerenciadorVenda As New GerVenda
            Dim configuracoesUAU As New Comp.GerConfiguracoesUAU
            ' The setting defaults to -1 when it is absent. Only a value equal to SIM, in any
            ' letter case, turns the flag on.
            Dim receberCustaPriemiro As Boolean = configuracoesUAU.ConsultarConfigGerais("ConfGeral", "wReceberCustasPrimeiro", "-1").ToString().ToUpper().Equals("SIM")
            For Each pac As DTOs.Recebimento.DTORecebimentoParcela In parcelas
                pac.OrdenacaoParcelaParcial = gerenciadorVenda.RetornarOrdenacaoParcela(dataRecebimento, pac.DataVencimento, pac.TipoParc, receberCustaPriemiro)
            Next
            ' OrderBy is a stable sort, so parcels with the same key and type keep their original
            ' relative order.
            parcelas = parcelas.OrderBy(Function(p) p.OrdenacaoParcelaParcial).ThenBy(Function(p) p.TipoParc).ToList
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
End Namespace
