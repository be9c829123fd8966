' Saves a new sales proposal together with all of its child recordsets inside the current thread's
' transaction. It takes a fresh control number and checks that no proposal already uses it. It
' inserts and validates the header, then writes that number onto every row of each child
' collection passed in and saves it. Items are inserted one at a time so that each unit's status
' and reservations are updated too. When the status is 2, other proposals on the same unit are
' cancelled before the commit. After the commit, the seller is released from the attendance queue
' for each client.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerPropostaVenda

#Region "Gravar Proposta de Venda"

    ''' <summary>
    ''' Every child collection may be Nothing and is then skipped. oPropVendaInfo is ByRef because
    ''' the generated proposal number is written into its NumProp_pven. The caller can read the new
    ''' number there after the call returns.
    ''' </summary>
    Public Sub GravarProposta(ByRef oPropVendaInfo As PropostaVendaInfo, _
                              ByVal oPropParc As PropostaParcela, _
                              ByVal oPropLogParc As PropostaLogParc, _
                              ByVal oPropModeloParc As PropostaModeloParc, _
                              ByVal oPropComissao As PropostaComissao, _
                              ByVal oPropItens As PropostaItens, _
                              ByVal oPropClientes As PropostaClientes, _
                              ByVal oPropPlanoIdx As PropostaPlanoIndexador, _
                              ByVal oPropVendaSeguro As PropostaVendaSeguro, _
                              ByVal UsrLogin As String, _
                              ByVal oPropRentencao As PropostaCustasRetencao, _
                              ByVal oPropRetencaoParc As PropostaCustasRetencaoParcela, _
                              ByVal oPropComisParc As PropostaComissaoParcelamento, _
                              ByVal oPropCAP As PropostaCAP, _
                              Optional ByVal oPropShopping As PropostaShopping = Nothing)

        ' Shared by the whole method: every Begin, Commit and Rollback below goes through this one
        ' manager.
        Dim ut As TransactionMgr
        Dim NumPropVenda As Integer = 0
        Dim strInc As String = ""
        Dim oGerNumControl As New GerNumControl()
        Dim oGerPersonalizacoes As New GerPersonalizacoes()
        Dim oGerConfiguracoesUAU As New GerConfiguracoesUAU()
        Dim oGerReserva As New GerReserva
        Dim osGerComissao As New GerComissao()
        Dim oPropItens_Info As PropostaItensInfo
        Dim oPropClientesInfo As PropostaClientesInfo

        Dim oPropItens_General As New PropostaItens
        Dim oPropVenda_General As New PropostaVenda
        Dim oPropCustasRetencaoParcelamentoInfo As New PropostaComissaoParcelamentoInfo
        Dim oPropCAPInfo As New PropostaCAPInfo
        Dim oPropShoppingInfo As New PropostaShoppingInfo

        ' The manager is the one bound to the current thread, not a new instance, so this work
        ' runs on the thread's own transaction.
        ut = TransactionMgr.ThreadTransactionMgr
        Try

            'Inicia a transação
            ut.BeginTransaction()
            'Pega o número de controle para a proposta
            NumPropVenda = oGerNumControl.GeraNumControl("PropostaVenda", 0)
            ' This guards against a number that is already taken. If a proposal with the new
            ' number already exists, the cursor is not at EOF, so the work is rolled back and the
            ' user is asked to save again to get another number.
            oPropVenda_General = ConsultarPropostaVendaPorChave(NumPropVenda)
            If Not oPropVenda_General.DefaultView.EOF Then
                ut.RollbackTransaction()
                strInc = "Foi gerado uma proposta de venda com o número " & NumPropVenda & " por outro usuário!" + vbCrLf + vbCrLf + "Será necessário gravar os dados da proposta novamente para gerar um novo número."
                Throw New ExceptionValidacaoUAU(strInc)
            End If
            ' Set before the insert so that the header and every child row below share the same
            ' key.
            oPropVendaInfo.NumProp_pven = NumPropVenda
            InserirPropostaVenda(oPropVendaInfo)
            ' Validation runs after the header insert but inside the transaction. Any non-blank
            ' message rolls the insert back and is raised as a validation exception.
            strInc = ValidaGravacaoPropostaVenda(oPropVendaInfo.NumProp_pven, oPropVendaInfo.Empresa_pven, oPropVendaInfo.Status_pven, oPropVendaInfo.CodPesVendedor_pven, oPropItens, True)
            If Not strInc.Trim().Equals("") Then
                ut.RollbackTransaction()
                Throw New ExceptionValidacaoUAU(strInc)
            End If
            'Atribuir número de proposta e gravar parcelas                
            If Not oPropParc Is Nothing Then
                ' Each child block follows one pattern: move to the first row, stamp the proposal
                ' number on the current row, advance to EOF, then save all rows at once.
                oPropParc.DefaultView.MoveFirst()
                While Not oPropParc.DefaultView.EOF
                    CType(oPropParc, PropostaParcela).NumProp_ppar = NumPropVenda
                    oPropParc.MoveNext()
                End While
                oPropParc.Save(False)
            End If
            'Atribuir número de proposta e gravar logs de parcelas 
            If Not oPropLogParc Is Nothing Then
                oPropLogParc.DefaultView.MoveFirst()
                While Not oPropLogParc.DefaultView.EOF
                    CType(oPropLogParc, PropostaLogParc).NumProp_plp = NumPropVenda
                    oPropLogParc.DefaultView.MoveNext()
                End While
                oPropLogParc.Save(False)
            End If
            'Atribuir número de proposta e gravar modelo de parcelas
            If Not oPropModeloParc Is Nothing Then
                oPropModeloParc.DefaultView.MoveFirst()
                While Not oPropModeloParc.DefaultView.EOF
                    CType(oPropModeloParc, PropostaModeloParc).NumProp_pmp = NumPropVenda
                    oPropModeloParc.DefaultView.MoveNext()
                End While
                oPropModeloParc.Save(False)
            End If
            'Atribuir número de proposta e gravar comissões
            If Not oPropComissao Is Nothing Then
                oPropComissao.DefaultView.MoveFirst()
                While Not oPropComissao.DefaultView.EOF
                    CType(oPropComissao, PropostaComissao).NumProp_pcs = NumPropVenda
                    ' Commission values are rounded by ArredN to 2 decimal places before saving,
                    ' so the stored amount carries at most two decimals.
                    CType(oPropComissao, PropostaComissao).ValComissao_pcs = ArredN(CType(oPropComissao, PropostaComissao).ValComissao_pcs, 2)
                    oPropComissao.DefaultView.MoveNext()
                End While
                oPropComissao.Save(False)
            End If
            'Atribuir número de proposta e gravar itens de comissão parcela custas de retenção
            If Not oPropComisParc Is Nothing Then
                oPropComisParc.DefaultView.MoveFirst()
                While Not oPropComisParc.DefaultView.EOF
                    CType(oPropComisParc, PropostaComissaoParcelamento).NumProp_pcp = NumPropVenda
                    ' A zero in these two columns is stored as a database null rather than 0. For
                    ' example, a row with NumParcelaProposta_pcp = 0 is saved with that column
                    ' null.
                    If CType(oPropComisParc, PropostaComissaoParcelamento).CodigoStatusEscritura_pcp = 0 Then
                        oPropComisParc.SetColumnNull("CodigoStatusEscritura_pcp")
                    End If
                    If CType(oPropComisParc, PropostaComissaoParcelamento).NumParcelaProposta_pcp = 0 Then
                        oPropComisParc.SetColumnNull("NumParcelaProposta_pcp")
                    End If
                    oPropComisParc.DefaultView.MoveNext()
                End While
                oPropComisParc.Save(False)
            End If

            'Atribuir número de proposta e gravar as unidades que estão sendo vendidas
            If Not oPropItens Is Nothing Then
                ' Items are not bulk-saved like the other collections. Each row is turned into an
                ' info object and inserted on its own, so the unit status and reservation calls
                ' can run for that unit.
                oPropItens.DefaultView.MoveFirst()
                While Not oPropItens.DefaultView.EOF
                    oPropItens_Info = New PropostaItensInfo

                    ' GetInfoData replaces the empty object created on the line above.
                    oPropItens_Info = CType(oPropItens, PropostaItens).GetInfoData()
                    oPropItens_Info.NumProp_pit = NumPropVenda
                    InserirPropostaItens(oPropItens_Info)
                    'Alterar status da unidade para proposta
                    oGerPersonalizacoes.AlterarStatusUnidade(GerPersonalizacoes.EnumStatusUnidade.Proposta, oPropItens_Info.Empresa_pit, oPropItens_Info.Prod_pit, oPropItens_Info.NumPer_pit, UsrLogin, True, GerVenda.EnumMensagemStatusUnidade.PropostaVenda)
                    'Alterando Status Reserva para Cancelada.
                    oGerReserva.AlterarStatusReserva(GerReserva.EnumStatusReserva.Cancelado, oPropItens_Info.Empresa_pit, oPropItens_Info.Prod_pit, oPropItens_Info.NumPer_pit, "1,5", UsrLogin, Date.Now, "", #12:00:00 AM#)

                    ' Only when the new proposal's status is 2, the code looks up other proposals
                    ' on the same unit: those whose number differs from this one and whose status
                    ' equals 1.
                    If oPropVendaInfo.Status_pven = 2 Then
                        oPropVenda_General = ConsultarPropostaVendaPorUnidade(oPropItens_Info.Empresa_pit, oPropItens_Info.Prod_pit, oPropItens_Info.NumPer_pit, oPropVendaInfo.NumProp_pven, WhereParameter.Operand.Diferente, 1, WhereParameter.Operand.Igual)
                        ' For each of those proposals, it records the user's cancellation choice,
                        ' sets the proposal to cancelled, and then returns each of that proposal's
                        ' units to available.
                        While Not oPropVenda_General.DefaultView.EOF
                            'Gravar opção do usuário
                            AlterarUsuarioStatusProposta(EnumOpcaoUsuarioStatus.UsrCancelamento, CType(oPropVenda_General, PropostaVenda).NumProp_pven, UsrLogin, Date.Now)
                            'Alterar status da proposta para cancelada
                            AlterarStatusPropostaVenda(EnumStatusProposta.Cancelada, CType(oPropVenda_General, PropostaVenda).NumProp_pven)
                            'Voltar status da unidade para disponível
                            oPropItens_General = ConsultarPropostaItens(CType(oPropVenda_General, PropostaVenda).NumProp_pven)
                            ' Walks every item of the cancelled proposal, not only the unit being
                            ' sold now.
                            While Not oPropItens_General.DefaultView.EOF
                                oGerPersonalizacoes.VoltarStatusUnidade(CType(oPropItens_General, PropostaItens).Empresa_pit, CType(oPropItens_General, PropostaItens).Prod_pit, CType(oPropItens_General, PropostaItens).NumPer_pit, UsrLogin, Date.Now, False, True, GerVenda.EnumMensagemStatusUnidade.PropostaVenda)
                                oPropItens_General.DefaultView.MoveNext()
                            End While
                            oPropVenda_General.DefaultView.MoveNext()
                        End While
                    End If

                    ' Advances the item cursor; without this the loop would process the same row
                    ' forever.
                    oPropItens.DefaultView.MoveNext()
                End While
            End If

            'Atribuir número de proposta e gravar clientes
            If Not oPropClientes Is Nothing Then
                ' Client rows carry the proposal number here. The same rows are read again after
                ' the commit to release the seller's queue slot.
                oPropClientes.DefaultView.MoveFirst()
                While Not oPropClientes.DefaultView.EOF
                    CType(oPropClientes, PropostaClientes).NumProp_pcli = NumPropVenda
                    oPropClientes.DefaultView.MoveNext()
                End While
                oPropClientes.Save(False)
            End If
            'Atribuição de número de proposta aos objetos
            If Not oPropPlanoIdx Is Nothing Then
                ' Indexer plan rows get the proposal number in NumProp_ppi.
                oPropPlanoIdx.DefaultView.MoveFirst()
                While Not oPropPlanoIdx.DefaultView.EOF
                    CType(oPropPlanoIdx, PropostaPlanoIndexador).NumProp_ppi = NumPropVenda
                    oPropPlanoIdx.DefaultView.MoveNext()
                End While
                oPropPlanoIdx.Save(False)
            End If
            'Atribuição de número de proposta aos objetos seguro
            If Not oPropVendaSeguro Is Nothing Then
                ' Insurance rows get the proposal number in NumProp_pvseg.
                oPropVendaSeguro.DefaultView.MoveFirst()
                While Not oPropVendaSeguro.DefaultView.EOF
                    CType(oPropVendaSeguro, PropostaVendaSeguro).NumProp_pvseg = NumPropVenda
                    oPropVendaSeguro.DefaultView.MoveNext()
                End While
                oPropVendaSeguro.Save(False)
            End If
            'Atribuição de número de proposta aos objetos Rentenção CET/ITCD
            If Not oPropRentencao Is Nothing Then
                ' Retention cost rows use the field NumPropPven_pcr for the proposal number.
                oPropRentencao.DefaultView.MoveFirst()
                While Not oPropRentencao.DefaultView.EOF
                    CType(oPropRentencao, PropostaCustasRetencao).NumPropPven_pcr = NumPropVenda
                    oPropRentencao.DefaultView.MoveNext()
                End While
                oPropRentencao.Save(False)
            End If

            'Atribuição de número de proposta aos objetos Parcelas Custas de Retenção
            If Not oPropRetencaoParc Is Nothing Then
                oPropRetencaoParc.DefaultView.MoveFirst()
                While Not oPropRetencaoParc.DefaultView.EOF
                    ' Retention installment rows use the field NumPropPcr_pcrp for the proposal
                    ' number.
                    CType(oPropRetencaoParc, PropostaCustasRetencaoParcela).NumPropPcr_pcrp = NumPropVenda
                    oPropRetencaoParc.DefaultView.MoveNext()
                End While
                oPropRetencaoParc.Save(False)
            End If

            ' CAP rows get the proposal number in NumProp_pcap.
            If Not oPropCAP Is Nothing Then
                oPropCAP.DefaultView.MoveFirst()
                While Not oPropCAP.DefaultView.EOF
                    CType(oPropCAP, PropostaCAP).NumProp_pcap = NumPropVenda
                    oPropCAP.DefaultView.MoveNext()
                End While
                oPropCAP.Save(False)
            End If

            ' Shopping rows are optional, because the parameter defaults to Nothing.
            If Not oPropShopping Is Nothing Then
                oPropShopping.DefaultView.MoveFirst()
                While Not oPropShopping.DefaultView.EOF
                    CType(oPropShopping, PropostaShopping).NumProp_psh = NumPropVenda
                    oPropShopping.DefaultView.MoveNext()
                End While
                oPropShopping.Save(False)
            End If

            ' The commit is reached only after the header and every supplied collection have been
            ' saved without error.
            ut.CommitTransaction()

            ' The queue release runs after the commit, outside the transaction, and again only
            ' when the status is 2.
            If oPropVendaInfo.Status_pven = 2 Then

                Dim oFila As New GerLocalAtendimentoFila
                Dim oStandCoretor As New Repositorio.LocalAtendimentoFilaCorretor
                If Not oPropClientes Is Nothing Then
                    ' The client cursor is rewound because the numbering loop above left it at
                    ' EOF.
                    oPropClientes.DefaultView.MoveFirst()
                    While Not oPropClientes.DefaultView.EOF
                        oPropClientesInfo = New PropostaClientesInfo
                        oPropClientesInfo = CType(oPropClientes, PropostaClientes).GetInfoData()
                        ' Looks up the seller's stand queue entry for today. The filters are an
                        ' active stand, an occupied queue status, the proposal's seller and the
                        ' client's prospect number, with results ordered by stand key.
                        oStandCoretor = oFila.ConsultarLocalAtendimentoFilaCorretorPorCorretorDataProspect(GerLocalAtendimentoFila.EnumOrderFilaCorretor.ChaveStand,
                                                                                                           GerLocalAtendimentoFila.EnumConsultaStatusStand.Ativo,
                                                                                                           GerLocalAtendimentoFila.EnumConsultaStatusStandFilaCorretor.Ocupado,
                                                                                                           Date.Today, oPropVendaInfo.CodPesVendedor_pven, oPropClientesInfo.NumPptCliente_pcli)

                        ' If there is no matching entry, there is nothing to release for this
                        ' client.
                        If Not oStandCoretor.DefaultView.EOF Then
                            Try
                                ' Releases the entry identified by stand number, stand
                                ' registration date and person code, passing -1 as the last
                                ' argument. Any error is swallowed so that a queue problem does
                                ' not fail a proposal that is already committed.
                                oFila.LiberarCorretorFila(oStandCoretor.DefaultView.Fields("NumStd_sfc").Value, oStandCoretor.DefaultView.Fields("DataCadStd_sfc").Value, oStandCoretor.DefaultView.Fields("CodPes_sfc").Value, -1)
                            Catch exp As Exception

                            End Try
                        End If
                        oPropClientes.DefaultView.MoveNext()
                    End While
                End If
            End If

        Catch exp As Exception
            ' Rolls back and rethrows with Throw, which keeps the original exception and stack
            ' trace for the caller.
            ut.RollbackTransaction()
            Throw
        End Try

    End Sub

#End Region

End Class
