' Sends a log object to the server's api\ServiceBus\GravarLog route and returns the string the
' route answers with. Unlike the other clients, it derives straight from RestRequest and owns its
' RestClient.
Imports System.Net
Imports RestSharp
Imports UAUApi.Models
Imports Newtonsoft.Json

Namespace wsLogging
    Public Class wsLogging
        Inherits RestRequest
        Public req As RestClient
        Public Sub New(URIApiServer As String)
            Try
                ' The header and the POST method are set once here, so every GravarLogWebservice
                ' call on this instance sends JSON by POST.
                MyBase.AddHeader("content-type", "application/json")
                MyBase.Method = RestSharp.Method.POST
                req = New RestClient()
                ' New Uri throws for Nothing or for a malformed or relative address, and the catch
                ' rethrows it, so construction fails.
                Dim URIBase As Uri = New Uri(URIApiServer)
                req.BaseUrl = URIBase
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Function GravarLogWebservice(ByVal log As Object) As String
            Dim objResult As String
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "api\ServiceBus\GravarLog"
                MyBase.AddJsonBody(log)

                response = CType(req.Execute(Me), RestResponse)

                If response.StatusCode = HttpStatusCode.OK Then
                    objResult = JsonConvert.DeserializeObject(Of String)(response.Content)
                Else
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
            Return objResult
        End Function

    End Class
End Namespace
