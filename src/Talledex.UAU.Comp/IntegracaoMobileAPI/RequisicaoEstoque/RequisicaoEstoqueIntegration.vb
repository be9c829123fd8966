' Serves the mobile integration's stock requisition operations. Read methods build a query from
' the Queries or ConfigsEstoque helpers, or from inline SQL, and map the rows into DTO lists
' through a repository's ToList. The record, stock-exit, delivery-confirmation and approval
' methods share one pattern: they take the thread's TransactionMgr, turn DTOs into repository info
' objects with GetInfoData, and write the header before any item, link or attachment. Any failed
' ResultadoExecucao or exception rolls everything back. The attachment folder and CampoValidado
' are built from the header's company, work and number, read after the header is written.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Commons.DTOs
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Planejamento.DTOs
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.RequisicaoEstoque.DTOs
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.RequisicaoEstoque.Queries
Imports Talledex.UAU.Comp.Seguranca

Namespace IntegracaoMobileAPI.RequisicaoEstoque


    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class RequisicaoEstoqueIntegration

#Region "Selects"
        ''' <summary>
        ''' Builds the available-stock query from the empresaObra, insumos and categorias filters
        ''' and passes page and pageSize through unchanged. With the default 0 values, paging
        ''' depends entirely on InsumoEstoque.InsumosDisponivelEstoque. Each row is mapped into an
        ''' InsumoEstoqueDTO by the repository's ToList.
        ''' </summary>
        Public Function ListarInsumosDisponivelEstoque(empresaObra As String, insumos As String, categorias As String, Optional page As Integer = 0, Optional pageSize As Integer = 0) As List(Of InsumoEstoqueDTO)
            Try
                Dim lista As New List(Of InsumoEstoqueDTO)
                Dim repositorio As New RequisicaoEstoqueMob
                Dim query = InsumoEstoque.InsumosDisponivelEstoque(empresaObra, insumos, categorias, page, pageSize)
                lista = repositorio.ToList(Of InsumoEstoqueDTO)(query)
                Return lista
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns the customizations configured for one company and work. The SQL comes from
        ''' ConfigsEstoque.PersonalizacaoPorEmpresaObra, and the RequisicaoEstoqueMob repository
        ''' only executes it.
        ''' </summary>
        Public Function ListarPersonalizacoesEstoque(empresa As Integer, obra As String) As List(Of PersonalizacaoDTO)
            Try
                Dim lista As New List(Of PersonalizacaoDTO)
                Dim repositorio As New RequisicaoEstoqueMob
                Dim query = ConfigsEstoque.PersonalizacaoPorEmpresaObra(empresa, obra)
                lista = repositorio.ToList(Of PersonalizacaoDTO)(query)
                Return lista
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Shares its query builder with ListarRequisicoesEstoquesPendentes. This method forwards
        ''' soAprovadas and fixes the last flag to False. The pending variant fixes soAprovadas to
        ''' False and the last flag to True. Keep the argument positions aligned when the builder's
        ''' signature changes.
        ''' </summary>
        Public Function ListarRequisicoesEstoques(empresaObras As String, responsavel As String, periodoInicial As Date, PeriodoFinal As Date, insumo As String, textoPesquisa As String, status As String, soAprovadas As Boolean) As List(Of RequisicaoEstoqueDTO)
            Try
                Dim repositorio As New RequisicaoEstoqueMob
                Dim lista As New List(Of RequisicaoEstoqueDTO)
                Dim query As Object

                query = Queries.RequisicaoEstoque.ListarRequisicaoEstoque(empresaObras, responsavel, periodoInicial, PeriodoFinal, insumo, textoPesquisa, status, soAprovadas, False)
                lista = repositorio.ToList(Of RequisicaoEstoqueDTO)(query)

                Return lista
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Pending variant of the listing. Approval filtering is switched off and the builder's
        ''' final flag is True, and all other filters are passed exactly as in
        ''' ListarRequisicoesEstoques.
        ''' </summary>
        Public Function ListarRequisicoesEstoquesPendentes(empresaObras As String, responsavel As String, periodoInicial As Date, PeriodoFinal As Date, insumo As String, textoPesquisa As String, status As String) As List(Of RequisicaoEstoqueDTO)
            Try
                Dim repositorio As New RequisicaoEstoqueMob
                Dim lista As New List(Of RequisicaoEstoqueDTO)
                Dim query As Object

                query = Queries.RequisicaoEstoque.ListarRequisicaoEstoque(empresaObras, responsavel, periodoInicial, PeriodoFinal, insumo, textoPesquisa, status, False, True)
                lista = repositorio.ToList(Of RequisicaoEstoqueDTO)(query)

                Return lista
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Lists the items of a single requisition, identified by its number, company and work. The
        ''' builder takes the number first, then company, then work.
        ''' </summary>
        Public Function ListarItensRequisicao(numeroRequiscao As Integer, empresa As Integer, obra As String) As List(Of ItemRequisicaoEstoqueDTO)
            Try
                Dim lista As New List(Of ItemRequisicaoEstoqueDTO)
                Dim repositorio As New ItensRequisicaoEstoqueMob
                Dim query = Queries.RequisicaoEstoque.ItensRequisicaoEstoque(numeroRequiscao, empresa, obra)
                lista = repositorio.ToList(Of ItemRequisicaoEstoqueDTO)(query)
                Return lista
            Catch ex As Exception
                Throw ex
            End Try

        End Function
        ''' <summary>
        ''' Returns the requisition header for the given key as a list rather than a single object.
        ''' The ItensRequisicaoEstoqueMob repository is only used to execute the query, and the rows
        ''' are mapped as RequisicaoEstoqueDTO.
        ''' </summary>
        Public Function ListarRequisicaoPorChave(numeroRequiscao As Integer, empresa As Integer, obra As String) As List(Of RequisicaoEstoqueDTO)
            Try
                Dim lista As New List(Of RequisicaoEstoqueDTO)
                Dim repositorio As New ItensRequisicaoEstoqueMob
                Dim query = Queries.RequisicaoEstoque.ListarRequisicaoEstoquePorChave(numeroRequiscao, empresa, obra)
                lista = repositorio.ToList(Of RequisicaoEstoqueDTO)(query)
                Return lista
            Catch ex As Exception
                Throw ex
            End Try

        End Function
        Public Function ListarSaidaItensRequisicao(numeroRequiscao As Integer, empresa As Integer, obra As String) As List(Of SaidaItemEstoqueDTO)
            Try
                Dim lista As New List(Of SaidaItemEstoqueDTO)
                Dim repositorio As New SaidaRequisicaoEstoqueMob
                ' This builder takes company, work and then number, which differs from
                ' ItensRequisicaoEstoque where the number comes first. Swapping them here would
                ' silently query a different key.
                Dim query = Queries.RequisicaoEstoque.ListagemSaidaItensRequisicao(empresa, obra, numeroRequiscao)
                lista = repositorio.ToList(Of SaidaItemEstoqueDTO)(query)
                Return lista
            Catch ex As Exception
                Throw ex
            End Try
        End Function

#End Region
        ''' <summary>
        ''' Creates a requisition inside one transaction. The order is: header, then each item, then
        ''' that item's SI links, then attachments. When the work requires SI appointment and any
        ''' item has no links, the whole save is rolled back and the result lists those items.
        ''' </summary>
        Public Function GravarRequisicaoEstoque(requisicao As RequisicaoEstoqueDTO, anexos As List(Of GerAnexo.EstruturaAnexoBase64), usuario As String) As ResultadoExecucao
            ' Obtained before the Try so that the Catch block can roll back the same transaction
            ' manager.
            Dim tranMgr = TransactionMgr.ThreadTransactionMgr
            Try
                Dim mensagemEmpresaraObras As String = String.Empty
                Dim exibeCabecSeparMsg = False
                Dim controladorReq As New GerRequisicaoEstoque
                Dim objResultado As ResultadoExecucao
                Dim controladorAnexo As New GerAnexo

                ' Header and items are converted separately. The items stay as DTOs until each one
                ' is saved, because they first receive the header number.
                Dim infoMobReqEstoq = requisicao.GetInfoData()
                Dim itensInfoMob = requisicao.ItensRequisicao()
                Dim configuracoes As New GerConfiguracoesUAU()

                ' The transaction starts before the first write. Every early return from here on
                ' calls RollbackTransaction so that no partial header or item remains.
                tranMgr.BeginTransaction()
                'No aplicativo mesmo não tem acesso do usuário à tela de requisição de estoque.
                'Foi utilizado a configuração de aprovação de requisição na tela de requisição de estoque do host
                If anexos.Count > 0 Then
                    infoMobReqEstoq.Anexos_rest = 4
                End If
                ' The registration date and user are stamped on the server, overwriting whatever
                ' the DTO carried.
                infoMobReqEstoq.DataCadReqEst_rest = Date.Now
                infoMobReqEstoq.UsrCadReqEst_rest = usuario

                ' If the general setting WAprovarReqEstoque is anything other than "Sim", the
                ' requisition is stored already approved. When it is "Sim", the flag keeps the
                ' DTO's value, and RegistrarAprovacaoReqEstoque can set it later.
                If configuracoes.ConsultarConfigGerais("ConfGeral", "WAprovarReqEstoque", "-1") <> "Sim" Then
                    infoMobReqEstoq.AprovadaReqEst_rest = True
                End If
                objResultado = controladorReq.GravarRequisicaoEstoque(infoMobReqEstoq, usuario, True)

                ' A failed header save ends the operation before any item is written, returning
                ' the controller's own result and messages.
                If objResultado.Sucesso = False Then
                    tranMgr.RollbackTransaction()
                    Return objResultado
                End If
                ' When the work has ApontSiAplic_obr set, every item must carry at least one link.
                ' For example, with two items where only the second has no links, the message gets
                ' the heading once and then that item's code, description and unit.
                If SeEmpresaObraConfiguradaApontamentoSI(requisicao.CodigoEmpresa, requisicao.CodigoObra) = True Then
                    For Each item As ItemRequisicaoEstoqueDTO In itensInfoMob
                        If item.Vinculos.Count = 0 Then
                            ' exibeCabecSeparMsg makes sure the heading line is added only before
                            ' the first unlinked item.
                            If exibeCabecSeparMsg = False Then
                                mensagemEmpresaraObras &= $"Alguns insumos não foram apontados. {vbNewLine} {vbNewLine}"
                                exibeCabecSeparMsg = True
                            End If
                            mensagemEmpresaraObras &= $"Código Insumo: {item.Insumo} {vbNewLine}Descrição: {item.DescricaoInsumo} {vbNewLine}Unidade : {item.Unidade} {vbNewLine}{vbNewLine}"
                        End If
                    Next
                End If

                ' A non-empty message means at least one item lacked links. The header is already
                ' written at this point, so the rollback is what discards it.
                If Not mensagemEmpresaraObras = String.Empty Then
                    objResultado.AddMensagem(mensagemEmpresaraObras)
                    objResultado.Sucesso = False
                    tranMgr.RollbackTransaction()
                    Return objResultado
                Else
                    For Each itemReq As ItemRequisicaoEstoqueDTO In itensInfoMob
                        ' The header number is copied onto the item before GetInfoData, so the
                        ' item info that gets saved carries it.
                        itemReq.NumeroRequisicao = infoMobReqEstoq.NumReqEst_rest
                        Dim infoMobItensReq = itemReq.GetInfoData()
                        ' objResultado is replaced on every write. After the loops it holds the
                        ' result of the last item or link saved, and that is the object returned
                        ' with CampoValidado.
                        objResultado = controladorReq.GravarItemRequisicaoEstoque(infoMobItensReq)

                        If objResultado.Sucesso = False Then
                            tranMgr.RollbackTransaction()
                            Return objResultado
                        End If

                        For Each vinculoDTO As VinculoEstoqueDTO In itemReq.Vinculos
                            ' Links take the requisition and item numbers from the item info after
                            ' GravarItemRequisicaoEstoque has run, not from the DTO.
                            vinculoDTO.CodigoRequisicao = infoMobItensReq.NumReqEst_reitens
                            vinculoDTO.CodigoItem = infoMobItensReq.NumItemReq_reitens
                            Dim infoMobVinculos = vinculoDTO.GetInfoData()
                            'Fazer este ajuste porque a rotina do planejamento, a descrição do serviço está com tamanho de 200
                            'porém aqui só existe tamanho de 100.
                            infoMobVinculos.DescServico_reitensSi = Mid(infoMobVinculos.DescServico_reitensSi, 1, 100)
                            ' Any failed link rolls back the header, every item and every link
                            ' already written in this call.
                            objResultado = controladorReq.GravarVinculoItemRequisicao(infoMobVinculos, usuario)
                            If objResultado.Sucesso = False Then
                                tranMgr.RollbackTransaction()
                                Return objResultado
                            End If
                        Next
                    Next
                End If

                ' CampoValidado returns the requisition number to the caller.
                objResultado.CampoValidado = infoMobReqEstoq.NumReqEst_rest
                'Salvar Anexos
                Dim strIdentificadorPasta = $"REGISTROESTOQUEMOB {infoMobReqEstoq.EmpresaReqEst_rest}-{infoMobReqEstoq.ObraReqEst_rest}-{infoMobReqEstoq.NumReqEst_rest}"
                ' Each attachment's Base64 content is stored and then linked as "\name.extension"
                ' under the folder key. The return values of these calls are not inspected, so
                ' only an exception stops the commit.
                For Each anexo In anexos
                    controladorAnexo.VincularBase64ImageComCaminhoExclusivo(anexo.ConteudoArquivo, anexo.Identificador, anexo.NomeArquivo, usuario, anexo.Extension, "", False, requisicao.CodigoEmpresa)
                    controladorAnexo.GravarCaminhoArqVinculado(strIdentificadorPasta, $"\{anexo.NomeArquivo}.{anexo.Extension}", usuario, requisicao.CodigoEmpresa, "", 1, False, "", False, Nothing)
                Next

                ' The commit happens only after the header, all items, all links and all
                ' attachments have been processed.
                tranMgr.CommitTransaction()

                Return objResultado
            Catch ex As Exception
                ' Any exception rolls back the transaction before being rethrown, including
                ' exceptions from the attachment calls.
                tranMgr.RollbackTransaction()
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Records the stock exit (separation) of a requisition's items. The header is marked with
        ''' status 1 and one exit record is written per item, all in one transaction, after checking
        ''' that at least one item has a quantity.
        ''' </summary>
        Public Function GravarSaidaEstoque(requisicao As RequisicaoEstoqueDTO, anexos As List(Of GerAnexo.EstruturaAnexoBase64), usuario As String) As ResultadoExecucao
            Dim tranMgr = TransactionMgr.ThreadTransactionMgr
            Try
                Dim controladorReq As New GerRequisicaoEstoque
                Dim objResultado As New ResultadoExecucao
                Dim controladorAnexo As New GerAnexo

                Dim infoMobReqEstoq = requisicao.GetInfoData()
                Dim itensInfoMob = requisicao.ItensRequisicao()
                Dim mensagens As String = String.Empty


                ' Counts items whose SaidaItem.Quantidade is zero, so every item must have a
                ' SaidaItem. For example, quantities 0, 2 and 0 give a count of 2 against 3 items,
                ' so the save proceeds. An empty item list gives 0 = 0 and is rejected with the
                ' all-zero message.
                Dim itemSemQuant As Integer = 0
                For Each item In itensInfoMob
                    If item.SaidaItem.Quantidade = 0 Then
                        itemSemQuant += 1
                    End If
                Next

                If itemSemQuant = itensInfoMob.Count Then
                    'Todos os itens estão zerados
                    mensagens += $"Todos os itens estão zerados, informe a quantidade de separação de no mínimo 1 ou mais itens."
                    objResultado.AddMensagem(mensagens)
                    objResultado.Sucesso = False
                    ' Returns before BeginTransaction, so nothing needs rolling back.
                    Return objResultado
                End If

                tranMgr.BeginTransaction()

                If anexos.Count > 0 Then
                    infoMobReqEstoq.Anexos_rest = 4
                End If

                infoMobReqEstoq.StatusReqEst_rest = 1 'Saída
                ' Unlike creation and delivery confirmation, this call passes False as the third
                ' argument, and no date, user or approval stamping is done beforehand.
                objResultado = controladorReq.GravarRequisicaoEstoque(infoMobReqEstoq, usuario, False)

                If objResultado.Sucesso = False Then
                    tranMgr.RollbackTransaction()
                    Return objResultado
                End If

                For Each itemReq As ItemRequisicaoEstoqueDTO In itensInfoMob
                    itemReq.NumeroRequisicao = infoMobReqEstoq.NumReqEst_rest
                    ' The exit record is written from the item's SaidaItem info, and items with
                    ' zero quantity are passed through as well. A failure rolls back the header
                    ' status change along with the earlier exit rows.
                    objResultado = controladorReq.GravarSaidaItemRequisicao(itemReq.SaidaItem.GetInfoData(), usuario)
                    If objResultado.Sucesso = False Then
                        tranMgr.RollbackTransaction()
                        Return objResultado
                    End If

                Next
                objResultado.CampoValidado = infoMobReqEstoq.NumReqEst_rest
                'Salvar Anexos
                Dim strIdentificadorPasta = $"REGISTROESTOQUEMOB {infoMobReqEstoq.EmpresaReqEst_rest}-{infoMobReqEstoq.ObraReqEst_rest}-{infoMobReqEstoq.NumReqEst_rest}"
                For Each anexo In anexos
                    controladorAnexo.VincularBase64ImageComCaminhoExclusivo(anexo.ConteudoArquivo, anexo.Identificador, anexo.NomeArquivo, usuario, anexo.Extension, "", False, requisicao.CodigoEmpresa)
                    controladorAnexo.GravarCaminhoArqVinculado(strIdentificadorPasta, $"\{anexo.NomeArquivo}.{anexo.Extension}", usuario, requisicao.CodigoEmpresa, "", 1, False, "", False, Nothing)
                Next

                tranMgr.CommitTransaction()
                Return objResultado
            Catch ex As Exception
                tranMgr.RollbackTransaction()
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Confirms delivery of a requisition. It checks that the requisition exists and is not
        ''' already at status 2, then sets status 2, updates each exit item from the list passed in
        ''' and stores attachments, all in one transaction.
        ''' </summary>
        Public Function ConfirmarRequisicaoEstoqueEntregue(requisicao As RequisicaoEstoqueDTO, itens As List(Of SaidaItemEstoqueDTO), anexos As List(Of GerAnexo.EstruturaAnexoBase64), usuario As String) As ResultadoExecucao
            Dim tranMgr = TransactionMgr.ThreadTransactionMgr
            Try
                Dim controladorReq As New GerRequisicaoEstoque
                Dim objResultado As ResultadoExecucao
                Dim controladorAnexo As New GerAnexo

                Dim infoMobReqEstoq = requisicao.GetInfoData()
                Dim itensInfoMob = requisicao.ItensRequisicao
                Dim itemSaidaMob As Talledex.UAU.Repositorio.SaidaRequisicaoEstoqueMob = New Talledex.UAU.Repositorio.SaidaRequisicaoEstoqueMob

                ' The stored requisition is loaded by company, number and work, in that key order,
                ' to check its current state before anything is changed.
                Dim itemBuscaReq = New Talledex.UAU.Repositorio.RequisicaoEstoqueMob
                itemBuscaReq.LoadByPrimaryKey(infoMobReqEstoq.EmpresaReqEst_rest, infoMobReqEstoq.NumReqEst_rest, infoMobReqEstoq.ObraReqEst_rest)

                ' Both rejections happen before the transaction starts. A confirmation repeated
                ' after a successful one finds status 2 and is refused with the "already
                ' confirmed" message.
                If itemBuscaReq.RowCount = 0 Then
                    Return New ResultadoExecucao With {.Sucesso = False,
                                                       .Mensagem = "Requisição não encontrada no sistema. Verifique os dados informados."}
                ElseIf itemBuscaReq.StatusReqEst_rest = 2 Then
                    Return New ResultadoExecucao With {.Sucesso = False,
                                                       .Mensagem = "A entrega dos itens desta requisição já foi confirmada anteriormente."}
                End If

                'No aplicativo mesmo não tem acesso do usuário à tela de requisição de estoque.
                'Foi utilizado a configuração de aprovação de requisição na tela de requisição de estoque do host
                If anexos.Count > 0 Then
                    infoMobReqEstoq.Anexos_rest = 4
                End If

                tranMgr.BeginTransaction()
                ' Status 2 is the value the check above treats as already delivered.
                infoMobReqEstoq.StatusReqEst_rest = 2
                objResultado = controladorReq.GravarRequisicaoEstoque(infoMobReqEstoq, usuario, True)

                If objResultado.Sucesso = False Then
                    tranMgr.RollbackTransaction()
                    Return objResultado
                End If

                ' All exit items are altered through one repository instance. The result of Alter
                ' is not inspected, so only an exception triggers the rollback.
                For Each item As SaidaItemEstoqueDTO In itens
                    itemSaidaMob.Alter(item.GetInfoData)
                Next

                'Salvar Anexos
                Dim strIdentificadorPasta = $"REGISTROESTOQUEMOB {infoMobReqEstoq.EmpresaReqEst_rest}-{infoMobReqEstoq.ObraReqEst_rest}-{infoMobReqEstoq.NumReqEst_rest}"
                For Each anexo In anexos
                    controladorAnexo.VincularBase64ImageComCaminhoExclusivo(anexo.ConteudoArquivo, anexo.Identificador, anexo.NomeArquivo, usuario, anexo.Extension, "", False, requisicao.CodigoEmpresa)
                    controladorAnexo.GravarCaminhoArqVinculado(strIdentificadorPasta, $"\{anexo.NomeArquivo}.{anexo.Extension}", usuario, requisicao.CodigoEmpresa, "", 1, False, "", False, Nothing)
                Next

                tranMgr.CommitTransaction()
                Return objResultado
            Catch ex As Exception
                tranMgr.RollbackTransaction()
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Registers an approval or rejection. It loads the requisition, builds the history row,
        ''' validates user, company, work and permission, and then, in one transaction, inserts the
        ''' history, updates the header flag and stores attachments.
        ''' </summary>
        Public Function RegistrarAprovacaoReqEstoque(empresa As Integer, obra As String, numeroRequisicao As Integer, usuario As String, observacao As String, aprovacao As Boolean, anexos As List(Of GerAnexo.EstruturaAnexoBase64)) As ResultadoExecucao
            Dim tranMgr = TransactionMgr.ThreadTransactionMgr
            Try
                Dim resultado = New ResultadoExecucao With {.Sucesso = True}
                Dim repositorioReqEstoque As New Talledex.UAU.Repositorio.RequisicaoEstoqueMob
                Dim controladorAnexo As New GerAnexo
                Dim infoReqEstoque As New Talledex.UAU.Repositorio.RequisicaoEstoqueMobInfo
                Dim infoAprovReqEstoque As New Talledex.UAU.Repositorio.AprovacaoRequisicaoEstoqueMobInfo


                ' Loaded by company, number and work, the same key order used in
                ' ConfirmarRequisicaoEstoqueEntregue. The info object is taken before any change
                ' so it can be altered later.
                repositorioReqEstoque.LoadByPrimaryKey(empresa, numeroRequisicao, obra)
                infoReqEstoque = repositorioReqEstoque.GetInfoData()

                With infoAprovReqEstoque
                    .EmpresaReqEst_apRest = empresa
                    .ObraReqEst_apRest = obra
                    .NumReqEst_apRest = numeroRequisicao
                    .QuemAprovouReqEst_apRest = usuario
                    .AprovadaReqEst_apRest = aprovacao
                    .DataAprovReqEst_apRest = Date.Now
                    ' The observation is assigned only when it is non-empty; otherwise the column
                    ' is left unset on the new history row.
                    If Not String.IsNullOrEmpty(observacao) Then
                        .ObservacaoReqEst_apRest = observacao
                    End If
                End With

                ' Validation runs before the transaction starts. A failure returns its messages
                ' with nothing written.
                resultado = ValidarInfoAprovacaoRequesicao(infoAprovReqEstoque)
                If Not resultado.Sucesso Then
                    Return resultado
                End If

                tranMgr.BeginTransaction()

                'Incluir Historico de aprovacões
                Using repAprovReqEstoque As New Talledex.UAU.Repositorio.AprovacaoRequisicaoEstoqueMob
                    ' The history row is inserted before the header is altered. Both writes share
                    ' the transaction, so a later failure also removes the history entry.
                    repAprovReqEstoque.Insert(infoAprovReqEstoque)
                End Using

                'Setar requisição aprovada/reprovada
                Using repEstoque As New Talledex.UAU.Repositorio.RequisicaoEstoqueMob
                    ' The header flag is overwritten with aprovacao either way, so a rejection
                    ' clears an earlier approval.
                    infoReqEstoque.AprovadaReqEst_rest = aprovacao
                    repEstoque.Alter(infoReqEstoque)
                End Using

                'Salvar Anexos
                Dim strIdentificadorPasta = $"REGISTROESTOQUEMOB {infoReqEstoque.EmpresaReqEst_rest}-{infoReqEstoque.ObraReqEst_rest}-{infoReqEstoque.NumReqEst_rest}"
                For Each anexo In anexos
                    controladorAnexo.VincularBase64ImageComCaminhoExclusivo(anexo.ConteudoArquivo, anexo.Identificador, anexo.NomeArquivo, usuario, anexo.Extension, "", False, empresa)
                    controladorAnexo.GravarCaminhoArqVinculado(strIdentificadorPasta, $"\{anexo.NomeArquivo}.{anexo.Extension}", usuario, empresa, "", 1, False, "", False, Nothing)
                Next

                tranMgr.CommitTransaction()
                ' The returned object is the validation result, which has Sucesso True at this
                ' point.
                Return resultado
            Catch ex As Exception
                tranMgr.RollbackTransaction()
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Lists the distinct product, customization, description and identifier combinations for
        ''' one company and work, ordered by product and then customization. It joins UnidadePer to
        ''' PrdSrv on the product number.
        ''' </summary>
        Public Function BuscarPersonalizacoesRequisicaoEstoque(empresa As Integer, obra As String) As List(Of PersonalizacaoEstoqueDTO)
            Try
                ' Single quotes in obra are doubled so the value stays inside the SQL literal; for
                ' example, O'B becomes 'O''B'. empresa is an Integer and is interpolated directly.
                Dim obraSegura As String = Replace(obra, "'", "''")
                Dim query = $"  SELECT DISTINCT Prod_unid    AS CodigoProduto,
                                       NumPer_unid           AS CodigoPersonalizacao,
                                       PrdSrv.Descricao_psc  AS Descricao,
                                       Identificador_unid    AS Identificador
                                FROM   UnidadePer
                                       INNER JOIN PrdSrv
                                            ON  PrdSrv.NumProd_psc = UnidadePer.Prod_unid
                                WHERE  Empresa_unid = {empresa}
                                       AND Obra_unid = '{obraSegura}'
                                ORDER BY
                                       Prod_unid,
                                       NumPer_unid"

                Using repositorio As New UnidadePer()
                    Dim informacoes As List(Of PersonalizacaoEstoqueDTO) = repositorio.ToList(Of PersonalizacaoEstoqueDTO)(query)
                    Return informacoes
                End Using

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Checks run in order: user, company, work, then permission. The first failure returns
        ''' with a single message. A null column counts as missing, as does an empty string or a
        ''' company of 0.
        ''' </summary>
        Private Function ValidarInfoAprovacaoRequesicao(infoAprov As Talledex.UAU.Repositorio.AprovacaoRequisicaoEstoqueMobInfo) As ResultadoExecucao
            Try
                Dim resultadoPermissao As New ResultadoExecucao With {.Sucesso = True}
                Dim controladorPermissao As New GerPermissoes
                Dim validadePermissao As New ValidadePermissao
                'Validação de usuario

                If infoAprov.IsColumnNull("QuemAprovouReqEst_apRest") OrElse String.IsNullOrEmpty(infoAprov.QuemAprovouReqEst_apRest) Then
                    resultadoPermissao.Sucesso = False
                    resultadoPermissao.AddMensagem("Necessário Infomar usuário de a aprovação")
                    Return resultadoPermissao
                End If
                If infoAprov.IsColumnNull("EmpresaReqEst_apRest") OrElse infoAprov.EmpresaReqEst_apRest = 0 Then
                    resultadoPermissao.Sucesso = False
                    resultadoPermissao.AddMensagem("Necessário Infomar 'Empresa'")
                    Return resultadoPermissao
                End If
                If infoAprov.IsColumnNull("ObraReqEst_apRest") OrElse String.IsNullOrEmpty(infoAprov.ObraReqEst_apRest) Then
                    resultadoPermissao.Sucesso = False
                    resultadoPermissao.AddMensagem("Necessário Infomar código da obra")
                    Return resultadoPermissao
                End If

                ' Asks GerPermissoes whether the approving user has the approval authorization of
                ' program ALWIZREQ for that company and work. When the user does not, the
                ' validator's own message is passed back.
                validadePermissao = controladorPermissao.UsuarioPossuiPermissao(infoAprov.QuemAprovouReqEst_apRest, infoAprov.EmpresaReqEst_apRest, infoAprov.ObraReqEst_apRest, ProgramasPermUAU.ALWIZREQ, EnumPermissaoUAU.Autorizacao_Aprovacao)

                If Not validadePermissao.TemPermissao Then
                    resultadoPermissao.Sucesso = False
                    resultadoPermissao.AddMensagem(validadePermissao.MensValidacao)
                    Return resultadoPermissao
                End If
                Return resultadoPermissao 'Sucesso
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns the stock locations for one company and work, using the SQL from
        ''' ConfigsEstoque.LocalizacaoPorEmpresaObra.
        ''' </summary>
        Public Function ListarLocalizacaoEstoque(empresa As Integer, obra As String) As List(Of LocalizacaoEstoqueDTO)
            Try
                'Inicialização
                Dim repositorio As New RequisicaoEstoqueMob
                Dim query = ConfigsEstoque.LocalizacaoPorEmpresaObra(empresa, obra)
                'Execução de query
                Dim informacoes As List(Of LocalizacaoEstoqueDTO) = repositorio.ToList(Of LocalizacaoEstoqueDTO)(query)
                'Retorno
                Return informacoes

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns every person whose code is greater than zero, ordered by code. No company or
        ''' work filter applies.
        ''' </summary>
        Public Function ListarResponsavelEstoque() As List(Of ResponsavelEstoqueDTO)
            Try
                'Inicialização
                Dim repositorio As New RequisicaoEstoqueMob
                Dim query As String = " SELECT cod_pes AS Codigo, nome_pes AS Nome
                                        FROM   Pessoas
                                        WHERE  cod_pes > 0
                                        ORDER BY
                                               cod_pes"
                'Execução de query
                Dim informacoes As List(Of ResponsavelEstoqueDTO) = repositorio.ToList(Of ResponsavelEstoqueDTO)(query)
                'Retorno
                Return informacoes

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Reads ApontSiAplic_obr from the work loaded by work and then company, which is the
        ''' reverse of the company-first order used for requisitions. GravarRequisicaoEstoque uses
        ''' this to decide whether every item must have links.
        ''' </summary>
        Public Function SeEmpresaObraConfiguradaApontamentoSI(empresa As Integer, obra As String) As Boolean
            Try
                Dim retorno As Boolean = False
                Using repObras As New Obras()
                    repObras.LoadByPrimaryKey(obra, empresa)
                    retorno = repObras.ApontSiAplic_obr
                End Using

                Return retorno
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns the SI links recorded for one requisition item. The optional insumo defaults to
        ''' an empty string and is forwarded unchanged to ListagemVinculoSIPorItemReq.
        ''' </summary>
        Public Function RetornaSIsEstoquPorItem(empresa As Integer, obra As String, numeroRequisicao As Integer, numeroItem As Integer, Optional insumo As String = "") As List(Of Planejamento.DTOs.InsumoMesDTO)
            Try
                Dim info As New List(Of Planejamento.DTOs.InsumoMesDTO)
                Dim repositorio As New ItensCotServ_temp
                'Monta query
                Dim query = Queries.RequisicaoEstoque.ListagemVinculoSIPorItemReq(empresa, obra, numeroRequisicao, numeroItem, insumo)
                'Executa query
                info = repositorio.ToList(Of Planejamento.DTOs.InsumoMesDTO)(query)
                'Contrução do retorno da consulta
                Return info
            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Delegates the deletion entirely to
        ''' GerRequisicaoEstoque.ExcluirRequisicaoPorIdentificador. No transaction is started here,
        ''' and the controller's result is returned as is.
        ''' </summary>
        Public Function ExcluirRequisicaoEstoquePorIdentificador(Identificador As Integer) As ResultadoExecucao
            Try
                'Inicialização
                Dim controlador As New GerRequisicaoEstoque
                'Execução de Query e retorno ao chamador(a)
                Return controlador.ExcluirRequisicaoPorIdentificador(Identificador)
            Catch ex As Exception
                Throw ex
            End Try
        End Function
    End Class
End Namespace
