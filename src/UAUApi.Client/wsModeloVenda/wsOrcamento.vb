' Sends a key lookup to the Orcamento\ConsultarServicoOrcamentoPorChave endpoint and returns the
' reply as a DataSet holding one deserialized table. The instance itself is the request. Each call
' sets the resource path and JSON body on it and passes it to Req.Execute.
Imports RestSharp
Imports UAUApi.Models
Imports System.Net

Namespace wsModeloVenda
    Public Class wsOrcamento
        Inherits UAUApiServRequest

        Public Sub New(URIApiServer As String, token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' Fills the body from the five key values and leaves codExternoIntegracao unassigned. A
        ''' 200 OK reply becomes a one-table DataSet, and any other status is turned into a
        ''' WebApiException.
        ''' </summary>
        Public Function ConsultarServicoOrcamentoPorChave(empresa As Short, obra As String, numeroOrcamento As Short, item As String, servico As String) As DataSet
            Dim restResponse As RestSharp.RestResponse = Nothing
            Try
                ' The resource is assigned on every call because this object is the request handed
                ' to Req.Execute.
                MyBase.Resource = "Orcamento\ConsultarServicoOrcamentoPorChave"
                Dim jsonRequest As New Models.Orcamento.ConsultarServicoOrcamentoPorChaveRequest() With {
                    .empresa = empresa,
                    .obra = obra,
                    .numOrcamento = numeroOrcamento,
                    .item = item,
                    .servico = servico
                }
                MyBase.AddJsonBody(jsonRequest)
                restResponse = Req.Execute(Me)
                ' Only 200 counts as success, so other 2xx codes such as 204 go to the exception
                ' branch.
                If restResponse.StatusCode = HttpStatusCode.OK Then
                    Dim ds As New DataSet
                    ds.Tables.Add(Models.JsonConvertCustom.DeserializeDataTable(restResponse.Content))
                    Return ds
                Else
                    Throw WebApiException.CriarException(restResponse)
                End If
            Catch ex As Exception
                ' A bare Throw rethrows the original exception and keeps its stack trace.
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Works like the five-argument overload but also sends codExternoIntegracao in the body.
        ''' </summary>
        Public Function ConsultarServicoOrcamentoPorChave(empresa As Short, obra As String, numeroOrcamento As Short, item As String, servico As String, codExternoIntegracao As String) As DataSet
            Dim restResponse As RestSharp.RestResponse = Nothing
            Try
                MyBase.Resource = "Orcamento\ConsultarServicoOrcamentoPorChave"
                Dim jsonRequest As New Models.Orcamento.ConsultarServicoOrcamentoPorChaveRequest() With {
                    .empresa = empresa,
                    .obra = obra,
                    .numOrcamento = numeroOrcamento,
                    .item = item,
                    .servico = servico,
                    .codExternoIntegracao = codExternoIntegracao
                }
                MyBase.AddJsonBody(jsonRequest)
                restResponse = Req.Execute(Me)
                If restResponse.StatusCode = HttpStatusCode.OK Then
                    Dim ds As New DataSet
                    ds.Tables.Add(Models.JsonConvertCustom.DeserializeDataTable(restResponse.Content))
                    Return ds
                Else
                    Throw WebApiException.CriarException(restResponse)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class

End Namespace
