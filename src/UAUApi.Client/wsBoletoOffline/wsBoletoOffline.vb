' Client for the offline slip endpoints. It uses the same request sequence as the other services:
' ObtemCargaDeBoletos turns the JSON load for a reference date into an XML element, and
' AtualizaDadosBoletosReimpressos sends an XML document back and returns the server's string
' reply.
Imports System.Xml
Imports Newtonsoft.Json
Imports RestSharp
Imports Dradevio.Utils
Imports UAUApi.Models.BoletoOffline

Namespace wsBoletoOffline
Public Class wsBoletoOffline
    Inherits UAUApiServRequest
    Public Sub New(ByVal URIApiServer As String, ByVal token As String)
        MyBase.New(URIApiServer, token)
    End Sub
    Public Function AtualizaDadosBoletosReimpressos(ByVal CargaDeBoletos As XmlNode) As String
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "BoletoOffline\AtualizaDadosBoletosReimpressos"
            Dim request = New AtualizaDadosBoletosReimpressosRequest
            ' The cast succeeds only for an XmlDocument or Nothing. Any other node, such as the
            ' XmlElement that ObtemCargaDeBoletos returns, throws InvalidCastException.
            request.cargade_boletos = CType(CargaDeBoletos, XmlDocument)
            ' The Newtonsoft serializer is set on the object and stays set for any later call made
            ' on the same instance.
            Me.JsonSerializer = NewtonsoftJsonSerializer.Default
            Me.AddJsonBody(request)
            response = Me.req.Execute(Me)
            If response.StatusCode = Net.HttpStatusCode.OK Then
                Dim retorno = JsonConvert.DeserializeObject(Of String)(response.Content)
                Return retorno
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function ObtemCargaDeBoletos(ByVal DataReferencia As Date) As XmlElement
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "BoletoOffline\ObtemCargaDeBoletos"
            Dim request = New ObtemCargaDeBoletosRequest
            request.data_referencia = DataReferencia
            Me.AddJsonBody(request)
            response = Me.req.Execute(Me)
            If response.StatusCode = Net.HttpStatusCode.OK Then
                ' The JSON needs a single root property to become an XML document. If the
                ' conversion gives Nothing, the ?. operator makes the method return Nothing.
                Dim retorno = JsonConvert.DeserializeXmlNode(response.Content)?.DocumentElement
                Return retorno
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
End Namespace
