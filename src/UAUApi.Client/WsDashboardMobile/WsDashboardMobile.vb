' Wraps two dashboard endpoints of the API server. Each method packs the company, obra and
' supplier codes into a DashboardInfoRequest. It sets the inherited Resource path, attaches the
' model as the JSON body and runs req.Execute on this instance. A 200 reply is decoded as a JSON
' string, and any other status becomes the exception built by WebApiException.CriarException.
Imports Newtonsoft.Json
Imports RestSharp
Imports UAUApi.Models.DashboardMobile
Imports System.Net
Imports UAUApi

Namespace WsDashboardMobile
    Public Class WsDashboardMobile
        Inherits UAUApiServRequest


        ''' <summary>
        ''' Holds the last reply; each call overwrites it, so it is not tied to any single call once
        ''' another method runs.
        ''' </summary>
        Private _Response As RestResponse

        Public Sub New(URIApiServer As String,
                token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        Public Function BuscarCardsDashboard(empresa As Integer, obra As String, fornecedor As Integer) As String
            Try
                Dim req_model As New DashboardInfoRequest With {.Empresa = empresa,
                    .Obra = obra,
                    .Fornecedor = fornecedor}
                Resource = "DashboardMobile\BuscarCardsDashboard"
                AddJsonBody(req_model)
                _Response = req.Execute(Me)

                If _Response.StatusCode = HttpStatusCode.OK Then
                    ' The body is a JSON-encoded string, so DeserializeObject(Of String) strips
                    ' the quoting and escapes: content "\"abc\"" comes back as abc. A body that is
                    ' not a JSON string makes this line throw.
                    Return JsonConvert.DeserializeObject(Of String)(_Response.Content)
                Else
                    Throw WebApiException.CriarException(_Response)
                End If
            Catch ex As Exception
                ' Throw with no operand rethrows the same exception with its original stack.
                ' Callers therefore see either the CriarException result or whatever failed during
                ' body building or execution.
                Throw
            End Try
        End Function


        Public Function BuscarCardCaixaObra(empresa As Integer, obra As String, fornecedor As Integer) As String
            Try
                Dim req_model As New DashboardInfoRequest With {.Empresa = empresa,
                    .Obra = obra,
                    .Fornecedor = fornecedor}
                Resource = "DashboardMobile\BuscarCardCaixaObra"
                AddJsonBody(req_model)
                _Response = req.Execute(Me)

                If _Response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvert.DeserializeObject(Of String)(_Response.Content)
                Else
                    Throw WebApiException.CriarException(_Response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class
End Namespace
