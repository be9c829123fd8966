Imports System.Threading
Imports System.Web
Imports System.Web.Http
Imports System.Web.Http.Controllers
Imports Dradevio.Utils
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers.Sistema
Imports UAUApi

''' <summary>
''' The tests' own start of UAUApi, which the program does not ship: the site is configured by the program's own
''' WebApiApplication and WebApiConfig.Register; then its two checks, AutenticadorHandler and GlobalFilter, are taken
''' out, and each request gets what they give once a token has passed: the principal of the signed-in user whose
''' login the tests name in appSettings UsuarioDosTestes (built by Token.GetPayload, as the handler builds it), the
''' session user and the shared connection; after the action, GlobalFilter's own OnActionExecuted logs the call and
''' fills the cache.
''' </summary>
Public Class AplicacaoDeTestes
    Inherits WebApiApplication

    Private Shared checksRetirados As Boolean

    Public Overrides Sub Init()
        MyBase.Init()
        SyncLock GetType(AplicacaoDeTestes)
            If checksRetirados Then Exit Sub
            Dim config = GlobalConfiguration.Configuration
            For Each handler In config.MessageHandlers.OfType(Of AutenticadorHandler)().ToList()
                config.MessageHandlers.Remove(handler)
            Next
            For Each filtro In config.Filters.Where(Function(f) f.Instance.GetType() Is GetType(GlobalFilter)).ToList()
                config.Filters.Remove(filtro.Instance)
            Next
            config.MessageHandlers.Add(New UsuarioConectado())
            config.Filters.Add(New DepoisDaAcao())
            checksRetirados = True
        End SyncLock
    End Sub

    ''' <summary>What AutenticadorHandler does for a request whose token passed.</summary>
    Private Class UsuarioConectado
        Inherits Net.Http.DelegatingHandler

        Protected Overrides Function SendAsync(request As HttpRequestMessage, cancelarToken As CancellationToken) As Task(Of HttpResponseMessage)
            Thread.CurrentPrincipal = New Token().GetPayload(New Dictionary(Of String, Object) From {
                {"exp", DateTimeOffset.UtcNow.AddHours(2).ToUnixTimeSeconds()}, {"usr", Global.System.Configuration.ConfigurationManager.AppSettings("UsuarioDosTestes")}, {"usu", Nothing}, {"des", Nothing}})
            If Not UAUInfra.UAUSessionRegisterValid() Then
                UAUInfra.UAUSessionUserRegister(Of ISessionUser)(New UAUSessionUser())
            End If
            HttpContext.Current.User = Thread.CurrentPrincipal
            Return MyBase.SendAsync(request, cancelarToken)
        End Function
    End Class

    ''' <summary>GlobalFilter without its token checks: it opens the shared connection and times the action.</summary>
    Private Class DepoisDaAcao
        Inherits GlobalFilter

        Public Overrides Sub OnActionExecuting(actionContext As HttpActionContext)
            If UAUADODBUtil.IsCnUauNothing Then
                UAUADODBUtil.Cnuau = UAUADODBUtil.OPENSqlConnection(UAUADODBUtil.CarregarStringConexao(UAUADODBUtil.connStringUtilizar.AppSetting))
            End If
            actionContext.Request.Properties.Add(Me.GetType.FullName, Stopwatch.StartNew)
        End Sub
    End Class
End Class
