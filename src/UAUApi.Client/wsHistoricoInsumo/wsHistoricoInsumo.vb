' Fetches the history of an insumo for a report period from the HistoricoInsumo route as a
' DataSet. The seven arguments are copied into a request model and sent as the JSON body of this
' object through req.Execute. A 200 OK reply is rebuilt by JsonConvertCustom, and any other status
' throws the exception built by WebApiException.CriarException.
Imports RestSharp
Imports UAUApi.Models
Imports UAUApi.Models.HistoricoInsumo
Imports Newtonsoft.Json
Imports System.Net

Namespace wsHistoricoInsumo
    Public Class wsHistoricoInsumo : Inherits UAUApiServRequest
        Public Sub New(ByVal URIApiServer As String, ByVal token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' Consultar dados para o histórico do insumo no período
        ''' </summary>
        Public Function ConsultaHistoricoInsumo(ByVal codigo_empresa As Integer,
                                                ByVal codigo_obra As String,
                                                ByVal codigo_fornecedor As Integer,
                                                ByVal codigo_insumo As String,
                                                ByVal periodo_relatorio As Integer,
                                                ByVal busca_fornecedor As Boolean,
                                                ByVal busca_obra As Boolean) As DataSet

            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "HistoricoInsumo\ConsultaHistoricoInsumo"

                Dim param As New ConsultaHistoricoInsumoRequest()
                param.codigo_empresa = codigo_empresa
                param.codigo_fornecedor = codigo_fornecedor
                param.codigo_insumo = codigo_insumo
                param.codigo_obra = codigo_obra
                param.periodo_relatorio = periodo_relatorio
                ' The two Boolean flags travel under differently named fields: busca_fornecedor
                ' goes into sepor_fornecedor and busca_obra into sepor_obra. Renaming either side
                ' must keep this mapping.
                param.sepor_fornecedor = busca_fornecedor
                param.sepor_obra = busca_obra
                MyBase.AddJsonBody(param)

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then
                    Return JsonConvertCustom.DeserializeDataSet(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

    End Class
End Namespace
