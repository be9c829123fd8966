Imports System.Web.Http

''' <summary>
''' Passa pelo AutenticadorHandler os pedidos das ações de controller que não são AllowAnonymous;
''' os demais (documentação, ações anônimas, rotas inexistentes) seguem sem token.
''' </summary>
Public Class AutenticacaoPorRota
    Inherits DelegatingHandler

    Private autenticador As HttpMessageInvoker

    Protected Overrides Function SendAsync(request As HttpRequestMessage, cancellationToken As Threading.CancellationToken) As Threading.Tasks.Task(Of HttpResponseMessage)
        If autenticador Is Nothing Then autenticador = New HttpMessageInvoker(New AutenticadorHandler() With {.InnerHandler = InnerHandler}, False)
        If RotaAnonima(request) Then Return MyBase.SendAsync(request, cancellationToken)
        Return autenticador.SendAsync(request, cancellationToken)
    End Function

    Private Shared Function RotaAnonima(request As HttpRequestMessage) As Boolean
        Dim dados = request.GetConfiguration().Routes.GetRouteData(request)
        Dim subRotas = If(dados Is Nothing, Nothing, TryCast(dados.Values("MS_SubRoutes"), IEnumerable(Of Routing.IHttpRouteData)))
        If subRotas Is Nothing Then Return True
        Dim acoes = subRotas.SelectMany(Function(r) CType(r.Route.DataTokens("actions"), Controllers.HttpActionDescriptor()))
        Return acoes.All(Function(a) a.GetCustomAttributes(Of AllowAnonymousAttribute)().Any())
    End Function
End Class
