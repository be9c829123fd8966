' Creates payment processes through two Web API actions and one private helper.
' IntegrarProcessoPagamentoUAUWS takes an XML string and runs it through content validation,
' deserialization, conversion, data validation and recording; it stops at the first failing stage.
' GerarProcesso checks access, permissions, request data, PIX codes and bank account, builds a
' Comp.ProcessoPagamento, and handles contract advances when a contract is given. It then opens a
' thread transaction and writes the process, SIs, percentages, order status, comment and optional
' site-cash approval, committing once at the end. A deadlock before the commit makes it retry the
' whole attempt up to three times. ValidarInsumosComListaFisicoFinanceiro runs inside that
' transaction and only records an event when items fall outside the physical/financial list.
Imports System.Net
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU
Imports Talledex.UAU.Obras
Imports UAUApi.Models.ProcessoPagamento
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Obras.ImportaDados
Imports Talledex.UAU.Obras.ControleFisicoMod.Classes
Imports System.Xml
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers.Sistema.UAUInfra


Namespace ProcessoPagamento
    Partial Public Class ProcessoPagamentoController
        Inherits System.Web.Http.ApiController

        ''' <summary>
        ''' The process arrives as XML text in request.xml_proc. Each stage writes to a result
        ''' object, and the first failure returns a bad request carrying that stage's message. Any
        ''' exception, including malformed XML, is caught at the end and becomes a server error.
        ''' </summary>
        <SwaggerResponseAttribute(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(LogProcPagamentoXSD))>
        <SwaggerResponseAttribute(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de retorno.", GetType(ResponseHandler))>
        <SwaggerResponseAttribute(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Integracao>
        <System.Web.Http.Route("IntegrarProcessoPagamentoUAUWS")>
        Public Function IntegrarProcessoPagamentoUAUWS(request As IntegrarProcessoPagamentoUAUWSRequest) As System.Web.Http.IHttpActionResult

            ' genImp does both the data validation and the final recording, and each call returns
            ' a fresh log object that replaces logProc.
            Dim genImp As New GerIntegrarProcPagamentoImpDados
            Dim resultado As New ResultadoExecucao
            Dim logProc As New LogProcPagamentoXSD
            Dim proc As ProcessoPagamentoIntegracao = New ProcessoPagamentoIntegracao
            ' converte is created only after deserialization has filled proc successfully.
            Dim converte As ConverteXSDparaProcessoPagamento
            Dim xmlProc As New XmlDocument()

            Try

                logProc.data_importacao = Date.Now
                logProc.sucesso = False

                ' A null or empty string is rejected before any parsing is attempted.
                If IsNothing(request.xml_proc) OrElse String.IsNullOrEmpty(request.xml_proc) Then
                    Return ResponseHandler.BadRequest("O arquivo xml deve ser informado", "")
                End If


                ' LoadXml throws on malformed XML. That exception lands in the Catch and produces
                ' a server error, not a bad request.
                xmlProc.LoadXml(request.xml_proc)

                'PE3-12931: Valida tudo que é possível, antes de deserializar para a classe 
                ValidarXMLIntegracaoProcPagamento(xmlProc.OuterXml, resultado)

                ' ValidarXMLIntegracaoProcPagamento reports problems through resultado rather than
                ' by throwing.
                If Not resultado.Sucesso Then
                    Return ResponseHandler.BadRequest(resultado.Mensagem, "")
                End If
                ' The same ResultadoExecucao is reused for deserialization, so its message is
                ' cleared first.
                resultado.LimparMensagem()
                ' The document is passed back as OuterXml, which is the text normalized by
                ' XmlDocument. The method fills the proc instance created above.
                DeserializarXMLProcPagamento(xmlProc.OuterXml, proc, resultado)
                If Not resultado.Sucesso Then
                    Return ResponseHandler.BadRequest(resultado.Mensagem, "")
                End If

                converte = New ConverteXSDparaProcessoPagamento(proc)

                ' Validation works on the converted object and returns a log whose sucesso and
                ' mensagem decide whether recording may proceed.
                logProc = genImp.ValidarDadosIntegracaoProcesso(converte)

                If Not logProc.sucesso Then
                    Return ResponseHandler.BadRequest(logProc.mensagem, "")
                End If

                ' Recording runs only after validation has passed. Its log is returned as the OK
                ' body, or its message as a bad request.
                logProc = genImp.GravarDadosProcIntegracao(converte, False)

                If logProc.sucesso Then
                    Return Ok(logProc)
                Else
                    Return ResponseHandler.BadRequest(logProc.mensagem, "")
                End If

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try


        End Function


        ''' <summary>
        ''' The process is returned as read back from the database after the commit, not as it was
        ''' built in memory. Every step from the transaction start to the commit belongs to one
        ''' transaction.
        ''' </summary>
        <System.Web.Http.Route("GerarProcesso")>
        <Integracao>
        <SwaggerResponseAttribute(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(Models.ProcessoPagamento.ProcessoPagamento))>
        <SwaggerResponseAttribute(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de retorno.", GetType(ResponseHandler))>
        <SwaggerResponseAttribute(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GerarProcesso(ByVal request As GravarProcessoRequest) As System.Web.Http.IHttpActionResult
            ' This is the deadlock retry limit. The wait before retry n is 3^n × 100 ms, so 300,
            ' 900 and 2700 ms.
            Const tentativasPadroes = 3
            Dim tentativas As Integer = 0
            ' These flags live outside the loop, so they keep their values across retries.
            ' confirmouTransacao blocks a retry once the commit has happened, for example when a
            ' deadlock occurs during the final query.
            Dim iniciouTransacao As Boolean
            Dim confirmouTransacao As Boolean
            Dim transMgr As TransactionMgr = Nothing
            ' Each pass is one full attempt. It leaves only by Return, by Throw, or by Continue
            ' While after a deadlock.
            While True
                Try
                    ' Every manager and work object is recreated on each attempt, so nothing built
                    ' during a failed attempt is carried into the retry.
                    Dim gerProcesso As New GerProcessoPagamento
                    Dim proc As New Comp.ProcessoPagamento

                    Dim usuario = AutenticadorHandler.UsuarioAutenticado()
                    Dim result = New Models.ProcessoPagamento.ProcessoPagamento
                    Dim resultado As ResultadoExecucao
                    Dim genObras As New GerObras
                    Dim genPermissoes As New Comp.GerPermissoes
                    Dim validacoes As New GerValidacoesProcessoPagamento
                    Dim genSiAprov As New Obras.GerSiAprov
                    Dim genEstoque As New Comp.GerEstoque
                    Dim genCodigoServicos As New Fiscal.GerCodigoServicos
                    Dim rsAuxiliar As New UAUADODB.RecordsetClass
                    Dim comentarioNew As New Comp.GerAnexo
                    Dim gerSiPendenValidacao As New Obras.SiPendente.SiPendenteValidacao
                    Dim genProcessoPagamento As New GerProcessoPagamento
                    Dim genAdiantamentoContrato As New GerAdiantamentoContrato
                    Dim genPlanejamento As New Comp.GerPlanejamento
                    Dim genProcessoSimplificado As New GerProcessoPagamentoSimplificado
                    Dim lstInsumoOC As New List(Of InsumoCompraPedido)
                    Dim objOrdCompraJust As New GerControleFisicoOrcamento
                    Dim insumoControleFisico As New InsumoCompraControleFisico
                    Dim tblJust As New Repositorio.JustificativasPadrao
                    Dim genObrasAuxiliar As New GerObras
                    Dim genFinanceiro As New GerFinanceiro
                    Dim pagamento As New PagamentoPix
                    Dim objObraOrcamento As New Repositorio.ObraOrcamento

                    ' A missing body is rejected before any lookup uses its fields.
                    If request Is Nothing Then Return ResponseHandler.BadRequest("Informe os dados para gerar o processo de pagamento!", "")

                    'Inicio das validações
                    'Verifica se o usuário possui acesso na obra

                    UAULogger.LogInformation("Validação Inicial")

                    ' The company/work lookup returns a recordset, and EOF means no matching row.
                    If genObras.ConsultarObraPorChave(request.Empresa, request.Obra).DefaultView.EOF Then
                        Return ResponseHandler.BadRequest("Empresa e/ou obra informadas não existem.", "")
                    End If

                    Dim resExec = genObras.VerificarUsuarioAcessoNaObra(usuario, request.Empresa, request.Obra)
                    If Not resExec.Sucesso Then
                        Return ResponseHandler.NaoAutorizado(resExec.Mensagem, "")
                    End If

                    ' The sense is inverted here: Sucesso True means the user lacks access to the
                    ' payment assistant, so it returns unauthorized.
                    resExec = genProcessoPagamento.TestarPermissaoSemAcessoAssistentePagamento(RetornarEnumPermAssistPgto(request), usuario, request.Empresa, request.Obra)
                    If resExec.Sucesso Then
                        Return ResponseHandler.NaoAutorizado(resExec.Mensagem, "")
                    End If

                    ' The permission key depends on the process type. Type 13 checks
                    ' GEASSISTADIANTCXOBRA and every other type checks GEASSISTPGTO, both for
                    ' inclusion.
                    Dim resultadoValidacaoPermissao = genPermissoes.UsuarioPossuiPermissao(usuario, request.Empresa, request.Obra, If(request.TipoProcesso = 13, "GEASSISTADIANTCXOBRA", "GEASSISTPGTO"), EnumPermissaoUAU.Inclusao)
                    If Not resultadoValidacaoPermissao.TemPermissao Then
                        Return ResponseHandler.NaoAutorizado(resultadoValidacaoPermissao.MensValidacao, "")
                    End If

                    If Not IsNothing(request) Then
                        'Validação do processo de pagamento e das parcelas
                        UAULogger.LogInformation("ValidacoesRequestProcessoPagamento")
                        ' CampoValidado tells the two failure kinds apart: "0" gives a bad request
                        ' and any other integer gives unauthorized. A non-numeric value makes
                        ' Integer.Parse throw into the Catch.
                        resExec = ValidacoesRequestProcessoPagamento(request, usuario)
                        If Not resExec.Sucesso Then
                            If Integer.Parse(resExec.CampoValidado) = 0 Then
                                Return ResponseHandler.BadRequest(resExec.Mensagem, "")
                            Else
                                Return ResponseHandler.NaoAutorizado(resExec.Mensagem, "")
                            End If

                        End If

                        'Método para validar o QRCode PIX

                        Dim msgPix As String

                        ' Only installments with a PIX copy-and-paste code are checked. A
                        ' non-empty message from the decoder means the code does not match the
                        ' TXID, and the first such installment ends the request.
                        For Each parcela In request.Parcelas
                            'Validação do QRCode PIX
                            If Not String.IsNullOrEmpty(parcela.PixCopiaCola) Then
                                msgPix = String.Empty
                                msgPix = pagamento.DecodificaPixCopiaColaParaTXID(parcela.PixCopiaCola, parcela.TXID)
                                If Not String.IsNullOrEmpty(msgPix) Then
                                    resExec.Sucesso = False
                                    resExec.Mensagem = msgPix
                                    Return ResponseHandler.BadRequest(resExec.Mensagem, "")
                                End If
                            End If
                        Next

                        resExec = ValidaBancoConta(request, usuario)
                        If Not resExec.Sucesso Then
                            Return ResponseHandler.BadRequest(resExec.Mensagem, "")
                        End If

                        ' This builds the domain process that every later validation and write
                        ' step uses.
                        proc = PreencherInfoProcessoPagamento(request, usuario, False)

                    End If

                    ' aux is the sum of fixed-value additions only. Percentage additions and
                    ' discounts are left out.
                    Dim aux As Double
                    Dim CalculouAcD As Boolean
                    ' Contract (advance) handling. For example, an item total of 1000 with fixed
                    ' additions of 30 and 20 gives aux 50, so the advance is filled with 950.
                    If request.NumeroContrato > 0 Then

                        'Validador se é fat direto
                        resExec = ValidarContratoAdiantamento(request, proc.totalItensProcesso())
                        aux = MetodosGerais.Dbl(proc.listaAcrescDesc.Where(Function(x) x.Tipo_acd = EnmTipDescontoDescricao.Acrescimo And x.Modo_acd = ModoAcDesc.ValorFixo).Sum(Function(x) x.Valor_acd))


                        'Preencher os dados do adiantamento do contrato
                        If resExec.Sucesso Then
                            proc.listaAdiantamento = PreencherInfoAdiantamentoContrato(request, proc.totalItensProcesso() - aux, usuario)
                            ' Continua from the contract check records whether additions/discounts
                            ' were already calculated. It is passed to the pre-generation
                            ' validations.
                            CalculouAcD = resExec.Continua
                        Else
                            Return ResponseHandler.BadRequest(resExec.Mensagem, "")
                        End If

                        'Efetuar validação de saldo do adiantamento
                        resExec = genAdiantamentoContrato.ValidarValorComSaldoLimiteAdiantamento(request.Empresa, 0, proc.totalItensProcesso(), request.NumeroContrato)

                        ' The advance limit is checked against the full item total, not against
                        ' the total minus fixed additions used above.
                        If Not resExec.Sucesso Then
                            Return ResponseHandler.BadRequest(resExec.Mensagem, "")
                        End If

                    End If

                    ' Each item's justification is normalized to "text|code" when the code exists
                    ' in the standard table. The cleaned user text is used, or the table's
                    ' Descricao_jp if the cleaned text is empty. For example, code 5 with text
                    ' "Urgente" becomes "Urgente|5". An unknown code clears the justification.
                    For Each item In request.Itens
                        tblJust = objOrdCompraJust.ConsultarJustificativaPadraoPorCodigo(item.CodJustificativa)

                        If tblJust.RowCount > 0 Then
                            If MetodosGerais.TrocarCaracteresEspeciais(item.Justificativa) <> "" Then
                                item.Justificativa = String.Format("{0}|{1}", MetodosGerais.TrocarCaracteresEspeciais(item.Justificativa), item.CodJustificativa)
                            Else
                                item.Justificativa = String.Format("{0}|{1}", tblJust.GetColumn("Descricao_jp"), item.CodJustificativa)
                            End If
                        Else
                            item.Justificativa = ""
                        End If
                    Next

                    'Validações da ordem de compra
                    lstInsumoOC = MontarListaInsumoCompraPedido(request)
                    ' The physical-control check is skipped only when a contract is given, the
                    ' work budget row exists, and ConsumirSaldoListaFatDireto_obrOrc is False.
                    ' Without a contract it always runs.
                    Dim Entra As Boolean = True
                    If request.NumeroContrato > 0 Then
                        objObraOrcamento.LoadByPrimaryKey(request.Empresa, request.Obra)
                        If objObraOrcamento.RowCount > 0 Then
                            If objObraOrcamento.ConsumirSaldoListaFatDireto_obrOrc = False Then
                                Entra = False
                            End If
                        End If
                    End If
                    If Entra Then
                        resExec = objOrdCompraJust.ValidarControleFisicoGerarPedido(lstInsumoOC, request.Empresa, request.Obra, insumoControleFisico)
                        If Not resExec.Sucesso Then
                            Return ResponseHandler.BadRequest(resExec.Mensagem, "")
                        End If
                    End If

                    UAULogger.LogInformation("ValidacoesPreGeracaoProcessoPagamentoAPI")
                    ' The pre-generation validations also fill gerSiPendenValidacao. That object
                    ' is queried after the transaction starts to decide whether a budget transfer
                    ' is needed.
                    resultado = validacoes.ValidacoesPreGeracaoProcessoPagamentoAPI(proc, usuario, CalculouAcD, gerSiPendenValidacao, False, Nothing)


                    If (resultado.Sucesso) Then
                        ' The transaction starts only after all checks that write nothing. If
                        ' pre-validation fails, resultado stays failed, no transaction is opened,
                        ' and the Else near the end just returns the message.
                        transMgr = TransactionMgr.ThreadTransactionMgr()
                        iniciouTransacao = True
                        transMgr.BeginTransaction()
                        ' Budget transfers between inputs of the same service happen inside the
                        ' transaction, so a later failure undoes them.
                        If gerSiPendenValidacao.ExisteInsumosParaTransfVerba() Then
                            gerSiPendenValidacao.TransfVerbaEntreInsumosMesmoServico(Comp.OrigemAlteracaoSI.SUPRIMENTOS, usuario, "$")
                        End If
                        ' The purchase order's supplier confirmation status is set to 1 before the
                        ' process is written.
                        proc.DadosOrdemCompra.StatusConfForn_Ocp = 1

                        UAULogger.LogInformation("GravarProcessoPagamento")
                        resultado = genProcessoSimplificado.GravarProcessoPagamento(proc, usuario, True, True, True, False, Nothing)
                    End If

                    If resultado.Sucesso Then
                        ' The list check runs only for item types below 2. Its outcome never
                        ' changes resultado.
                        If request.TipoItem < 2 Then
                            ValidarInsumosComListaFisicoFinanceiro(proc.Dados_proc.Empresa_proc, proc.Dados_proc.Obra_Proc, proc.ListaItensProcesso, request.NumeroContrato > 0, usuario)
                        End If

                        If request.NumeroContrato > 0 Then

                            ' Each linked process that already has a number receives a
                            ' direct-billing discount. The month is taken from its first
                            ' installment's payment date as "01/MM/yyyy", so a 15 March date gives
                            ' the first of March. The first failure stops the loop and carries
                            ' down as resultado.
                            If proc.ListaProcessoVinculado.Count > 0 Then
                                For Each item In proc.ListaProcessoVinculado
                                    If item.Dados_proc.Num_Proc > 0 Then
                                        resultado = genAdiantamentoContrato.GravarFatDiretoDescVinculado(proc.Dados_proc.Empresa_proc, proc.Dados_proc.Obra_Proc, item.Dados_proc.Num_Proc, request.NumeroContrato, item.ListaParcProc(0).DtPagParc_Proc.ToString("01/MM/yyyy"), item.totalItensProcesso(), proc.Dados_proc.Num_Proc)
                                        If Not resultado.Sucesso Then
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If

                        End If
                    End If
                    'Geração de SI
                    UAULogger.LogInformation("Geração de SIs")
                    If resultado.Sucesso Then
                        ' An SI generation failure rolls back at once instead of falling through
                        ' to the common Else.
                        resultado = genSiAprov.GerarSIsPorProcesso(proc.Dados_proc.Empresa_proc, proc.Dados_proc.Obra_Proc, proc.Dados_proc.Num_Proc)
                        If Not resultado.Sucesso Then
                            If (iniciouTransacao) Then
                                transMgr.RollbackTransaction()
                            End If
                            Return ResponseHandler.BadRequest(resultado.Mensagem, "")
                        End If

                        'Ao gerar uma SI deve-se atualizar o percentualmente a ser apropriado do ItensProc_Item
                        UAULogger.LogInformation("Atualização de percentual de SI")
                        ' Generating SIs changes what remains to be allocated, so the item
                        ' percentages are recalculated for the same process.
                        resultado = genSiAprov.AtualizaPorcentItemProcSi(proc.Dados_proc.Empresa_proc, proc.Dados_proc.Obra_Proc, proc.Dados_proc.Num_Proc, "R$", proc.Dados_proc.User_Proc, False, False, True, 0, Obras.GerSiAprov.FechamentoAutomatico.fecNao, False, False)
                    End If

                    If resultado.Sucesso Then
                        ' The message is cleared so the limit check starts from an empty message.
                        ' Its Boolean return becomes Sucesso.
                        resultado.LimparMensagem()
                        UAULogger.LogInformation("Validação de valor limite da obra")
                        resultado.Sucesso = genPlanejamento.ValidarValorLimiteObra(proc.Dados_proc.Empresa_proc, proc.Dados_proc.Obra_Proc, 0.0, proc.Dados_proc.User_Proc, False, resultado.Mensagem, True, True)

                    End If

                    If resultado.Sucesso Then
                        'Atualiza Status da OF
                        UAULogger.LogInformation("Ordem de compra - FEstoque")
                        ' The expected delivery date is optional. A null or Date.MinValue value
                        ' skips both the history entry and the order status update.
                        If Not IsNothing(request.DataPrevisaoEntrega) AndAlso request.DataPrevisaoEntrega <> Date.MinValue Then
                            resultado = PreencherInfoHistoricoDtEntrega(proc, proc.DadosOrdemCompra.NumeroOC_Ocp, request.DataPrevisaoEntrega.Value)

                            genEstoque.AtualizarOrdemCompraFEstoque(proc.Dados_proc.Empresa_proc, proc.Dados_proc.Obra_Proc, proc.Dados_proc.Num_Proc, proc.DadosOrdemCompra.NumeroOC_Ocp)
                        End If
                    End If
                    If resultado.Sucesso Then

                        UAULogger.LogInformation("ValidacoesPosGeracaoProcessoPagamentoAPI")
                        ' The post-generation validations see the process as already written,
                        ' inside the still-open transaction.
                        resultado = validacoes.ValidacoesPosGeracaoProcessoPagamentoAPI(proc, usuario)
                    End If

                    ' Reaching here with Sucesso True implies the Begin above ran, so transMgr is
                    ' set for the rollback and commit below.
                    If resultado.Sucesso Then

                        UAULogger.LogInformation("Gravação de comentário")
                        ' The comment key joins the process number and the work code in upper
                        ' case, for example "PROCESSO 42-OBR1".
                        Dim comentario As String = String.Format("PROCESSO {0}-{1}", proc.Dados_proc.Num_Proc, request.Obra).ToUpper()
                        comentarioNew.InserirComentario(Comp.GerAnexo.TipoComentario.Processo_de_Pagamento, comentario, "Processo de pagamento gerado pela API /ProcessoPagamento/GerarProcesso.", Now(), usuario.ToUpper(), request.Empresa, Nothing, Comp.GerAnexo.TipoSelecaoComentario.Todos, Nothing)
                        comentarioNew.AtualizarVinculos(Comp.GerAnexo.TipoAnexo.Comentario, comentario, request.Empresa, True)

                        ' A linked site-cash request is approved against the new process number. A
                        ' failed approval rolls back everything written in this attempt.
                        If request.SolicitacaoCaixaObra IsNot Nothing Then
                            Dim gerAprovSolicCxObra = New Comp.IntegracaoMobileAPI.CaixaDeObra.CaixaObraIntegration()
                            resultado = gerAprovSolicCxObra.AprovarSolicitacao(request.SolicitacaoCaixaObra.Empresa, request.SolicitacaoCaixaObra.Obra, proc.Dados_proc.Num_Proc, request.SolicitacaoCaixaObra.NumeroSolicitacao, request.SolicitacaoCaixaObra.UsuarioAprovacao)
                            If Not resultado.Sucesso Then
                                transMgr.RollbackTransaction()
                                Return ResponseHandler.BadRequest(resultado.Mensagem, "")
                            End If
                        End If

                        ' The transaction ends here. The flags stop a later exception from rolling
                        ' back or retrying committed work.
                        transMgr.CommitTransaction()
                        iniciouTransacao = False
                        confirmouTransacao = True
                        ' The company and process number are each zero-padded to five digits, for
                        ' example 1 becomes 00001 and 42 becomes 00042. The padded code is used to
                        ' read the process back.
                        Dim ProcCod = String.Format("{0:00000}", request.Empresa) & "-" & String.Format("{0:00000}", request.Obra) & "/" & String.Format("{0:00000}", proc.Dados_proc.Num_Proc)
                        Dim ProcessoQuery = gerProcesso.ConsultarProcessosPagamento(String.Empty, String.Empty, ProcCod, Date.MinValue, Date.MinValue)

                        ' If the read-back finds nothing, result stays an empty model and is still
                        ' returned with OK.
                        If Not ProcessoQuery.DefaultView.EOF Then
                            Dim Processo = PreencherProcessoPagamento(MetodosGerais.RetornaDataSet(ProcessoQuery.DefaultView))
                            result = Processo(0)
                        End If
                    Else
                        ' This is the common failure exit for every step that left resultado
                        ' unsuccessful. It rolls back only if the transaction was started.
                        If (iniciouTransacao) Then
                            transMgr.RollbackTransaction()
                        End If
                        Return ResponseHandler.BadRequest(resultado.Mensagem, "")
                    End If

                    Return Ok(result)
                Catch ex As Exception
                    ' Every exception first undoes an open transaction. A retry happens only when
                    ' the message contains "deadlocked" in any case, fewer than three retries were
                    ' made, and nothing was committed.
                    If (iniciouTransacao) Then
                        transMgr.RollbackTransaction()
                    End If
                    If ex.Message.ToLower().Contains("deadlocked".ToLower()) AndAlso tentativas < tentativasPadroes AndAlso Not confirmouTransacao Then

                        tentativas = tentativas + 1
                        System.Threading.Thread.Sleep(CInt(3 ^ tentativas * 100))
                        Continue While
                    Else
                        ' Other exceptions are rethrown with their stack. Unlike the XML action,
                        ' this one does not turn them into a server-error response.
                        Throw
                    End If

                End Try

                Exit While
            End While
            Return Nothing
        End Function


        ''' <summary>
        ''' Builds a list of the process items' inputs for GerControleFisicoOrcamento and validates
        ''' it against the physical/financial list. A failure is recorded as an event only, so the
        ''' process still commits.
        ''' </summary>
        Private Sub ValidarInsumosComListaFisicoFinanceiro(empresa As Short, obra As String, listaItensProcesso As List(Of ItensProcessoPagamento), adiantamento As Boolean, usuario As String)
            Dim genInsumos As New GerInsumosGeral
            Dim controleFisico As New GerControleFisicoOrcamento
            Dim genObras As New GerObras
            Dim resExec As New ResultadoExecucao
            Dim genAnexo As New Comp.GerAnexo
            Try

                Dim descObra As String = genObras.ConsultarDescricaoObra(empresa, obra)

                ' The input codes are joined with "','", so codes A and B are passed as "A','B".
                ' Each resulting row is mapped to InsumosGeralInfo.
                Dim listaInsumos = genInsumos.ConsultarInsumosGeralPorChaves(String.Join("','", listaItensProcesso.Select(Function(x) x.Itens_proc.CodInsProc_Item).ToList), False).GetToList(Of InsumosGeralInfo)

                controleFisico.listaInsumosParaValidarLFF = listaItensProcesso.Select(Function(x)
                                                                                           ' First throws if an item's input code is missing
                                                                                           ' from the query result. That exception propagates
                                                                                           ' to GerarProcesso, which rolls back.
                                                                                           Dim insumo = listaInsumos.First(Function(y) y.CodInsumo_ins = x.Itens_proc.CodInsProc_Item)
                                                                                           ' Each input is sent as both parent and child, with
                                                                                           ' its year, class, company, work and work
                                                                                           ' description.
                                                                                           Return New DTOInsumosValidarLFF() With {
                                                                                               .Ano_Iom = insumo.Ano_ins,
                                                                                               .Classe_Item = insumo.Classe_Insumo,
                                                                                               .CodInsFilho_Ilf = insumo.CodInsumo_ins,
                                                                                               .CodInsPai_ilf = insumo.CodInsumo_ins,
                                                                                               .DescObra_obr = descObra,
                                                                                               .Empresa_Ilf = empresa,
                                                                                               .Obra_Ilf = obra
                                                                                           }
                                                                                       End Function).ToList()

                ' The list is handed over through listaInsumosParaValidarLFF on the instance
                ' before the call, because the validation takes no list argument.
                resExec = controleFisico.ValidarListaInsumosListaFisicoFinanceiro(True, True, adiantamento, True, GerControleFisicoOrcamento.enmTipoValidacaoLFF.GerProcessoPagamento)
                If Not resExec.Sucesso Then
                    ' An out-of-list purchase is written as an event carrying the validation
                    ' message; the caller is not told.
                    genAnexo.GravaEventos("Compras de insumos fora da LFF (Lista físico/financeiro)", "Ins. fora LFF", "Alteração", "API - geração de processo", usuario, vbNewLine & resExec.Mensagem)
                End If

            Catch ex As Exception
                ' Exceptions are rethrown unchanged, so the transaction handling in GerarProcesso
                ' deals with them.
                Throw
            End Try
        End Sub

    End Class
End Namespace
