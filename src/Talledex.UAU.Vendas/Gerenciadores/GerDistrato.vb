' Undoes a sale's cancellation agreement by rebuilding the sale from its history records inside
' the thread's shared transaction. RestaurarVenda reads the history record and uses its stored
' sale status to pick the unit status to restore. It then copies receivables and their dependent
' rows back from history, calls ExcluirDados, relinks the sale's products to VPs and adds a
' comment before committing. Business-rule failures roll back and return False with Mensagem set,
' while exceptions before the commit roll back and are rethrown. Sale and unit webhooks are fired
' after the commit, and the sale webhook also fires after a rollback on error.
Imports Talledex.UAU.Comp.Financistas
Imports Talledex.UAU.Comp

Namespace Gerenciadores
<ComClass()>
Partial Public Class GerDistrato

    ''' <summary>
    ''' Text of the last business-rule failure. RestaurarVenda checks it after the history lookups
    ''' and sets it itself when VPs are missing, so callers read it through Mensagem when False
    ''' comes back.
    ''' </summary>
    Private _mensagem As String

    Public ReadOnly Property Mensagem As String
        Get
            Return _mensagem
        End Get
    End Property

    ''' <summary>
    ''' Returns True once the restore is committed, even if a later webhook call throws. Returns
    ''' False, with Mensagem set, after a rollback.
    ''' </summary>
    Public Function RestaurarVenda(Empresa As Short, Obra As String, NumeroVenda As Integer, usuarioLogado As String) As Boolean

        Dim GerAnexo As New GerAnexo
        Dim oGerPersonalizacao As New GerPersonalizacoes()
        Dim _
        iControlVhist As Repositorio.VendaHist =
                         New Repositorio.VendaHist
        Dim iControlDescontoCondicionalVinculadoHist As New Repositorio.DescontoCondicionalVinculadoHist
        Dim iControlItensVendaHist As New Repositorio.ItensVendaHist
        Dim iControlPlanoIndexadorHist As New Repositorio.PlanoIndexadorHist
        Dim iControlVendaClienteHist As New Repositorio.VendaClienteHist
        Dim iControlVendaDescontoImpostoHist As New Repositorio.VendaDescontoImpostoHist
        Dim iControlVinculoNotaVendaParcelaHist As New Repositorio.VinculoNotaVendaParcelaHist
        Dim iControlVendasLogParcHist As New Repositorio.VendasLogParcHist
        Dim iControlVendaImpostoHist As New Repositorio.VendaImpostoHist
        Dim iControlVendasSeguroHist As New Repositorio.VendasSeguroHist
        Dim _ebllTransaction As DAL.TransactionMgr
        Dim viRowCount As Integer
        Dim viRowCountDistrato As Integer
        ' Stays 0 when the history status is neither 0 nor 3, and that 0 is then passed on as the
        ' unit status.
        Dim sStatusDistratoDesejado As Short
        Dim viVendaWebhook As New Comp.GerVenda
        ' Set when the first item loop changes any unit. The post-commit loop fires its unit
        ' webhooks only while this is still False.
        Dim webHookStatusEnviado As Boolean = False
        ' Marks that the commit has happened, so the Catch block neither rolls back nor rethrows
        ' for errors raised after it.
        Dim transacaoConfirmada As Boolean = False

        ' Every exit before the commit rolls this transaction back, so a failed restore leaves no
        ' partial changes.
        _ebllTransaction = DAL.TransactionMgr.ThreadTransactionMgr

        Try
            _ebllTransaction.BeginTransaction()

            iControlVhist = Me.ConsultarVendaDoHistorico(Empresa, Obra, NumeroVenda)
            ' Num_vhist of the consulted history record selects the history generation that every
            ' child-table query below and ExcluirDados work on.
            viRowCount = iControlVhist.GetInfoData.Num_vhist
            viRowCountDistrato = Me.RetornaNumeroDistratoPeloHistorico(Empresa, Obra, NumeroVenda, viRowCount)

            ' A non-blank message here stops the restore before this method has changed any data.
            If Not String.IsNullOrWhiteSpace(_mensagem) Then
                _ebllTransaction.RollbackTransaction()
                Return False
            End If

            ' History status 0 means an active sale was cancelled, so the sale row is rebuilt and
            ' units go back to status 1. The received-sale record is updated in place only when
            ' both received sales and received accounts exist. Otherwise its received rows are
            ' deleted, with the dependent rows going before the received sale itself.
            If iControlVhist.StatusVen_vhist = 0 Then 'distrato cancelando a venda
                Me.RestaurarVendaDoHistorico(iControlVhist)
                sStatusDistratoDesejado = 1

                If ExisteVendasRecebidasParaVendaCancelada(Empresa, Obra, NumeroVenda) AndAlso
                   ExisteContasRecebidas(Empresa, Obra, NumeroVenda) Then
                    Me.AtualizarVendaRecebida(iControlVhist.DefaultView, iControlVhist.StatusVen_vhist)
                Else
                    Me.ExcluirItensRecebidas(Empresa, Obra, NumeroVenda)
                    Me.ExcluirVendaRecClientes(Empresa, Obra, NumeroVenda)
                    Me.ExcluirVendaRecLogParc(Empresa, Obra, NumeroVenda)
                    Me.ExcluirVendaRecebida(Empresa, Obra, NumeroVenda)

                End If

            ElseIf iControlVhist.StatusVen_vhist = 3 Then 'distrato de uma venda re-ativada
                ' History status 3 means a reactivated sale was cancelled again. Only the
                ' received-sale record is updated, the sale row is not rebuilt, and units get
                ' status 4.
                Me.AtualizarVendaRecebida(iControlVhist.DefaultView, iControlVhist.StatusVen_vhist)
                sStatusDistratoDesejado = 4
            End If

            iControlItensVendaHist = Me.ConsultarItensVendaHistorico(Empresa, Obra, NumeroVenda, viRowCount)

            ' Do...Loop Until tests EOF only after running the body, so this RowCount guard keeps
            ' an empty cursor from being read.
            If iControlItensVendaHist.RowCount > 0 Then
                Do
                    If iControlItensVendaHist.CodPerson_Itvh <> -1 Then 'Atualizar a unidade para o tipo Vendida

                        ' Units for which EraUnidadeDacao is true get the Desistencia value
                        ' instead of the desired status. For example, history status 3 gives
                        ' status 4 to an ordinary unit, while such a unit still gets Desistencia.
                        ' The chosen number is cast to EnumStatusUnidade.
                        oGerPersonalizacao.AlterarStatusUnidade(
                    CType(IIf(oGerPersonalizacao.EraUnidadeDacao(iControlItensVendaHist.Empresa_Itvh, iControlItensVendaHist.NumProdPsc_itvh, iControlItensVendaHist.CodPerson_Itvh), CType(EnumStatusVenda.Desistencia, Integer), sStatusDistratoDesejado), GerPersonalizacoes.EnumStatusUnidade),
                                                                iControlItensVendaHist.Empresa_Itvh,
                                                                iControlItensVendaHist.NumProdPsc_itvh,
                                                                iControlItensVendaHist.CodPerson_Itvh,
                                                                usuarioLogado, True, Comp.GerVenda.EnumMensagemStatusUnidade.VendaCancelada)

                        ' The unit's category status is set to the same desired status under the
                        ' selection characteristic type.
                        oGerPersonalizacao.AlterarCategoriaStatusUnidade(TipoCarateristica.Selecao,
                                                               iControlItensVendaHist.Empresa_Itvh,
                                                               iControlItensVendaHist.NumProdPsc_itvh,
                                                               iControlItensVendaHist.CodPerson_Itvh, usuarioLogado, Comp.GerVenda.EnumMensagemStatusUnidade.VendaCancelada, True, Comp.GerVenda.EnumMensagemStatusUnidade.VendaCancelada, sStatusDistratoDesejado)

                        webHookStatusEnviado = True
                    End If

                    iControlItensVendaHist.MoveNext()
                Loop Until iControlItensVendaHist.DefaultView.EOF

            End If

            ' Rewinds the cursor for the post-commit webhook loop. When the receivables branch
            ' runs, this variable is replaced by a fresh query, and that loop walks the new cursor
            ' instead.
            iControlItensVendaHist.DefaultView.MoveFirst()

            ' Receivables and their dependent history tables are restored only when the history
            ' holds receivables for this generation. Each child restore is skipped when its query
            ' returns no rows.
            If Me.ExisteContasAReceberNoHistorico(Empresa, Obra, NumeroVenda, viRowCount) Then
                Me.RestaurarContasReceberDoHistorico(Empresa,
                                                                   Obra,
                                                                   NumeroVenda,
                                                                   viRowCount)

                iControlDescontoCondicionalVinculadoHist =
                    Me.ConsultarDescontoCondicionalNoHistorico(Empresa,
                                                               Obra,
                                                               NumeroVenda,
                                                               viRowCount)

                If iControlDescontoCondicionalVinculadoHist.RowCount > 0 Then
                    Me.RestaurarDescontoCondicionalDoHistorico(
                        iControlDescontoCondicionalVinculadoHist.DefaultView)
                End If

                ' Items are queried again for the restore. This new cursor replaces the one walked
                ' above and is the one the post-commit loop uses.
                iControlItensVendaHist =
                    Me.ConsultarItensVendaHistorico(Empresa,
                                                    Obra,
                                                    NumeroVenda,
                                                    viRowCount)

                If iControlItensVendaHist.RowCount > 0 Then
                    Me.RestaurarItensVendaDoHistorico(
                        iControlItensVendaHist.DefaultView)
                End If

                iControlPlanoIndexadorHist =
                    Me.ConsultarPlanoIndexadorHistorico(Empresa,
                                                        Obra,
                                                        NumeroVenda,
                                                        viRowCount)

                If iControlPlanoIndexadorHist.RowCount > 0 Then
                    Me.RestaurarPlanoIndexadorDoHistorico(
                        iControlPlanoIndexadorHist.DefaultView)
                End If

                iControlVendaClienteHist =
                    Me.ConsultarVendaClienteHistorico(Empresa,
                                                      Obra,
                                                      NumeroVenda,
                                                      viRowCount)

                If iControlVendaClienteHist.RowCount > 0 Then
                    Me.RestaurarVendaClienteDoHistorico(
                        iControlVendaClienteHist.DefaultView)
                End If

                iControlVendaDescontoImpostoHist =
                    Me.ConsultarVendaDescontoImpostoHistorico(Empresa,
                                                              Obra,
                                                              NumeroVenda,
                                                              viRowCount)

                If iControlVendaDescontoImpostoHist.RowCount > 0 Then
                    Me.
                        RestaurarVendaDescontoImpostoDoHistorico(
                              iControlVendaDescontoImpostoHist.DefaultView)
                End If

                iControlVinculoNotaVendaParcelaHist =
                    Me.ConsultarVinculoNotaVendaParcHistorico(Empresa,
                                                              Obra,
                                                              NumeroVenda,
                                                              viRowCount)

                If iControlVinculoNotaVendaParcelaHist.RowCount > 0 Then
                    Me.RestaurarVinculoNotaVendaParcHistorico(
                        iControlVinculoNotaVendaParcelaHist.
                        DefaultView)
                End If

                iControlVendasLogParcHist =
                    Me.ConsultarVendasLogParcHistorico(Empresa,
                                                       Obra,
                                                       NumeroVenda,
                                                       viRowCount)

                If iControlVendasLogParcHist.RowCount > 0 Then
                    Me.RestaurarVendasLogParcDoHistorico(
                        iControlVendasLogParcHist.DefaultView)
                End If

                iControlVendaImpostoHist =
                    Me.ConsultarVendaImpostoHistorico(Empresa,
                                                      Obra,
                                                      NumeroVenda,
                                                      viRowCount)

                If iControlVendaImpostoHist.RowCount > 0 Then
                    Me.RestaurarVendaImpostoDoHistorico(
                        iControlVendaImpostoHist.DefaultView)
                End If

            End If

            ' Must follow the restore steps, which read the history rows. Both the history number
            ' and the cancellation number are passed to select what is removed.
            Me.ExcluirDados(Empresa, Obra, NumeroVenda, viRowCount,
                            viRowCountDistrato)

            Dim VendaAReativar = New ObjetosDeNegocio.Venda.Venda
            ' The sale is loaded only after the restores, so its item list reflects the
            ' reactivated state used for the VP check.
            VendaAReativar.Consultar(Empresa, Obra, NumeroVenda)

            Dim GerVenda = New GerVenda
            Dim listaVPs = New List(Of Repositorio.PlanVenProdInfo)
            listaVPs = GerVenda.DefinaVPsDaVenda(VendaAReativar, usuarioLogado)
            ' Every item needs a VP. For example, a sale with 3 items and only 2 VPs returned
            ' fails here, and every change made above is rolled back.
            If listaVPs Is Nothing OrElse listaVPs.Count < VendaAReativar.Itens.Count Then
                _mensagem = "Não há VPs para todos os produtos da venda, portanto sua reativação não pode ser realizada."
                _ebllTransaction.RollbackTransaction()
                Return False
            End If
            For Each VP In listaVPs
                ' Links each VP to the reactivated sale, still inside the open transaction.
                Call GerVenda.FazerVinculoVendaVP(VendaAReativar.Numero, VP)
            Next

            Dim Suspensao = "[Venda reativada pelo usuário " & usuarioLogado & " através de uma reativação de distrato]"
            ' The comment is filed under the work type with a reference such as "VENDAS 123-OB01"
            ' for sale 123 of work OB01, timestamped with the local clock.
            GerAnexo.InserirComentario(GerAnexo.TipoComentario.Obra, "VENDAS " & NumeroVenda & "-" & Obra, Suspensao, Now, usuarioLogado, Empresa)


            _ebllTransaction.CommitTransaction()
            transacaoConfirmada = True

            ' Fired after the commit so receivers see the restored sale.
            viVendaWebhook.DispararWebhookStatusVenda(Empresa, Obra, NumeroVenda)

            ' Runs only when the first loop changed no unit. It walks the current item cursor
            ' again and fires a unit webhook for each item whose unit code is not -1.
            If webHookStatusEnviado = False Then

                iControlItensVendaHist.DefaultView.MoveFirst()
                If iControlItensVendaHist.RowCount > 0 Then
                    Do
                        If iControlItensVendaHist.CodPerson_Itvh <> -1 Then

                            oGerPersonalizacao.DispararWebhookStatusUnidade(Empresa, iControlItensVendaHist.NumProdPsc_itvh, iControlItensVendaHist.CodPerson_Itvh)

                        End If

                        iControlItensVendaHist.MoveNext()
                    Loop Until iControlItensVendaHist.DefaultView.EOF
                End If

            End If

            Return True

        Catch ex As Exception
            ' After the commit the restore stands, so an error from a webhook is swallowed and the
            ' caller still gets True.
            If transacaoConfirmada Then Return True
            _ebllTransaction.RollbackTransaction()
            ' The sale webhook also fires after a rollback, before the exception is rethrown to
            ' the caller.
            viVendaWebhook.DispararWebhookStatusVenda(Empresa, Obra, NumeroVenda)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets status 1 on the unit of each history item whose unit code is not -1. The body runs
    ''' before the EOF test, so the cursor is expected to hold at least one row.
    ''' </summary>
    Private Sub AtualizarStatusDaUnidadeParaVendido(controladoraItensVendaHist As Repositorio.ItensVendaHist, usuarioLogado As String)
        Dim entityUnidadePer As New Repositorio.UnidadePerInfo
        Dim entityUnidadePer_ As New Repositorio.UnidadePer
        Dim GerPersonalizacao As New GerPersonalizacoes

        Try
            Do
                If controladoraItensVendaHist.CodPerson_Itvh <> -1 Then
                    GerPersonalizacao.AlterarStatusUnidade(1, controladoraItensVendaHist.Empresa_Itvh, controladoraItensVendaHist.NumProdPsc_itvh, controladoraItensVendaHist.CodPerson_Itvh, usuarioLogado, True, Comp.GerVenda.EnumMensagemStatusUnidade.VendaCancelada)
                End If
                controladoraItensVendaHist.MoveNext()
            Loop Until controladoraItensVendaHist.DefaultView.EOF
            ' Leaves the cursor on its first row so the caller can walk it again.
            controladoraItensVendaHist.DefaultView.MoveFirst()

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class

End Namespace
