' Wraps two registry endpoints of the remote API on a request object derived from
' UAUApiServRequest, following the same steps each time: set Resource, optionally add a JSON body,
' then call req.Execute(Me). The two methods differ in how they treat the response status.
Imports UAUApi.Models
Imports UAUApi.Models.Registro
Imports System.Net
Imports Newtonsoft.Json.JsonConvert

Namespace wsRegistro
    Public Class wsRegistro
        Inherits UAUApiServRequest

        Public Sub New(ByVal URIApiServer As String, ByVal token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' Sends no body; a 200 reply is read as a JSON Boolean, and any other status becomes an
        ''' exception.
        ''' </summary>
        Public Function VerificarTipoBancoTeste() As Boolean
            Dim res As RestSharp.RestResponse = Nothing
            Try
                Resource = "Registro\VerificarTipoBancoTeste"

                res = DirectCast(req.Execute(Me), RestSharp.RestResponse)

                If res.StatusCode = HttpStatusCode.OK Then
                    Return DeserializeObject(Of Boolean)(res.Content)
                Else
                    Throw WebApiException.CriarException(res)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        Public Function ValidaConfiguracaoUsrSite(ByVal usrLogin As String, ByVal strItem As String, ByVal strConfiguracao As String, ByVal strValorDefault As String) As UAUApi.Models.ResultadoExecucao
            Dim res As RestSharp.RestResponse = Nothing
            Try
                Resource = "Registro\ValidaConfiguracaoUsrSite"

                Dim request As New UAUApi.Models.Registro.ValidaConfiguracaoUsrSiteRequest()

                request.usr_login = usrLogin
                request.item = strItem
                request.configuracao = strConfiguracao
                request.valor_default = strValorDefault

                Me.AddJsonBody(request)

                res = DirectCast(req.Execute(Me), RestSharp.RestResponse)

                ' There is no status check here: the status and the full response go to
                ' CriarResultadoExecucao, which builds the ResultadoExecucao that is returned, so
                ' this method does not turn a non-200 reply into an exception.
                Return WebApiException.CriarResultadoExecucao(res.StatusCode, res)
            Catch ex As Exception
                Throw
            End Try
        End Function
    End Class
End Namespace
