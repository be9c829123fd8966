' Web API message handler that authenticates each request before it reaches a controller.
' SendAsync takes the token from the authorization header, or injects the UAUApiServRequest
' service token when no header is sent to a controller that
' GlobalFilter.ControllerIntegracaoWebhook accepts, then validates it through Token. A valid token
' becomes Thread.CurrentPrincipal and HttpContext.Current.User, and a UAU session user is
' registered if none is valid. Invalid tokens and exceptions end as error responses, and
' UsuarioAutenticado and UsuarioUAU later read the identity set up here.
Imports System.Net.Http
Imports System.Threading
Imports System.Web
Imports System.Web.Http
Imports Dradevio.Utils
Imports Dradevio.Utils.Classes
Imports System.Security.Principal
Imports System.Threading.Tasks
Imports System.ServiceModel
Imports System.Security.Claims
Imports System.Reflection
Imports System.Web.Http.Controllers
Imports System.Web.Http.Routing
Imports Talledex.UAU.Helpers.Sistema
Imports UAUApi.Client
Imports Uau.Infra.WcfHelpers
Public Class AutenticadorHandler
    Inherits DelegatingHandler

    ''' <summary>
    ''' Carries either a token payload or a prepared unauthorized response; the string and exception
    ''' constructors build that response on a background task.
    ''' </summary>
    Private Class AuthenticatorResponse

        Private _payloadData As Dictionary(Of String, Object)
        Private _resposta As Task(Of HttpResponseMessage)

        Public Sub New(_payloadData As Dictionary(Of String, Object))
            Me._payloadData = _payloadData
            _resposta = Nothing
        End Sub

        Public Sub New(_resposta As String)
            Me._resposta = Task.Factory.StartNew(Function() ResponseHandler.NaoAutorizado(_resposta, "").Message)
            _payloadData = Nothing
        End Sub

        Public Sub New(e As Exception, _resposta As String)
            Me._resposta = Task.Factory.StartNew(Function() ResponseHandler.NaoAutorizado(e, _resposta).Message)
            _payloadData = Nothing
        End Sub

        Public ReadOnly Property payloadData() As Dictionary(Of String, Object)
            Get
                Return _payloadData
            End Get
        End Property

        Public ReadOnly Property resposta() As Task(Of Net.Http.HttpResponseMessage)
            Get
                Return _resposta
            End Get
        End Property

    End Class

    Private log As LoggingHandler

    Protected Overrides Function SendAsync(request As HttpRequestMessage, cancelarToken As CancellationToken) As Task(Of HttpResponseMessage)

        Dim lToken As New Token()
        Dim lDadosToken As New Token.TokenData()

        Try

            Dim body = request.Content.ReadAsStringAsync.Result
            Dim lParametros as New List(of LoggingHandler.Parametros)

            log = LoggingHandler.LoggingController()
            log.wsParametros = String.Empty

            Dim headerValues As IEnumerable(Of String) = Nothing
            request.Headers.TryGetValues(Constantes.TAG_HEADER_AUTORIZATION, headerValues)

            Dim tokenValue As Object
            Dim urlPai As string = request.RequestUri.Host
            ' Without a referrer, the Authority (host plus any non-default port) is what
            ' ValidarToken checks against instead of the bare host.
            If HttpContext.Current.Request.UrlReferrer Is Nothing Then urlPai = request.RequestUri.Authority

            ' The service token is added under the TAG_HEADER_AUTORIZATION_TALLEDEX header and
            ' read back into headerValues so ValidarTokenWebHook can check it.
            If headerValues Is Nothing AndAlso ExisteWebHook(request.RequestUri.AbsolutePath) Then
                request.Headers.Add(Constantes.TAG_HEADER_AUTORIZATION_TALLEDEX, UAUApiServRequest.token)
                request.Headers.TryGetValues(Constantes.TAG_HEADER_AUTORIZATION_TALLEDEX, headerValues)
                tokenValue = headerValues.ElementAt(0)
                lDadosToken = lToken.ValidarTokenWebHook(CStr(tokenValue))
            Else
                ' A missing header does not stop the pipeline: the request is still sent on, and
                ' its result is handed to ValidarResultadoUAU with this message.
                If headerValues Is Nothing Then Return ResponseHandler.ValidarResultadoUAU(MyBase.SendAsync(request, cancelarToken), "O token de autenticação não foi informado.")

                tokenValue = headerValues.ElementAt(0)

                lDadosToken = lToken.ValidarToken(CStr(tokenValue), Token.TipoToken.autenticacao, urlPai)
            End If

            If lDadosToken.valido = False Then
                Dim resposta = New AuthenticatorResponse("O token de autenticação informado é inválido, expirou ou não é válido para esta API!")
                Return ResponseHandler.ValidarResultadoUAU(resposta.resposta, "")
            End If

            ' Built from the validated payload; the same principal is then copied to
            ' HttpContext.Current.User below.
            Thread.CurrentPrincipal = lToken.GetPayload(lDadosToken.payload)

            ConfigurarContextoSegurancaUAU()

            If Not HttpContext.Current Is Nothing Then
                HttpContext.Current.User = Thread.CurrentPrincipal
            End If

            Return MyBase.SendAsync(request, cancelarToken)

        Catch ex As Exception
            ' Any exception, including one from reading the body or validating the token, becomes
            ' a server-error response instead of propagating.
            Return Task(Of HttpResponseMessage).Factory.StartNew(Function() ResponseHandler.ServerError(ex, "").Message)
        End Try

    End Function

    ''' <summary>
    ''' Takes the second-to-last path segment as the controller name, so /api/v1/Vendas/Consultar
    ''' gives VendasController, matched case-insensitively among this assembly's types. A path with
    ''' no slash makes the index negative and returns False through the catch.
    ''' </summary>
    Private Function ExisteWebHook(pathDrive As String) As Boolean
        Try

            Dim types() As Type
            types = Assembly.GetExecutingAssembly().GetTypes()
            Dim lPath() As String
            lPath = pathDrive.Split("/"c)
            Dim pathAction As String = String.Format("{0}Controller", lPath(lPath.Length - 2))
            Return GlobalFilter.ControllerIntegracaoWebhook(types.Where(Function(x) x.Name.ToLower() = pathAction.ToLower()).FirstOrDefault())
        Catch
            Return False
        End Try
    End Function

    Private Sub ConfigurarContextoSegurancaUAU()
        If Not UAUInfra.UAUSessionRegisterValid() Then
            UAUInfra.UAUSessionUserRegister(Of ISessionUser)(New UAUSessionUser())
        End If
    End Sub

    ''' <summary>
    ''' Returns the second claim of the current user in upper case, so it depends on claim order; a
    ''' non-claims user, or one with fewer than two claims, yields an empty string.
    ''' </summary>
    Public Shared Function UsuarioAutenticado() As String
        Try
            Return CType(HttpContext.Current.User, ClaimsPrincipal).Claims.ToList()(1).Value.ToUpper()
        Catch ex As exception
            Return string.Empty
        End Try
    End Function

    ''' <summary>
    ''' Wraps any failure reading the UAU security context in an exception whose message says the
    ''' UAU user was missing from the token.
    ''' </summary>
    Public Shared Function UsuarioUAU() As String
        Try
            Return UAUInfra.ContextoSeguranca.UsuarioUAU
        Catch ex As exception
            Throw New Exception("Usuário UAU não informado no token para gravar nas tabelas. - " & ex.Message, ex)
        End Try
    End Function

End Class
