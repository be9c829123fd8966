' Two calls for the JustificativaPadrao endpoints, differing in input and result. One builds its
' request from a single tipo and returns a DataSet from JsonConvertCustom.DeserializeDataSet. The
' other takes a caller-built request and returns the raw reply text. Non-200 replies become the
' exception from WebApiException.CriarException in both.
Imports UAUApi.Models
Imports UAUApi.Models.JustificativaPadrao
Imports Newtonsoft.Json
Imports RestSharp
Imports System.Net

Namespace wsJustificativaPadrao
Public Class wsJustificativaPadrao : Inherits UAUApiServRequest

    Public Sub New(
                   URIApiServer As String,
                   token As String)
        MyBase.New(URIApiServer, token)
    End Sub

    ''' <summary>
    ''' The integer tipo is the request's only field; the 200 body is converted into a DataSet.
    ''' </summary>
    Public Function ConsultarJustificativasPadraoPorTipo(
                                                      tipo As Integer _
                                                      ) As DataSet
        Dim response As RestResponse = Nothing
        Try

            Resource = "JustificativaPAdrao\ConsultarJustificativasPadraoPorTipo"
            Dim params As New ConsultarJustificativasPadraoPorTipoRequest

            params.tipo = tipo

            AddJsonBody(params)
            response = req.Execute(Me)

            If response.StatusCode = HttpStatusCode.OK Then
                Return  JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Takes the same request type as the method above but returns the undecoded content, so the
    ''' caller parses the JSON itself.
    ''' </summary>
    Public Function RetornarJustificativasPadraoPorTipo(
        request As ConsultarJustificativasPadraoPorTipoRequest _
    ) As  string
        Dim response As RestResponse = Nothing
        Try

            Resource = "JustificativaPadrao\RetornarJustificativasPadraoPorTipo"
            AddJsonBody(request)
            response = req.Execute(Me)

            If response.StatusCode = HttpStatusCode.OK Then
                Return response.Content
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            ' Rethrows unchanged, keeping the original stack trace for callers.
            Throw
        End Try
    End Function

End Class
End Namespace
