' Client for a single FechamentoFiscal endpoint, built on UAUApiServRequest with the server URI
' and token from the constructor. FechouCaixaContabil sets the endpoint path, fills a request
' model with two dates, two Byte types and the company code, sends it as JSON and reads a Boolean
' from a 200 reply. Any other status raises a WebApiException.
Imports System.Net
Imports RestSharp
Imports UAUApi.Models
Imports Newtonsoft.Json
Imports UAUApi.Models.FechamentoFiscal

Namespace wsFechamentoFiscal
Public Class wsFechamentoFiscal
    Inherits UAUApiServRequest

    Sub New(URIApiServer As String, token As String)
        MyBase.New(URIApiServer, token)
    End Sub

    Public Function FechouCaixaContabil(dataFechamento As Date,
                                        tipoFechamento As Byte,
                                        codigoEmpresa As Int32,
                                        dataAnterior As Date,
                                        tipoFechamentoContabilidade As Byte) As Boolean
        Dim resp As RestResponse
        Dim _resp As Boolean
        Try
            resp = Nothing
            MyBase.Resource = "FechamentoFiscal\FechouCaixaContabil"
            Dim _req As New FechouCaixaContabilRequest
            _req.data_fechamento = dataFechamento
            _req.tipo_fechamento = tipoFechamento
            _req.codigo_empresa = codigoEmpresa
            _req.data_anterior = dataAnterior
            _req.tipofechamento_contabilidade = tipoFechamentoContabilidade
            MyBase.AddJsonBody(_req)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                ' The body must be a JSON boolean such as true. A 200 reply holding false returns
                ' False instead of throwing.
                _resp = JsonConvert.DeserializeObject(Of Boolean)(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As System.Exception
            ' Rethrows the original exception unchanged, including the WebApiException raised
            ' above.
            Throw
        End Try
        Return _resp
    End Function

End Class
End Namespace
