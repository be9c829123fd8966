' Exposes one Web API action that asks GerFechamFiscal whether the accounting cash closing was
' done for a company and dates, and returns a boolean or a server error.
Imports Swashbuckle.Swagger.Annotations
Imports System.Web.Http
Imports UAUApi.Models.FechamentoFiscal

Namespace FechamentoFiscal
    <RoutePrefix("api/v{version:apiVersion}/FechamentoFiscal")>
    Public Class FechamentoFiscalController
        Inherits ApiController

        <Route("FechouCaixaContabil")>
        Function FechouCaixaContabil(request As FechouCaixaContabilRequest) As IHttpActionResult

            Dim g_fechFiscal As New Talledex.UAU.Comp.GerFechamFiscal

            Try

                Dim op = g_fechFiscal.FechouCaixaContabil(request.data_fechamento, request.tipo_fechamento, request.codigo_empresa, request.data_anterior, request.tipofechamento_contabilidade, 0, "", True)

                ' The body is the negation of op.Sucesso, so a call reporting failure answers True
                ' and a successful one answers False.
                Return Ok(Not op.Sucesso)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

    End Class
End Namespace
