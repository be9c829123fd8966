Imports System.IO
Imports System.Net
Imports System.Text

''' --------------------------------------<Classe de controle de requisições do tipo GET para APIs REST>-----------------------------------------------
''' <summary>
''' Responsável por efetuar requisições GET, sendo esta uma forma mais simples de se estabelecer comunicação
''' com uma APi baseada em requisições HTT
''' </summary>
Public Class WebGetRequest

    ''' --------------------------------------------<Propriedade>------------------------------------------------
    ''' <summary>
    ''' Controla qual será a instância de <see cref = "HttpWebRequest"></see> que será retornada na resposta
    ''' da requisição. Esta propriedade controla qual será este objeto de Requisição de uma forma dinâmica, contendo
    ''' todas as funcionalidades presentes no processo de requisição.
    ''' </summary>
    ''' <value>
    ''' <see cref = "HttpWebRequest"></see>
    ''' </value>
    Private Property Request As HttpWebRequest


    ''' -----------------------------------------<Propriedade>---------------------------------------
    ''' <summary>
    ''' Controla qual será a instância de <see cref = "HttpWebResponse"></see> que será retornada na resposta
    ''' da requisição. Esta propriedade controla qual será este objeto de Resposta de uma forma dinâmica, contendo
    ''' todas as funcionalidades presentes no processo de requisição.
    ''' </summary>
    ''' <value>
    ''' <see cref = "HttpWebResponse"></see>
    ''' </value>
    Private Property Response As HttpWebResponse


    ''' ---------------------------------------------<Cabeçalho do Método>-----------------------------------------------------
    ''' <summary>
    ''' Cria as informações, parâmetros e preferências para a requisição HTTP.
    ''' </summary>
    ''' <param name="url">Url da requisição.</param>
    ''' <param name="proxy">Informações, credenciais e configuração da conexão via proxy.</param>
    ''' <param name="cookieContainer">Cookies da requisição. Pode ser definidos como nothing. (opcional).</param>
    Public Sub New(url As String, proxy As WebProxy, Optional ByRef cookieContainer As CookieContainer = Nothing)
        Request = DirectCast(WebRequest.Create(url), HttpWebRequest)
        ' The container is shared with the caller, so cookies set by the response land in it. When
        ' it is Nothing, cookies are not kept.
        Request.CookieContainer = cookieContainer
        Request.Method = "GET"
        Request.Proxy = proxy
    End Sub


    ''' ---------------------------------------------<Cabeçalho do Método>-----------------------------------------------------
    ''' <summary>
    ''' Disparar a requisição e retorna a resposta.
    ''' </summary>
    ''' <returns>Retorna uma variável do tipo <see cref = "Stream"></see></returns>
    Public Function getResponseStrem() As Stream
        ' The HttpWebResponse is not stored, so the returned stream is the only handle to it.
        ' Closing the stream releases the connection.
        Return DirectCast(Request.GetResponse(), HttpWebResponse).GetResponseStream
    End Function

    ''' ---------------------------------------------<Cabeçalho do Método>-----------------------------------------------------
    ''' <summary>
    ''' Disparar a requisição e, em seguida, processa em modo texto <see cref = "Stream"></see> até retorna-lo.
    ''' </summary>
    ''' <returns>Retorna uma variável do tipo <see cref = "String"></see></returns>
    Public Function ObterRespostaRequisicao(Optional encode As String = "utf-8") As String
        Try
            Using response As HttpWebResponse = DirectCast(Request.GetResponse(), HttpWebResponse)
                Dim responseMessage As String = String.Empty
                ' GetResponse already throws WebException for 4xx and 5xx replies. This branch only
                ' sees other non-200 statuses it returns, such as 201 or 204.
                If response.StatusCode = HttpStatusCode.OK Then
                    Using responseStream As StreamReader = New StreamReader(response.GetResponseStream(),
                                                                            Encoding.GetEncoding(encode))
                        responseMessage = responseStream.ReadToEnd()
                    End Using
                Else
                    Throw New Exception("Status da resposta de requisição: " & CInt(response.StatusCode) & " - " &
                                        response.StatusDescription)
                End If

                Return responseMessage
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
