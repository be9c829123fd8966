' Exposes two HTTP endpoints that create or alter payment processes ("processos de pagamento") and
' return them reloaded from the database, plus private helpers they rely on. GerarProcessoMedicao
' checks that the contract and an approved medição exist, checks the user's access, builds a
' GravarProcessoRequest, validates the fiscal document and bank accounts, fills the process
' component, and has GerProcessoPagamentoSimplificado generate it. It then collects the generated
' and linked process numbers to query and return them sorted. ManutencaoProcesso checks the obra
' and the user's access, applies the change through AlterarProcessoPagamento, and reloads that
' single process by its key.
Imports System.Net
Imports System.Web
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports System.Web.Http.Description
Imports UAUApi.Models
Imports UAUApi.Models.ProcessoPagamento
Imports Swashbuckle.Swagger.Annotations
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Financeiro
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Financeiro.Model

Namespace ProcessoPagamento
    Partial Public Class ProcessoPagamentoController
        Inherits ApiController

        ''' <summary>
        ''' Maps each request item one-to-one into an InsumoCompraPedido, copying the item code,
        ''' unit, quantity, price and justification fields. An empty Itens list gives an empty
        ''' result; any failure, such as a Nothing Itens collection, is rethrown unchanged.
        ''' </summary>
        Private Function MontarListaInsumoCompraPedido(itensPedido As GravarProcessoRequest) As List(Of Talledex.UAU.Obras.ControleFisicoMod.Classes.InsumoCompraPedido)
            Dim listaInsumoCompraPedido As New List(Of Talledex.UAU.Obras.ControleFisicoMod.Classes.InsumoCompraPedido)
            Try
                listaInsumoCompraPedido = (From item In itensPedido.Itens
                                           Select New Talledex.UAU.Obras.ControleFisicoMod.Classes.InsumoCompraPedido With
                {
                .codigoInsumo = item.Item,
                .unidade = item.Unidade,
                .quantidade = item.Quantidade,
                .preco = item.Preco,
                .codJustificativa = item.CodJustificativa,
                .justificativa = item.Justificativa
                }).ToList()
                Return listaInsumoCompraPedido
            Catch ex As Exception
                ' A bare Throw rethrows and keeps the original stack trace.
                Throw
            End Try
        End Function

        <Route("GerarProcessoMedicao"), Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(UAUApi.Models.ProcessoPagamento.ProcessoPagamento))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de retorno.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function GerarProcessoMedicao(request As GravarProcessoMedicaoRequest) As IHttpActionResult
            ' Positional index into objProcessoComp.ListaItensProcesso, advanced once per request
            ' item below.
            Dim mintContItem As Integer
            Dim objProcessoPgto As New Talledex.UAU.Comp.GerProcessoPagamento

            Dim objProcessoComp As New Talledex.UAU.Comp.ProcessoPagamento

            Dim usuarioAutenticado = AutenticadorHandler.UsuarioAutenticado()
            Dim processos As New List(Of UAUApi.Models.ProcessoPagamento.ProcessoPagamento)
            Dim resultadoTestePermissao As Talledex.UAU.Comp.ResultadoExecucao
            Dim resultadoPP As New Talledex.UAU.Comp.ResultadoExecucao
            Dim rcsVinculados As Dados_Proc
            Dim rcsEstruturaRelatorioPP As Dados_Proc
            Dim objObras As New GerObras
            Dim objSiAprov As New Talledex.UAU.Obras.GerSiAprov
            Dim objEstoque As New Talledex.UAU.Comp.GerEstoque
            Dim objGerCodigosServico As New Talledex.UAU.Fiscal.GerCodigoServicos()
            Dim rcsProcesso As New UAUADODB.Recordset
            Dim objGerAnexo As New GerAnexo
            Dim objSiPendenteValidacao As New Talledex.UAU.Obras.SiPendente.SiPendenteValidacao()
            Dim objGerProcessoPagamento As New Talledex.UAU.Comp.GerProcessoPagamento
            Dim objAGerAdiantamentoContrato As New Talledex.UAU.Obras.GerAdiantamentoContrato
            Dim objGerProcessoPagamentoSimplificado As New Talledex.UAU.Obras.GerProcessoPagamentoSimplificado
            Dim dataCorrente As Date = Date.Now
            Dim objGerMedicao As New GerMedicao
            Dim RegistrosMedicao As New Medicoes
            Dim objGerContratos As New Talledex.UAU.Comp.GerContratos
            Dim RegistrosContrato As New Contratos
            Dim processoPagamentoRequest As New GravarProcessoRequest
            Dim numerosProcessoStr As String = ""
            Try
                ' Each check below returns a 400 or 401 result before anything is written, so
                ' generation runs only when every check passes.
                If request Is Nothing Then
                    Return ResponseHandler.BadRequest("Informe os dados para gerar o processo de pagamento!", "")
                End If

                'Verifica se o contrato existe, pela chave
                RegistrosContrato = objGerContratos.ConsultarContratoPorChave(request.Empresa, request.Contrato)

                ' RowCount is used as the existence test; the contract's Obra_cont is read later
                ' for the access checks and the process keys.
                If RegistrosContrato.RowCount = 0 Then
                    Return ResponseHandler.BadRequest("Contrato informado não existe para a empresa informada.", "")
                End If

                'verificar se medição existe pela chave
                RegistrosMedicao = objGerMedicao.ConsultarMedicaoPorChave(request.Empresa, request.Contrato, request.Medicao)

                If RegistrosMedicao.RowCount = 0 Then
                    Return ResponseHandler.BadRequest("Medição informada não existe para a empresa e contrato informado.", "")
                End If

                ' Only status 1 (approved) may generate a process. The message maps 0, 2 and 3 to
                ' their labels, and any other value is shown as "4 - Reprovada".
                If RegistrosMedicao.Status_med <> 1 Then
                    Return ResponseHandler.BadRequest($"É necessário que a medição esteja com status <1 - aprovada>. 
                                                      Status da medição: {If(RegistrosMedicao.Status_med = 0, "0 - Aberta", If(RegistrosMedicao.Status_med = 2, "2 - Medida", If(RegistrosMedicao.Status_med = 3, "3 - Proc. serviço gerado", "4 - Reprovada")))}.", "")
                End If

                ' Access is checked against the contract's obra, because this request carries no
                ' obra of its own.
                resultadoTestePermissao = objObras.VerificarUsuarioAcessoNaObra(usuarioAutenticado, request.Empresa, RegistrosContrato.Obra_cont)

                If Not resultadoTestePermissao.Sucesso Then
                    Return ResponseHandler.NaoAutorizado($"O usuário '{usuarioAutenticado}' não tem acesso a empresa '{request.Empresa}' e obra '{RegistrosContrato.Obra_cont}' do contrato '{request.Contrato}'.", "")
                End If

                resultadoTestePermissao = objGerProcessoPagamento.TestarPermissaoSemAcessoAssistentePagamento(
            Talledex.UAU.Comp.GerProcessoPagamento.EnumPermAssistPgto.retMedicao, usuarioAutenticado, request.Empresa, RegistrosContrato.Obra_cont)

                ' This test succeeds when the user lacks the medição permission, so a successful
                ' result is turned into an unauthorized response carrying its message.
                If resultadoTestePermissao.Sucesso Then
                    Return ResponseHandler.NaoAutorizado(resultadoTestePermissao.Mensagem, "")
                End If

                processoPagamentoRequest = PreencherRequestGeralProcPgtoMedicao(request, RegistrosContrato.Obra_cont)

                ' The supplier is taken from the medição record, not from the request.
                processoPagamentoRequest.CodigoFornecedor = RegistrosMedicao.CodPes_med

                'Testes entidades
                resultadoPP = ValidarDocFiscalProcMedicao(request, RegistrosMedicao.CodPes_med)
                If resultadoPP.Sucesso = False Then
                    Return ResponseHandler.BadRequest(resultadoPP.Mensagem, "")
                End If

                'Verifica os dados bancarios
                resultadoPP = ValidaBancoConta(processoPagamentoRequest, usuarioAutenticado)
                If resultadoPP.Sucesso = False Then
                    Return ResponseHandler.BadRequest(resultadoPP.Mensagem, "")
                End If

                ' Stamps the process observations with the current time as two-digit
                ' day/month/year and 24-hour hour:minute. It is set before
                ' PreencherInfoProcessoPagamento so the filled component carries it.
                processoPagamentoRequest.ObservacoesPp = dataCorrente.ToString("dd/MM/yy HH:mm")

                objProcessoComp = PreencherInfoProcessoPagamento(processoPagamentoRequest, usuarioAutenticado, False)

                ' These fields tie the process to the contract, the medição and its supplier, and
                ' they are set after the generic fill.
                objProcessoComp.Dados_proc.Contrato_Proc = request.Contrato
                objProcessoComp.Dados_proc.CodMed_Proc = request.Medicao
                objProcessoComp.Dados_proc.CodForn_Proc = RegistrosMedicao.CodPes_med
                objProcessoComp.MesPlanejamento = request.MesPlanejamento
                objProcessoComp.HistoricoLancContabilDescNormalMed = request.HistoricoLancContabilDescNormalMed

                If Not IsNothing(request.Itens) Then

                    For Each itemProcessoRequest As ItensProcessoMedicao In request.Itens

                        ' Items are paired by position. Request item N sets the contract item
                        ' number on ListaItensProcesso(N), so that list must already hold at least
                        ' as many entries as request.Itens, in the same order.
                        objProcessoComp.ListaItensProcesso(mintContItem).Itens_proc.ItemContProc_Item = itemProcessoRequest.NumeroItemContrato

                        mintContItem += 1

                    Next

                End If

                PreencherDocumentoFiscalMedicao(request, objProcessoComp)

                ' numerosProcessoStr is read after this call as a comma-separated list of process
                ' numbers. A failed result becomes a 400 carrying its message.
                resultadoPP = objGerProcessoPagamentoSimplificado.GerarProcessoMedicao(objProcessoComp, usuarioAutenticado, numerosProcessoStr)
                If resultadoPP.Sucesso Then
                    Dim numerosProcessoVincStr As String = ""
                    For Each numeroProcesso In Split(numerosProcessoStr, ",").ToList()
                        ' Builds "empresa-obra/número" keys joined by ", ". For example, empresa
                        ' 1, obra OB1 and numbers "10,11" give "1-OB1/10, 1-OB1/11", plus any
                        ' linked processes appended after each one.
                        numerosProcessoVincStr &= If(numerosProcessoVincStr <> "", ", ", "") & request.Empresa & "-" & RegistrosContrato.Obra_cont & "/" & numeroProcesso

                        rcsVinculados = objProcessoPgto.RetornarProcessosVinculados(request.Empresa, RegistrosContrato.Obra_cont, CInt(numeroProcesso))

                        ' Dados_Proc is walked like a recordset: read Num_Proc, then advance with
                        ' MoveNext through its BusinessEntity cast until DefaultView reaches EOF.
                        Do While Not rcsVinculados.DefaultView.EOF
                            numerosProcessoVincStr &= ", " & request.Empresa & "-" & RegistrosContrato.Obra_cont & "/" & rcsVinculados.Num_Proc
                            CType(rcsVinculados, Talledex.UAU.DAL.BusinessEntity).MoveNext()
                        Loop
                    Next

                    ' The selection is carried by the key list alone; the other filters are passed
                    ' as empty strings and Date.MinValue.
                    rcsEstruturaRelatorioPP = objProcessoPgto.ConsultarProcessosPagamento(String.Empty, String.Empty, numerosProcessoVincStr, Date.MinValue, Date.MinValue)
                    If Not rcsEstruturaRelatorioPP.DefaultView.EOF Then
                        processos = PreencherProcessoPagamento(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(rcsEstruturaRelatorioPP.DefaultView))

                    End If
                Else
                    Return ResponseHandler.BadRequest(resultadoPP.Mensagem, "")
                End If

                ' A non-zero Count converts to True, so sorting by NumeroProcesso happens only
                ' when processes were found. An empty list is returned as an empty OK response.
                If processos.Count Then processos = processos.OrderBy(Function(x) x.NumeroProcesso).ToList()

                Return Ok(processos)
            Catch ex As Exception
                ' Any failure is rewrapped as a plain Exception whose message holds the serialized
                ' request, the original message and its stack trace; the original exception type
                ' is not kept.
                Throw New System.Exception("Error. Params: " & Newtonsoft.Json.JsonConvert.SerializeObject(request) & " --- " & ex.Message & " --- " & ex.StackTrace)
            End Try
        End Function

        ''' <summary>
        ''' Derives the effective process type and maps it to a permission kind. Stock control
        ''' (ControlarEstoque = 1 with TipoItem other than 2) forces type 2, and AcompanhaEntrega =
        ''' 1 then overrides it to 10. For example, TipoProcesso 11 with ControlarEstoque 1 and
        ''' TipoItem 1 becomes 2 and yields retConsultar, not retLiquidacao.
        ''' </summary>
        Private Function RetornarEnumPermAssistPgto(request As GravarProcessoRequest) As Talledex.UAU.Comp.GerProcessoPagamento.EnumPermAssistPgto
            Dim tipoProcesso As Integer
            Try
                tipoProcesso = request.TipoProcesso

                If request.ControlarEstoque = 1 And request.TipoItem <> 2 Then
                    tipoProcesso = 2
                End If

                If request.AcompanhaEntrega = 1 Then
                    tipoProcesso = 10
                End If

                ' Types 1, 2, 10 and every unlisted value map to retConsultar; only 11 and 13 get
                ' their own permission kinds.
                Select Case tipoProcesso
                    Case 1, 2, 10
                        Return Talledex.UAU.Comp.GerProcessoPagamento.EnumPermAssistPgto.retConsultar
                    Case 11
                        Return Talledex.UAU.Comp.GerProcessoPagamento.EnumPermAssistPgto.retLiquidacao
                    Case 13
                        Return Talledex.UAU.Comp.GerProcessoPagamento.EnumPermAssistPgto.retNotaCreditoPP
                    Case Else
                        Return Talledex.UAU.Comp.GerProcessoPagamento.EnumPermAssistPgto.retConsultar
                End Select
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Checks each installment's bank, account and optional agreement against the current
        ''' accounts that the Financeiro integration returns for the request's single company and
        ''' this user. It stops at the first failing installment with one message, and installments
        ''' without a Banco are skipped.
        ''' </summary>
        Private Function ValidaBancoConta(processoRequest As GravarProcessoRequest, usuario As String) As Talledex.UAU.Comp.ResultadoExecucao
            Dim resultado As New Talledex.UAU.Comp.ResultadoExecucao
            Dim integracaoFinanceiro As FinanceiroIntegration = New FinanceiroIntegration()
            Dim IdsEmpresa As List(Of Integer) = New List(Of Integer)()
            Dim resultadoDaCai As List(Of ContaCorrentePorEmpresaUsuario) = New List(Of ContaCorrentePorEmpresaUsuario)()
            Try
                resultado.Sucesso = True
                ' The lookup is always scoped to the request's company only.
                IdsEmpresa.Add(processoRequest.Empresa)

                If Not IsNothing(processoRequest.Parcelas) Then
                    For Each parcela In processoRequest.Parcelas
                        If Not IsNothing(parcela.Banco) Then
                            ' Integer.Parse throws on a non-numeric bank, and the catch below
                            ' rethrows that exception to the caller.
                            resultadoDaCai = integracaoFinanceiro.ConsultarContasBanco(usuario, IdsEmpresa, Integer.Parse(parcela.Banco))
                            If resultadoDaCai.Count Then
                                ' Values are zero-padded before comparing: bank "1" becomes "001"
                                ' and account "12345" becomes "0012345". A Nothing account pads to
                                ' "0000000".
                                If resultadoDaCai.Exists(Function(element) (element.NumeroBanco = parcela.Banco.PadLeft(3, "0") And element.NumeroConta = If(parcela.Conta, "").PadLeft(7, "0"))) Then
                                    If Not String.IsNullOrEmpty(parcela.Convenio) Then
                                        ' The agreement must match on the same bank and account,
                                        ' with the code padded to 18 digits; an empty or Nothing
                                        ' Convenio skips this check.
                                        If Not resultadoDaCai.Exists(Function(element) (element.NumeroBanco = parcela.Banco.PadLeft(3, "0") And
                                                                                                            element.NumeroConta = If(parcela.Conta, "").PadLeft(7, "0") And
                                                                                                            element.CodigoConvenio = parcela.Convenio.PadLeft(18, "0"))) Then

                                            resultado.AddMensagem("O convênio " & parcela.Convenio & " não está cadastrado para a conta: " & parcela.Conta & " e empresa: " & processoRequest.Empresa)
                                            resultado.Sucesso = False
                                            Return resultado
                                        End If
                                    End If
                                Else

                                    resultado.AddMensagem("A conta corrente: " & parcela.Conta & " não está cadastrada para a empresa: " & processoRequest.Empresa)
                                    resultado.Sucesso = False
                                    Return resultado
                                End If
                            Else

                                resultado.AddMensagem("Não existe conta corrente para o banco: " & parcela.Banco & " , empresa: " & processoRequest.Empresa)
                                resultado.Sucesso = False
                                Return resultado
                            End If
                        End If

                    Next
                End If
                Return resultado
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The response lists a single ProcessoPagamento, which is rebuilt from the database after
        ''' the change.
        ''' </summary>
        <Route("ManutencaoProcesso"), Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(UAUApi.Models.ProcessoPagamento.ProcessoPagamento))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição. Verifique as mensagens de retorno.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ManutencaoProcesso(request As ManutencaoProcessoRequest) As IHttpActionResult
            Try
                Dim resultadoTestePermissao As New Talledex.UAU.Comp.ResultadoExecucao
                Dim usuarioAutenticado As String = AutenticadorHandler.UsuarioAutenticado()

                Dim objProcessoPgto As New Talledex.UAU.Comp.GerProcessoPagamento
                Dim dadosGerais As New Dados_Proc
                Dim processo As New UAUApi.Models.ProcessoPagamento.ProcessoPagamento
                Dim objObras As New GerObras
                Dim RegistrosObras As New Obras

                If request Is Nothing Then
                    Return ResponseHandler.BadRequest("Informe os dados para realizar manutenção do processo de pagamento!", "")
                End If

                'Verifica se a obra existe, pela chave
                If CType(objObras.ConsultarObraPorChave(request.Empresa, request.Obra) _
                 , Talledex.UAU.DAL.BusinessEntity).DefaultView.EOF Then

                    Return ResponseHandler.BadRequest("Empresa e/ou obra informadas não existem.", "")
                End If

                ' Here access is checked against the obra given in the request.
                resultadoTestePermissao = objObras.VerificarUsuarioAcessoNaObra(usuarioAutenticado, request.Empresa, request.Obra)

                If Not resultadoTestePermissao.Sucesso Then
                    Return ResponseHandler.NaoAutorizado(resultadoTestePermissao.Mensagem, "")
                End If

                'teste a manutencao
                resultadoTestePermissao = AlterarProcessoPagamento(request, usuarioAutenticado)

                ' AlterarProcessoPagamento performs the change; its result decides between
                ' reloading the process and returning 400 with its message.
                If resultadoTestePermissao.Sucesso Then

                    ' Builds the lookup key with zero-padded numeric parts, e.g. empresa 3 and
                    ' número 42 give "00003" and "00042". This differs from the unpadded keys
                    ' built in GerarProcessoMedicao.
                    Dim numerosProcessoStr As String = String.Format("{0:00000}", request.Empresa) & "-" & String.Format("{0:00000}", request.Obra) & "/" & String.Format("{0:00000}", request.Numero)
                    dadosGerais = objProcessoPgto.ConsultarProcessosPagamento(String.Empty, String.Empty, numerosProcessoStr, Date.MinValue, Date.MinValue)
                    If Not dadosGerais.DefaultView.EOF Then
                        ' Only the first mapped process is returned. If the reload finds nothing,
                        ' the empty ProcessoPagamento created above is returned with OK.
                        processo = PreencherProcessoPagamento(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(dadosGerais.DefaultView))(0)
                    End If
                Else
                    Return ResponseHandler.BadRequest(resultadoTestePermissao.Mensagem, "")
                End If
                Return Ok(processo)
            Catch ex As Exception
                ' Same rewrapping as in GerarProcessoMedicao, but without the stack trace in the
                ' message.
                Throw New System.Exception("Error. Params: " & Newtonsoft.Json.JsonConvert.SerializeObject(request) & " --- " & ex.Message)
            End Try
        End Function



    End Class
End Namespace
