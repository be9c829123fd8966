' Converts failed RestSharp responses from the UAU API into either a thrown WebApiException or an
' unsuccessful ResultadoExecucao carrying error messages. CriarException fills a nested
' ResponseHandler from the response. For a completed exchange it parses the body as an IIS HTML
' error page, a JSON array or a single JSON object; for a transport failure it uses RestSharp's
' error text. The private constructor then builds the exception message from Descricao and
' Mensagem, puts Detalhe in front of the stack trace and copies the status code.
' CriarResultadoExecucao branches on the status it is given: 200 is success, 500 is thrown through
' CriarException, and any other code is read as one JSON object into error messages. Option
' Compare Text makes the string equality tests below case-insensitive, so a page starting with
' "<!doctype" is also taken as HTML.
Option Compare Text

Imports System.Runtime.Serialization
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json
Imports RestSharp
Imports UAUApi.Models

#Region "WebApiException"

''' <summary>
''' Classe que representa uma exception caso o WebService responda com HttpStatus.InternalServerError ou seja qualquer outro que não seja um HttpStatus.OK
''' </summary>
''' <remarks></remarks>
Public Class WebApiException
    Inherits Exception

    ''' <summary>
    ''' The server-side detail text comes first, then the local .NET trace, joined by a space. A
    ''' Nothing on either side concatenates as an empty string, so this never throws.
    ''' </summary>
    Public Overrides ReadOnly Property StackTrace As String
        Get
            Return StackTraceValue + " " + MyBase.StackTrace
        End Get
    End Property
    ''' <summary>
    ''' Holds ResponseHandler.Detalhe as given to the constructor, for example the exception text
    ''' scraped from an IIS error page.
    ''' </summary>
    Private StackTraceValue As String

    Public ReadOnly Property StatusCode As Net.HttpStatusCode
        Get
            Return StatusCodeValue
        End Get
    End Property
    ''' <summary>
    ''' Copied from the RestSharp response by CriarException after the handler is built, so it never
    ''' comes from the body.
    ''' </summary>
    Private StatusCodeValue As Net.HttpStatusCode

    ''' <summary>
    ''' Contrutor padrão que possui todos os elementos que equivalem a classe <see cref="ResponseHandler"></see>
    ''' </summary>
    ''' <param name="RespHandle"></param>
    ''' <remarks></remarks>
    Private Sub New(ByVal RespHandle As ResponseHandler)
        ' The message becomes "Descricao - Mensagem" only when Descricao has non-blank text;
        ' otherwise it is just Mensagem. For example, Descricao "Erro HTTP 500" and Mensagem
        ' "Falha" give "Erro HTTP 500 - Falha", while Descricao "  " gives "Falha".
        MyBase.New(CStr(IIf(RespHandle.Descricao Is Nothing OrElse String.IsNullOrEmpty(RespHandle.Descricao.Trim), "", RespHandle.Descricao + " - ") & RespHandle.Mensagem))

        StackTraceValue = RespHandle.Detalhe
        StatusCodeValue = RespHandle.StatusCode
    End Sub

    ''' <summary>
    ''' Cria uma exception da API de forma 
    ''' </summary>
    ''' <param name="response"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CriarException(ByVal response As RestResponse) As WebApiException
        ' The Catch only rethrows. Parse failures therefore reach the caller as the wrapping
        ' Exception that GetResponseHandlerFormatAPI builds, not as a WebApiException.
        Try
            Dim Formats As ResponseHandler
            Select Case response.ResponseStatus
                Case Global.RestSharp.ResponseStatus.Completed
                    ' Completed means the HTTP exchange finished, even with an error status. When
                    ' the body parses to Nothing, for example an empty body, the status
                    ' description becomes the Mensagem instead.
                    Formats = If(ResponseHandler.GetResponseHandlerFormatAPI(response.Content), ResponseHandler.GetResponseHandlerDefault(response.StatusDescription))
                Case Else
                    ' This covers failures where no usable response arrived, such as a refused
                    ' connection or a timeout. Mensagem gets RestSharp's ErrorMessage, and Detalhe
                    ' gets the inner exception's message, or "" when there is none.
                    Formats = ResponseHandler.GetResponseHandlerDefault(response.ErrorMessage, If(response.ErrorException IsNot Nothing, response.ErrorException.Message, ""))
            End Select
            Formats.StatusCode = response.StatusCode
            Return New WebApiException(Formats)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The status argument, not response.StatusCode, picks the branch, so the caller decides which
    ''' status applies.
    ''' </summary>
    Public Shared Function CriarResultadoExecucao(ByVal status As Net.HttpStatusCode, ByVal response As RestResponse) As ResultadoExecucao
        Try
            Dim Resultado As New ResultadoExecucao
            Resultado.Sucesso = False
            ' On 200 the raw body is stored as a single message without any parsing.
            If status = Net.HttpStatusCode.OK Then
                Resultado.Sucesso = True
                Resultado.AddMensagem(response.Content)
            Else
                If status = Net.HttpStatusCode.InternalServerError Then
                    ' Only 500 escapes as an exception. Codes such as 400 or 404 come back as a
                    ' ResultadoExecucao with Sucesso False.
                    Throw CriarException(response)
                Else
                    Try
                        ' This path deserializes a single JSON object directly, without
                        ' GetResponseHandlerFormatAPI. An array or HTML body therefore fails here
                        ' and falls to the Catch below.
                        Dim Formats = JsonConvert.DeserializeObject(Of ResponseHandler)(response.Content)
                        If Formats IsNot Nothing Then
                            ' The Mensagem getter falls back to Message, so a body with only a
                            ' "Message" field still yields a message. Messages are added in the
                            ' order Mensagem, Detalhe, Descricao.
                            If Formats.Mensagem IsNot Nothing Then
                                Resultado.AddMensagem(Mensagem.TipoMensagem.Erro, Formats.Mensagem)
                            End If
                            If Formats.Detalhe IsNot Nothing Then
                                Resultado.AddMensagem(Mensagem.TipoMensagem.Erro, Formats.Detalhe)
                            End If
                            If Formats.Descricao IsNot Nothing Then
                                Resultado.AddMensagem(Mensagem.TipoMensagem.Erro, Formats.Descricao)
                            End If
                        End If

                    Catch ex As Exception
                        ' A body that is not JSON is kept whole, trimmed, as a message through the
                        ' single-argument overload.
                        Resultado.AddMensagem(response.Content.Trim)
                    End Try
                End If
            End If
            Return Resultado
        Catch ex As Exception
            Throw
        End Try
    End Function


    'Metodos Privados
#Region "Metodos Privados"
    ''' <summary>
    ''' Carries the fields read from an error body. DataContract makes Newtonsoft serialize only the
    ''' DataMember properties, which also excludes the MensagemValue backing field.
    ''' </summary>
    <DataContract()>
    Protected Class ResponseHandler

        Private Sub New()
            MensagemValue = Nothing
            Message = Nothing
        End Sub

        ''' <summary>
        ''' Função que traduz o objeto de resposta que é obtido pela desserializacao Deste objeto com os resultados retornados pela API de Erro 500 no Internet Information Server
        ''' </summary>
        ''' <param name="response"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetResponseHandlerFormatAPI(ByVal response As String) As ResponseHandler
            Try
                ' The prefix test runs on the untrimmed text, so a body with leading whitespace
                ' goes to the JSON paths instead.
                If response.Trim.Length > 10 AndAlso response.Substring(0, 9) = "<!DOCTYPE" Then
                    ' Each alternative grabs a heading, an exception-details line, a code block or
                    ' a pre block. Since "." stops at a newline, each match runs only to the end
                    ' of its line, and matches arrive in document order.
                    Dim regexs As Regex = New Regex("(\<span\>\<H1\>(.*))|(\<h2\> \<i\>)(.*)|(\<b\> Detalhes da Exceção:)(.*)|(\<code\>)\n+(.*)(\<\/code\>)|(\<pre\>\n+(.*))")
                    Dim matches As MatchCollection = regexs.Matches(response)

                    ' Shorter IIS pages lack those sections, so their <p> paragraphs are used
                    ' instead.
                    If matches.Count = 0 Then
                        Dim regexsCurto As Regex = New Regex("(<p>(.*?)<\/p>)")
                        matches = regexsCurto.Matches(response)
                    End If

                    Dim ArrayResposta = New ResponseHandler
                    ' The match index picks the field. Indexes 0 and 1 go to Descricao, 2 and 4 to
                    ' Mensagem, and 3 and every index from 5 up to Detalhe. With six matches,
                    ' Descricao gets 0 and 1, Mensagem gets 2 and 4, and Detalhe gets 3 and 5.
                    For i = 0 To matches.Count - 1
                        Select Case i
                            Case 0, 1
                                '<h2> <i>Erro HTTP 500.30 - ASP.NET Core app failed to start</i></h2>

                                ArrayResposta.Descricao += " " + RemoveHtmlTag(matches.Item(i).Value)
                            Case 2, 4
                                '<code>Warning: Tag use before creation, was ignored
                                '<pre> caminho onde ocorreu o erro </pre>

                                ArrayResposta.Mensagem += " " + RemoveHtmlTag(matches.Item(i).Value)
                            Case Else
                                '<b> Detalhes da Exceção:</b>
                                '<code>System.ArgumentException: ... </code>

                                ArrayResposta.Detalhe += " " + RemoveHtmlTag(matches.Item(i).Value)
                        End Select
                    Next
                    ' Each append starts with a space, so the trims remove it. A field that got no
                    ' match stays Nothing.
                    If ArrayResposta.Mensagem IsNot Nothing Then ArrayResposta.Mensagem = ArrayResposta.Mensagem.Trim()
                    If ArrayResposta.Detalhe IsNot Nothing Then ArrayResposta.Detalhe = ArrayResposta.Detalhe.Trim()
                    If ArrayResposta.Descricao IsNot Nothing Then ArrayResposta.Descricao = ArrayResposta.Descricao.Trim()

                    Return ArrayResposta
                ElseIf response.Trim.Length > 2 AndAlso response.Substring(0, 1) = "[" Then
                    ' Every element of a JSON array is folded into one handler, with each field
                    ' joined by " - ".
                    Dim listaRespostas = JsonConvert.DeserializeObject(Of List(Of ResponseHandler))(response)
                    Dim ArrayResposta = New ResponseHandler
                    For Each RespostaDeserializada In listaRespostas
                        ' A field that is Nothing compares equal to "", so the first element adds
                        ' no separator. Descricao "A" then "B" gives "A - B", and a Nothing in the
                        ' second element gives "A - ".
                        ArrayResposta.Descricao &= IIf(ArrayResposta.Descricao = "", "", " - ") & RespostaDeserializada.Descricao
                        ArrayResposta.Detalhe &= IIf(ArrayResposta.Detalhe = "", "", " - ") & RespostaDeserializada.Detalhe
                        ArrayResposta.Mensagem &= IIf(ArrayResposta.Mensagem = "", "", " - ") & RespostaDeserializada.Mensagem
                    Next

                    Return ArrayResposta
                End If

                ' A body that is neither HTML nor an array must be one JSON object. An empty body
                ' yields Nothing, which CriarException replaces with its default.
                Return JsonConvert.DeserializeObject(Of ResponseHandler)(response)
            Catch ex As Exception
                ' The raw body and the parser's message are folded into the text. The original
                ' exception is not attached as InnerException.
                Throw New Exception("O serviço de tratamento de exceção do UAU Web, não estava preparado para resolver o resultado da exceção vinda da API: " + response + "ERRO: " + ex.Message)
            End Try

        End Function

        ''' <summary>
        ''' Função que traduz o objeto que é retornado como Default se nada de erro acontecer com a API como (ConnectionRefused)
        ''' </summary>
        ''' <param name="mensagem"></param>
        ''' <param name="detalhes"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function GetResponseHandlerDefault(ByVal mensagem As String, Optional detalhes As String = "") As ResponseHandler
            ' Descricao stays Nothing here, so the WebApiException message is exactly mensagem.
            Try
                Return New ResponseHandler() With {
                    .Mensagem = mensagem,
                    .Detalhe = detalhes
                }
            Catch ex As Exception
                Throw New Exception("O serviço de tratamento de exceção do UAU Web, não estava preparado para resolver o resultado da exceção vinda da API: " + mensagem + "ERRO: " + ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Retira as Tags de um texto <>
        ''' </summary>
        ''' <param name="valor">Código |HTML</param>
        ''' <returns>Nova String sem Tags Html</returns>
        ''' <remarks></remarks>
        Private Shared Function RemoveHtmlTag(ByVal valor As String) As String

            ' Splitting on ">" leaves pieces of the form "text<tag". Pieces that start with "<"
            ' are pure tags and are skipped; from the others, only the text before the next "<" is
            ' kept. For example, "<h2> <i>Erro 500</i></h2>" yields just "Erro 500".
            Dim Split = valor.Split(">"c)
            Dim val() As String
            Dim texto As String = ""
            For Each Pq In Split
                If Pq.Trim.Length > 0 AndAlso Not Pq.Trim.Substring(0, 1) = "<" Then
                    val = Pq.Trim.Split("<"c)
                    texto &= " " + val(0).Trim
                End If
            Next
            ' Kept pieces are joined by single spaces, and the leading one is trimmed.
            Return texto.Trim
        End Function

#End Region

#Region "PROPRIEDADES"
        <DataMember()>
        Public Property Detalhe As String
        ''' <summary>
        ''' Reading returns Message when MensagemValue is Nothing and Message is set, so JSON with
        ''' either "Mensagem" or "Message" fills it. Writing sets only MensagemValue.
        ''' </summary>
        <DataMember()>
        Public Property Mensagem As String
            Get
                If MensagemValue Is Nothing AndAlso Not Message Is Nothing Then
                    Return Message
                Else
                    Return MensagemValue
                End If
            End Get
            Set(value As String)
                MensagemValue = value
            End Set
        End Property
        Private MensagemValue As String
        <DataMember()>
        Public Property Descricao As String
        <DataMember()>
        Public Property Message As String
        ''' <summary>
        ''' CriarException overwrites this after parsing, so any value in the body is replaced by
        ''' the real response status.
        ''' </summary>
        <DataMember()>
        Public Property StatusCode As Net.HttpStatusCode

#End Region
    End Class

End Class

#End Region
