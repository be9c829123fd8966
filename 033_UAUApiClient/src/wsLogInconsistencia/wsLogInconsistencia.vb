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
                body1.logi = logi
                MyBase.AddJsonBody(body1)
                response = req.Execute(Me)
                ' Only a non-200 reply that carries a body raises an error. A failed call with
                ' empty content returns silently and looks the same as success to the caller.
                If response.StatusCode <> HttpStatusCode.OK AndAlso Not String.IsNullOrEmpty(response.Content) Then
                    Throw WebApiException.CriarException(response)
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub

    End Class

End Namespace
