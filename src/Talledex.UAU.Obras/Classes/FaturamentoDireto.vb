' Saves the purchase requisitions of a direct billing and prints a report of a requisition's
' items. GravarRequisicoesCompraFaturamento checks approval limits first, then opens one thread
' transaction. Inside it, material and service requisitions are inserted or updated, each with an
' optional freight requisition linked to it. Their data is built by
' MontarDadosRequisicoesCompraFaturamento and the other Montar helpers from the same DTO, and the
' joined requisition numbers are recorded at the end. VisualizarRelatorioItensRequisicaoFatDireto
' runs two SQL queries for the items and their linked services. It maps the recordset rows into
' ItensRequisicaoDetail objects and passes them, with display flags, to a report service. The
' shared field _casaDec is reloaded at the start of every save.
Imports Talledex.UAU.Dal.Interfaces.Dto
Imports Talledex.UAU.Helpers

Namespace Classes

    ''' <summary>
    ''' ComClass exposes the public members to COM callers as well as .NET ones. Besides the
    ''' disposed flag, the only instance state is _casaDec, which every save reloads.
    ''' </summary>
    <ComClass()>
    Public Class FaturamentoDireto : Implements IDisposable
        ''' <summary>
        ''' Holds a freshly constructed CasaDecimal until CarregarInformacoesGerais replaces it with
        ''' the configured decimal places at the start of each save.
        ''' </summary>
        Private _casaDec As Comp.CasaDecimal = New Comp.CasaDecimal()
        ''' <summary>
        ''' Material (0) and Servico (1) match the item Tipo codes in the DTO, and MontarVinculosFat
        ''' compares them through CInt, so reordering these members changes which items each
        ''' requisition picks up. FreteMaterial and FreteServico appear only as approval-limit keys,
        ''' where ObterNomeTipoRequisicao gives them labels.
        ''' </summary>
        Public Enum EnumTipoRequisicao As Integer
            Material
            Servico
            FreteMaterial
            FreteServico
        End Enum

        ''' <summary>
        ''' Approval limits are checked outside any transaction. Then the material branch (items
        ''' with Tipo 0) and the service branch (Tipo 1) each insert a requisition when their DTO
        ''' number is 0, or update the existing one otherwise. Each branch may add a freight
        ''' requisition linked to its main one. On success Mensagem holds the numbers joined like
        ''' '120, 121, 122'. A failed insert rolls back and returns that insert's result, and any
        ''' exception rolls back and is rethrown.
        ''' </summary>
        Public Function GravarRequisicoesCompraFaturamento(dadosFaturamento As IDadosFaturamentoGravarDto) As Comp.ResultadoExecucao
            Dim GerCotacao As New Comp.GerCotacao
            Dim GerReqCompra As New Comp.GerRequisicaoCompra
            Dim DadosReqCompra As Comp.DadosRequisicaoCompra

            ' Reused for the validation result, each insert result and the final result, so what
            ' the caller gets is whichever step set it last.
            Dim vResultadoReqCompra As New Comp.ResultadoExecucao
            Dim msgRetorno As String = String.Empty
            Dim msgRetornoVinculoFreteComReqCompra As String = String.Empty

            ' Number of the main requisition in the branch being processed. The freight
            ' requisition of that branch is linked to it, and the service branch overwrites it
            ' before its own freight link.
            Dim NumReqCompra As Integer
            Dim RetornoTipoVenc As New Comp.GerTipoVencimento
            ' Starts empty and is passed to every AlterarRequisicaoCompraFaturamento call. After
            ' both branches, any text it holds aborts the save when no requisition was inserted in
            ' this call.
            Dim DataVenc As String = ""

            Dim GerAnexo As New Comp.GerAnexo
            Dim comentarioTitulo As String = String.Empty
            Dim comentario As String
            Dim ReqCompraRepositorio As New Repositorio.RequisicaoCompra
            Dim InfoReqCompra As Repositorio.RequisicaoCompraInfo

            ' Every insert, update, note and link below runs between BeginTransaction and a single
            ' Commit or Rollback on this thread-level manager.
            Dim TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr()
            ' insertMat records that at least one main requisition was inserted in this call, and
            ' updateMat that at least one existing main requisition was updated. Both branches set
            ' both flags.
            Dim insertMat As Boolean = False
            Dim updateMat As Boolean = False

            Try
                ' _casaDec must be current before any requisition data is built.
                CarregarInformacoesGerais()

                'Validar se valor da requisição ultrapassa valor de alçada do tipo 26.
                vResultadoReqCompra = ValidarValorAlcadaRequisicoes(dadosFaturamento)
                ' An approval-limit failure returns before BeginTransaction, so there is nothing
                ' to roll back.
                If vResultadoReqCompra.Sucesso = False Then
                    Return vResultadoReqCompra
                End If

                ' From here on, every early Return first rolls back, so a half-written billing
                ' never stays in the database.
                TransactionMgr.BeginTransaction()

                ' Count() is converted to Boolean, so any non-zero number of Tipo 0 items enters
                ' the branch. With none, neither the material requisition nor its freight
                ' requisition is written, even if a freight DTO is filled.
                If dadosFaturamento.ItensFaturamento.Where(Function(x) x.Tipo = 0).Count() Then
                    'Dados da Requisição
                    DadosReqCompra = MontarDadosRequisicoesCompraFaturamento(dadosFaturamento, 3, EnumTipoRequisicao.Material)
                    ' The due date handed to RetornaDataUtil is the material delivery date plus
                    ' DiasEmissao, for example delivery date D with DiasEmissao 30 gives D + 30
                    ' days. It overwrites any DataVencimento the builder copied from the DTO.
                    DadosReqCompra.DataVencimento = RetornoTipoVenc.RetornaDataUtil(dadosFaturamento.CondicaoPgtoMaterial.DataEntrega.AddDays(dadosFaturamento.CondicaoPgtoMaterial.DiasEmissao), 1, dadosFaturamento.Empresa, "", 0)

                    ' 0 means the requisition does not exist yet, so it is inserted. Any other
                    ' value is an existing requisition number that is updated in place.
                    If dadosFaturamento.NumReqMaterial = 0 Then
                        vResultadoReqCompra = GerReqCompra.InserirRequisicaoCompraMaterialFaturamento(DadosReqCompra)

                        ' A failed insert undoes everything written so far in this transaction
                        ' before its result goes back to the caller.
                        If vResultadoReqCompra.Sucesso = False Then
                            TransactionMgr.RollbackTransaction()
                            Return vResultadoReqCompra
                        Else
                            ' The new number is read from DadosReqCompra after the insert, not
                            ' from the result object. It is then used for the freight link and the
                            ' returned list.
                            NumReqCompra = DadosReqCompra.NumRequisicaoGerada
                            insertMat = True
                        End If
                    Else
                        ' For an update, the DTO's number is set as the generated number, so the
                        ' update, the freight link and the returned list all use the existing
                        ' requisition.
                        DadosReqCompra.NumRequisicaoGerada = dadosFaturamento.NumReqMaterial
                        NumReqCompra = DadosReqCompra.NumRequisicaoGerada
                        updateMat = True
                        GerReqCompra.AlterarRequisicaoCompraFaturamento(DadosReqCompra, "Manutenção fat. direto", DataVenc)
                    End If
                    ' Starts the comma list with this branch's number. Every later number is
                    ' appended with the same trailing ', ' that is stripped at the end.
                    msgRetorno = String.Concat(DadosReqCompra.NumRequisicaoGerada, ", ")


                    'Lançamento de requisição  de compra de material caso haja itens de FOB vinculados a  requisição de serviço.
                    If dadosFaturamento.DadosFaturamentoFreteMaterial.Empresa > 0 Then
                        ' A freight DTO with Empresa above 0 marks that a freight requisition is
                        ' wanted. It takes AcompanhaEntrega from the main DTO.
                        dadosFaturamento.DadosFaturamentoFreteMaterial.AcompanhaEntrega = dadosFaturamento.AcompanhaEntrega
                        ' The freight DTO is built as a service requisition, so
                        ' MontarCondicoesPgto and the item builder read CondicaoPgtoServico.
                        ' Copying the material delivery date there first makes the freight's
                        ' delivery, start and due dates follow the material requisition.
                        dadosFaturamento.DadosFaturamentoFreteMaterial.CondicaoPgtoServico.DataEntrega = dadosFaturamento.CondicaoPgtoMaterial.DataEntrega

                        ' The origin is passed as a literal.
                        ' MontarDadosRequisicoesCompraFaturamento fixes quantity and price
                        ' decimals at 2 only when origem equals EnumOrigemReq.AssistenteFatFrete. Any
                        ' other value takes CasasDecQtd and CasasDecPreco from the DTO.
                        DadosReqCompra = MontarDadosRequisicoesCompraFaturamento(dadosFaturamento.DadosFaturamentoFreteMaterial, 4, EnumTipoRequisicao.Servico)
                        ' The due date uses the freight DTO's service condition (now carrying the
                        ' material delivery date) plus the freight's own DiasEmissao, for the
                        ' freight DTO's company.
                        DadosReqCompra.DataVencimento = RetornoTipoVenc.RetornaDataUtil(dadosFaturamento.DadosFaturamentoFreteMaterial.CondicaoPgtoServico.DataEntrega.AddDays(dadosFaturamento.DadosFaturamentoFreteMaterial.CondicaoPgtoServico.DiasEmissao), 1, dadosFaturamento.DadosFaturamentoFreteMaterial.Empresa, "", 0)

                        ' Only a freight DTO without a requisition number gets a new freight
                        ' requisition. Otherwise the existing freight requisition is updated.
                        If dadosFaturamento.DadosFaturamentoFreteMaterial.NumReqServico = 0 Then
                            ' The insert uses AssistenteFatFrete as its origin, while the data
                            ' above was built with the literal 4.
                            vResultadoReqCompra = GerReqCompra.InserirRequisicaoCompraServFaturamento(DadosReqCompra, Comp.GerRequisicaoCompra.EnumOrigemReq.AssistenteFatFrete)

                            ' The note is written only when the main material requisition already
                            ' existed and was updated, so only a freight requisition added later
                            ' gets the explanation listing the changed items.
                            If updateMat Then
                                ' Reloads the freight requisition just created to get its order
                                ' number for the note title. For example, order 57 on obra 'OB1'
                                ' gives 'PEDIDO 57-OB1'.
                                InfoReqCompra = CType(GerReqCompra.ConsultarDadosRequisicaoCompra(dadosFaturamento.Empresa, dadosFaturamento.Obra, DadosReqCompra.NumRequisicaoGerada), Repositorio._RequisicaoCompra).GetInfoData()

                                ' The same title string is used by AtualizarVinculos below, so the
                                ' two must stay identical.
                                comentarioTitulo = $"PEDIDO {InfoReqCompra.NumPed_ReqComp}-{dadosFaturamento.Obra}"
                                comentario = "O frete de material foi incluído devido às alterações dos seguintes itens de frete CIF para FOB." & vbCrLf
                                ' Lists each material item with TipoFrete 1 as 'Item: code -
                                ' description', one per line after the fixed first sentence.
                                comentario &= String.Join(vbCrLf, (From x In dadosFaturamento.ItensFaturamento
                                                                  Where x.Tipo = 0 And x.TipoFrete = 1
                                                                  Select $"Item: {x.CodItem} - {x.CodDescricao}").ToArray())

                                ' Stores the note as an order comment stamped with the current
                                ' time and the logged-in UAU user, under the main DTO's company.
                                GerAnexo.InserirComentario(Comp.GerAnexo.TipoComentario.ePedido,
                                                           comentarioTitulo,
                                                           comentario,
                                                           Now,
                                                           Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU,
                                                           dadosFaturamento.Empresa)
                                ' Links the note to the supplies attachment type by its title, for
                                ' the main company.
                                GerAnexo.AtualizarVinculos(Comp.GerAnexo.TipoAnexo.eObSuprimentos, comentarioTitulo, dadosFaturamento.Empresa, True)
                            End If

                            ' The insert result is checked only after the optional note. A failure
                            ' still rolls back everything written in this transaction.
                            If vResultadoReqCompra.Sucesso = False Then
                                TransactionMgr.RollbackTransaction()
                                Return vResultadoReqCompra
                            End If

                            ' Links the freight requisition (DadosReqCompra.NumRequisicaoGerada)
                            ' to the material requisition (NumReqCompra) of the same company and
                            ' obra.
                            GerReqCompra.AtualizarVinculoRequisicaoFreteComReqCompra(dadosFaturamento.Empresa,
                                                                                      dadosFaturamento.Obra,
                                                                                      NumReqCompra,
                                                                                      DadosReqCompra.NumRequisicaoGerada)
                        Else
                            ' For an existing freight requisition, its number from the freight DTO
                            ' is kept and the record is updated with the freshly built data.
                            DadosReqCompra.NumRequisicaoGerada = dadosFaturamento.DadosFaturamentoFreteMaterial.NumReqServico
                            GerReqCompra.AlterarRequisicaoCompraFaturamento(DadosReqCompra, "Manutenção fat. direto", DataVenc)
                        End If

                        ' Appends the freight number after the material one, for example '120,
                        ' 121, '.
                        msgRetorno = String.Concat(msgRetorno, DadosReqCompra.NumRequisicaoGerada, ", ")
                    End If
                End If

                ' Mirrors the material branch for Tipo 1 items. It uses the service payment
                ' condition and the AssistenteFatDireto origin for the insert.
                If dadosFaturamento.ItensFaturamento.Where(Function(x) x.Tipo = 1).Count() Then
                    'Dados da Requisição
                    DadosReqCompra = MontarDadosRequisicoesCompraFaturamento(dadosFaturamento, 3, EnumTipoRequisicao.Servico)
                    ' The due date is the service delivery date plus the service DiasEmissao, for
                    ' the main company.
                    DadosReqCompra.DataVencimento = RetornoTipoVenc.RetornaDataUtil(dadosFaturamento.CondicaoPgtoServico.DataEntrega.AddDays(dadosFaturamento.CondicaoPgtoServico.DiasEmissao), 1, dadosFaturamento.Empresa, "", 0)

                    ' As in the material branch, 0 inserts and any other number updates that
                    ' requisition.
                    If dadosFaturamento.NumReqServico = 0 Then
                        vResultadoReqCompra = GerReqCompra.InserirRequisicaoCompraServFaturamento(DadosReqCompra, Comp.GerRequisicaoCompra.EnumOrigemReq.AssistenteFatDireto)

                        If vResultadoReqCompra.Sucesso = False Then
                            TransactionMgr.RollbackTransaction()
                            Return vResultadoReqCompra
                        Else
                            ' NumReqCompra now holds the service requisition, so the service
                            ' freight below links to it and not to the material one.
                            NumReqCompra = DadosReqCompra.NumRequisicaoGerada
                            ' An inserted service requisition alone is enough for the DataVenc
                            ' check below to pass.
                            insertMat = True
                        End If
                    Else
                        DadosReqCompra.NumRequisicaoGerada = dadosFaturamento.NumReqServico
                        ' The existing service number is reused for the update, the freight link
                        ' and the returned list.
                        NumReqCompra = DadosReqCompra.NumRequisicaoGerada
                        updateMat = True
                        GerReqCompra.AlterarRequisicaoCompraFaturamento(DadosReqCompra, "Manutenção fat. direto", DataVenc)
                    End If

                    ' For example, material 120, its freight 121 and service 122 give '120, 121,
                    ' 122, ' by this point.
                    msgRetorno = String.Concat(msgRetorno, DadosReqCompra.NumRequisicaoGerada, ", ")

                    'Lançamento de requisição frete de serviço  caso haja itens de FOB vinculados a requisição de serviço.
                    If dadosFaturamento.DadosFaturamentoFreteServico.Empresa > 0 Then
                        ' The service freight takes AcompanhaEntrega from the main DTO, like the
                        ' material freight.
                        dadosFaturamento.DadosFaturamentoFreteServico.AcompanhaEntrega = dadosFaturamento.AcompanhaEntrega
                        ' Copies the service delivery date into the freight's service condition
                        ' before building, so the freight's dates follow the service requisition.
                        dadosFaturamento.DadosFaturamentoFreteServico.CondicaoPgtoServico.DataEntrega = dadosFaturamento.CondicaoPgtoServico.DataEntrega

                        DadosReqCompra = MontarDadosRequisicoesCompraFaturamento(dadosFaturamento.DadosFaturamentoFreteServico, 4, EnumTipoRequisicao.Servico)
                        ' The due date is the copied delivery date plus the freight DTO's
                        ' DiasEmissao, for the freight DTO's company.
                        DadosReqCompra.DataVencimento = RetornoTipoVenc.RetornaDataUtil(dadosFaturamento.DadosFaturamentoFreteServico.CondicaoPgtoServico.DataEntrega.AddDays(dadosFaturamento.DadosFaturamentoFreteServico.CondicaoPgtoServico.DiasEmissao), 1, dadosFaturamento.DadosFaturamentoFreteServico.Empresa, "", 0)

                        ' A new service freight requisition is inserted only when the freight DTO
                        ' has no number yet. Otherwise the existing one is updated.
                        If dadosFaturamento.DadosFaturamentoFreteServico.NumReqServico = 0 Then
                            ' This insert also uses the AssistenteFatFrete origin, like the
                            ' material freight.
                            vResultadoReqCompra = GerReqCompra.InserirRequisicaoCompraServFaturamento(DadosReqCompra, Comp.GerRequisicaoCompra.EnumOrigemReq.AssistenteFatFrete)

                            ' updateMat stays True once either branch has updated, so the check
                            ' covers an update made in the material branch as well.
                            If updateMat Then

                                ' Reloads the new freight requisition to get its order number for
                                ' the title 'PEDIDO number-obra'.
                                InfoReqCompra = CType(GerReqCompra.ConsultarDadosRequisicaoCompra(dadosFaturamento.Empresa, dadosFaturamento.Obra, DadosReqCompra.NumRequisicaoGerada), Repositorio._RequisicaoCompra).GetInfoData()

                                comentarioTitulo = $"PEDIDO {InfoReqCompra.NumPed_ReqComp}-{dadosFaturamento.Obra}"
                                comentario = "O frete de serviço foi incluído devido às alterações dos seguintes itens de frete CIF para FOB." & vbCrLf
                                ' Lists the service items with TipoFrete 1, one 'Item: code -
                                ' description' per line.
                                comentario &= String.Join(vbCrLf, (From x In dadosFaturamento.ItensFaturamento
                                                                  Where x.Tipo = 1 And x.TipoFrete = 1
                                                                  Select $"Item: {x.CodItem} - {x.CodDescricao}").ToArray())

                                ' Saved as an order comment stamped with the current time and
                                ' user, under the main company.
                                GerAnexo.InserirComentario(Comp.GerAnexo.TipoComentario.ePedido,
                                                           comentarioTitulo,
                                                           comentario,
                                                           Now,
                                                           Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU,
                                                           dadosFaturamento.Empresa)
                                ' Links the comment by the same title just used.
                                GerAnexo.AtualizarVinculos(Comp.GerAnexo.TipoAnexo.eObSuprimentos, comentarioTitulo, dadosFaturamento.Empresa, True)
                            End If

                            ' A failed freight insert rolls back the whole save, including the
                            ' main requisitions written before it.
                            If vResultadoReqCompra.Sucesso = False Then
                                TransactionMgr.RollbackTransaction()
                                Return vResultadoReqCompra
                            End If

                            ' Links the service freight requisition to the service requisition
                            ' held in NumReqCompra.
                            GerReqCompra.AtualizarVinculoRequisicaoFreteComReqCompra(dadosFaturamento.Empresa,
                                                                                     dadosFaturamento.Obra,
                                                                                     NumReqCompra,
                                                                                     DadosReqCompra.NumRequisicaoGerada)
                        Else
                            ' For an existing service freight requisition, its DTO number is kept
                            ' and the record is updated.
                            DadosReqCompra.NumRequisicaoGerada = dadosFaturamento.DadosFaturamentoFreteServico.NumReqServico
                            GerReqCompra.AlterarRequisicaoCompraFaturamento(DadosReqCompra, "Manutenção fat. direto", DataVenc)
                        End If
                        ' Adds the freight number, keeping the trailing separator pattern.
                        msgRetorno = String.Concat(msgRetorno, DadosReqCompra.NumRequisicaoGerada, ", ")
                    End If
                End If

                ' The save aborts only when nothing was inserted in this call and DataVenc holds
                ' text. The transaction is then rolled back and that text becomes the message.
                If (insertMat = False) And (DataVenc <> "") Then
                    TransactionMgr.RollbackTransaction()
                    vResultadoReqCompra.Mensagem = DataVenc
                    vResultadoReqCompra.Sucesso = False
                    Return vResultadoReqCompra
                End If
                ' Drops the final ', ' added after the last number, for example '120, 121, 122, '
                ' becomes '120, 121, 122'.
                msgRetorno = msgRetorno.Substring(0, msgRetorno.Length - 2)
                ' The joined list is recorded against the company, obra and contract, then passed
                ' to AtualizaNumeroGeralRequisicoesFaturamento for the same company and obra. Both
                ' calls run inside the transaction.
                GerReqCompra.InserirVinculoRequisicoesFaturamento(dadosFaturamento.Empresa, dadosFaturamento.Obra, dadosFaturamento.Contrato, msgRetorno)
                GerReqCompra.AtualizaNumeroGeralRequisicoesFaturamento(dadosFaturamento.Empresa, dadosFaturamento.Obra, msgRetorno)

                ' On success Mensagem carries the number list back to the caller.
                vResultadoReqCompra.Mensagem = msgRetorno
                vResultadoReqCompra.Sucesso = True

                ' Commit is the last step, so the links and number updates above are kept only
                ' together with the requisitions.
                TransactionMgr.CommitTransaction()
                Return vResultadoReqCompra

            Catch ex As Exception
                ' Any exception undoes every write of this call and then propagates with its
                ' original stack.
                TransactionMgr.RollbackTransaction()
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Adds up the value of each requisition this save would newly insert and compares it with
        ''' the user's direct-billing approval limit. Requisitions being updated (non-zero number)
        ''' are not counted. It succeeds at once when automatic approval is off for the company and
        ''' obra, or when no limit row exists for the user.
        ''' </summary>
        Private Function ValidarValorAlcadaRequisicoes(dadosFaturamento As IDadosFaturamentoGravarDto) As Comp.ResultadoExecucao
            Dim resultadoValida As New Comp.ResultadoExecucao
            Dim componenteRequisicao As New Comp.GerRequisicaoCompra
            ' Keyed by requisition kind, so each kind appears at most once. The four separate
            ' blocks below each add a different key, so Add never meets a duplicate.
            Dim requisicoesParaValidar As New Dictionary(Of EnumTipoRequisicao, Double)

            Try
                'Validação não se aplica caso esteja desligada configuração "Utilizar aprovação automática de requisições - módulo Obras".
                If Not componenteRequisicao.AprovarAutomaticoReqFaturamentoDireto(dadosFaturamento.Empresa, dadosFaturamento.Obra) Then
                    resultadoValida.Sucesso = True

                    Return resultadoValida
                End If

                Dim vlrAlcada As Double
                ' Looks for a limit for this obra first and falls back to a company-wide one, both
                ' for the current user.
                Dim alcada = ConsultarAlcadaRequisicaoFatDireto(dadosFaturamento.Empresa,
                                                                dadosFaturamento.Obra,
                                                                Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU)

                'Validação não se aplica caso não haja controle de alçada para requisição.
                If alcada.RowCount = 0 Then
                    resultadoValida.Sucesso = True

                    Return resultadoValida
                End If

                'Carregar requisições que serão incluidas a fim de valida-las posteriormente.
                If dadosFaturamento.ItensFaturamento.Where(Function(x) x.Tipo = 0).Count() _
                    AndAlso dadosFaturamento.NumReqMaterial = 0 Then

                    ' The material value is the sum of quantity × price over Tipo 0 items. For
                    ' example, 10 × 15.50 + 2 × 50 gives 255.
                    Dim valorMaterial = Aggregate item In dadosFaturamento.ItensFaturamento
                                          Where item.Tipo = 0
                                          Into Sum(item.Quantidade * item.Preco)

                    ' Only a material requisition that will be inserted is recorded for checking.
                    requisicoesParaValidar.Add(EnumTipoRequisicao.Material, valorMaterial)
                End If

                ' The material freight is counted only when a freight DTO is present (Empresa > 0)
                ' and has no requisition yet. All of its items are summed, with no Tipo filter.
                If dadosFaturamento.DadosFaturamentoFreteMaterial.Empresa > 0 AndAlso dadosFaturamento.DadosFaturamentoFreteMaterial.NumReqServico = 0 Then
                    vlrAlcada = Aggregate iMaterial In dadosFaturamento.DadosFaturamentoFreteMaterial.ItensFaturamento
                               Into Sum(iMaterial.Quantidade * iMaterial.Preco)

                    requisicoesParaValidar.Add(EnumTipoRequisicao.FreteMaterial, vlrAlcada)
                End If

                ' The service requisition is counted only when there are Tipo 1 items and no
                ' existing service number.
                If dadosFaturamento.ItensFaturamento.Where(Function(x) x.Tipo = 1).Count() _
                    AndAlso dadosFaturamento.NumReqServico = 0 Then

                    ' Sums quantity × price over the Tipo 1 items only.
                    vlrAlcada = Aggregate item In dadosFaturamento.ItensFaturamento
                                Where item.Tipo = 1
                                Into Sum(item.Quantidade * item.Preco)

                    requisicoesParaValidar.Add(EnumTipoRequisicao.Servico, vlrAlcada)
                End If

                ' The service freight follows the same rule as the material freight: present and
                ' not yet created.
                If dadosFaturamento.DadosFaturamentoFreteServico.Empresa > 0 AndAlso dadosFaturamento.DadosFaturamentoFreteServico.NumReqServico = 0 Then
                    ' Every item of the service freight DTO is included in the sum.
                    vlrAlcada = Aggregate iServico In dadosFaturamento.DadosFaturamentoFreteServico.ItensFaturamento
                               Into Sum(iServico.Quantidade * iServico.Preco)

                    requisicoesParaValidar.Add(EnumTipoRequisicao.FreteServico, vlrAlcada)
                End If

                'Validar requisições obrigatórias.
                If requisicoesParaValidar.Count > 0 Then
                    ' Runs only when something will be inserted. With an empty dictionary the save
                    ' passes.
                    resultadoValida = ValidarValoresAlcada(requisicoesParaValidar, alcada)
                    If Not resultadoValida.Sucesso Then
                        Return resultadoValida
                    End If
                End If

                ' Reached when every recorded value is within the limit.
                resultadoValida.Sucesso = True
                Return resultadoValida
            Catch ex As Exception
                resultadoValida.Sucesso = False
                resultadoValida.Mensagem = ex.Message
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Collects every requisition whose value exceeds the limit. If there is any, it builds one
        ''' failure message listing them, followed by the limit's company, optional obra, user, type
        ''' and value. For example, with limit 200 and values Material 255 and Servico 150, only
        ''' Material is listed.
        ''' </summary>
        Private Function ValidarValoresAlcada(requisicoesParaValidar As Dictionary(Of EnumTipoRequisicao, Double),
                                                  alcada As Repositorio.Alcada) As Comp.ResultadoExecucao

            Dim resultado = New Comp.ResultadoExecucao
            ' Holds 'label: value' lines for the requisitions over the limit, in dictionary order.
            Dim listaRequisicoesDepreciadas As New List(Of String)
            Dim compUsuarios As New Comp.GerUsuarios
            Dim usuario As Repositorio.Usuarios
            Dim compEmpresa As New Comp.GerEmpresas
            Dim compObras As New Comp.GerObras

            Try
                For Each requisicao In requisicoesParaValidar
                    ' Both sides go through Comp.MetodosGerais.Dec before comparing. The test is
                    ' strictly greater, so a value equal to the limit passes.
                    If Comp.MetodosGerais.Dec(requisicao.Value) > Comp.MetodosGerais.Dec(alcada.Valor_alc) Then
                        Dim descricaoRequisicao As String = ObterNomeTipoRequisicao(requisicao.Key)

                        ' The value is shown through FormatCurrency with 2 decimals, next to the
                        ' label from ObterNomeTipoRequisicao.
                        listaRequisicoesDepreciadas.Add($"{descricaoRequisicao}: {FormatCurrency(requisicao.Value, 2)}")
                    End If
                Next

                If listaRequisicoesDepreciadas.Count > 0 Then

                    ' Loads the user recorded in the limit row for the 'Usuário' line below.
                    usuario = compUsuarios.ConsultarUsuarioPorChave(alcada.Login_alc)

                    resultado.Sucesso = False
                    ' The main message is the header with the limit, a blank line, then one
                    ' exceeded requisition per line. The details below are added as separate
                    ' AddMensagem entries.
                    resultado.Mensagem = $"As seguintes requisições excedem o valor de alçada de {FormatCurrency(alcada.Valor_alc, 2)}:" &
                                         vbNewLine & vbNewLine & String.Join(vbNewLine, listaRequisicoesDepreciadas)

                    ' An entry of a single space separates the exceeded list from the limit
                    ' details.
                    resultado.AddMensagem(" ")
                    resultado.AddMensagem("Dados do controle de alçada")
                    ' The company code is shown together with its description from GerEmpresas.
                    resultado.AddMensagem("Empresa: " & alcada.Empresa_alc & " - " & compEmpresa.BuscarDescrDaEmpresa(alcada.Empresa_alc))

                    ' The obra line appears only when Obra_alc is non-empty. The & "" turns a null
                    ' column into an empty string.
                    If alcada.GetColumn("Obra_alc") & "" <> "" Then
                        resultado.AddMensagem("Obra: " & alcada.Obra_alc & " - " & compObras.ConsultarDescricaoObra(alcada.Empresa_alc, alcada.Obra_alc))
                    End If

                    resultado.AddMensagem("Usuário: " & usuario.Nome_usr)
                    ' Byte.Parse(26) turns 26 into text and back into the byte 26. The description
                    ' list is zero-based, so type 26 is read at index 25.
                    resultado.AddMensagem("Tipo : " & Byte.Parse(26) & " - " & (New Comp.GerAlcada).RetornarListDescrAlcada()(Byte.Parse(26) - 1))
                    resultado.AddMensagem("Valor de alçada: " & FormatCurrency(alcada.Valor_alc, 2))
                Else

                    ' No requisition exceeded the limit.
                    resultado.Sucesso = True
                End If

                Return resultado
            Catch ex As Exception

                resultado.Sucesso = False
                resultado.Mensagem = ex.Message

                Throw
            End Try
        End Function

        ''' <summary>
        ''' Labels used in the approval-limit message. Any value other than Material, FreteMaterial
        ''' and Servico falls to 'Frete de serviço'.
        ''' </summary>
        Private Function ObterNomeTipoRequisicao(tipoRequisicao As EnumTipoRequisicao) As String
            Select Case tipoRequisicao
                Case EnumTipoRequisicao.Material
                    Return "Requisição de material"
                Case EnumTipoRequisicao.FreteMaterial
                    Return "Frete de material"
                Case EnumTipoRequisicao.Servico
                    Return "Requisição de serviço"
                Case Else
                    Return "Frete de serviço"
            End Select
        End Function

        ''' <summary>
        ''' Reloads the configured decimal places into _casaDec. The Using block disposes the
        ''' configuration component even when the call throws, and the exception is rethrown.
        ''' </summary>
        Private Sub CarregarInformacoesGerais()
            Try
                Using componenteUau = New Comp.GerConfiguracoesUAU()
                    _casaDec = componenteUau.ObterConfiguracaoDeCasasDecimais()
                End Using
            Catch ex As Exception

                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Tries the limit of type eReqFatDireto for this user, company and obra first. When that
        ''' returns no rows, it falls back to the company-level limit of the same type. The result
        ''' may still have zero rows, which the caller treats as no limit.
        ''' </summary>
        Private Function ConsultarAlcadaRequisicaoFatDireto(empresa As Short, obra As String, usuario As String) As Repositorio.Alcada
            Dim componenteAlcada = New Comp.GerAlcada()
            Dim alcada As Repositorio.Alcada

            Try
                alcada = componenteAlcada.ConsultaAlcadaPorUsuarioEmpresaObraTipo(empresa, usuario, obra, Comp.GerAlcada.EnumTipoAlcada.eReqFatDireto)

                ' Zero rows for the obra trigger the broader company-level query.
                If alcada.RowCount = 0 Then
                    alcada = componenteAlcada.ConsultaAlcadaPorUsuarioEmpresaTipo(empresa, usuario, Comp.GerAlcada.EnumTipoAlcada.eReqFatDireto)
                End If

                Return alcada
            Catch ex As Exception

                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds the DadosRequisicaoCompra for one DTO: order header, stock and delivery flags,
        ''' observation, decimal places, payment condition, items and links. Material gets order
        ''' type 8, stock control from the DTO and the material item list. Every other tipoReq gets
        ''' order type 14, stock control 0 and the service item list. The origem parameter affects
        ''' only the decimal places.
        ''' </summary>
        Public Function MontarDadosRequisicoesCompraFaturamento(ByVal dadosFaturamento As IDadosFaturamentoGravarDto, ByVal origem As Comp.GerRequisicaoCompra.EnumOrigemReq, ByVal tipoReq As EnumTipoRequisicao) As Comp.DadosRequisicaoCompra
            Dim dadosReqCompra As New Comp.DadosRequisicaoCompra

            Try
                'Pedido
                dadosReqCompra.Pedido.Empresa_ped = dadosFaturamento.Empresa
                dadosReqCompra.Pedido.Obra_ped = dadosFaturamento.Obra
                ' The supplier comes straight from the DTO, for main and freight requisitions
                ' alike.
                dadosReqCompra.fornecedorRequisicaoCompra = dadosFaturamento.Fornecedor
                ' The order date is the current time, not a date from the DTO.
                dadosReqCompra.Pedido.DtPedido_ped = Date.Now
                ' The creator is the logged-in UAU user.
                dadosReqCompra.Pedido.Quem_ped = Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU
                dadosReqCompra.Pedido.Anexos_ped = 0
                dadosReqCompra.Pedido.Tipo_ped = If(tipoReq = EnumTipoRequisicao.Material, 8, 14)

                'Pedido: Mat aguarda estoque
                dadosReqCompra.ControlaEstoque = If(tipoReq = EnumTipoRequisicao.Material, dadosFaturamento.ControlarEstoque, 0)
                ' AcompanhaEntrega is copied for every type. The freight DTOs received it from the
                ' main DTO before this call.
                dadosReqCompra.AcompanhaEntrega = dadosFaturamento.AcompanhaEntrega

                dadosReqCompra.Pedido.ObsPedido_ped = dadosFaturamento.Observacao
                ' For a Date, Nothing is its default value, so only a date that was set is copied.
                ' GravarRequisicoesCompraFaturamento later overwrites it with the computed due
                ' date.
                If dadosFaturamento.DataVencimento <> Nothing Then
                    dadosReqCompra.DataVencimento = dadosFaturamento.DataVencimento
                End If

                Select Case origem
                    Case Comp.GerRequisicaoCompra.EnumOrigemReq.AssistenteFatFrete

                        dadosReqCompra.Pedido.CasaDecQtde_Ped = 2
                        dadosReqCompra.Pedido.CasaDecPreco_Ped = 2

                    Case Else

                        dadosReqCompra.Pedido.CasaDecQtde_Ped = dadosFaturamento.CasasDecQtd
                        dadosReqCompra.Pedido.CasaDecPreco_Ped = dadosFaturamento.CasasDecPreco

                End Select

                'Condições de pagto
                dadosReqCompra.CondicaoPagtoFaturamento = MontarCondicoesPgto(dadosFaturamento, tipoReq)

                Select Case tipoReq
                    Case EnumTipoRequisicao.Material
                        dadosReqCompra.ListaItemReqMat = MontarDadosItensMaterialReq(dadosFaturamento)
                    Case Else
                        dadosReqCompra.ListaItemReqServ = MontarDadosItensServicoReq(dadosFaturamento)
                End Select

                ' Links are filtered by tipoReq, so a requisition built as Servico receives only
                ' the links of Tipo 1 items.
                dadosReqCompra.ListaVinculos = MontarVinculosFat(dadosFaturamento, tipoReq)

                Return dadosReqCompra

            Catch ex As Exception

                Throw
            End Try
        End Function

        ''' <summary>
        ''' Picks the payment condition by tipoReq, where anything but Material reads
        ''' CondicaoPgtoServico. It copies the days after issue and the delivery date, plus the
        ''' justification's number, text and type when one is present.
        ''' </summary>
        Private Function MontarCondicoesPgto(ByVal dadosFaturamento As IDadosFaturamentoGravarDto, ByVal tipoReq As EnumTipoRequisicao) As Comp.CondicaoPgtoFaturamento
            Dim condPgto As New Comp.CondicaoPgtoFaturamento

            Try
                'Condições de pagto
                Dim justificativa As IJustificativaPadraoDTO

                Select Case tipoReq
                    Case EnumTipoRequisicao.Material
                        condPgto.DiasEmissao = dadosFaturamento.CondicaoPgtoMaterial.DiasEmissao
                        condPgto.DataEntrega = dadosFaturamento.CondicaoPgtoMaterial.DataEntrega
                        justificativa = dadosFaturamento.CondicaoPgtoMaterial.Justificativa
                    Case Else
                        condPgto.DiasEmissao = dadosFaturamento.CondicaoPgtoServico.DiasEmissao
                        condPgto.DataEntrega = dadosFaturamento.CondicaoPgtoServico.DataEntrega
                        justificativa = dadosFaturamento.CondicaoPgtoServico.Justificativa
                End Select

                ' With no justification, condPgto.Justificativa keeps the values it was
                ' constructed with.
                If Not IsNothing(justificativa) Then
                    condPgto.Justificativa.NumJusPadrao_jrfd = justificativa.NumJustificativa
                    condPgto.Justificativa.Justificativa_jrfd = justificativa.Observacoes
                    condPgto.Justificativa.TipoJus_jrfd = justificativa.TipoJustificativa
                End If

                Return condPgto
            Catch ex As Exception

                Throw
            End Try
        End Function

        ''' <summary>
        ''' Maps each Tipo 0 item to a quotation temp row created through the service factory.
        ''' Quantity fills both Qtde and QtdeCot, price both Preco and PrecoOrc, and the material
        ''' delivery date both delivery fields. Tax values and percentages, freight type and the
        ''' contract number are copied as they are. ToList runs the projection inside the Try, so a
        ''' failure on any item surfaces here.
        ''' </summary>
        Public Function MontarDadosItensMaterialReq(ByVal dadosFaturamento As IDadosFaturamentoGravarDto) As List(Of Comp.GerItensCotacao.InfoItensCot_temp)
            Dim result As New List(Of Comp.GerItensCotacao.InfoItensCot_temp)

            Try

                Return dadosFaturamento.ItensFaturamento.Where(Function(y) y.Tipo = 0).Select(
                    Function(x)
                        ' Each row comes from the factory rather than New, and ItensCotTemp is
                        ' filled on the instance it returns.
                        Dim itemCotacao = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of Comp.GerItensCotacao.InfoItensCot_temp)()

                        itemCotacao.ItensCotTemp.Empresa_temp = dadosFaturamento.Empresa
                        itemCotacao.ItensCotTemp.Obra_temp = dadosFaturamento.Obra
                        itemCotacao.ItensCotTemp.Insumo_temp = x.CodItem
                        itemCotacao.ItensCotTemp.Unid_temp = x.Unidade
                        itemCotacao.ItensCotTemp.Capins_temp = x.Cap
                        itemCotacao.ItensCotTemp.Qtde_temp = x.Quantidade
                        itemCotacao.ItensCotTemp.QtdeCot_temp = x.Quantidade
                        itemCotacao.ItensCotTemp.Preco_temp = x.Preco
                        itemCotacao.ItensCotTemp.PrecoOrc_temp = x.Preco
                        itemCotacao.ItensCotTemp.DtEntregaOrig_temp = dadosFaturamento.CondicaoPgtoMaterial.DataEntrega
                        itemCotacao.ItensCotTemp.DtEntrega_temp = dadosFaturamento.CondicaoPgtoMaterial.DataEntrega
                        ' The observation passes through Comp.MetodosGerais.ValidaDescricao before
                        ' it is stored.
                        itemCotacao.ItensCotTemp.OBS_temp = Comp.MetodosGerais.ValidaDescricao(x.Observacao)
                        itemCotacao.ItensCotTemp.TipoFrete_temp = x.TipoFrete
                        itemCotacao.ItensCotTemp.ValorIPI_temp = x.Ipi
                        itemCotacao.ItensCotTemp.PorcIPI_temp = x.PorcIpi
                        itemCotacao.ItensCotTemp.ValorICMS_temp = x.ICMS
                        itemCotacao.ItensCotTemp.PorcICMS_temp = x.PorcICMS
                        itemCotacao.ItensCotTemp.ValorDifICMS_temp = x.DifICMS
                        itemCotacao.ItensCotTemp.PorcDifICMS_temp = x.PorcDifICMS
                        itemCotacao.ItensCotTemp.NumContServico_temp = dadosFaturamento.Contrato

                        ' The comparison prices (minimum, overall minimum, target and billed) are
                        ' stored with their supplier codes for the same company, obra and item
                        ' code.
                        itemCotacao.InfoPrecosComparativos =
                            New Repositorio.ItensCotComparativos_tempInfo() With
                            {.Empresa_CompTemp = dadosFaturamento.Empresa,
                             .Obra_CompTemp = dadosFaturamento.Obra,
                             .InsServ_CompTemp = x.CodItem,
                             .PrecoMin_CompTemp = x.Minimo,
                             .CodFornMin_CompTemp = x.FornecedorMinimoComparativo,
                             .PrecoMinGeral_CompTemp = x.MinimoGeralComparativo,
                             .CodFornMinGeral_CompTemp = x.FornecedorMinimoGeralComparativo,
                             .PrecoMeta_CompTemp = x.MetaComparativo,
                             .CodFornMeta_CompTemp = x.FornecedorMetaComparativo,
                             .PrecoFat_CompTemp = x.FaturaComparativo,
                             .CodFornFat_CompTemp = x.FornecedorFaturaComparativo
                            }

                        ' New rows start unconfirmed, at stage 0 and with no exceeded percentage.
                        itemCotacao.ItensCotTemp.Confirmado_temp = 0
                        itemCotacao.ItensCotTemp.Estagio_temp = 0
                        itemCotacao.ItensCotTemp.PercExtrapolado_temp = 0

                        Return itemCotacao
                    End Function).ToList()

            Catch ex As Exception

                Throw
            End Try
        End Function

        ''' <summary>
        ''' The service counterpart handles Tipo 1 items. It has no tax fields, stores the price
        ''' only as PrecoOrc, and uses a start date instead of delivery dates.
        ''' </summary>
        Public Function MontarDadosItensServicoReq(ByVal dadosFaturamento As IDadosFaturamentoGravarDto) As List(Of Comp.GerItensCotacao.InfoItensCotServ_temp)
            Dim result As New List(Of Comp.GerItensCotacao.InfoItensCotServ_temp)

            Try

                Return dadosFaturamento.ItensFaturamento.Where(Function(y) y.Tipo = 1).Select(
                    Function(x)
                        ' The row is created through the service factory, like the material rows.
                        Dim itemCotacaoServ = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of Comp.GerItensCotacao.InfoItensCotServ_temp)()

                        itemCotacaoServ.ItensCotServTemp.Empresa_ServTemp = dadosFaturamento.Empresa
                        itemCotacaoServ.ItensCotServTemp.Obra_ServTemp = dadosFaturamento.Obra
                        itemCotacaoServ.ItensCotServTemp.Serv_ServTemp = x.CodItem
                        itemCotacaoServ.ItensCotServTemp.Unid_ServTemp = x.Unidade
                        itemCotacaoServ.ItensCotServTemp.Cap_ServTemp = x.Cap
                        itemCotacaoServ.ItensCotServTemp.Qtde_ServTemp = x.Quantidade
                        itemCotacaoServ.ItensCotServTemp.QtdeCot_ServTemp = x.Quantidade
                        itemCotacaoServ.ItensCotServTemp.PrecoOrc_ServTemp = x.Preco
                        ' The start date is the service delivery date when it is set. Otherwise it
                        ' is the DTO's DataVencimento, which may itself be the default date.
                        itemCotacaoServ.ItensCotServTemp.DtInicio_ServTemp = If(dadosFaturamento.CondicaoPgtoServico.DataEntrega <> Nothing, dadosFaturamento.CondicaoPgtoServico.DataEntrega, dadosFaturamento.DataVencimento)
                        ' The original start date always equals the start date on creation.
                        itemCotacaoServ.ItensCotServTemp.DtInicioOrig_ServTemp = itemCotacaoServ.ItensCotServTemp.DtInicio_ServTemp
                        itemCotacaoServ.ItensCotServTemp.Contrato_ServTemp = dadosFaturamento.Contrato
                        itemCotacaoServ.ItensCotServTemp.TipoFrete_ServTemp = x.TipoFrete
                        ' The observation is passed through ValidaDescricao, as for material
                        ' items.
                        itemCotacaoServ.ItensCotServTemp.Obs_ServTemp = Comp.MetodosGerais.ValidaDescricao(x.Observacao)

                        ' The same comparison-price block as the material rows, keyed by company,
                        ' obra and item code.
                        itemCotacaoServ.InfoPrecosComparativos =
                            New Repositorio.ItensCotComparativos_tempInfo() With
                            {.Empresa_CompTemp = dadosFaturamento.Empresa,
                             .Obra_CompTemp = dadosFaturamento.Obra,
                             .InsServ_CompTemp = x.CodItem,
                             .PrecoMin_CompTemp = x.Minimo,
                             .CodFornMin_CompTemp = x.FornecedorMinimoComparativo,
                             .PrecoMinGeral_CompTemp = x.MinimoGeralComparativo,
                             .CodFornMinGeral_CompTemp = x.FornecedorMinimoGeralComparativo,
                             .PrecoMeta_CompTemp = x.MetaComparativo,
                             .CodFornMeta_CompTemp = x.FornecedorMetaComparativo,
                             .PrecoFat_CompTemp = x.FaturaComparativo,
                             .CodFornFat_CompTemp = x.FornecedorFaturaComparativo
                            }

                        ' Service rows start unconfirmed and at stage 0.
                        itemCotacaoServ.ItensCotServTemp.Confirmado_ServTemp = 0
                        itemCotacaoServ.ItensCotServTemp.Estagio_ServTemp = 0

                        Return itemCotacaoServ
                    End Function).ToList()

            Catch ex As Exception

                Throw
            End Try
        End Function

        ''' <summary>
        ''' Joins the DTO's links to its items by CodItem and keeps the links whose item has Tipo
        ''' equal to CInt(TipoReq), which is Material 0 or Servico 1. A link whose code matches two
        ''' items of that Tipo comes out once per match. Each kept link becomes an ItemPedSIInfo for
        ''' the DTO's company and obra, carrying its quantity and planning fields.
        ''' </summary>
        Public Function MontarVinculosFat(ByVal dadosFaturamento As IDadosFaturamentoGravarDto, ByVal TipoReq As EnumTipoRequisicao) As List(Of Repositorio.ItemPedSIInfo)
            Dim result As New List(Of Repositorio.ItemPedSIInfo)

            Try
                'Inserir vinculos
                Return (From vinculo In dadosFaturamento.VinculosItensFaturamento
                        Join item In dadosFaturamento.ItensFaturamento On vinculo.CodItem Equals item.CodItem
                        Where item.Tipo = CInt(TipoReq)
                        Select vinculo).ToList().Select(
                    Function(x)
                        ' Each row is created through the service factory.
                        Dim vinculoInfo = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of Repositorio.ItemPedSIInfo)()

                        vinculoInfo.Empresa_pedsi = dadosFaturamento.Empresa
                        vinculoInfo.Obra_pedsi = dadosFaturamento.Obra
                        vinculoInfo.Insumo_pedsi = x.CodItem
                        vinculoInfo.Qtde_pedsi = x.QtdeSI
                        vinculoInfo.InsVinc_pedsi = x.InsumoPL
                        vinculoInfo.Produto_pedsi = x.ProdutoPL
                        vinculoInfo.Contrato_pedsi = x.ContratoPL
                        vinculoInfo.Item_pedsi = x.ItemPL
                        vinculoInfo.Servico_pedsi = x.ServicoPL
                        vinculoInfo.PlMes_pedsi = x.MesPL
                        ' A missing ItemContrato is stored as 0.
                        vinculoInfo.ItemContrato_PedSi = If(IsNothing(x.ItemContrato), 0, x.ItemContrato)

                        Return vinculoInfo
                    End Function).ToList()
            Catch ex As Exception

                Throw
            End Try
        End Function

        ''' <summary>
        ''' Opens the items report for one direct-billing requisition. For service requisitions, the
        ''' six IPI and ICMS display flags are forced off before the flags are passed on. The report
        ''' service is disposed in Finally, whether the report opens or throws.
        ''' </summary>
        Public Sub VisualizarRelatorioItensRequisicaoFatDireto(ByVal configImpressao As IConfigImpressaoRequisicaoDto)
            Dim svcRelatorio As Reports.Services.Contracts.IServiceReportsDesktop = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of Reports.Services.Contracts.IServiceReportsDesktop)()
            Dim filtros As New Dictionary(Of String, Object)

            Try

                If configImpressao.RequisicaoServico Then
                    configImpressao.ExibirPercentualIPI = False
                    configImpressao.ExibirValorIPI = False
                    configImpressao.ExibirPercentualICMS = False
                    configImpressao.ExibirValorICMS = False
                    configImpressao.ExibirUnitarioSemIPI = False
                    configImpressao.ExibirTotalSemIPI = False
                End If

                ' Builds one row per requisition item. Linked services are included only when
                ' ExibirServicoItens is set.
                Dim itensRequisicao = GerarDadosItensRequisicaoCompra(configImpressao.Empresa,
                                                                      configImpressao.Obra,
                                                                      configImpressao.Requisicao,
                                                                      configImpressao.RequisicaoServico,
                                                                      configImpressao.ExibirServicoItens,
                                                                      configImpressao.NomeTipo)

                ' The keys are the parameter names handed to 'ItensRequisicaoFatDiretoReport'.
                ' Empresa is converted to Int32 first.
                filtros.Add("Empresa", Convert.ToInt32(configImpressao.Empresa))
                ' The item rows built above travel as an object inside the same dictionary.
                filtros.Add("ItensRequisicaoFatDireto", itensRequisicao)
                filtros.Add("TipoServico", configImpressao.RequisicaoServico)
                filtros.Add("MostrarCodigo", configImpressao.ExibirCodigoItem)
                filtros.Add("MostrarPorcIPI", configImpressao.ExibirPercentualIPI)
                filtros.Add("MostrarIPI", configImpressao.ExibirValorIPI)
                filtros.Add("MostrarPorcICMS", configImpressao.ExibirPercentualICMS)
                filtros.Add("MostrarICMS", configImpressao.ExibirValorICMS)
                filtros.Add("MostrarPrecoSemIPI", configImpressao.ExibirUnitarioSemIPI)
                filtros.Add("MostrarTotSemIPI", configImpressao.ExibirTotalSemIPI)
                filtros.Add("MostrarServicosVinculados", configImpressao.ExibirServicoItens)

                ' Opens the report by name with the filled dictionary.
                svcRelatorio.VisualizarRelatorio("ItensRequisicaoFatDiretoReport", filtros)
            Catch ex As Exception

                Throw
            Finally
                svcRelatorio.Dispose()
            End Try
        End Sub

        ''' <summary>
        ''' Reads the requisition items, and optionally their linked services, into
        ''' ItensRequisicaoDetail rows. Quantity and price are formatted with the order's own
        ''' decimal places, and taxes and totals with 2. Material-only fields are read only when
        ''' tipoServico is False, because the query selects those columns only for material. The
        ''' contact shows 'X/Y' when a second contact exists and 'X' otherwise.
        ''' </summary>
        Private Function GerarDadosItensRequisicaoCompra(empresa As Short,
                                                         obra As String,
                                                         requisicao As Integer,
                                                         tipoServico As Boolean,
                                                         comServicoVinculado As Boolean,
                                                         nomeTipo As String) As List(Of ItensRequisicaoDetail)

            Dim compContratos As New Comp.GerContratos
            Dim recordSetItensReqCompra As UAUADODB.Recordset
            ' Created empty so the variable is never Nothing. It is read only when
            ' comServicoVinculado is True.
            Dim recordSetVinculos As New UAUADODB.Recordset
            Dim totalVinculos As Integer = 0
            Dim itemReqCot As ItensRequisicaoDetail
            Dim result As New List(Of ItensRequisicaoDetail)
            Dim dicRelatorio As New Dictionary(Of String, Object)
            Dim compCotacao As New Comp.GerCotacao

            Try
                'REQUISIÇÃO
                recordSetItensReqCompra = DadosRequisicaoFatDireto(empresa, obra, requisicao, tipoServico)

                If comServicoVinculado Then
                    'VINCULOS REQUISIÇÃO
                    recordSetVinculos = DadosVinculosItensRequisicao(empresa, obra, requisicao, tipoServico)
                    ' RecordCount of the unfiltered link set. A count of 0 skips all per-item
                    ' filtering.
                    totalVinculos = recordSetVinculos.RecordCount
                End If

                ' One output row per recordset row, advanced with MoveNext at the end of each
                ' pass.
                Do Until recordSetItensReqCompra.EOF
                    itemReqCot = New ItensRequisicaoDetail

                    'Empresa
                    itemReqCot.Empresa = empresa
                    ' The & "" turns a null column into an empty string. The same pattern recurs
                    ' for the other text fields below.
                    itemReqCot.DescricaoEmpresa = recordSetItensReqCompra.Fields("Desc_emp").Value & ""

                    'Obra
                    itemReqCot.Obra = obra
                    itemReqCot.DescricaoObra = recordSetItensReqCompra.Fields("descr_obr").Value & ""
                    ' Built as 'code - description', for example 'OB1 - description'.
                    itemReqCot.ObraEDescricao = String.Format("{0} - {1}", obra, itemReqCot.DescricaoObra)

                    'Requisição
                    itemReqCot.Requisicao = requisicao
                    ' The type text comes from the SQL CASE: 'Material' for type 1 and 'Serviço'
                    ' for type 2.
                    itemReqCot.Tipo = recordSetItensReqCompra.Fields("Tipo_ReqComp").Value & ""

                    'Item
                    itemReqCot.Item = Comp.MetodosGerais.Dbl(recordSetItensReqCompra.Fields("itemPed").Value & "")

                    'Código e descrição
                    itemReqCot.Codigo = recordSetItensReqCompra.Fields("Codigo").Value & ""
                    ' For services, this is the composition description chosen by the query.
                    itemReqCot.Descricao = recordSetItensReqCompra.Fields("Descr_ins").Value & ""

                    'Unidade e Marca (os serviços não possuem marca)
                    itemReqCot.Unid = recordSetItensReqCompra.Fields("Unid").Value & ""

                    ' The Marca column exists only in the material query.
                    If tipoServico = False Then
                        itemReqCot.Marca = recordSetItensReqCompra.Fields("Marca").Value & ""
                    End If

                    'Qtde
                    itemReqCot.Qtde = FormatNumber(recordSetItensReqCompra.Fields("QtdeCot").Value & "", Comp.MetodosGerais.Dbl(recordSetItensReqCompra.Fields("CasaDecQtde_Ped").Value & ""))

                    'Preço
                    itemReqCot.Preco = FormatNumber(recordSetItensReqCompra.Fields("PrecoOrc").Value & "", Comp.MetodosGerais.Dbl(recordSetItensReqCompra.Fields("CasaDecPreco_Ped").Value & ""))

                    'IPI
                    'Preço sem IPI
                    If tipoServico = False Then
                        ' The unit price without IPI is PrecoOrc minus ValorIPI, computed in SQL
                        ' and formatted here with the price decimals.
                        itemReqCot.PrecoSemIPI = FormatNumber(recordSetItensReqCompra.Fields("precoSemIPI").Value & "", Comp.MetodosGerais.Dbl(recordSetItensReqCompra.Fields("CasaDecPreco_Ped").Value & ""))
                    End If

                    'IPI %
                    If tipoServico = False Then
                        ' Percentages are fixed at 2 decimals, unlike quantity and price.
                        itemReqCot.IPI = FormatNumber(recordSetItensReqCompra.Fields("PorcIPI").Value & "", 2)
                    End If

                    'IPI R$
                    If tipoServico = False Then
                        itemReqCot.ValorIPI = FormatNumber(recordSetItensReqCompra.Fields("ValorIPI").Value & "", 2)
                    End If

                    'ICMS
                    If tipoServico = False Then
                        itemReqCot.ICMS = FormatNumber(recordSetItensReqCompra.Fields("PorcICMS").Value & "", 2)
                    End If

                    'ICMS R$
                    If tipoServico = False Then
                        itemReqCot.ValorICMS = FormatNumber(recordSetItensReqCompra.Fields("ValorICMS").Value & "", 2)
                    End If

                    'Total sem IPI
                    If tipoServico = False Then
                        ' The totals were already rounded to 2 decimals in SQL. Here they are only
                        ' formatted. The fields after this one (contact, address, observations,
                        ' payment condition) are filled by the helper methods below.
                        itemReqCot.TotalSemIPI = FormatNumber(recordSetItensReqCompra.Fields("totalSemIPI").Value & "", 2)
                    End If

                    'Total
                    itemReqCot.Total = FormatNumber(recordSetItensReqCompra.Fields("total").Value & "", 2)

                    'Contrato
                    itemReqCot.Contrato = Comp.MetodosGerais.Dbl(recordSetItensReqCompra.Fields("contrato").Value & "")

                    'Estágio
                    itemReqCot.Estagio = recordSetItensReqCompra.Fields("Estagio_ReqComp").Value & ""

                    'Nome usuário
                    itemReqCot.NomeUsuario = recordSetItensReqCompra.Fields("Nome_usr").Value & ""

                    'Data pedido
                    itemReqCot.DataPedido = recordSetItensReqCompra.Fields("DtPedido_ped").Value

                    'Nome fornecedor
                    itemReqCot.NomeFornecedor = recordSetItensReqCompra.Fields("nome_pes").Value & ""

                    'nome fantasia fornecedor
                    itemReqCot.NomeFantasia = recordSetItensReqCompra.Fields("NomeFant_Pes").Value & ""

                    'CPF fornecedor
                    itemReqCot.CpfFornecedor = Comp.MetodosGerais.FormatarCpfCnpj(recordSetItensReqCompra.Fields("cpf_pes").Value & "", recordSetItensReqCompra.Fields("tipo_pes").Value, False)

                    'Email fornecedor
                    itemReqCot.EmailFornecedor = recordSetItensReqCompra.Fields("Email_pes").Value & ""

                    'Fone
                    itemReqCot.Fone = recordSetItensReqCompra.Fields("Fone").Value & ""

                    'Fax
                    itemReqCot.Fax = recordSetItensReqCompra.Fields("Fax").Value & ""

                    'Contato
                    itemReqCot.Contato = recordSetItensReqCompra.Fields("contato_pj").Value & "" &
                                         If(Trim(recordSetItensReqCompra.Fields("contato2_pj").Value & "") = "",
                                             "",
                                             $"/{recordSetItensReqCompra.Fields("contato2_pj").Value & ""}")

                    'Obs. pedido
                    itemReqCot.ObservacaoPedido = recordSetItensReqCompra.Fields("ObsPedido_ped").Value & ""

                    'Obs. empresa
                    itemReqCot.ObservacaoEmpresa = MontarObservacaoEmpresa(recordSetItensReqCompra.Fields("Valor_cfg").Value & "",
                                                                           recordSetItensReqCompra.Fields("ObsOCForn_obrSup").Value & "")
                    'Objeto contrato
                    itemReqCot.ObjetoContrato = recordSetItensReqCompra.Fields("Objeto_cont").Value & ""

                    'Contratado
                    itemReqCot.Contratado = recordSetItensReqCompra.Fields("contratado").Value & ""

                    'Codigo contratado
                    itemReqCot.CodigoContratado = Comp.MetodosGerais.Dbl(recordSetItensReqCompra.Fields("CodPes_cont").Value & "")

                    'Endereco
                    itemReqCot.Endereco = MontarEndereco(recordSetItensReqCompra.Fields("Endereco_pend").Value & "",
                                                          recordSetItensReqCompra.Fields("ComplEndereco_pend").Value & "",
                                                          recordSetItensReqCompra.Fields("NumEnd_pend").Value & "",
                                                          recordSetItensReqCompra.Fields("Bairro_pend").Value & "",
                                                          recordSetItensReqCompra.Fields("Cidade_pend").Value & "",
                                                          recordSetItensReqCompra.Fields("UF_pend").Value & "",
                                                          recordSetItensReqCompra.Fields("CEP_pend").Value & "")

                    'Condição Pagamento - Exibir prazos e percentuais com base na sobre-entrega.
                    itemReqCot.CondicaoPagamento =
                        compCotacao.MontaCondicaoPgtoSobreEntrega(itemReqCot.Empresa,
                                                                  Comp.GerCotacao.EnumEfetuarPagamentoSobreMapaCot.eSobreRecebimento,
                                                                  1,
                                                                  0,
                                                                  1,
                                                                  CInt(Comp.MetodosGerais.Dbl(recordSetItensReqCompra.Fields("DiasPgtoAposEmissaoNF_ReqComp").Value & "")),
                                                                  Comp.GerCotacao.EnumTipoCarenciaMapaCot.eDataEntrega,
                                                                  recordSetItensReqCompra.Fields("DtPrevisaoEnt_ReqComp").Value & "")

                    'INCLUSÃO DE VINCULOS NO ITEM
                    'VINCULOS
                    If comServicoVinculado AndAlso totalVinculos > 0 Then
                        ' ADO's Filter narrows the link recordset to the current item's rows
                        ' (company, obra, insumo, order number and item number) and replaces the
                        ' previous item's filter. Setting it also moves to the first matching row.
                        ' Single quotes in text values are doubled so they stay inside the
                        ' literals.
                        recordSetVinculos.Filter = $"Empresa_temp = {empresa}
									  AND Obra_temp = '{Replace(obra, "'", "''")}'
									  AND Insumo_temp = '{Replace(itemReqCot.Codigo, "'", "''")}'
									  AND NumPedido_temp = {recordSetItensReqCompra.Fields("NumPed_ReqComp").Value & ""}
									  AND ItemPed_temp = {itemReqCot.Item}"

                        ' A new list is created for every item even when the filter matches
                        ' nothing, so those items carry an empty list.
                        itemReqCot.VinculosItem = New List(Of VinculosItensRequisicao)
                        Do Until recordSetVinculos.EOF
                            ' Each linked service is shown as 'code - description', with its unit
                            ' and quantity as text.
                            itemReqCot.VinculosItem.Add(New VinculosItensRequisicao() With
                                                        {
                                                            .CodigoDescricaoServico = recordSetVinculos.Fields("Servico_pedsi").Value & " - " &
                                                                                      recordSetVinculos.Fields("Descr_plt").Value & "",
                                                            .UnidadeServico = recordSetVinculos.Fields("Unid_plt").Value & "",
                                                            .QtdeServico = recordSetVinculos.Fields("Qtde_pedsi").Value & ""
                                                        })

                            ' Without MoveNext the inner loop would never reach EOF.
                            recordSetVinculos.MoveNext()
                        Loop
                    End If

                    ' NomeTipo is the caller's label, identical on every row.
                    itemReqCot.NomeTipo = nomeTipo
                    result.Add(itemReqCot)
                    ' Advances the outer recordset, which is independent of the link filter.
                    recordSetItensReqCompra.MoveNext()
                Loop

                Return result
            Catch ex As Exception

                Throw
            End Try
        End Function

        ''' <summary>
        ''' Joins the company configuration note and the obra supplies note with a blank line
        ''' between them. Inputs that are blank after trimming are dropped. For example, 'A' and 'B'
        ''' give 'A', two line breaks, then 'B'; '' and 'B' give 'B'.
        ''' </summary>
        Private Function MontarObservacaoEmpresa(obsEmpresa As String, obsOcForn As String) As String
            Dim obsAnexa As String = ""
            Try
                If Trim(obsEmpresa) <> "" Then
                    obsAnexa = obsEmpresa
                End If

                If Trim(obsOcForn) <> "" Then
                    If obsAnexa <> "" Then
                        obsAnexa = obsAnexa & vbNewLine & vbNewLine & obsOcForn
                    Else
                        obsAnexa = obsOcForn
                    End If
                End If

                Return obsAnexa
            Catch ex As Exception

                Throw
            End Try
        End Function

        ''' <summary>
        ''' Joins the non-blank address parts with ', ' in the order street, complement, number,
        ''' district, city, state. When the postal code is non-blank, it appends '. CEP: ' and the
        ''' formatted code. For example, 'Rua A', '', '10', 'Centro', 'X', 'UF' with no CEP gives
        ''' 'Rua A, 10, Centro, X, UF'.
        ''' </summary>
        Private Function MontarEndereco(endereco As String, complemento As String, numEnd As String, Bairro As String, Cidade As String, UF As String, CEP As String)
            Dim vEnd As String
            Dim vCep As String
            Dim lstEnd As New List(Of String)

            Try
                lstEnd.Add(endereco)
                lstEnd.Add(complemento)
                lstEnd.Add(numEnd)
                lstEnd.Add(Bairro)
                lstEnd.Add(Cidade)
                lstEnd.Add(UF)

                ' Trim only decides whether a part is kept. Kept parts are joined untrimmed.
                vEnd = String.Join(", ", lstEnd.Where(Function(x) Trim(x) <> "").ToList)

                vCep = Trim(CEP)

                ' Only a non-blank postal code is formatted through
                ' Comp.MetodosGerais.FormatarCep.
                If vCep <> "" Then
                    vEnd = vEnd & ". CEP: " & Comp.MetodosGerais.FormatarCep(vCep)
                End If

                Return vEnd

            Catch ex As Exception

                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds and runs the item query for one requisition. tipoServico switches the table
        ''' (itensCotServ_temp or itensCot_temp), the column suffix (ServTemp or temp), the contract
        ''' column and the description source (Composicoes or InsumosGeral). The result is the
        ''' default view recordset of a Repositorio.ItensCot_temp.
        ''' </summary>
        Private Function DadosRequisicaoFatDireto(ByVal empresa As Short, ByVal obra As String, ByVal requisicao As Integer, tipoServico As Boolean) As UAUADODB.Recordset
            Dim itensCot As New Repositorio.ItensCot_temp
            Dim tabela As String

            Dim sSQL As New System.Text.StringBuilder

            Try
                Dim prefixo As String

                ' prefixo is appended to the column names, for example ic.QtdeCot_ServTemp versus
                ' ic.QtdeCot_temp.
                If tipoServico Then
                    prefixo = "ServTemp"
                    tabela = "itensCotServ_temp"
                Else
                    prefixo = "temp"
                    tabela = "itensCot_temp"
                End If

                ' Placeholders {0} to {25} map in order to the arguments below, with prefixo
                ' repeated many times. Each material-only fragment ends with its own comma, so an
                ' empty string for services leaves the select list valid. Stage 0, 1 and 2 become
                ' 'Criada', 'Fechada' and 'Cancelada'. Phone and fax are the supplier's principal
                ' numbers of types 1 and 4. Valor_cfg comes from the 'WObsFornecedorOc' company
                ' setting. Only obra is quote-escaped, since empresa and requisicao are numeric.
                sSQL = sSQL.AppendLine(
                                       String.Format("SELECT ic.ItemPed_{0} itemPed,
                                                               {1} Codigo,
                                                               {2} Descr_ins,
                                                               ic.Unid_{3} unid,
                                                               {4}
                                                               ic.QtdeCot_{5} qtdeCot,
                                                               ic.PrecoOrc_{6} precoOrc,
                                                               {7}
                                                               {8}
                                                               {9}
                                                               {10}
                                                               {11}
                                                               {12}
                                                               ROUND((ic.QtdeCot_{13} * ic.PrecoOrc_{14}), 2) total,
                                                               rc.Num_ReqComp,
                                                               rc.DtPrevisaoEnt_ReqComp,
                                                               rc.DiasPgtoAposEmissaoNF_ReqComp,
                                                               Desc_emp,
                                                               obras.cod_obr,
                                                               obras.descr_obr,
                                                               usuarios.Nome_usr,
                                                               Pedidos.DtPedido_ped,
                                                               pessoas.nome_pes,
                                                               pessoas.NomeFant_Pes,
                                                               pessoas.cpf_pes,
                                                               pessoas.Email_pes,
                                                               PesEndereco.Endereco_pend,
                                                               PesEndereco.ComplEndereco_pend,
                                                               PesEndereco.NumEnd_pend,
                                                               PesEndereco.Bairro_pend,
                                                               PesEndereco.Cidade_pend,
                                                               PesEndereco.UF_pend,
                                                               PesEndereco.CEP_pend,
                                                               Pedidos.ObsPedido_ped,
                                                               CASE 
                                                                   WHEN rc.Estagio_ReqComp = 0 THEN 'Criada'
                                                                   WHEN rc.Estagio_ReqComp = 1 THEN 'Fechada'
                                                                   WHEN rc.Estagio_ReqComp = 2 THEN 'Cancelada'
                                                               END Estagio_ReqComp,
                                                               CASE 
                                                                   WHEN rc.Tipo_ReqComp = 1 THEN 'Material'
                                                                   WHEN rc.Tipo_ReqComp = 2 THEN 'Serviço'
                                                               END Tipo_ReqComp,
                                                               {15} contrato,
                                                               tipo_pes,
                                                               (SELECT concat('(',PesTel.ddd_tel, ')', pestel.fone_tel) FROM PesTel WHERE pestel.pes_tel = rc.CodForn_ReqComp AND pestel.tipo_tel = 1 AND pestel.Principal_tel = 1) AS FONE,
                                                               (SELECT concat('(',PesTel.ddd_tel, ')', pestel.fone_tel) FROM PesTel WHERE pestel.pes_tel = rc.CodForn_ReqComp AND pestel.tipo_tel = 4 AND pestel.Principal_tel = 1) AS FAX,
                                                               PesJur.contato_pj,
                                                               PesJur.contato2_pj,
                                                               ObsOCForn_obrSup,
                                                               Objeto_cont,
                                                               (select p1.nome_pes from pessoas p1 where p1.cod_pes = Contratos.CodPes_cont) contratado,
                                                               Contratos.CodPes_cont,
                                                               CasaDecPreco_Ped,
                                                               CasaDecQtde_Ped,
                                                               rc.NumPed_ReqComp,
                                                               Valor_cfg
                                                        FROM {16} ic
                                                        INNER JOIN RequisicaoCompra rc ON rc.Empresa_ReqComp = ic.Empresa_{17}
                                                        AND rc.Obra_ReqComp = ic.Obra_{18}
                                                        AND rc.NumPed_ReqComp = ic.NumPedido_{19}
                                                        INNER JOIN Empresas AS Empresas ON rc.Empresa_ReqComp = Empresas.Codigo_emp
                                                        INNER JOIN Obras AS Obras ON rc.Empresa_ReqComp = Obras.Empresa_obr
                                                        AND rc.Obra_ReqComp = Obras.Cod_obr
                                                        INNER JOIN Contratos ON contratos.Empresa_cont = rc.Empresa_ReqComp
                                                        AND contratos.Cod_cont = {20}
                                                        INNER JOIN Pessoas AS Pessoas ON rc.CodForn_ReqComp = Pessoas.Cod_pes
                                                        LEFT JOIN PesJur ON PesJur.cod_pj = rc.CodForn_ReqComp
                                                        LEFT JOIN PesEndereco ON PesEndereco.CodPes_pend = Pessoas.cod_pes
                                                        AND PesEndereco.Tipo_pend = pessoas.tipo_pes
                                                        LEFT JOIN ObraSuprimentos os ON os.Empresa_obrSup = rc.Empresa_ReqComp
                                                        AND os.Obra_obrSup = rc.Obra_ReqComp
                                                        LEFT JOIN ConfigEmpresas ON Configuracao_Cfg = 'WObsFornecedorOc'
                                                        AND CodEmp_Cfg = rc.Empresa_ReqComp
                                                        LEFT JOIN Pedidos ON Pedidos.Empresa_ped = rc.Empresa_ReqComp
                                                        AND Pedidos.Obra_ped = rc.Obra_ReqComp
                                                        AND Pedidos.cod_ped = ic.NumPedido_{21}								
                                                        {22}
                                                        LEFT JOIN usuarios ON usuarios.Login_usr = pedidos.Quem_ped
                                                        WHERE rc.Empresa_ReqComp = {23}
                                                          AND rc.Obra_ReqComp = '{24}'
                                                          AND rc.Num_ReqComp = {25}",
                                               prefixo,
                                               If(tipoServico, "ig.Cod_comp", "ig.Cod_ins"),
                                               If(tipoServico, "ig.Descr_comp", "ig.Descr_ins"),
                                               prefixo,
                                               If(Not tipoServico, "ic.Marca_temp marca,", ""),
                                               prefixo,
                                               prefixo,
                                               If(Not tipoServico, "(ic.PrecoOrc_temp - ic.ValorIPI_temp) precoSemIPI,", ""),
                                               If(Not tipoServico, "ic.PorcIPI_temp porcIPI,", ""),
                                               If(Not tipoServico, "ic.ValorIPI_temp valorIPI,", ""),
                                               If(Not tipoServico, "ic.PorcICMS_temp porcICMS,", ""),
                                               If(Not tipoServico, "ic.ValorICMS_temp valorICMS,", ""),
                                               If(Not tipoServico, "ROUND((ic.QtdeCot_temp * (ic.PrecoOrc_temp - ic.ValorIPI_temp)), 2) totalSemIPI,", ""),
                                               prefixo,
                                               prefixo,
                                               If(tipoServico, "contrato_ServTemp", "NumContServico_temp"),
                                               tabela,
                                               prefixo,
                                               prefixo,
                                               prefixo,
                                               If(tipoServico, "contrato_ServTemp", "NumContServico_temp"),
                                               prefixo,
                                               If(tipoServico, "LEFT JOIN Composicoes ig ON ig.Cod_comp = serv_ServTemp", "LEFT JOIN InsumosGeral ig ON ig.Cod_ins = Insumo_temp"),
                                               empresa,
                                               Replace(obra, "'", "''"),
                                               requisicao))

                ' Runs the SQL and fills the repository's default view, which is what the caller
                ' iterates.
                itensCot.loadDefaultView(sSQL.ToString)

                Return itensCot.DefaultView

            Catch ex As Exception

                Throw
            End Try
        End Function

        ''' <summary>
        ''' Loads every link of the requisition's items. ItensCot_temp rows of the requisition are
        ''' joined to ItemPedSI by company, obra, insumo, item and order number, with left joins
        ''' adding planning descriptions, units and linked-input data. The key columns Empresa_temp,
        ''' Obra_temp, Insumo_temp, NumPedido_temp and ItemPed_temp are selected so the caller can
        ''' filter per item.
        ''' </summary>
        Private Function DadosVinculosItensRequisicao(ByVal empresa As Short, ByVal obra As String, ByVal requisicao As Integer, tipoServico As Boolean) As UAUADODB.Recordset
            Dim itensPedSi As New Repositorio.ItemPedSI
            Dim sSQL As New System.Text.StringBuilder

            Try
                ' COALESCE and ISNULL prefer the obra's own input data and fall back to the
                ' general input table and its default unit. The obra value has its quotes doubled.
                sSQL.AppendLine(
                                String.Format("SELECT Insumo_pedsi,
                                                       Contrato_pedsi,
                                                       Produto_pedsi,
                                                       Servico_pedsi,
                                                       coalesce(PlanTotal.Descr_plt, '') AS Descr_plt,
                                                       Item_pedsi,
                                                       PLMes_pedsi,
                                                       InsVinc_pedsi,
                                                       COALESCE(Insumos.Descr_ins, InsumosGeral.Descr_ins) AS Descr_ins,
                                                       ISNULL(Insumos.Unid_ins, UnidInsumoGeral.CodUn_UnIns) AS Unid_ins,
                                                       ItemPed_pedsi,
                                                       Qtde_pedsi,
                                                       ISNULL(Insumos.G1G2_ins, InsumosGeral.G1G2_ins) AS G1G2_ins,
                                                       Num_PedSi,
                                                       ItemContrato_PedSi,
                                                       ISNULL(AtInat_pi, 0) AtInat_pi,
                                                       Unid_plt,
                                                       Empresa_temp,
                                                       Obra_temp,
                                                       Insumo_temp,
                                                       NumPedido_temp,
                                                       ItemPed_temp
                                                FROM ItensCot_temp
                                                inner join RequisicaoCompra rc 
                                                        on rc.Empresa_ReqComp = Empresa_temp
                                                       and rc.Obra_ReqComp = Obra_temp
                                                       and rc.NumPed_ReqComp = NumPedido_temp
                                                INNER JOIN ItemPedSI ON ItensCot_Temp.Empresa_temp = ItemPedSI.Empresa_PedSi
                                                AND ItensCot_Temp.Obra_temp = ItemPedSI.Obra_PedSi
                                                AND ItensCot_Temp.Insumo_temp = ItemPedSI.Insumo_PedSi
                                                AND ItensCot_Temp.ItemPed_temp = ItemPedSI.ItemPed_PedSi
                                                AND ItensCot_Temp.NumPedido_temp = ItemPedSI.NumPedido_PedSi
                                                LEFT JOIN Insumos WITH(NOLOCK) ON ItemPedSI.Empresa_PedSi = Insumos.Empresa_ins
                                                AND ItemPedSI.Obra_PedSi = Insumos.Obra_ins
                                                AND ItemPedSI.InsVinc_PedSi = Insumos.Cod_ins
                                                LEFT JOIN PlanTotal ON ItemPedSi.Empresa_PedSi = PlanTotal.Empresa_plt
                                                AND ItemPedSi.Obra_PedSi = PlanTotal.Obra_plt
                                                AND ItemPedSi.Item_PedSi = PlanTotal.Item_plt
                                                AND ItemPedSi.Servico_PedSi = PlanTotal.Serv_plt
                                                AND ItemPedSi.Produto_PedSi = PlanTotal.Prod_plt
                                                AND ItemPedSi.Contrato_PedSi = PlanTotal.Contrato_plt
                                                LEFT JOIN PlanInsumo ON ItemPedSi.Empresa_PedSi = PlanInsumo.Empresa_pi
                                                AND ItemPedSi.Obra_PedSi = PlanInsumo.Obra_pi
                                                AND ItemPedSi.Produto_PedSi = PlanInsumo.Prod_pi
                                                AND ItemPedSi.Contrato_PedSi = PlanInsumo.Contrato_pi
                                                AND ItemPedSi.Item_PedSi = PlanInsumo.Item_pi
                                                AND ItemPedSi.Servico_PedSi = PlanInsumo.Serv_pi
                                                AND ItemPedSi.InsVinc_pedsi = PlanInsumo.CodIns_pi
                                                LEFT JOIN InsumosGeral ON InsumosGeral.Cod_ins = ItemPedSI.InsVinc_pedsi
                                                LEFT JOIN UnidInsumoGeral ON InsumosGeral.Cod_Ins = UnidInsumoGeral.CodIns_UnIns
                                                AND UnidInsumoGeral.Padrao_UnIns = 1
                                                WHERE Empresa_temp = {0}
                                                  AND Obra_temp = '{1}'
                                                  AND Num_ReqComp = {2}", empresa, Replace(obra, "'", "''"), requisicao))

                ' The links are loaded into the repository's default view and returned unfiltered.
                itensPedSi.loadDefaultView(sSQL.ToString)

                Return itensPedSi.DefaultView

            Catch ex As Exception

                Throw
            End Try
        End Function

        ''' <summary>
        ''' Sets disposedValue, so repeat calls find the flag already True.
        ''' </summary>
        Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                End If
            End If
            Me.disposedValue = True
        End Sub

        ''' <summary>
        ''' The public IDisposable entry. This class declares no Finalize, so this is the only path
        ''' into Dispose(Boolean).
        ''' </summary>
        Public Overloads Sub Dispose() Implements IDisposable.Dispose
            Me.Dispose(True)
        End Sub

#Region "Classes Aninhadas"

        ''' <summary>
        ''' One linked-service line printed under a report item. All its values are preformatted
        ''' text.
        ''' </summary>
        Public Class VinculosItensRequisicao
            Public CodigoDescricaoServico As String
            Public UnidadeServico As String
            Public QtdeServico As String
        End Class

        ''' <summary>
        ''' One report row per requisition item, filled by GerarDadosItensRequisicaoCompra with
        ''' numbers already formatted as text. Header data such as company, supplier, contract and
        ''' observations is repeated on every row.
        ''' </summary>
        Public Class ItensRequisicaoDetail
            Public Empresa As Short
            Public DescricaoEmpresa As String
            Public Obra As String
            Public DescricaoObra As String
            Public ObraEDescricao As String
            Public Requisicao As Integer
            Public Tipo As String
            Public NomeTipo As String
            Public Item As Integer
            Public Codigo As String
            Public Descricao As String
            Public Unid As String
            ''' <summary>
            ''' Marca and the IPI and ICMS fields stay Nothing for service requisitions.
            ''' </summary>
            Public Marca As String
            Public Qtde As String
            Public Preco As String
            Public PrecoSemIPI As String
            Public IPI As String
            Public ValorIPI As String
            Public ICMS As String
            Public ValorICMS As String
            Public Total As String
            Public TotalSemIPI As String
            Public Contrato As Integer
            Public Estagio As String
            Public NomeUsuario As String
            Public DataPedido As DateTime
            Public NomeFornecedor As String
            Public NomeFantasia As String
            Public CpfFornecedor As String
            Public EmailFornecedor As String
            Public Endereco As String
            Public Fax As String
            Public Fone As String
            Public Contato As String
            Public ObservacaoPedido As String
            Public ObservacaoEmpresa As String
            Public CondicaoPagamento As String
            Public ObjetoContrato As String
            Public CodigoContratado As Integer
            Public Contratado As String
            ''' <summary>
            ''' Nothing unless links were requested and the requisition has at least one. Otherwise
            ''' each item has its own list, which may be empty.
            ''' </summary>
            Public VinculosItem As List(Of VinculosItensRequisicao)
        End Class
#End Region

        ''' <summary>
        ''' Set by Dispose(Boolean) and checked there first.
        ''' </summary>
        Private disposedValue As Boolean
    End Class
End Namespace
