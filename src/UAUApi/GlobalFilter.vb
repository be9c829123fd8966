' Action filter run around each Web API action. Before the action it makes sure the shared
' database connection is open, starts a timer, and checks three request headers (a private token,
' an integration token and the client authentication token) against the action's attributes to
' decide whether the call may proceed. A rejection assigns actionContext.Response and leaves at
' once, so no later check runs. After the action it fills the shared request log and queues it.
' The timer travels between the two phases in Request.Properties under the filter's full type
' name, and the client identification for the log is cached under the key DADOSCLIENTE.
Imports System.Web
Imports System.Net.Http
Imports System.Web.Http
Imports System.Web.Http.Filters
Imports Talledex.UAU.Comp
Imports System.Web.Http.Controllers
Imports System.Net.Http.Formatting
Imports System.Linq
Imports System.Reflection
Imports Talledex.UAU.DAL
Imports Dradevio.Utils.Classes

Public Class GlobalFilter
    Inherits ActionFilterAttribute

    Public Overrides Sub OnActionExecuting(ByVal actionContext As HttpActionContext)
        Dim log As LoggingHandler

        ' The connection is opened lazily on the first request and kept in UAUADODBUtil's shared
        ' Cnuau, so later requests reuse it.
        If UAUADODBUtil.IsCnUauNothing Then
            UAUADODBUtil.Cnuau = UAUADODBUtil.OPENSqlConnection(UAUADODBUtil.CarregarStringConexao(UAUADODBUtil.connStringUtilizar.AppSetting))
        End If

        ' Properties.Add throws on a duplicate key, so this filter must run only once per request;
        ' OnActionExecuted reads the stopwatch back under the same key.
        actionContext.Request.Properties.Add(Me.GetType.FullName, Stopwatch.StartNew)

        Dim TokenTalledex As IEnumerable(Of String) = Nothing, TokenIntegracao As IEnumerable(Of String) = Nothing

        actionContext.Request.Headers.TryGetValues(Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION_TALLEDEX, TokenTalledex)
        actionContext.Request.Headers.TryGetValues(Dradevio.Utils.Classes.Constantes.TAG_HEADER_INTEGRATION_TALLEDEX, TokenIntegracao)

        ' A controller class marked with IntegracaoWebhook, called without either token, gets the
        ' private token from UAUApiServRequest.token, and the header is re-read so the checks
        ' below treat the call as a private-token request.
        If TokenTalledex Is Nothing AndAlso TokenIntegracao Is Nothing AndAlso GlobalFilter.ControllerIntegracaoWebhook(actionContext.ControllerContext.ControllerDescriptor.ControllerType) Then
            'Inclui o token talledex no request.
            actionContext.Request.Headers.Add(Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION_TALLEDEX, UAUApi.Client.UAUApiServRequest.token)
            actionContext.Request.Headers.TryGetValues(Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION_TALLEDEX, TokenTalledex)
        End If

        Dim TokenCliente As IEnumerable(Of String) = Nothing
        actionContext.Request.Headers.TryGetValues(Dradevio.Utils.Classes.Constantes.TAG_HEADER_AUTORIZATION, TokenCliente)

        Dim TokenGeral = New Dradevio.Utils.Token
        Dim retornoToken As Dradevio.Utils.Token.TokenData = New Dradevio.Utils.Token.TokenData()

        Dim unAnonymous = False, unIntegracao = False

        ' And binds tighter than OrElse, so this holds when exactly one of the private and
        ' integration headers is present; both or neither fall to the rejection at the end.
        If TokenTalledex IsNot Nothing And TokenIntegracao Is Nothing OrElse (TokenTalledex Is Nothing And TokenIntegracao IsNot Nothing) Then
            'Buscando a ação no controller
            If ExisteFiltro(DirectCast(actionContext.ActionDescriptor, ReflectedHttpActionDescriptor).MethodInfo, "AllowAnonymousAttribute") Then
                unAnonymous = True
                If TokenIntegracao IsNot Nothing Then

                    retornoToken = New Dradevio.Utils.Token.TokenData()
                    ' Only the first value of the header is validated.
                    retornoToken = TokenGeral.ValidarToken(TokenIntegracao.ElementAt(0), Dradevio.Utils.Token.TipoToken.integracao, Nothing)

                    If retornoToken.valido = False Then
                        actionContext.Response = ResponseHandler.NaoAutorizado("Token de integração inválido!", "").Message
                        Exit Sub
                    Else
                        log = LoggingHandler.LoggingController
                        ' The developer code from the integration token is recorded on the log
                        ' that OnActionExecuted later completes and queues.
                        log.codDesenvolvedor = TokenGeral.RetornaCodigoDesenvolvedor(retornoToken.payload)
                    End If

                Else

                    If TokenTalledex Is Nothing Then
                        actionContext.Response = ResponseHandler.BadRequest("Erro na verificação do token.", "A aplicação não está configurada corretamente para realizar essa requisição. Verifique o cabeçalho da requisição.").Message
                        Exit Sub
                    ElseIf TokenTalledex IsNot Nothing Then

                        'Se Token for integracaoTALLEDEX
                        retornoToken = New Dradevio.Utils.Token.TokenData
                        retornoToken = TokenGeral.ValidarToken(TokenTalledex.ElementAt(0), Dradevio.Utils.Token.TipoToken.privado, Nothing)

                        'Caso não consiga Validar, nao será permitido Acessar.
                        If retornoToken.valido = False Then
                            actionContext.Response = ResponseHandler.BadRequest("Você não possui permissão para acessar esse método. Método não homologado!", "").Message
                            Exit Sub
                        End If
                    End If

                End If
            End If


            ' Integracao-marked actions are considered only when not anonymous, and they accept
            ' either a valid integration token or a valid private token, just like the anonymous
            ' branch.
            If unAnonymous = False And ExisteFiltro(DirectCast(actionContext.ActionDescriptor, ReflectedHttpActionDescriptor).MethodInfo, "Integracao") Then
                unIntegracao = True


                If TokenIntegracao IsNot Nothing Then

                    retornoToken = New Dradevio.Utils.Token.TokenData()
                    retornoToken = TokenGeral.ValidarToken(TokenIntegracao.ElementAt(0), Dradevio.Utils.Token.TipoToken.integracao, Nothing)

                    If retornoToken.valido = False Then
                        actionContext.Response = ResponseHandler.NaoAutorizado("Token de integração inválido!", "").Message
                        Exit Sub
                    Else
                        log = LoggingHandler.LoggingController
                        log.codDesenvolvedor = TokenGeral.RetornaCodigoDesenvolvedor(retornoToken.payload)
                    End If

                Else

                    If TokenTalledex Is Nothing Then
                        actionContext.Response = ResponseHandler.BadRequest("Erro na verificação do token.", "A aplicação não está configurada corretamente para realizar essa requisição. Verifique o cabeçalho da requisição.").Message
                        Exit Sub
                    ElseIf TokenTalledex IsNot Nothing Then

                        'Se Token for integracaoTALLEDEX
                        retornoToken = New Dradevio.Utils.Token.TokenData
                        retornoToken = TokenGeral.ValidarToken(TokenTalledex.ElementAt(0), Dradevio.Utils.Token.TipoToken.privado, Nothing)

                        'Caso não consiga Validar, nao será permitido Acessar.
                        If retornoToken.valido = False Then
                            actionContext.Response = ResponseHandler.BadRequest("Você não possui permissão para acessar esse método. Método não homologado!", "").Message
                            Exit Sub
                        End If
                    End If

                End If
            End If

            'Caso o Método não seja homologado para integração, seguir com a validação e acesso ao método, desde que válido.
            If unAnonymous = False And unIntegracao = False Then
                If TokenTalledex IsNot Nothing Then
                    'Se Token for integracaoTALLEDEX
                    retornoToken = New Dradevio.Utils.Token.TokenData
                    retornoToken = TokenGeral.ValidarToken(TokenTalledex.ElementAt(0), Dradevio.Utils.Token.TipoToken.privado, Nothing)

                    'Caso não consiga Validar, nao será permitido Acessar.
                    If retornoToken.valido = False Then
                        actionContext.Response = ResponseHandler.BadRequest("Você não possui permissão para acessar esse método. Método não homologado!", "").Message
                        Exit Sub
                    End If
                Else
                    actionContext.Response = ResponseHandler.BadRequest("Erro na verificação do token.", "A aplicação não está configurada corretamente para realizar essa requisição. Verifique o cabeçalho da requisição.").Message
                    Exit Sub
                End If
            End If

            ' Every non-anonymous action also needs the client authentication header; only its
            ' presence is checked here, and its developer code is compared below only when an
            ' integration token is sent.
            If unAnonymous = False AndAlso TokenCliente Is Nothing Then
                actionContext.Response = ResponseHandler.BadRequest("O token de autenticação não foi informado!", "").Message
                Exit Sub
            End If

            ' Reaching this point with an integration token means the action was anonymous or
            ' Integracao-marked, so retornoToken holds the validated integration token data read
            ' below.
            If TokenIntegracao IsNot Nothing Then
                'Caso o token de integração seja informado, verificar se está autorizado a acessar a empresa. Somente com enviado apenas token de integração.
                If TokenCliente Is Nothing OrElse unAnonymous Then
                    Dim Desenvolvedor As String = TokenGeral.RetornaCodigoDesenvolvedor(retornoToken.payload)
                    Dim DataInicioDesenvolvedor As String = TokenGeral.RetornaDataAtivacaoDesenvolvedor(retornoToken.payload)

                    ' The activation date travels in the payload as Unix time and is converted
                    ' before the developer's authorization is checked against it.
                    Dim oDataAtivacao As DateTime = TokenGeral.FromUnixTime(DataInicioDesenvolvedor)

                    If New GerDesenvolvedores().DesenvolvedorEstaAutorizado(Desenvolvedor, oDataAtivacao) = False Then
                        actionContext.Response = ResponseHandler.BadRequest("O token de integração não foi autorizado para acessar este cliente.", "").Message

                        Exit Sub
                    End If
                End If
            End If

            If TokenIntegracao IsNot Nothing AndAlso TokenCliente IsNot Nothing Then
                Dim resultDesenvolvedor As String = TokenGeral.RetornaCodigoDesenvolvedor(retornoToken.payload)

                'Decodificar token de cliente para identificar se foi criado do Desenvolvedor informado.
                Dim retornoTokenCliente = New Dradevio.Utils.Token.TokenData()
                ' The client token is decoded as an autenticacao token, and its developer code
                ' must equal the integration token's; a client token issued under another
                ' developer is rejected.
                retornoTokenCliente = TokenGeral.ValidarToken(TokenCliente.ElementAt(0), Dradevio.Utils.Token.TipoToken.autenticacao, Nothing)

                Dim resultDesenvolvedorCliente As String = TokenGeral.RetornaCodigoDesenvolvedor(retornoTokenCliente.payload)

                If Not resultDesenvolvedor = resultDesenvolvedorCliente Then
                    actionContext.Response = ResponseHandler.BadRequest("O token de integração não foi criado com token de integração informado!", "").Message
                    Exit Sub
                End If
            End If
        Else
            ' This is reached when both or neither of the private and integration headers are
            ' present.
            actionContext.Response = ResponseHandler.BadRequest("Erro na verificação do token.", "A aplicação não está configurada corretamente para realizar essa requisição. Verifique o cabeçalho da requisição.").Message
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Verificar se o método está homologado para integração
    ''' </summary>
    ''' <param name="actionDescriptor"></param>
    ''' <returns>true se existir filtro, false se não</returns>
    Private Function ExisteFiltro(actionDescriptor As MethodInfo, nomeFiltro As String) As Boolean
        Try

            ' Only the attribute's simple type name is compared, so any attribute whose name is
            ' exactly nomeFiltro matches, whatever its namespace.
            For Each atributo In actionDescriptor.CustomAttributes
                If atributo.AttributeType.Name = nomeFiltro Then
                    Return True
                End If
            Next
            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True only when the controller type carries IntegracaoWebhook itself, by exact type match, so
    ''' a derived attribute class does not count; Nothing, no attributes or any exception give
    ''' False.
    ''' </summary>
    Friend Shared Function ControllerIntegracaoWebhook(typeController As Type) As Boolean
        Try
            If typeController Is Nothing Then
                Return False
            End If

            If typeController.CustomAttributes Is Nothing OrElse typeController.CustomAttributes.Count = 0 Then
                Return False
            End If

            For Each typeAtributo In typeController.CustomAttributes
                If GetType(IntegracaoWebhook).Equals(typeAtributo.AttributeType) Then
                    Return True
                End If
            Next
            Return False

        Catch
            Return False
        End Try
    End Function

    Public Overrides Sub OnActionExecuted(contexto As HttpActionExecutedContext)
        Try
            Dim stpWatch As Stopwatch = Nothing
            ' The last two URI segments become the service and method names:
            ' .../api/v1/DiarioObra/GravarDiarioObra gives wsNome DiarioObra and wsMetodo
            ' GravarDiarioObra, and a query string stays attached to the last segment.
            Dim myWSArray As String() = contexto.Request.RequestUri.AbsoluteUri.Split("/"c)
            Dim GerRegistro = New GerRegistro
            Dim cp = New GerConfiguracoesUAU

            'Caching / Retorna Configuração
            Dim keyCache As String = "DADOSCLIENTE"
            Dim dataCache As New List(Of Object)()
            Dim myCache = New CachingHandler


            Dim msg = New DadosCliente
            Dim absoluteExpiration As Double = 43200

            'Caching / 1= Recupera os dados de Configuração
            dataCache = myCache.GetCache(keyCache)

            Dim log As LoggingHandler = LoggingHandler.LoggingController()

            log.wsNome = myWSArray(myWSArray.Length - 2)
            log.wsMetodo = myWSArray.Last()

            If contexto.Request.Properties.ContainsKey(Me.GetType.FullName) Then
                stpWatch = TryCast(contexto.Request.Properties(Me.GetType.FullName), Stopwatch)
            End If

            If stpWatch IsNot Nothing Then
                ' Dividing with / yields fractional seconds, e.g. 1234 ms becomes 1.234, formatted
                ' by the current culture.
                log.wsTempoRequisicao = (stpWatch.ElapsedMilliseconds / 1000).ToString()
            End If

            If contexto.Exception IsNot Nothing Then
                log.wsErroMensagem = contexto.Exception.Message
                log.wsErroStackTrace = contexto.Exception.StackTrace
            End If

            ' On a cache miss, the test-database flag and the client code are read once, with -1
            ' as the default passed to ConsultarConfigGerais, and are stored as one DadosCliente
            ' entry with expiration 43200.
            If dataCache Is Nothing Then
                'Caching / 2=>Não existe dados no cache...
                ' BUsca configurações e Salva no cache
                msg.bancoTeste = GerRegistro.VerificarTipoBancoTeste()
                msg.codCliente = cp.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", "-1")

                dataCache = New List(Of Object)
                dataCache.Add(msg)

                'Caching / 3=> Adiciona os dados no cache.
                myCache.AddCache(dataCache, keyCache, absoluteExpiration)
                log.wsBancoTeste = msg.bancoTeste
                log.wsCliente = msg.codCliente
            Else
                ' The cached entry is read through late binding on Object, which relies on it
                ' being the DadosCliente stored in the branch above.
                log.wsBancoTeste = dataCache(0).bancoTeste
                log.wsCliente = dataCache(0).codCliente
            End If


            ' The log is queued only after every field for this request has been set.
            LoggingHandler.QueueLog()


            MyBase.OnActionExecuted(contexto)
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Shape of the single entry kept in the DADOSCLIENTE cache list.
    ''' </summary>
    Private Structure DadosCliente
        Public codCliente As String
        Public bancoTeste As Boolean
    End Structure


End Class
