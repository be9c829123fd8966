' Fetches the table served by the Marca\ConsultarMarca route as a DataTable, sending no body; any
' status other than 200 becomes the exception built by WebApiException.CriarException.
Imports UAUApi.Models
Imports RestSharp
Imports System.Net
Imports Newtonsoft.Json

Namespace WsMarca
    Public Class WsMarca
        Inherits UAUApiServRequest
        Public Sub New(ByVal URIApiServer As String, ByVal token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        Function ConsultarMarca() As DataTable
            Dim objResult As DataTable
            Dim response As RestResponse = Nothing
            Try
                MyBase.Resource = "Marca\ConsultarMarca"
                response = req.Execute(Me)

                ' Only a 200 reply is deserialized; on any other status the throw means objResult
                ' is never returned.
                If response.StatusCode = HttpStatusCode.OK Then
                    objResult = JsonConvertCustom.DeserializeDataTable(response.Content)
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
