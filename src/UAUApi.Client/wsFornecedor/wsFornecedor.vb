' Client for one Fornecedor endpoint on the UAUApiServRequest base. ConsultarFornecedoresSGQ sends
' the company code as cod_empresa in a JSON body and returns the DataSet from a 200 reply, raising
' a WebApiException for any other status.
Imports System.Net
Imports RestSharp
Imports UAUApi.Models
Imports Newtonsoft.Json
Imports UAUApi.Models.Fornecedor

Namespace wsFornecedor
Public Class wsFornecedor
    Inherits UAUApiServRequest

    Sub New(URIApiServer As String, token As String)
        MyBase.New(URIApiServer, token)
    End Sub

    Public Function ConsultarFornecedoresSGQ(codEmpresa As String) As DataSet
        Dim resp As RestResponse
        Dim _resp As DataSet
        Try
            resp = Nothing
            MyBase.Resource = "Fornecedor\ConsultarFornecedoresSGQ"
            Dim _req As New ConsultarFornecedoresSGQRequest
            ' The company code stays a string from start to finish, with no numeric check before
            ' sending.
            _req.cod_empresa = codEmpresa
            MyBase.AddJsonBody(_req)
            resp = req.Execute(Me)
            If resp.StatusCode = HttpStatusCode.OK Then
                _resp = JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As System.Exception
            Throw
        End Try
        Return _resp
    End Function

End Class

End Namespace
