' Maintains sale proposals in the database: editing, renegotiating installments, deleting and
' expiring them, plus a check of whether a seller may register a proposal. AlterarProposta,
' RenegociarProposta, ExcluirProposta and ExpirouPropostaVenda each take the current thread's
' TransactionMgr and begin a transaction. They then run a fixed sequence of steps and commit. On
' any exception they roll back, and all of them rethrow except RenegociarProposta, which returns
' the error in a ResultadoExecucao. Child collections passed in by the caller are saved only after
' the old rows for the same proposal number are removed, so the caller supplies the complete new
' set. Some follow-up work, namely releasing the broker from the queue and correcting commissions,
' runs only after the commit.
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Partial Public Class GerPropostaVenda
    Inherits _GerPropostaVenda
#Region " Propriedades e Funções Adicionais "

    ''' <summary>
    ''' Replaces a proposal's data with the caller's objects inside one transaction. A Quitada
    ''' proposal only gets its header and reservation term updated. Any other status must first pass
    ''' ValidaGravacaoPropostaVenda. Every child table is then cleared by proposal number and
    ''' re-saved from the matching argument when that argument is not Nothing, so passing Nothing
    ''' leaves that table empty for this proposal. oPropShopping is used only when the sale type is
    ''' Shopping.
    ''' </summary>
    Public Sub AlterarProposta(ByVal oPropVendaInfo As PropostaVendaInfo, ByVal oPropParc As PropostaParcela, ByVal oPropLogParc As PropostaLogParc, ByVal oPropModeloParc As PropostaModeloParc, ByVal oPropComissao As PropostaComissao, ByVal oPropItens As PropostaItens, ByVal oPropClientes As PropostaClientes, ByVal oPropPlanoIdx As PropostaPlanoIndexador, ByVal oPropVendaSeg As PropostaVendaSeguro, ByVal UsrLogin As String, ByVal oPropRentencao As PropostaCustasRetencao, ByVal oPropRetencaoParc As PropostaCustasRetencaoParcela, ByVal oPropComisParc As PropostaComissaoParcelamento, ByVal oPropCAP As PropostaCAP, Optional oPropShopping As PropostaShopping = Nothing)

        Dim oPers As New GerPersonalizacoes
        Dim oConfig As New GerConfiguracoesUAU
        Dim TermoReserva As Byte
        Dim oComissao As New GerComissao
        Dim oReserva As New GerReserva
        Dim StrMsg As String = ""

        Dim oPropItensInfo As PropostaItensInfo
        Dim oPropItens2 As New PropostaItens

        Dim oPropVenda As New PropostaVenda
        Dim oPropCL As New PropostaClientes
        Dim oPropClInfo As PropostaClientesInfo

        Dim oPropComissaoParc As New PropostaComissaoParcelamentoInfo
        Dim oPropCAPInfo As New PropostaCAPInfo
        Dim oPropShoppingInfo As New PropostaShoppingInfo
        ' The commit and rollback calls in this method bracket all the steps below, including the
        ' helper calls.
        Dim t As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try
            t.BeginTransaction()

            If oPropVendaInfo.Status_pven = EnumStatusProposta.Quitada Then

                ' This path commits and leaves before any child table is touched, so installments,
                ' items and clients of a paid-off proposal are not rewritten here.
                Me.AlterarPropostaQuitada(oPropVendaInfo, UsrLogin)
                t.CommitTransaction()
                Exit Sub

            Else

                ' The check runs against the caller's full item list. A message that is empty
                ' after Trim means the proposal may be saved; any other text is thrown to the
                ' caller as a validation error.
                StrMsg = Me.ValidaGravacaoPropostaVenda(oPropVendaInfo.NumProp_pven, oPropVendaInfo.Empresa_pven, oPropVendaInfo.Status_pven, oPropVendaInfo.CodPesVendedor_pven, oPropItens, False)
                If Not StrMsg.Trim.Equals("") Then
                    t.RollbackTransaction()
                    Throw New ExceptionValidacaoUAU(StrMsg)
                End If
            End If

            '****************************************************************************************
            'HASHTAG TERMO RESERVA
            '****************************************************************************************
            TermoReserva = Me.BuscaTermoReserva(oPropVendaInfo.NumProp_pven)
            ' TermoReserva was read before this update, so it still holds the stored value. The
            ' comparison below logs a comment with the old and new terms only when the caller
            ' changed the term.
            Me.AlterarPropostaVenda(oPropVendaInfo)

            If Not (TermoReserva = oPropVendaInfo.TermoReserva_pven) Then
                Me.GravaComentarioAtualizaTermo(oPropVendaInfo.NumProp_pven, TermoReserva, oPropVendaInfo.TermoReserva_pven, UsrLogin)
            End If

            ' PIX charges are marked expired and their installment links removed before the
            ' installments themselves are deleted. Here the installment key arguments are zero or
            ' empty, whereas RenegociarProposta passes the keys of specific installments.
            Me.AtualizarStatusPixTransacaoCobProposta(oPropVendaInfo.NumProp_pven, TransactionStatus.Expirado, UsrLogin, 0, 0, "")
            Me.ExcluirPixTransacaoCobParcelasPropostaPorNumProposta(oPropVendaInfo.NumProp_pven, False, 0, 0, "")

            ' The existing installments are removed even when oPropParc is Nothing; in that case
            ' the proposal ends up with no installments.
            Me.ExcluirPropostaParcelaPorNumProposta(oPropVendaInfo.NumProp_pven, False)
            If Not oPropParc Is Nothing Then
                oPropParc.Save(False)
            End If

            Me.ExcluirPropostaLogParcPorNumProposta(oPropVendaInfo.NumProp_pven, False)
            If Not oPropLogParc Is Nothing Then
                oPropLogParc.Save(False)
            End If

            Me.ExcluirPropostaModeloParcPorNumProposta(oPropVendaInfo.NumProp_pven, False)
            If Not oPropModeloParc Is Nothing Then
                oPropModeloParc.Save(False)
            End If

            ' Commission installment rows are removed before commission rows, and they are saved
            ' back in the reverse order, commission first.
            Me.ExcluirPropostaComissaoParcelamentoPorNumProposta(oPropVendaInfo.NumProp_pven)
            Me.ExcluirPropostaComissaoPorNumProposta(oPropVendaInfo.NumProp_pven)

            If Not oPropComissao Is Nothing Then
                oPropComissao.Save(False)
            End If

            If Not oPropComisParc Is Nothing Then
                oPropComisParc.Save(False)
            End If

            ' The items currently stored are read before they are deleted, so each previously
            ' linked unit can be returned to its prior status. The caller's new items are applied
            ' after this loop, so a unit that stays in the proposal is first reset and then marked
            ' again.
            oPropItens2 = Me.ConsultarPropostaItens(oPropVendaInfo.NumProp_pven)
            Me.ExcluirPropostaItensPorNumProposta(oPropVendaInfo.NumProp_pven)

            For Each oPropItensData As PropostaItensInfo In oPropItens2.GetToList(Of PropostaItensInfo)()

                oPers.VoltarStatusUnidade(oPropItensData.Empresa_pit,
                                          oPropItensData.Prod_pit,
                                          oPropItensData.NumPer_pit,
                                          UsrLogin, Date.Now, _
                                          blnEmVenda:=False, _
                                          GravarHistoricoUnidade:=True, _
                                          MotivoStatus:=GerVenda.EnumMensagemStatusUnidade.PropostaVenda)
            Next

            If Not oPropItens Is Nothing Then
                ' Each pass inserts the row under the cursor. The MoveNext at the end of the loop
                ' is what advances it; without it the loop would never end.
                oPropItens.DefaultView.MoveFirst()
                While Not oPropItens.DefaultView.EOF
                    oPropItensInfo = New PropostaItensInfo

                    oPropItensInfo = CType(oPropItens, _PropostaItens).GetInfoData()
                    Me.InserirPropostaItens(oPropItensInfo)

                    ' For an Enviada proposal the unit goes back to its previous status and a
                    ' status webhook is fired. For any other status the unit is set to Proposta
                    ' status.
                    If oPropVendaInfo.Status_pven = EnumStatusProposta.Enviada Then
                        oPers.VoltarStatusUnidade(oPropItensInfo.Empresa_pit, oPropItensInfo.Prod_pit, oPropItensInfo.NumPer_pit, UsrLogin, DateTime.Now, False, True, GerVenda.EnumMensagemStatusUnidade.PropostaVenda)

                        'Regra mensagem disparar status modificado
                        oPers.DispararWebhookStatusUnidade(oPropItensInfo.Empresa_pit, oPropItensInfo.Prod_pit, oPropItensInfo.NumPer_pit)

                    Else

                        oPers.AlterarStatusUnidade(GerPersonalizacoes.EnumStatusUnidade.Proposta,
                                                   oPropItensInfo.Empresa_pit,
                                                   oPropItensInfo.Prod_pit,
                                                   oPropItensInfo.NumPer_pit,
                                                   UsrLogin,
                                                   True,
                                                   GerVenda.EnumMensagemStatusUnidade.PropostaVenda)

                    End If
                    'Alterando Status Reserva para Cancelada.
                    oReserva.AlterarStatusReserva(GerReserva.EnumStatusReserva.Cancelado, oPropItensInfo.Empresa_pit, oPropItensInfo.Prod_pit, oPropItensInfo.NumPer_pit, "1,5", UsrLogin, Date.Now, "", #12:00:00 AM#)

                    ' Confirming this proposal cancels every other Ativa proposal on the same
                    ' unit. The query excludes this proposal number and matches status Ativa, and
                    ' each match gets a cancellation user and Cancelada status. For example,
                    ' confirming proposal 100 on unit X cancels Ativa proposals 101 and 102 on X,
                    ' and their units are returned to their prior status.
                    If oPropVendaInfo.Status_pven = EnumStatusProposta.Confirmada Then

                        oPropVenda = Me.ConsultarPropostaVendaPorUnidade(oPropItensInfo.Empresa_pit, oPropItensInfo.Prod_pit, oPropItensInfo.NumPer_pit, CStr(oPropVendaInfo.NumProp_pven), WhereParameter.Operand.Different, _
                                                                         CStr(EnumStatusProposta.Ativa), WhereParameter.Operand.Equal)

                        While Not oPropVenda.DefaultView.EOF

                            Me.AlterarUsuarioStatusProposta(GerPropostaVenda.EnumOpcaoUsuarioStatus.UsrCancelamento, oPropVenda.NumProp_pven, UsrLogin, Date.Now)
                            Me.AlterarStatusPropostaVenda(EnumStatusProposta.Cancelada, oPropVenda.NumProp_pven)

                            ' oPropItens2 is reused here. The list of previously stored items it
                            ' held was already consumed by the loop before the insert.
                            oPropItens2 = Me.ConsultarPropostaItens(oPropVenda.NumProp_pven)

                            While Not oPropItens2.DefaultView.EOF

                                ' This runs once per item of each cancelled proposal, not of the
                                ' proposal being saved.
                                oPers.VoltarStatusUnidade(oPropItens2.Empresa_pit,
                                                          oPropItens2.Prod_pit,
                                                          oPropItens2.NumPer_pit,
                                                          UsrLogin,
                                                          Date.Now,
                                                          False,
                                                          True,
                                                          GerVenda.EnumMensagemStatusUnidade.PropostaVenda)
                                oPropItens2.DefaultView.MoveNext()
                            End While

                            oPropVenda.DefaultView.MoveNext()
                        End While
                    End If

                    ' This advances to the caller's next item only after any competing proposals
                    ' on the current unit have been handled.
                    oPropItens.DefaultView.MoveNext()
                End While
            End If

            Me.ExcluirPropostaClientesPorNumProposta(oPropVendaInfo.NumProp_pven)
            If Not oPropClientes Is Nothing Then
                oPropClientes.Save(False)
            End If
            ' The clients as saved, which the queue release after the commit uses to find prospects.
            oPropCL = Me.ConsultarPropostaClientes(oPropVendaInfo.NumProp_pven)

            Me.ExcluirPropostaPlanoIndexadorPorNumProposta(oPropVendaInfo.NumProp_pven, False)
            ' The plan/indexer, insurance, retention, retention installment and CAP tables follow
            ' the same clear-then-save pattern. Here retention rows are cleared before retention
            ' installments, while ExcluirProposta removes the installments first.
            If Not oPropPlanoIdx Is Nothing Then oPropPlanoIdx.Save(False)

            Me.ExcluirPropostaVendaSeguro(oPropVendaInfo.NumProp_pven)
            If Not oPropVendaSeg Is Nothing Then oPropVendaSeg.Save(False)


            Me.ExcluirPropostaCustasRetencao(oPropVendaInfo.NumProp_pven)
            If Not oPropRentencao Is Nothing Then oPropRentencao.Save(False)

            Me.ExcluirPropostaCustasRetencaoParc(oPropVendaInfo.NumProp_pven)
            If Not oPropRetencaoParc Is Nothing Then oPropRetencaoParc.Save(False)

            Me.ExcluirPropostaCAP(oPropVendaInfo.NumProp_pven)
            If Not oPropCAP Is Nothing Then oPropCAP.Save(False)

            ' For other sale types, existing shopping rows of this proposal are left unchanged.
            If oPropVendaInfo.TipoVenda_pven = EnumTipoVenda.Shopping Then
                Me.ExcluirPropostaShopping(oPropVendaInfo.NumProp_pven)
                If Not oPropShopping Is Nothing Then oPropShopping.Save(False)
            End If

            ' Everything after this commit runs outside the transaction, so the broker queue
            ' handling below cannot undo the saved proposal.
            t.CommitTransaction()

            'bloquear fila corretor (a partir do versão 6.8 do release)
            'Se proposta sendo confirmada e corretor possuir um prospect ativo, corretor é retirado da fila de stands
            If oPropVendaInfo.Status_pven = EnumStatusProposta.Confirmada Then
                ' For each client of the saved proposal, the code looks up today's occupied queue
                ' entry of the seller for that client's prospect number and, if one exists,
                ' releases the broker from the stand queue.
                Dim oGerLocalAtendFila As New GerLocalAtendimentoFila
                Dim dadosFilaCorretor As New LocalAtendimentoFilaCorretor

                If Not oPropCL Is Nothing Then
                    oPropCL.DefaultView.MoveFirst()
                    While Not oPropCL.DefaultView.EOF

                        oPropClInfo = New PropostaClientesInfo
                        oPropClInfo = CType(oPropCL, _PropostaClientes).GetInfoData()

                        ' The time of day is dropped by formatting the current date as dd/MM/yyyy
                        ' and converting it back, so the lookup uses today at midnight; for
                        ' example, a run at 14:35 searches with 00:00 of the same day.
                        dadosFilaCorretor = oGerLocalAtendFila.ConsultarLocalAtendimentoFilaCorretorPorCorretorDataProspect(
                            GerLocalAtendimentoFila.EnumOrderFilaCorretor.ChaveStand,
                            GerLocalAtendimentoFila.EnumConsultaStatusStand.Todos,
                            GerLocalAtendimentoFila.EnumConsultaStatusStandFilaCorretor.Ocupado,
                            CDate(Date.Now.ToString("dd/MM/yyyy")), oPropVendaInfo.CodPesVendedor_pven, oPropClInfo.NumPptCliente_pcli)

                        ' Only the first returned queue row is used; there is no loop over further
                        ' rows.
                        If Not dadosFilaCorretor.DefaultView.EOF Then

                            Try
                                ' The stand number, stand registration date and person code come
                                ' from the queue row. Any error from the release is swallowed, so
                                ' a queue problem never makes the saved proposal look failed.
                                oGerLocalAtendFila.LiberarCorretorFila(CInt(dadosFilaCorretor.DefaultView.Fields("NumStd_sfc").Value),
                                                                       CDate(dadosFilaCorretor.DefaultView.Fields("DataCadStd_sfc").Value),
                                                                       CInt(dadosFilaCorretor.DefaultView.Fields("CodPes_sfc").Value),
                                                                       -1)
                            Catch ex As Exception
                                'Proposta sendo salva e corretor não fica mais disponível na fila, 
                                'mas não proposta não pode contar riscos...
                            End Try

                        End If

                        oPropCL.DefaultView.MoveNext()

                    End While
                End If
            End If

        Catch ex As Exception
            ' The rollback covers every step before the commit, and Throw rethrows the same
            ' exception with its stack intact.
            t.RollbackTransaction()
            Throw
            ' lança exceção para que o usuário seja alertado da ocorrência        
        End Try

    End Sub

    ''' <summary>
    ''' Updates only the proposal header and, when the reservation term changed, records a comment
    ''' with the old and new values. It begins no transaction of its own; AlterarProposta calls it
    ''' inside its own transaction and commits afterwards.
    ''' </summary>
    Public Sub AlterarPropostaQuitada(ByVal oPropVendaInfo As PropostaVendaInfo, ByVal UsrLogin As String)
        Try
            Dim TermoReserva As Byte
            TermoReserva = Me.BuscaTermoReserva(oPropVendaInfo.NumProp_pven)
            Me.AlterarPropostaVenda(oPropVendaInfo)

            If Not (TermoReserva = oPropVendaInfo.TermoReserva_pven) Then
                Me.GravaComentarioAtualizaTermo(oPropVendaInfo.NumProp_pven, TermoReserva, oPropVendaInfo.TermoReserva_pven, UsrLogin)
            End If

        Catch ex As Exception
            ' lança exceção para que o usuário seja alertado da ocorrência        
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Realiza o processo de renegociação da Proposta
    ''' </summary>
    ''' <param name="oPropVendaInfo">Contém dados da Proposta de Venda</param>
    ''' <param name="oPropParc">Lista de PropostaParcela com o parcelamento atualizado, resultado da renegociação consolidada</param>
    ''' <param name="chavesSelecionadas">Lista de parcelas selecionadas na tela, contendo dados que formam a chave da PropostaParcela</param>
    ''' <param name="login">Login do usuário que executou a renegociação</param>
    ''' <returns>Retorno com dados do resultado da execução do método</returns>
    Public Function RenegociarProposta(ByVal oPropVendaInfo As PropostaVendaInfo, ByVal oPropParc As PropostaParcela,
                                       ByVal chavesSelecionadas As List(Of String), ByVal login As String) As ResultadoExecucao

        Dim oConfig As New GerConfiguracoesUAU

        'Instancia de retorno do método
        Dim oResultadoExecucao As New ResultadoExecucao

        'Obtem a estrutura de uma chave da lista de parcelas selecionadas 
        'para renegociação. Exemplo: 1-1-10-A
        Dim chave() As String
        Dim oPropRecebImp As New PropostaRecebAuto
        Dim oPropRecebImportado As PropostaRecebAuto

        ' One transaction covers boleto removal, the header update, PIX cleanup, replacement of
        ' the selected installments and the log correction.
        Dim t As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try
            t.BeginTransaction()

            '*************************************************
            ' Verifica se na parcela(s) renegociada tem boleto. 
            ' Caso sim, exclui.
            ' Obs.:  A exclusão do boleto das parcelas renegociadas 
            ' ao para na rotina excluir boleto
            oPropRecebImp = Me.ConsultarPropostaBoleto(oPropVendaInfo.NumProp_pven, login, False)

            ' For each boleto row, every selected key is split on "-" into proposal, installment
            ' number, generated installment number and type; for example, "1-1-10-A" gives 1, 1,
            ' 10 and "A". Parts 1 to 3 are compared with the row, and a match deletes the boletos
            ' found by that row's Num_rea. A key with fewer than four parts or non-numeric parts
            ' throws and leads to rollback.
            While Not oPropRecebImp.DefaultView.EOF
                For Each item In chavesSelecionadas
                    chave = item.Split("-"c)
                    'NumParcPpar_rea-NumParcGerPpar_rea-TipoPpar_rea
                    If (oPropRecebImp.DefaultView.Fields("NumParcPpar_rea").Value = Integer.Parse(chave(1)) And oPropRecebImp.DefaultView.Fields("NumParcGerPpar_rea").Value = Integer.Parse(chave(2)) And oPropRecebImp.DefaultView.Fields("TipoPpar_rea").Value = chave(3)) Then
                        'Obtem dados do boletos da parcela
                        oPropRecebImportado = New PropostaRecebAuto
                        oPropRecebImportado = Me.ConsultarPropostaBoletoPorChave(CInt(oPropRecebImp.DefaultView.Fields("Num_rea").Value))
                        Me.ExcluirBoletosDaProposta(oPropRecebImportado, login)
                    End If
                Next item

                ' This moves to the next boleto row; the inner loop re-checks all keys for each
                ' row.
                oPropRecebImp.MoveNext()
            End While

            ' The header is saved before the installments are replaced, inside the same
            ' transaction.
            Me.AlterarPropostaVenda(oPropVendaInfo)

            'Excluir TransacaoCobParcelasProposta antes de excluir PropostaParcela
            For Each item In chavesSelecionadas
                chave = item.Split("-"c)

                ' The proposal number used here is the first part of each key, not oPropVendaInfo,
                ' so every key must carry the proposal number. The True flag with explicit keys
                ' addresses one installment at a time.
                Me.AtualizarStatusPixTransacaoCobProposta(Integer.Parse(chave(0)), TransactionStatus.Expirado, login, Integer.Parse(chave(1)), Integer.Parse(chave(2)), chave(3).ToString())
                Me.ExcluirPixTransacaoCobParcelasPropostaPorNumProposta(Integer.Parse(chave(0)), True, Integer.Parse(chave(1)), Integer.Parse(chave(2)), chave(3).ToString())

            Next item

            'Exclui Parcelas selecionadas
            For Each item In chavesSelecionadas
                chave = item.Split("-"c)
                ' Only the selected installments are deleted; unselected installments of the
                ' proposal stay as they are.
                Me.ExcluirPropostaParcelaPorChave(Integer.Parse(chave(0)), Integer.Parse(chave(1)), Integer.Parse(chave(2)), chave(3).ToString())
            Next item

            'Insere as novas parcelas da proposta
            If Not oPropParc Is Nothing Then
                ' The new installments from the renegotiation are saved after the old selected
                ' ones are gone.
                oPropParc.Save(False)
            End If

            'Corrigi o UsrId_rea
            Me.CorrigeLogParcelas(oPropVendaInfo.NumProp_pven)

            ' CorrigirPropostaComissao runs after the commit, outside the renegotiation
            ' transaction. Its failure does not undo the saved renegotiation; the message is returned.
            t.CommitTransaction()

            Try
                ' If this fails, Mensagem is filled while Sucesso is still set to True, so a
                ' message together with success signals a commission correction problem.
                Me.CorrigirPropostaComissao()
            Catch ex As Exception
                oResultadoExecucao.Mensagem = ex.Message
            End Try

            oResultadoExecucao.Sucesso = True
            Return oResultadoExecucao
        Catch ex As Exception
            ' Any failure before the commit is rolled back and reported as Sucesso False with the
            ' exception message, and nothing is rethrown.
            t.RollbackTransaction()

            oResultadoExecucao.Sucesso = False
            oResultadoExecucao.Mensagem = ex.Message
            Return oResultadoExecucao
        End Try
    End Function
    ''' <summary>
    ''' Deletes a proposal and its dependent rows in one transaction, removing the PropostaVenda row
    ''' itself last. PIX charges are marked Cancelado here, whereas AlterarProposta marks them
    ''' Expirado.
    ''' </summary>
    Public Sub ExcluirProposta(ByVal NumProp_pven As Integer, ByVal UsrLogin As String)
        Dim t As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Dim oPers As New GerPersonalizacoes
        Dim oPropVenda As New PropostaVenda
        Dim oPropItens As New PropostaItens
        Dim oAnexo As New GerAnexo

        Dim chaveTabela As String

        Try
            t.BeginTransaction()


            Me.AtualizarStatusPixTransacaoCobProposta(NumProp_pven, TransactionStatus.Cancelado, UsrLogin, 0, 0, "")
            Me.ExcluirPixTransacaoCobParcelasPropostaPorNumProposta(NumProp_pven, False, 0, 0, "")
            Me.ExcluirPropostaParcelaPorNumProposta(NumProp_pven, False)
            Me.ExcluirPropostaLogParcPorNumProposta(NumProp_pven, False)
            Me.ExcluirPropostaModeloParcPorNumProposta(NumProp_pven, False)
            Me.ExcluirPropostaComissaoParcelamentoPorNumProposta(NumProp_pven)
            Me.ExcluirPropostaComissaoPorNumProposta(NumProp_pven)

            ' The header is read after the installment and commission deletes but before the items
            ' are removed, because its status decides whether units are released.
            oPropVenda = Me.ConsultarPropostaVendaPorChave(NumProp_pven)

            ' Only Ativa or Confirmada proposals have their units returned to their previous
            ' status, with blnEmVenda True where AlterarProposta passes False, and one webhook
            ' fired per unit. Items of any other status are deleted without touching their units.
            If oPropVenda.DefaultView.Fields("Status_pven").Value = EnumStatusProposta.Ativa Or _
               oPropVenda.DefaultView.Fields("Status_pven").Value = EnumStatusProposta.Confirmada Then
                ' The items are read before they are deleted, so the units can still be found
                ' afterwards.
                oPropItens = Me.ConsultarPropostaItens(NumProp_pven)

                Me.ExcluirPropostaItensPorNumProposta(NumProp_pven)
                If Not oPropItens.Equals(Nothing) Then
                    While Not oPropItens.DefaultView.EOF
                        oPers.VoltarStatusUnidade(oPropItens.Empresa_pit, oPropItens.Prod_pit, oPropItens.NumPer_pit, UsrLogin, Date.Now, True, True, GerVenda.EnumMensagemStatusUnidade.PropostaVenda)

                        'Regra mensagem disparar status modificado
                        oPers.DispararWebhookStatusUnidade(oPropItens.Empresa_pit, oPropItens.Prod_pit, oPropItens.NumPer_pit)

                        oPropItens.DefaultView.MoveNext()
                    End While
                End If
            Else
                'copia do status cancelada feita em 'AlterarProposta'
                Me.ExcluirPropostaItensPorNumProposta(NumProp_pven)
            End If
            Me.ExcluirPropostaClientesPorNumProposta(NumProp_pven)
            Me.ExcluirPropostaPlanoIndexadorPorNumProposta(NumProp_pven, False)
            Me.ExcluirPropostaVendaSeguro(NumProp_pven)
            Me.ExcluirPropostaCustasRetencaoParc(NumProp_pven)
            Me.ExcluirPropostaCustasRetencao(NumProp_pven)
            ' Attachments are keyed by the table name followed by the number; for example,
            ' proposal 123 gives "PROPOSTAVENDA 123".
            chaveTabela = "PROPOSTAVENDA " & NumProp_pven
            oAnexo.ExcluirAnexos(chaveTabela, 0, True, Nothing)


            Me.ExcluirPropostaCAP(NumProp_pven)

            'Propostas simulação ou Orçamento não vai ter shopping, e só executa se não tiver sido excluída anteriormente
            Me.ExcluirPropostaShopping(NumProp_pven)

            ' The confirmed receipts, the relationships and finally the PropostaVenda row are
            ' deleted after every other table handled above.
            Me.ExluirPropostaRecebAutoConfirmado(NumProp_pven)
            Me.ExcluirRelacionamentoPropostaVenda(NumProp_pven)
            Me.ExcluirPropostaVenda(NumProp_pven)

            t.CommitTransaction()

        Catch ex As Exception
            t.RollbackTransaction()
            Throw
        End Try
    End Sub

    '*******************************************************
    '* ExpirouPropostaVenda
    '* - Seta Status da proposta para 3 -> valor fixo
    '* - Deve estar na rotina junto com o ExpirouOrçamento
    ' De acordo com as info levantadas com o time, não substituímos o célebre BEGIN para a utilização das novas classes SQL,
    ' porque é um código criado em SQL dinâmico e que deverá ser mantido para facilitar futuras manutenções e alterações.
    '*******************************************************
    Public Sub ExpirouPropostaVenda(ByVal UsrLogin As String)
        ' Expiry is measured against the database server clock, read once with GETDATE. The unit,
        ' PIX and proposal updates therefore all use the same instant.
        Dim t As TransactionMgr = TransactionMgr.ThreadTransactionMgr()
        Try
            Dim sql As New SqlClientEntity
            Dim rec As New UAUADODB.RecordsetClass
            Dim dataServidor As Date
            Dim strSQL As New System.Text.StringBuilder
            Dim oPropVendas As New PropostaVenda
            Dim oPers As New GerPersonalizacoes

            t.BeginTransaction()

            strSQL.Append("Select GETDATE() As DataSevidor")
            dataServidor = CDate(CType(sql.LoadSqlRecordset(strSQL.ToString), UAUADODB._Recordset).Fields("DataSevidor").Value)
            ' Units and PIX charges are updated while the proposals still carry their current
            ' status. The PIX statement filters on the proposal status, so it has to run before
            ' the status change below.
            oPers.AlterarStatusUnidadePropostaExpirada(dataServidor, UsrLogin, GerVenda.EnumMensagemStatusUnidade.PropostaVenda)

            Me.AtualizarTransacaoPIXPropostaExpiradas(dataServidor, UsrLogin)

            strSQL = New System.Text.StringBuilder
            strSQL.Append("UPDATE PropostaVenda")
            strSQL.Append(String.Concat(" Set PropostaVenda.Status_pven = ", CStr(EnumStatusProposta.Expirada)))
            ' A proposal expires when its registration date plus Periodo_pven minutes is earlier
            ' than the server time. For example, one registered at 10:00 with Periodo 90 expires
            ' on any run after 11:30. Only Ativa proposals change.
            strSQL.Append(" WHERE (DATEADD(mi, PropostaVenda.Periodo_pven, PropostaVenda.DataCad_pven) < ")
            ' The server time is written as quoted MM/dd/yyyy HH:mm:ss text for SQL Server to
            ' parse.
            strSQL.Append(String.Concat("'", dataServidor.ToString("MM/dd/yyyy HH:mm:ss"), "')"))
            strSQL.Append(String.Concat("   AND PropostaVenda.Status_pven = ", CStr(EnumStatusProposta.Ativa)))

            oPropVendas.ExecuteSql(strSQL.ToString, Nothing, CommandTypeEnum.adCmdText)
            t.CommitTransaction()

        Catch ex As Exception
            t.RollbackTransaction()
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Atualiza o status da transação do Pix para expirada
    ''' </summary>
    Private Sub AtualizarTransacaoPIXPropostaExpiradas(ByVal dataServidor As DateTime, ByVal usuario As String)
        ' Builds the statement and runs it through a PropostaVenda entity. Exceptions are rethrown
        ' unchanged, so the caller's transaction rolls back.
        Try

            Dim propostaVenda As New PropostaVenda
            Dim sql As String = AtualizarTransacaoPIXPropostaExpiradasSQL(dataServidor, usuario)

            propostaVenda.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText)


        Catch ex As Exception
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' Retorna o sql de atualização do PIX de proposta expiradas
    ''' </summary>
    Private Function AtualizarTransacaoPIXPropostaExpiradasSQL(ByVal dataServidor As DateTime, ByVal usuario As String) As String
        Try

            ' Targets PIX charges linked through PixTransacaoCobParcelasProposta to installments,
            ' matching on all four installment key columns, for proposals whose Periodo_pven
            ' minutes have elapsed. This is the same time rule as ExpirouPropostaVenda, further
            ' limited by fixed charge status, transaction type and proposal status values.
            Dim strSQL As String = "
UPDATE PixTransacaoCob 
SET 
     PixTransacaoCob.StatusPixCob_Ptc     = {0}
   , PixTransacaoCob.UsrCancelamento_Ptc  = '{1}'
   , PixTransacaoCob.DataCancelamento_Ptc = {2}
FROM   PixTransacaoCob
INNER JOIN PixTransacaoCobParcelasProposta
   ON  PixTransacaoCobParcelasProposta.IdPtc_Ptcpp = PixTransacaoCob.Id_Ptc
INNER JOIN PropostaParcela
   ON  PropostaParcela.NumProp_ppar     = PixTransacaoCobParcelasProposta.NumProp_Ptcpp
   AND PropostaParcela.NumParc_ppar     = PixTransacaoCobParcelasProposta.NumParc_Ptcpp
   AND PropostaParcela.Tipo_pPar        = PixTransacaoCobParcelasProposta.Tipo_Ptcpp
   AND PropostaParcela.NumParcGer_ppar  = PixTransacaoCobParcelasProposta.NumParcGer_Ptcpp
INNER JOIN PropostaVenda
   ON  PropostaVenda.NumProp_pven       = PropostaParcela.NumProp_ppar
WHERE  PixTransacaoCob.StatusPixCob_Ptc  = 1
   AND PixTransacaoCob.TipoTransacao_Ptc = 1    
   AND PropostaVenda.Status_pven         = 1
   AND (DATEADD(mi, PropostaVenda.Periodo_pven, PropostaVenda.DataCad_pven) < {3});"

            ' {0} is the expired PIX status code, and {1} is the user with Nothing turned into an
            ' empty string and single quotes doubled, so ab'c becomes ab''c. {2} and {3} both
            ' receive the server time formatted by FormatarDataBD, once as the cancellation date
            ' and once as the expiry cutoff.
            Return String.Format(strSQL, CInt(EnumStatusPix.Expirado), If(usuario, "").Replace("'", "''"), MetodosGerais.FormatarDataBD(dataServidor, True), MetodosGerais.FormatarDataBD(dataServidor, True))


        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Esse método deve ser criado no lugar de AtualizaCorretorFila,
    ''' que possui o erro de não desbloquer/liberar corretor da Fila. 
    ''' </summary>
    ''' <param name="Configuracao_cfg">Para ver a quem eu estou buscando a permissão,
    ''' Com qual Configuração. Exemplo: 5502 - impedir_criar_prop_vendedor_sem_estrut_comiss_pr</param>
    Public Function VerificaPermissaoVendedorCadastroProposta(ByVal intEmpresa As Integer, ByVal strObra As String, ByVal intCodPes As Integer, ByVal Configuracao_cfg As String) As Boolean

        Dim oConfig As New GerConfiguracoesUAU
        Dim StdCorretor As Integer

        Dim strValorConfig As String
        Dim oProspect As New GerProspect


        ' The setting is read per company. A value of "Não" or an empty value means the
        ' restriction is off and any seller is allowed.
        strValorConfig = oConfig.ConsultaConfigEmpresa(CShort(intEmpresa), Configuracao_cfg, "")

        If strValorConfig = "Não" OrElse strValorConfig = "" Then
            Return True
        Else
            ' Otherwise the seller is allowed only when this check returns a positive number for
            ' the company, project and person; zero or a negative number denies.
            StdCorretor = oProspect.VerificaVendedorEstruturaComissao(intEmpresa, strObra, intCodPes)

            If StdCorretor > 0 Then
                Return True
            Else
                Return False
            End If

        End If

    End Function

#End Region

End Class
