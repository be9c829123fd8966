' Wraps the service's ConfigGerais endpoints as blocking calls made through one request object.
' Each public method sets the inherited Resource path and, when it has arguments, builds a request
' model and attaches it with AddJsonBody. It then passes the instance itself to req.Execute, so
' the path and body set just before are what that call sends. A 200 reply is decoded by Json.NET
' into a string, a string array or CasaDecimal, and any other status becomes an exception from
' WebApiException.CriarException. Resource and the body are state on the instance, so each method
' must set them before calling Execute.
Imports System.Net
Imports Newtonsoft.Json
Imports RestSharp
Imports UAUApi.Models
Imports UAUApi.Models.ConfigGerais

Namespace wsConfigGerais
    Public Class wsConfigGerais
        Inherits UAUApiServRequest

        ''' <summary>
        ''' Hands the server address and token unchanged to the base constructor and does nothing
        ''' else, so every method relies on what the base class builds from these two values,
        ''' including the req executor.
        ''' </summary>
        Public Sub New(URIApiServer As String, token As String)
            MyBase.New(URIApiServer, token)
        End Sub

        ''' <summary>
        ''' Sends the item, configuration and value together in a GravarConfigGeralRequest body and
        ''' returns the server's reply decoded as one JSON string.
        ''' </summary>
        Public Function GravarConfigGeral(strItem As String, strConfiguracao As String, strValor As String) As String
            Dim response As RestResponse = Nothing
            Try
                Resource = "ConfigGerais\GravarConfigGeral"


                Dim info As New GravarConfigGeralRequest
                info.strItem = strItem
                info.strConfiguracao = strConfiguracao
                info.strValor = strValor


                ' The body must be attached before req.Execute, because Execute receives this same
                ' instance and sends whatever it holds at that moment.
                AddJsonBody(info)

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then

                    ' The reply is a JSON string literal, so decoding removes the quotes and
                    ' escapes. A body of "\"abc\"" becomes abc, and a body of null gives Nothing
                    ' rather than an empty string.
                    Dim intResult = JsonConvert.DeserializeObject(Of String)(response.Content)
                    Return intResult
                Else
                    ' A non-200 reply never returns. CriarException builds the exception from the
                    ' whole response, and that exception is thrown to the caller.
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                ' A bare Throw keeps the original stack trace, so callers get the WebApiException
                ' or the transport error exactly as it was raised inside the Try.
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Takes no arguments and attaches no body. Only the resource path differs from
        ''' GravarConfigGeral, and the reply is decoded the same way.
        ''' </summary>
        Public Function RetornarVersaoBD() As String
            Dim response As RestResponse = Nothing
            Try
                Resource = "ConfigGerais\RetornarVersaoBD"


                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then

                    Dim intResult = JsonConvert.DeserializeObject(Of String)(response.Content)
                    Return intResult
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Follows the same steps as RetornarVersaoBD, but against the RetornarVersaoWS path.
        ''' </summary>
        Public Function RetornarVersaoWS() As String
            Dim response As RestResponse = Nothing
            Try
                Resource = "ConfigGerais\RetornarVersaoWS"


                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then

                    Dim intResult = JsonConvert.DeserializeObject(Of String)(response.Content)
                    Return intResult
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Expects the body to be a JSON array of strings. For example, ["a","b"] gives a
        ''' two-element array, while a JSON null gives Nothing instead of an empty array.
        ''' </summary>
        Public Function InformacoesServidor() As String()
            Dim response As RestResponse = Nothing
            Try
                Resource = "ConfigGerais\InformacoesServidor"


                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then

                    Dim intResult = JsonConvert.DeserializeObject(Of String())(response.Content)
                    Return intResult
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' The company number and configuration name go in the body as the model's empresa and
        ''' configuracao fields, not in the resource path.
        ''' </summary>
        Public Function RetornarConfiguracaoEmpresa(intEmpresa As Integer, strConfiguracao As String) As String
            Dim response As RestResponse = Nothing
            Try
                Resource = "ConfigGerais\RetornarConfiguracaoEmpresa"


                Dim info As New RetornarConfiguracaoEmpresaRequest
                info.empresa = intEmpresa
                info.configuracao = strConfiguracao


                AddJsonBody(info)

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then

                    Dim intResult = JsonConvert.DeserializeObject(Of String)(response.Content)
                    Return intResult
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Mirrors RetornarConfiguracaoEmpresa, but sends item and configuracao as strings instead
        ''' of a company number.
        ''' </summary>
        Public Function RetornarConfiguracoesGerais(strItem As String, strConfiguracao As String) As String
            Dim response As RestResponse = Nothing
            Try
                Resource = "ConfigGerais\RetornarConfiguracoesGerais"


                Dim info As New RetornarConfiguracoesGeraisRequest
                info.item = strItem
                info.configuracao = strConfiguracao


                AddJsonBody(info)

                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then

                    Dim intResult = JsonConvert.DeserializeObject(Of String)(response.Content)
                    Return intResult
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Json.NET maps the 200 body onto CasaDecimal by property name. Properties missing from
        ''' the JSON keep the values a new CasaDecimal starts with.
        ''' </summary>
        Public Function ObterConfiguracaoDeCasasDecimais() As CasaDecimal
            Dim response As RestResponse = Nothing
            Try
                Resource = "ConfigGerais\ObterConfiguracaoDeCasasDecimais"


                response = req.Execute(Me)

                If response.StatusCode = HttpStatusCode.OK Then

                    Dim intResult = JsonConvert.DeserializeObject(Of CasaDecimal)(response.Content)
                    Return intResult
                Else
                    Throw WebApiException.CriarException(response)
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function


        ''' <summary>
        ''' Returns nothing on success. The attempt count is a Byte, so callers can only send values
        ''' from 0 through 255.
        ''' </summary>
        Public Sub GravarTentativasLogon(strUsuario As String, bytNumTentativas As Byte)
            Dim response As RestResponse = Nothing
            Try
                Resource = "ConfigGerais\GravarTentativasLogon"


                Dim info As New GravarTentativasLogonRequest
                info.usuario = strUsuario
                info.num_tentativas = bytNumTentativas


                AddJsonBody(info)

                response = req.Execute(Me)

                ' Any status other than 200 raises, even when the body is empty.
                If response.StatusCode <> HttpStatusCode.OK Then
                    Throw WebApiException.CriarException(response)
                End If

                Return

            Catch ex As Exception
                Throw
            End Try
        End Sub

    End Class
End Namespace
