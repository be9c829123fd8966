' Wraps the server's Unidade lookups, each returning a DataSet. A method sets Resource on this
' instance and attaches a request model as the JSON body when it has arguments. It then executes
' itself through req and hands a 200 body to JsonConvertCustom.DeserializeDataSet, while any other
' status becomes the exception from WebApiException.CriarException.
Imports Newtonsoft.Json
Imports RestSharp
Imports System.Net
Imports UAUApi.Models
Imports Dradevio.Utils

Namespace wsUnidade

    Public Class Unidade
        Inherits UAUApiServRequest

        Public Sub New(ByVal URIApiServer As String, ByVal token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' Takes no arguments and never calls AddJsonBody, so the request carries only the Resource
        ''' set here plus whatever the base class supplies.
        ''' </summary>
        Public Function ConsultarTodasUnidadesMedida() As DataSet
            Dim resp As RestResponse = Nothing
            Try
                Me.Resource = "Unidade\ConsultarTodasUnidadesMedida"
                resp = Me.req.Execute(Me)
                If resp.StatusCode = HttpStatusCode.OK Then
                    Dim result = JsonConvertCustom.DeserializeDataSet(resp.Content)
                    Return result
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                ' Rethrows unchanged, keeping the original stack trace.
                Throw
            End Try
        End Function
        ''' <summary>
        ''' TipoUnidade is a Byte, so only codes 0 through 255 can be requested.
        ''' </summary>
        Public Function ConsultarUnidadesPorTipoUnidade(ByVal TipoUnidade As Byte) As DataSet
            Dim resp As RestResponse = Nothing
            Try
                Me.Resource = "Unidade\ConsultarUnidadesPorTipoUnidade"
                Dim request As New UAUApi.Models.Unidade.ConsultarUnidadesPorTipoUnidadeRequest
                With request
                    .tipo_unidade = TipoUnidade
                End With
                Me.AddJsonBody(request)
                resp = Me.req.Execute(Me)
                If resp.StatusCode = HttpStatusCode.OK Then
                    Dim result = JsonConvertCustom.DeserializeDataSet(resp.Content)
                    Return result
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Sends the CodigoInsumo text together with the ColunaCodigoInsumo flag, which travels as
        ''' JSON true or false in the same request model.
        ''' </summary>
        Public Function ConsultarUnidadePorInsumo(ByVal CodigoInsumo As String, ByVal ColunaCodigoInsumo As Boolean) As DataSet
            Dim resp As RestResponse = Nothing
            Try
                Me.Resource = "Unidade\ConsultarUnidadePorInsumo"
                Dim request As New UAUApi.Models.Unidade.ConsultarUnidadePorInsumoRequest
                With request
                    .codigo_insumo = CodigoInsumo
                    .colunacodigo_insumo = ColunaCodigoInsumo
                End With
                Me.AddJsonBody(request)
                resp = Me.req.Execute(Me)
                If resp.StatusCode = HttpStatusCode.OK Then
                    Dim result = JsonConvertCustom.DeserializeDataSet(resp.Content)
                    Return result
                Else
                    Throw WebApiException.CriarException(resp)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

    End Class

End Namespace
