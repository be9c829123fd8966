' Calls mobile endpoints of the API server through the inherited request object. Each method sets
' Resource, may attach a JSON body, then runs req.Execute(Me), so the request is built from this
' instance's current state. Resource and body must be set before Execute. A 200 response is
' deserialized with Json.NET, or simply accepted for the log call. Any other status becomes an
' exception from WebApiException.CriarException.
Option Compare Text

Imports System.Net
Imports Newtonsoft.Json
Imports RestSharp
Imports UAUApi.Models.Mobile
Imports UAUApi.Models.Dashboard

Namespace wsMobile
Partial Public Class wsMobile
    Inherits UAUApiServRequest

    Public Sub New(ByVal URIApiServer As String, ByVal token As String)
        MyBase.New(URIApiServer, token)
    End Sub

    Public Function getHospedagemMobileWebAPI() As String
        Dim resp As RestResponse = Nothing

        Try
            Resource = "Mobile\HospedagemMobileWebAPI"

            resp = req.Execute(Me)

            If resp.StatusCode = HttpStatusCode.OK Then
                ' The body is a JSON string literal, so deserializing to String strips its quotes
                ' and escapes.
                Return JsonConvert.DeserializeObject(Of String)(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>Consultar Quantidade de Processos para Aprovação</summary>
    ''' <param name="params">Parâmetros para realizar a consulta</param>
    ''' <returns>Retorna a quantidade de processos para aprovação</returns>
    Function ConsultarQuantidadeProcessosAprovacao(params As ConsultarQntProcessoAprovacaoRequest) As QntProcessoAprovacaoResponse
        Try
            Resource = "Mobile\QuantidadeProcessosUAUAprovacao"
            AddJsonBody(params)
            ' Declared as Object, so StatusCode and Content are resolved by late binding at run
            ' time.
            Dim response As Object = req.Execute(Me)

            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of QntProcessoAprovacaoResponse)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sends no return value: success is signalled only by the absence of an exception.
    ''' </summary>
    Sub GravaLogErro(descricao As String, classe As String, metodo As String, os As String, aplicativo As String, versao As String, atividade As String)
        Dim resp As RestResponse = Nothing

        Try
            Resource = "Mobile\GravaLogErro"

            Dim params As New GravaLogErroRequest
            With params
                .aplicativo = aplicativo
                .atividade = atividade
                .classe = classe
                .descricao = descricao
                .metodo = metodo
                .os = os
                .versao = versao
            End With

            AddJsonBody(params)

            resp = req.Execute(Me)

            If resp.StatusCode <> HttpStatusCode.OK Then
                Throw WebApiException.CriarException(resp)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
End Namespace
