' Exposes one Web API endpoint that passes the request's company code to
' GerPessoas.ConsultarFornecedoresSGQ and returns the resulting DataSet as JSON, turning any
' exception into a server-error response.
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports UAUApi.Models
Imports UAUApi.Models.Fornecedor
Namespace Fornecedor
    <RoutePrefix("api/v{version:apiVersion}/Fornecedor")>
    Public Class FornecedorController
        Inherits ApiController

        ''' <summary>
        ''' Combined with the class prefix, the full path is
        ''' api/v{version}/Fornecedor/ConsultarFornecedoresSGQ.
        ''' </summary>
        <Route("ConsultarFornecedoresSGQ")>
        Function ConsultarFornecedoresSGQ(request As ConsultarFornecedoresSGQRequest) As IHttpActionResult

            Dim pessgq As New Talledex.UAU.Repositorio.PesSGQ

            Dim objGerPessoas As New Talledex.UAU.Comp.GerPessoas

            Try

                ' The company code selects the suppliers. The DataSet is returned as JSON through
                ' Utilitarios.RetornaDataSetJson rather than Ok.
                Return Utilitarios.RetornaDataSetJson(objGerPessoas.ConsultarFornecedoresSGQ(request.cod_empresa).GetDataSet)

            Catch ex As Exception
                ' Any exception, including the one raised when the request is null and cod_empresa
                ' is read, gets this response with an empty message.
                Return ResponseHandler.ServerError(ex, "")

            End Try

        End Function

    End Class
End Namespace
