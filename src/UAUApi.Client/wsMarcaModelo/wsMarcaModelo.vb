' Wraps the brand and model endpoints of the API server. Each method sets the inherited Resource
' path, attaches a request object as the JSON body, then runs req.Execute(Me). Querying and saving
' turn non-200 replies into exceptions, while deletion returns a result for any status.
Imports System.Net
Imports Dradevio.Utils
Imports UAUApi.Models

Namespace wsMarcaModelo
Partial Public Class wsMarcaModelo
    Inherits UAUApiServRequest
    Public Sub New(URIApiServer As String, token As String)
        MyBase.New(URIApiServer, token)
    End Sub

    Public Function ConsultarMarcas(Filtro As String, TipoConsulta As UAUApi.Models.MarcaModelo.ConsultarPor) As DataSet
        Dim rsp As RestSharp.RestResponse = Nothing
        Try
            Resource = "MarcaModelo\ConsultarMarcas"
            Dim oReq As New MarcaModelo.ConsultarMarcasRequest With {.filtro = Filtro, .tipo_consulta = TipoConsulta}
            AddJsonBody(oReq)
            ' Resource and body must be set first, because Execute receives this whole instance.
            rsp = req.Execute(Me)
            If rsp.StatusCode = HttpStatusCode.OK Then
                ' Only HTTP 200 counts as success.
                Return JsonConvertCustom.DeserializeDataSet(rsp.Content)
            Else
                Throw WebApiException.CriarException(rsp)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function GravarMarca(DadosMarca As UAUApi.Models.MarcaModelo.MarcaModelo, TipoOperacao As UAUApi.Models.MarcaModelo.EnumPermissaoUAU) As String
        Dim rsp As RestSharp.RestResponse = Nothing
        Try
            Resource = "MarcaModelo\GravarMarca"
            Dim oReq As New MarcaModelo.GravarMarcaRequest With {.dados_marca = DadosMarca, .tipo_operacao = TipoOperacao}
            AddJsonBody(oReq)
            rsp = req.Execute(Me)
            If rsp.StatusCode = HttpStatusCode.OK Then
                ' The reply is a JSON-encoded string, so a body like "\"OK\"" comes back as OK
                ' without quotes.
                Return Newtonsoft.Json.JsonConvert.DeserializeObject(Of String)(rsp.Content)
            Else
                Throw WebApiException.CriarException(rsp)
            End If
        Catch ex As Exception
            ' A bare Throw keeps the original stack trace.
            Throw
        End Try
    End Function

    Public Function ExcluirMarca(CodigoMarca As String) As UAUApi.Models.ResultadoExecucao
        Dim rsp As RestSharp.RestResponse = Nothing
        Try
            Resource = "MarcaModelo\ExcluirMarca"
            Dim oReq As New MarcaModelo.ExcluirMarcaRequest With {.codigo_marca = CodigoMarca}
            AddJsonBody(oReq)
            rsp = req.Execute(Me)
            ' Any status code, success or failure, becomes a ResultadoExecucao for the caller to
            ' inspect.
            Return WebApiException.CriarResultadoExecucao(rsp.StatusCode, rsp)
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
End Namespace
