' Exposes one action under the versioned Virtuau route: it passes the request's termo_pesquisa to
' GerVirtuau.ObterLinksVirtuau and returns the resulting string with an OK status, or, on any
' exception, the response built by ResponseHandler.ServerError.
Imports UAU.Geral.DTOs
Imports UAUApi.Models.Virtuau
Imports Talledex.UAU.Comp
Imports Swashbuckle.Swagger.Annotations
Imports System.Web.Http
Imports UAUApi.Base.Filters
Imports System.Net.Http

Namespace Virtuau
<RoutePrefix("api/v{version:apiVersion}/Virtuau")>
Public Class VirtuauController
    Inherits ApiController

    Sub New()

    End Sub

    <Route("ObterLinksVirtuau")>
    Public Function ObterLinksVirtuau(ByVal request As ObterLinksVirtuauRequest) As IHttpActionResult

        Dim resultado As IHttpActionResult

        '####### Executando o controller ###################################################
        Dim res As String
        Dim Wo As New GerVirtuau

        Try
            ' A null request makes this property access throw, so it is answered through the catch
            ' branch.
            res = Wo.ObterLinksVirtuau(request.termo_pesquisa, "")
            resultado = Me.Ok(res)
            '###################################################################################
        Catch ex As Exception
            Dim erro As IHttpActionResult = ResponseHandler.ServerError(ex, "")
            resultado = erro
        End Try

        Return resultado

    End Function

End Class
End Namespace
