' Sends one inconsistency log record to the LogInconsistencia\GravarLogInconsistencia route. It
' sets the route and the JSON body on this instance and then calls req.Execute(Me). It returns
' nothing and throws only when the status is not 200.
Imports System.Net
Imports RestSharp
Imports UAUApi.Client.wsLogInconsistencia
Imports UAUApi.Models

Namespace wsLogInconsistencia

    Public Class wsLogInconsistencia
        Inherits UAUApiServRequest

        Public Sub New(ByVal URIApiServer As String, ByVal token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        Sub GravarLogInconsistencia(ByVal logi As Models.LogInconsistencia.LogInconsistencia)
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "LogInconsistencia\GravarLogInconsistencia"
                Dim body1 As New Models.LogInconsistencia.GravarLogInconsistenciaRequest
                ' The record is nested under the logi field of the wrapper, not sent as the body
                ' itself.
                body1.logi = logi
                MyBase.AddJsonBody(body1)
                response = req.Execute(Me)
                ' Any status other than 200 raises, even when the body is empty.
                If response.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

    End Class

End Namespace
