' Sends card-payment requests to an external integration web service and turns the HTTP replies
' into ResultadoExecucao results, sale-intent and order objects, or error text. The service's base
' address is read from the general setting "WConfigIntegracaoCartao" on every call. Each public
' method builds its own HttpClient, serializes a DTO to JSON or puts its arguments in the query
' string, and POSTs synchronously by blocking on .Result. Before each send it also overwrites the
' process-wide ServicePointManager.SecurityProtocol. The composite methods chain the others:
' CancelarPgtoParcialProposta looks up the sale intents by reference and then cancels them, while
' CancelarPagCartaoPedido reads an order, checks each of its sale intents by id, and cancels the
' first one whose card data matches.
Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.Web.Script.Serialization
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.Utilitarios.Web.JSON
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.DTOs.Recebimento

Namespace Gerenciadores
''' <summary>
''' ComClass exposes the public methods to COM callers, which needs a public parameterless
''' constructor; the class has one implicitly because it declares no constructor.
''' </summary>
<ComClass()>
Public Class GerIntegraCartaoNTK



    ''' <summary>
    ''' Posts the payment DTO to /Venda/Vender and counts only HTTP 200 as success. A 401, 400 or
    ''' 404 sets a guidance message that ends with the service's reply body. Any other status
    ''' returns Sucesso False and leaves Mensagem untouched.
    ''' </summary>
    Public Function EfetuarPagCartao(ByVal dadosPagamento As DTOs.DadosEfetuarPagamento, ByVal key As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim ger As New GerConfiguracoesUAU()
        Dim UrlIntegracao As String = String.Empty
        Dim client = New HttpClient()
        ' Serialization runs before the Try, so an exception here escapes to the caller instead of
        ' becoming the connection-error message.
        Dim msg = JSONSerializador(Of DTOs.DadosEfetuarPagamento).Serializar(dadosPagamento)

        Try
            resultado.Sucesso = False

            UrlIntegracao = ger.ConsultarConfigGerais("ConfGeral", "WConfigIntegracaoCartao", "")

            Dim request = New HttpRequestMessage(HttpMethod.Post, "/Venda/Vender/?key=" & key)
            request.Content = New StringContent(msg, Encoding.UTF8, "application/json")
            ' An empty or malformed configured URL makes the Uri constructor throw, and the Catch
            ' below turns that into the "could not connect" message.
            client.BaseAddress = New Uri(UrlIntegracao)


            ' SecurityProtocol is static, so this assignment changes the protocols for every later
            ' connection in the process, not just this client.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or
                                                   SecurityProtocolType.Tls12

            ' Blocking on .Result wraps network failures in an AggregateException, and the general
            ' Catch handles that.
            Dim r = client.SendAsync(request).Result
            Dim result = r.Content.ReadAsStringAsync().Result

            If r.StatusCode = HttpStatusCode.OK Then
                resultado.Sucesso = True
            Else
                resultado.Sucesso = False
                Select Case (r.StatusCode)
                    Case HttpStatusCode.Unauthorized
                        resultado.Mensagem = "Acesso negado à chave de acesso de integração NTK: " & key & "." & ControlChars.NewLine & ControlChars.NewLine &
                                             "Verifique a chave cadastrada no estabelecimento em: menu Vendas/Shopping >> Meios de pagamento com cartão >> Manutenção de estabelecimento. " & ControlChars.NewLine & ControlChars.NewLine &
                                             "Mensagem do serviço: " & result
                    Case HttpStatusCode.BadRequest
                        resultado.Mensagem = "A solicitação não pode ser concluída devido ao preenchimento das configurações. " & ControlChars.NewLine + ControlChars.NewLine +
                                             "Verifique as configurações de pagamento em: menu Vendas/Shopping >> Meios de pagamento com cartão." + ControlChars.NewLine + ControlChars.NewLine +
                                             "Mensagem do serviço: " & result

                    Case HttpStatusCode.NotFound
                        resultado.Mensagem = "A solicitação não pode ser concluída porque a URL de integração cadastrada não foi encontrada. " + ControlChars.NewLine + ControlChars.NewLine +
                                             "Verifique as configurações em: menu Vendas/Shopping >> Meios de pagamento com cartão >> Config. integração." & ControlChars.NewLine + ControlChars.NewLine +
                                             "Mensagem do serviço: " & result
                End Select
            End If

        Catch ex As Exception
            ' Every exception gets the same text, whether it comes from configuration, URI
            ' parsing, the network or reading the body. Only the URL is reported, never the
            ' exception itself.
            resultado.Sucesso = False
            resultado.Mensagem = "Não foi possível conectar à URL: " + UrlIntegracao + "." + ControlChars.NewLine + ControlChars.NewLine +
                                "Verifique o acesso à internet ou a URL de integração cadastrada em: menu Vendas/Shopping >> Meios de pagamento com cartão >> Config. integração. "


        Finally
            ' The client is created before the Try, so this Finally disposes it on every path that
            ' reaches the Try.
            client.Dispose()
        End Try

        Return resultado
    End Function


    ''' <summary>
    ''' Checks whether the payment for a terminal and reference went through. It queries
    ''' /IntencaoVenda/GetByFiltros and leaves the success decision to AnalisaResultadoPag. If the
    ''' send or deserialization fails, the result has Sucesso False and an empty Mensagem. Failures
    ''' earlier, in configuration, serialization or the Uri, get the innermost available exception
    ''' message.
    ''' </summary>
    Public Function ConfirmacaoPagCartao(ByVal idTerminal As String, ByVal ref As Integer, ByVal key As String, ByVal modalidade As Integer) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Dim consulta As New Cartao.ConsultaPagamento
        Dim geradordConfig As New GerConfiguracoesUAU
        Dim msg As New StringBuilder

        Dim UrlIntegracao As String = String.Empty
        Dim jsonMsg As String = String.Empty
        Dim JsonResp As String = String.Empty
        'Inicializa o resultado da execução para sucesso falso


        resultado.Sucesso = False
        Try
            consulta.referencia = ref
            ' modalidade 0 gives formaPagamentoId 22, and every other value, for example 1 or 5,
            ' gives 21.
            If modalidade = 0 Then
                consulta.formaPagamentoId = 22
            Else
                consulta.formaPagamentoId = 21
            End If
            consulta.terminalId = idTerminal

            UrlIntegracao = geradordConfig.ConsultarConfigGerais("ConfGeral", "WConfigIntegracaoCartao", "")
            jsonMsg = JSONSerializador(Of Cartao.ConsultaPagamento).Serializar(consulta)

            '' Começando a chamada as api do cartão
            Dim client = New HttpClient()
            Dim resp As New Cartao.ResultadoPagamento

            Dim r = New HttpRequestMessage(HttpMethod.Post, "/IntencaoVenda/GetByFiltros?key=" & key)

            r.Content = New StringContent(jsonMsg, Encoding.UTF8, "application/json")
            client.BaseAddress = New Uri(UrlIntegracao)
            Try

                ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or
                             SecurityProtocolType.Tls12

                ' The HTTP status is not inspected here, so the outcome depends only on what the
                ' reply body deserializes into.
                JsonResp = client.SendAsync(r).Result.Content.ReadAsStringAsync().Result
                resp = DeserializeObject(Of Cartao.ResultadoPagamento)(JsonResp)
                ' This replaces resultado with the new object built by AnalisaResultadoPag, so
                ' nothing set on the earlier instance carries over.
                resultado = AnalisaResultadoPag(resp)
            Catch ex As Exception
                resultado.Sucesso = False
            Finally
                client.Dispose()
            End Try

            Return resultado
        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ex.Message)
            Return resultado
        End Try
    End Function

    ''' <summary>
    ''' Looks only at the first sale intent in the reply. Status Id 10 or 25 means success, and that
    ''' Id is also stored in Mensagem through VB's implicit conversion, for example "25". An empty
    ''' list gives Sucesso False. A null list or status throws, and the Catch swallows it and
    ''' returns the failure result.
    ''' </summary>
    Private Function AnalisaResultadoPag(resultPag As Cartao.ResultadoPagamento) As ResultadoExecucao
        Dim resul As New ResultadoExecucao
        Dim tentativaPg As New Cartao.IntencaoVenda
        Dim status As New Cartao.IntencaoVendaStatus
        Dim msg As New StringBuilder
        Try
            resul.Sucesso = False
            msg.Clear()

            If resultPag.IntencoesVendas.Count > 0 Then
                status = resultPag.IntencoesVendas.First.IntencaoVendaStatus
                If status.Id = 10 Or status.Id = 25 Then
                    resul.Sucesso = True
                    resul.Mensagem = status.Id
                End If
            End If

            Return resul

        Catch ex As Exception
            Return resul
        End Try
    End Function

    ''' <summary>
    ''' Sends a request to a fixed external URL and returns True only if a response comes back.
    ''' WebRequest.GetResponse throws for non-success statuses as well as network errors, so a 404
    ''' also gives False.
    ''' </summary>
    Private Function VerificaConexaoInternet() As Boolean

        Dim objUrl As System.Net.WebRequest = System.Net.WebRequest.Create(New System.Uri("http://www.google.com.br"))
        'Try: realiza uma requisição
        Try
            objUrl.GetResponse().Close()
            objUrl = Nothing
            Return True


        Catch ex As Exception
            'Se não foi possível realizar a chamada, não existe conexão!!!
            objUrl = Nothing
            Return False

        End Try
    End Function


    ''' <summary>
    ''' Returns the first external payment of the first sale intent found for the terminal and
    ''' reference. No formaPagamentoId is set in this query. An empty intent or payment list makes
    ''' First throw InvalidOperationException. Every exception is rethrown with Throw, which keeps
    ''' the original stack trace.
    ''' </summary>
    Public Function ConsultaPgtoCartaoPorRef(ByVal idTerminal As String, ByVal ref As Integer, ByVal key As String) As Cartao.PagamentosExternos
        Dim consulta As New Cartao.ConsultaPagamento
        Dim geradordConfig As New GerConfiguracoesUAU

        Dim UrlIntegracao As String = String.Empty
        Dim jsonMsg As String = String.Empty
        Dim JsonResp As String = String.Empty

        '' Começando a chamada as api do cartão
        Dim client = New HttpClient()
        Dim PagExt As New Cartao.PagamentosExternos
        Dim resp As New Cartao.ResultadoPagamento
        Dim intencao As New Cartao.IntencaoVenda

        Try

            consulta.referencia = ref
            consulta.terminalId = idTerminal

            UrlIntegracao = geradordConfig.ConsultarConfigGerais("ConfGeral", "WConfigIntegracaoCartao", "")
            jsonMsg = JSONSerializador(Of Cartao.ConsultaPagamento).Serializar(consulta)

            Dim r = New HttpRequestMessage(HttpMethod.Post, "/IntencaoVenda/GetByFiltros?key=" & key)
            r.Content = New StringContent(jsonMsg, Encoding.UTF8, "application/json")
            client.BaseAddress = New Uri(UrlIntegracao)

            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            JsonResp = client.SendAsync(r).Result.Content.ReadAsStringAsync().Result

            resp = DeserializeObject(Of Cartao.ResultadoPagamento)(JsonResp)
            intencao = resp.IntencoesVendas.First
            PagExt = intencao.PagamentosExternos.First

            Return PagExt
        Catch ex As Exception
            Throw
        Finally
            client.Dispose()
        End Try
    End Function


    ''' <summary>
    ''' Looks up a sale intent by terminal and reference without throwing for HTTP or connection
    ''' problems. It reports them through mensagemErro and returns an empty IntencaoVenda instead.
    ''' Callers tell success apart by a positive Id and an untouched mensagemErro, as
    ''' CancelarPgtoParcialProposta does.
    ''' </summary>
    Public Function ConsultaIntencaoVendaPorRef(ByVal idTerminal As String, ByVal ref As Integer, ByVal key As String, Optional ByRef mensagemErro As String = "") As Cartao.IntencaoVenda
        Dim consulta As New Cartao.ConsultaPagamento
        Dim geradordConfig As New GerConfiguracoesUAU

        Dim UrlIntegracao As String = String.Empty
        Dim jsonMsg As String = String.Empty
        Dim JsonResp As String = String.Empty

        '' Começando a chamada as api do cartão
        Dim client = New HttpClient()
        Dim result = New HttpResponseMessage()
        Dim r As HttpRequestMessage

        Dim intencao As New Cartao.IntencaoVenda
        Dim resp As New Cartao.ResultadoPagamento
        Dim intencaoVendaGeral As New Cartao.IntencaoVenda

        Try

            consulta.referencia = ref
            consulta.terminalId = idTerminal

            UrlIntegracao = geradordConfig.ConsultarConfigGerais("ConfGeral", "WConfigIntegracaoCartao", "")
            jsonMsg = JSONSerializador(Of Cartao.ConsultaPagamento).Serializar(consulta)


            r = New HttpRequestMessage(HttpMethod.Post, "/IntencaoVenda/GetByFiltros?key=" & key)
            r.Content = New StringContent(jsonMsg, Encoding.UTF8, "application/json")
            client.BaseAddress = New Uri(UrlIntegracao)

            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12

            Try
                ' Only the send is guarded here. A failure returns right away with a message and
                ' skips the status handling below.
                result = client.SendAsync(r).Result
            Catch ex As Exception
                mensagemErro = "Ocorreu erro!"
                If (ex.InnerException IsNot Nothing) Then
                    ' The null-conditional chain with If(..., 0) compares against 0 when a nested
                    ' level is missing, so checking up to three levels of inner exceptions cannot
                    ' throw. A match at any level selects the guidance text that names the URL,
                    ' terminal and reference.
                    If (ex.InnerException.HResult = -2146233088 OrElse If(ex.InnerException.InnerException?.HResult, 0) = -2146233079 OrElse If(ex.InnerException.InnerException?.InnerException?.HResult, 0) = -2146233087) Then
                        mensagemErro += $" Verifique se a URL, o número do terminal ou a referência estão cadastrados corretamente. URL {UrlIntegracao}, terminal {idTerminal}, referência {ref}."
                    Else
                        ' This uses the outer exception's HResult but the inner exception's
                        ' message.
                        mensagemErro += $" {ex.HResult} - {ex.InnerException.Message}"
                    End If

                End If
                Return intencao
            End Try

            JsonResp = result.Content.ReadAsStringAsync().Result

            ' A 200 with no sale intents returns an empty IntencaoVenda, and mensagemErro stays as
            ' the caller passed it. Any status other than 200 also fills mensagemErro.
            If result.StatusCode = HttpStatusCode.OK Then
                ' A reply whose IntencoesVendas is null makes the Length check throw, and the
                ' outer Catch turns that into a message.
                resp = DeserializeObject(Of Cartao.ResultadoPagamento)(JsonResp)
                If (resp.IntencoesVendas.Length > 0) Then
                    intencao = resp.IntencoesVendas.First
                End If
            ElseIf result.StatusCode = HttpStatusCode.Forbidden Then
                mensagemErro = "A solicitação não pode ser concluída, verificar com a operadora de cartão."
            Else
                mensagemErro = $"Ocorreu erro! {CInt(result.StatusCode)} - {JsonResp}"
            End If

            Return intencao
        Catch ex As Exception
            ' These three checks run in order and each one overwrites the previous text, so the
            ' last one that applies wins. For an exception with HResult -2147024809, message "x"
            ' and no inner exception, the first check sets the guidance text, and the third
            ' replaces it with "Ocorreu erro! -2147024809 - x".
            If (ex.HResult = -2147024809) Then
                mensagemErro = $"Ocorreu erro! Verifique se a URL, o número do terminal ou a referência estão cadastrados corretamente. URL = {UrlIntegracao}, terminal = {idTerminal}, referência = {ref}. Mensagem: = {ex.Message}."
            End If
            If (ex.InnerException IsNot Nothing) Then
                mensagemErro = $"Ocorreu erro! {ex.HResult} - {ex.InnerException.Message}"
            End If
            If (Not (String.IsNullOrEmpty(ex.Message))) Then
                mensagemErro = $"Ocorreu erro! {ex.HResult} - {If(ex.InnerException IsNot Nothing, ex.InnerException.Message, ex.Message)}"
            End If

            ' The method rethrows only when mensagemErro is still empty, which can only happen if
            ' the exception message was empty and the caller passed an empty string.
            If (Not String.IsNullOrEmpty(mensagemErro)) Then
                Return intencao
            End If
            Throw
        Finally
            client.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Queries GetByFiltros with only intencaoVendaId set. It returns the first matching intent, or
    ''' an empty IntencaoVenda when the list is empty. The HTTP status is not checked. Any
    ''' exception, including a null intent list, is rethrown to the caller.
    ''' </summary>
    Public Function ConsultarIntencaoVendaPorId(ByVal idIntencaoVenda As Integer, ByVal key As String) As Cartao.IntencaoVenda
        Dim geradordConfig As New GerConfiguracoesUAU
        Dim UrlIntegracao As String = String.Empty

        Dim resp As New Cartao.ResultadoPagamento
        Dim resultado As New Cartao.IntencaoVenda
        Dim jsonMsg As String = String.Empty

        Dim client = New HttpClient()
        Dim r As HttpRequestMessage
        Dim JsonResp As String = String.Empty
        Dim resultadoConsulta As New Cartao.IntencaoVenda
        Try

            Dim consulta As New Cartao.ConsultaPagamento With {
                .intencaoVendaId = idIntencaoVenda
            }

            UrlIntegracao = geradordConfig.ConsultarConfigGerais("ConfGeral", "WConfigIntegracaoCartao", "")
            jsonMsg = JSONSerializador(Of Cartao.ConsultaPagamento).Serializar(consulta)

            r = New HttpRequestMessage(HttpMethod.Post, "/IntencaoVenda/GetByFiltros?key=" & key) With {
                .Content = New StringContent(jsonMsg, Encoding.UTF8, "application/json")
            }
            client.BaseAddress = New Uri(UrlIntegracao)

            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or
                                                   SecurityProtocolType.Tls12

            JsonResp = client.SendAsync(r).Result.Content.ReadAsStringAsync().Result

            resp = DeserializeObject(Of Cartao.ResultadoPagamento)(JsonResp)

            If (resp.IntencoesVendas.Length > 0) Then
                resultadoConsulta = resp.IntencoesVendas.First
            End If


            Return resultadoConsulta
        Catch ex As Exception


            Throw
        Finally
            client.Dispose()
        End Try


    End Function

    ''' <summary>
    ''' Uses a new JavaScriptSerializer on each call. It maps JSON members to properties of T and
    ''' throws on malformed input or input longer than its maximum JSON length.
    ''' </summary>
    Private Function DeserializeObject(Of T)(json As String) As T
        Dim serialize As New JavaScriptSerializer()
        Return serialize.Deserialize(Of T)(json)
    End Function

    ''' <summary>
    ''' Posts the cancellation DTO to /Venda/CancelarVenda. It has the same flow and error handling
    ''' as EfetuarPagCartao, except that a 400 reply is reported as a missing or invalid password.
    ''' There is no 404 case, so a 404 returns Sucesso False with Mensagem untouched.
    ''' </summary>
    Public Function CancelarPagCartao(ByVal dadosPagamento As DadosCancelarPagamento, ByVal key As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim ger As New GerConfiguracoesUAU()
        Dim UrlIntegracao As String = String.Empty
        Dim client = New HttpClient()
        ' As in EfetuarPagCartao, a serialization failure escapes because it happens outside the
        ' Try.
        Dim msg = JSONSerializador(Of DadosCancelarPagamento).Serializar(dadosPagamento)

        Try
            resultado.Sucesso = False

            UrlIntegracao = ger.ConsultarConfigGerais("ConfGeral", "WConfigIntegracaoCartao", "")

            ' The key goes unencoded into the query string, and the leading "/" resolves the path
            ' from the root of the configured base address.
            Dim request = New HttpRequestMessage(HttpMethod.Post, "/Venda/CancelarVenda/?key=" & key)
            request.Content = New StringContent(msg, Encoding.UTF8, "application/json")
            client.BaseAddress = New Uri(UrlIntegracao)


            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or
                                                    SecurityProtocolType.Tls12

            Dim r = client.SendAsync(request).Result
            Dim result = r.Content.ReadAsStringAsync().Result

            If r.StatusCode = HttpStatusCode.OK Then
                resultado.Sucesso = True
            Else
                resultado.Sucesso = False
                Select Case (r.StatusCode)
                    Case HttpStatusCode.Unauthorized
                        resultado.Mensagem = "Acesso negado à chave de acesso de integração NTK: " & key & "." & ControlChars.NewLine & ControlChars.NewLine &
                                              "Verifique a chave cadastrada no estabelecimento em: menu Vendas/Shopping >> Meios de pagamento com cartão >> Manutenção de estabelecimento. " & ControlChars.NewLine & ControlChars.NewLine &
                                              "Mensagem do serviço: " & result
                    Case HttpStatusCode.BadRequest
                        ' The reply body is appended so the service's own reason is still visible.
                        resultado.Mensagem = "A solicitação não pode ser concluída. " + ControlChars.NewLine +
                                             ControlChars.NewLine +
                                             "Senha inválida ou não informada." + ControlChars.NewLine +
                                             ControlChars.NewLine +
                                             "Mensagem do serviço: " & result
                End Select

            End If

        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = "Não foi possível conectar à URL: " + UrlIntegracao + "." + ControlChars.NewLine + ControlChars.NewLine +
                                  "Verifique o acesso à internet ou a URL de integração cadastrada em: menu Vendas/Shopping >> Meios de pagamento com cartão >> Config. integração. "


        Finally
            client.Dispose()
        End Try


        Return resultado
    End Function


    ''' <summary>
    ''' Cancels every card payment in the payment form, one distinct card reference at a time. Each
    ''' reference is looked up and, if a sale intent exists, cancelled. Messages from all failed
    ''' lookups and cancellations are gathered into one result.
    ''' </summary>
    Public Function CancelarPgtoParcialProposta(formaPgto As DTOFormaPagamento, senhaTecnica As String, codigoTerminal As String, chaveIntegracao As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim geradordConfig As New GerConfiguracoesUAU
        Dim UrlIntegracao As String = String.Empty


        Dim intencaoVendaGeral As New Cartao.IntencaoVenda
        Dim dadosCancelar As New DadosCancelarPagamento
        Dim result As New ResultadoExecucao

        Try
            ' Starts as success and only turns False when a lookup or cancel fails. The loop keeps
            ' going after a failure and collects one message per failed reference.
            result.Sucesso = True
            UrlIntegracao = geradordConfig.ConsultarConfigGerais("ConfGeral", "WConfigIntegracaoCartao", "")

            ' Grouping by NumReferencia queries each reference once, in ascending order. Cards
            ' with references 7, 3 and 7 give two groups, 3 with Count 1 and 7 with Count 2, so
            ' there are two lookups.
            For Each ref In formaPgto.Cartao.OrderBy(Function(cartoes) cartoes.NumReferencia).GroupBy(Function(cartoes) cartoes.NumReferencia, Function(NumRef, grupoCartao) New With {.NumRef = NumRef, .grupoCartao = grupoCartao, .Count = grupoCartao.Count}).OrderBy(Function(a) a.NumRef)
                ' A failed lookup adds its error text and marks the result as failed. A failed or
                ' empty lookup returns a fresh IntencaoVenda, and only a positive Id reaches the
                ' cancel call.
                Dim erroConsulta As String = String.Empty
                ' erroConsulta is declared inside the loop, so each reference starts with an empty
                ' string and no message carries over from the previous one.
                intencaoVendaGeral = ConsultaIntencaoVendaPorRef(codigoTerminal, ref.NumRef, chaveIntegracao, erroConsulta)
                If Not String.IsNullOrEmpty(erroConsulta) Then
                    result.AddMensagem(erroConsulta)
                    result.Sucesso = False
                End If
                If intencaoVendaGeral.Id > 0 Then
                    ' dadosCancelar is reused across iterations, but all four of its fields are
                    ' reassigned here, so no value leaks from one reference to the next.
                    dadosCancelar.intencaoVendaId = intencaoVendaGeral.Id
                    dadosCancelar.terminalId = codigoTerminal
                    dadosCancelar.aguardarTefIniciarTransacao = False
                    dadosCancelar.senhaTecnica = senhaTecnica
                    ' CancelarPagCartao handles its own exceptions, so a failed cancel comes back
                    ' as Sucesso False with a message and does not stop the loop.
                    resultado = CancelarPagCartao(dadosCancelar, chaveIntegracao)
                    If resultado.Sucesso = False Then
                        result.AddMensagem(resultado.Mensagem)
                        result.Sucesso = False
                    End If
                End If
            Next

            Return result

        Catch ex As Exception
            ' Exceptions rethrown here come from the grouping step, for example a null Cartao
            ' collection, or from lookups that ConsultaIntencaoVendaPorRef rethrows.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Creates an order at /Pedido/Insert. On HTTP 200 it deserializes the returned order, saves it
    ''' through GerPedidoRecebimentoCartao, and hands the order Id back through NumPedido. The save
    ''' happens before NumPedido is set, so a failed save leaves NumPedido unchanged.
    ''' </summary>
    Public Function EfetuarPedidoDeRecebimento(dadosPedidoRecebimento As DadosEfetuarPedidoRecebimento, key As String, dadosPedidoProdutoNTK As DTOPedidoProdutoNTK, ByRef NumPedido As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim ger As New GerConfiguracoesUAU()
        Dim UrlIntegracao As String = String.Empty
        Dim client = New HttpClient()
        Dim msg = JSONSerializador(Of DadosEfetuarPedidoRecebimento).Serializar(dadosPedidoRecebimento)

        Dim intencaoPedido As New Cartao.IntencaoPedido
        Dim gerPedidoRecebimento As New GerPedidoRecebimentoCartao

        Try
            resultado.Sucesso = False

            UrlIntegracao = ger.ConsultarConfigGerais("ConfGeral", "WConfigIntegracaoCartao", "")

            Dim request = New HttpRequestMessage(HttpMethod.Post, "/Pedido/Insert/?key=" & key)
            request.Content = New StringContent(msg, Encoding.UTF8, "application/json")
            client.BaseAddress = New Uri(UrlIntegracao)


            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or
                                                   SecurityProtocolType.Tls12

            Dim r = client.SendAsync(request).Result
            Dim result = r.Content.ReadAsStringAsync().Result

            If r.StatusCode = HttpStatusCode.OK Then
                ' Sucesso is set before deserializing and saving. If either of those throws, the
                ' Catch sets it back to False and reports the connection message.
                resultado.Sucesso = True

                intencaoPedido = DeserializeObject(Of Cartao.IntencaoPedido)(result)
                gerPedidoRecebimento.GravarPedidoPgtoProduto(dadosPedidoProdutoNTK, intencaoPedido)
                ' The order Id is converted implicitly to String for the ByRef argument.
                NumPedido = intencaoPedido.Pedido.Id
            Else
                resultado.Sucesso = False
                Select Case (r.StatusCode)
                    ' 402 and 403 have empty branches, so they return Sucesso False with no
                    ' Mensagem.
                    Case HttpStatusCode.PaymentRequired

                    Case HttpStatusCode.Forbidden

                    Case HttpStatusCode.Unauthorized
                        resultado.Mensagem = "Acesso negado à chave de acesso de integração NTK: " & key & "." & ControlChars.NewLine & ControlChars.NewLine &
                                             "Verifique a chave cadastrada no estabelecimento em: menu Vendas/Shopping >> Meios de pagamento com cartão >> Manutenção de estabelecimento. " & ControlChars.NewLine & ControlChars.NewLine &
                                             "Mensagem do serviço: " & result
                    Case HttpStatusCode.BadRequest
                        resultado.Mensagem = "A solicitação não pode ser concluída devido ao preenchimento das configurações. " & ControlChars.NewLine + ControlChars.NewLine +
                                             "Verifique as configurações de pagamento em: menu Vendas/Shopping >> Meios de pagamento com cartão." + ControlChars.NewLine + ControlChars.NewLine +
                                             "Mensagem do serviço: " & result

                    Case HttpStatusCode.NotFound
                        resultado.Mensagem = "A solicitação não pode ser concluída porque a URL de integração cadastrada não foi encontrada. " + ControlChars.NewLine + ControlChars.NewLine +
                                             "Verifique as configurações em: menu Vendas/Shopping >> Meios de pagamento com cartão >> Config. integração." & ControlChars.NewLine + ControlChars.NewLine +
                                             "Mensagem do serviço: " & result
                    Case HttpStatusCode.InternalServerError
                        ' For a 500 reply, the raw body becomes the whole message.
                        resultado.Mensagem = result
                End Select

            End If

        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = "Não foi possível conectar à URL: " + UrlIntegracao + "." + ControlChars.NewLine + ControlChars.NewLine +
                                  "Verifique o acesso à internet ou a URL de integração cadastrada em: menu Vendas/Shopping >> Meios de pagamento com cartão >> Config. integração. "


        Finally
            client.Dispose()
        End Try
        Return resultado

    End Function

    ''' <summary>
    ''' Reads an order through /Pedido/GetById, passing key and order id in the query string with no
    ''' body. It returns the deserialized order on 200, or an empty IntencaoPedido otherwise.
    ''' Failure shows only through mensagemErro, which every non-200 status and every exception
    ''' fills. A successful call never clears it, so callers must pass an empty string.
    ''' </summary>
    Public Function ConsultarPedidoDeRecebimento(key As String, pedido As String, ByRef mensagemErro As String) As Cartao.IntencaoPedido
        Dim resultado = New ResultadoExecucao
        Dim ger As New GerConfiguracoesUAU()
        Dim UrlIntegracao As String = String.Empty
        Dim client = New HttpClient()
        Dim r As HttpResponseMessage
        Dim request As HttpRequestMessage
        Dim result As String = String.Empty
        Dim intencaoPedido As New Cartao.IntencaoPedido

        Dim gerPedidoRecebimento As New GerPedidoRecebimentoCartao

        Dim intencaoVendaGeral As New Cartao.IntencaoVenda
        Dim status As New Cartao.IntencaoVendaStatus

        Try
            UrlIntegracao = ger.ConsultarConfigGerais("ConfGeral", "WConfigIntegracaoCartao", "")

            ' Neither key nor pedido is URL-encoded, so both must already be safe to place in a
            ' query string.
            request = New HttpRequestMessage(HttpMethod.Post, "/Pedido/GetById?key=" + key + "&pedidoId=" + pedido)
            client.BaseAddress = New Uri(UrlIntegracao)


            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or
                                                   SecurityProtocolType.Tls12

            r = client.SendAsync(request).Result
            result = r.Content.ReadAsStringAsync().Result

            If r.StatusCode = HttpStatusCode.OK Then

                intencaoPedido = DeserializeObject(Of Cartao.IntencaoPedido)(result)

            Else
                Select Case (r.StatusCode)
                    ' 402 and 403 point the caller to the card operator.
                    Case HttpStatusCode.PaymentRequired, HttpStatusCode.Forbidden
                        mensagemErro = "A solicitação não pode ser concluída, verificar com a operadora de cartão." & ControlChars.NewLine & ControlChars.NewLine & "Mensagem do serviço: " & result
                    Case HttpStatusCode.Unauthorized
                        mensagemErro = "Acesso negado à chave de acesso de integração NTK: " & key & "." & ControlChars.NewLine & ControlChars.NewLine &
                                       "Verifique a chave cadastrada no estabelecimento em: menu Vendas/Shopping >> Meios de pagamento com cartão >> Manutenção de estabelecimento. " & ControlChars.NewLine & ControlChars.NewLine &
                                       "Mensagem do serviço: " & result
                    Case HttpStatusCode.BadRequest
                        mensagemErro = "A solicitação não pode ser concluída devido ao preenchimento das configurações. " & ControlChars.NewLine + ControlChars.NewLine +
                                       "Verifique as configurações de pagamento em: menu Vendas/Shopping >> Meios de pagamento com cartão." + ControlChars.NewLine + ControlChars.NewLine +
                                       "Mensagem do serviço: " & result

                    Case HttpStatusCode.NotFound
                        mensagemErro = "A solicitação não pode ser concluída porque a URL de integração cadastrada não foi encontrada. " + ControlChars.NewLine + ControlChars.NewLine +
                                       "Verifique as configurações em: menu Vendas/Shopping >> Meios de pagamento com cartão >> Config. integração." & ControlChars.NewLine + ControlChars.NewLine +
                                       "Mensagem do serviço: " & result
                    Case HttpStatusCode.InternalServerError
                        mensagemErro = result
                    ' Case Else makes sure every status other than 200 leaves a message, and
                    ' CancelarPagCartaoPedido relies on that to detect failure.
                    Case Else
                        mensagemErro = "A solicitação não pode ser concluída. Mensagem do serviço: " & result
                End Select

            End If

        Catch ex As Exception
            mensagemErro = "Não foi possível conectar à URL: " + UrlIntegracao + "." + ControlChars.NewLine + ControlChars.NewLine +
                           "Verifique o acesso à internet ou a URL de integração cadastrada em: menu Vendas/Shopping >> Meios de pagamento com cartão >> Config. integração. "


        Finally
            client.Dispose()
        End Try

        Return intencaoPedido

    End Function


    ''' <summary>
    ''' Applies the same rule as AnalisaResultadoPag to an order's sale intents: the first intent
    ''' counts as success when its status Id is 10 or 25. A missing Pedido or list throws, and the
    ''' Catch returns the Sucesso False result.
    ''' </summary>
    Private Function AnalisaResultadoPagPedido(intencaoPedido As Cartao.IntencaoPedido) As ResultadoExecucao
        Dim resul As New ResultadoExecucao
        Dim tentativaPg As New Cartao.IntencaoVendaPedido
        Dim status As New Cartao.IntencaoVendaStatus
        Dim msg As New StringBuilder
        Try
            resul.Sucesso = False
            msg.Clear()

            If intencaoPedido.Pedido.IntencoesVenda.Count > 0 Then
                status = intencaoPedido.Pedido.IntencoesVenda.First.IntencaoVendaStatus
                If status.Id = 10 Or status.Id = 25 Then
                    resul.Sucesso = True
                    resul.Mensagem = status.Id
                End If
            End If

            Return resul

        Catch ex As Exception
            Return resul
        End Try
    End Function

    ''' <summary>
    ''' Cancels an order through /Pedido/Cancelar. On HTTP 200 it also returns the date from the
    ''' reply through dataCancel. dataCancel is only assigned on that path, so any failure leaves
    ''' the caller's value as it was.
    ''' </summary>
    Public Function CancelarPedidoDeRecebimento(key As String, pedido As String, ByRef dataCancel As DateTime) As ResultadoExecucao
        Dim resultado = New ResultadoExecucao
        Dim ger As New GerConfiguracoesUAU()
        Dim UrlIntegracao As String = String.Empty
        Dim client = New HttpClient()
        Dim r As HttpResponseMessage
        Dim request As HttpRequestMessage
        Dim result As String = String.Empty
        Dim intencaoPedido As New Cartao.IntencaoPedido
        Dim gerPedidoRecebimento As New GerPedidoRecebimentoCartao
        Dim intencaoVendaGeral As New Cartao.IntencaoVenda
        Dim status As New Cartao.IntencaoVendaStatus

        Try
            UrlIntegracao = ger.ConsultarConfigGerais("ConfGeral", "WConfigIntegracaoCartao", "")

            request = New HttpRequestMessage(HttpMethod.Post, "/Pedido/Cancelar?key=" + key + "&pedidoId=" + pedido)

            client.BaseAddress = New Uri(UrlIntegracao)

            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or
                                                   SecurityProtocolType.Tls12

            r = client.SendAsync(request).Result
            result = r.Content.ReadAsStringAsync().Result

            If r.StatusCode = HttpStatusCode.OK Then
                resultado.Sucesso = True
                intencaoPedido = DeserializeObject(Of Cartao.IntencaoPedido)(result)
                ' DateTime.Parse uses the current culture. A missing or unparseable Data throws,
                ' and the Catch then sets Sucesso back to False with the connection message, even
                ' though the service already replied 200.
                dataCancel = DateTime.Parse(intencaoPedido.Data)
            Else
                resultado.Sucesso = False
                Select Case (r.StatusCode)

                    Case HttpStatusCode.Unauthorized
                        resultado.Mensagem = "Acesso negado à chave de acesso de integração NTK: " & key & "." & ControlChars.NewLine & ControlChars.NewLine &
                                             "Verifique a chave cadastrada no estabelecimento em: menu Vendas/Shopping >> Meios de pagamento com cartão >> Manutenção de estabelecimento. " & ControlChars.NewLine & ControlChars.NewLine &
                                             "Mensagem do serviço: " & result
                    Case HttpStatusCode.BadRequest
                        ' For a 400 reply, only the service body is shown, followed by a line
                        ' break.
                        resultado.Mensagem = "Mensagem do serviço: " & result & vbNewLine

                    Case HttpStatusCode.NotFound
                        resultado.Mensagem = "A solicitação não pode ser concluída porque a URL de integração cadastrada não foi encontrada. " + ControlChars.NewLine + ControlChars.NewLine +
                                             "Verifique as configurações em: menu Vendas/Shopping >> Meios de pagamento com cartão >> Config. integração." & ControlChars.NewLine + ControlChars.NewLine +
                                             "Mensagem do serviço: " & result
                End Select

            End If

        Catch ex As Exception
            resultado.Sucesso = False
            resultado.Mensagem = "Não foi possível conectar à URL: " + UrlIntegracao + "." + ControlChars.NewLine + ControlChars.NewLine +
                                  "Verifique o acesso à internet ou a URL de integração cadastrada em: menu Vendas/Shopping >> Meios de pagamento com cartão >> Config. integração. "


        Finally
            client.Dispose()
        End Try

        Return resultado
    End Function


    ''' <summary>
    ''' Cancels the card payment in an order that matches a given NSU and authorization code. It
    ''' reads the order, loads each of its sale intents by id, and cancels the first match through
    ''' CancelarPagCartao. If no intent matches, it returns the freshly created ResultadoExecucao
    ''' without setting any of its members.
    ''' </summary>
    Public Function CancelarPagCartaoPedido(numeroPedido As Integer, nsu As String, codigoAutorizacao As String, key As String, senha As String, codTerminal As String) As ResultadoExecucao
        Dim intencaoPedido As New Cartao.IntencaoPedido
        Dim mensagemErro As String = String.Empty
        Dim resultado = New ResultadoExecucao
        Dim intencaoVendaGeral As New Cartao.IntencaoVenda

        Try
            ' An empty mensagemErro is the only sign that this lookup worked, because
            ' ConsultarPedidoDeRecebimento returns an empty order on failure.
            intencaoPedido = ConsultarPedidoDeRecebimento(key, CStr(numeroPedido), mensagemErro)

            If Not String.IsNullOrEmpty(mensagemErro) Then
                resultado.Sucesso = False
                resultado.Mensagem = mensagemErro
                Return resultado
            End If

            mensagemErro = String.Empty

            ' This guards against an order response with no Pedido.
            If Not IsNothing(intencaoPedido.Pedido) Then
                For Each intencao In intencaoPedido.Pedido.IntencoesVenda
                    ' Each intent is reloaded by id because the order's own copy is not used to
                    ' compare payment data. Exceptions from this lookup are rethrown to the
                    ' caller.
                    intencaoVendaGeral = ConsultarIntencaoVendaPorId(intencao.Id, key)
                    ' Only the first external payment of each sale intent is compared, and both
                    ' the NSU and the authorization code must match. Intents without one are skipped.
                    If intencaoVendaGeral.PagamentosExternos IsNot Nothing AndAlso intencaoVendaGeral.PagamentosExternos.Any() AndAlso intencaoVendaGeral.PagamentosExternos(0).NsuTid = nsu AndAlso intencaoVendaGeral.PagamentosExternos(0).Autorizacao = codigoAutorizacao Then
                        resultado = CancelarPagCartao(New DadosCancelarPagamento With {.aguardarTefIniciarTransacao = False, .intencaoVendaId = intencao.Id, .senhaTecnica = senha, .terminalId = codTerminal}, key)
                        ' The loop stops after the first matching intent, so one call cancels at
                        ' most one payment.
                        Exit For
                    End If
                Next
            End If
            Return resultado

        Catch ex As Exception

            ' Throw rethrows exceptions from the lookups. Cancellation errors themselves arrive
            ' inside resultado.
            Throw
        End Try

    End Function


End Class

End Namespace
