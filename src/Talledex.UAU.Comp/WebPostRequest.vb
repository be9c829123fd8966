Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Web.HttpUtility
Imports System.Security.Cryptography.X509Certificates

''' --------------------------------------<Classe de controle de requisições do tipo POST para APIs REST>-----------------------------------------------
''' <summary>
''' Responsável por efetuar requisições POST, sendo esta uma uma forma mais avançada para comunicações com uma APi baseada 
''' em requisições HTT
''' </summary>
Public Class WebPostRequest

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


    ''' ----------------------------------<Propriedade>-----------------------------------
    ''' <summary>
    ''' Controla qual será a instância de <see cref = "HttpWebResponse"></see> que será retornada na resposta
    ''' da requisição. Esta propriedade controla qual será este objeto de Resposta de uma forma dinâmica, contendo
    ''' todas as funcionalidades presentes no processo de requisição.
    ''' </summary>
    ''' <value>
    ''' <see cref = "HttpWebResponse"></see>
    ''' </value>
    Private Property Response As HttpWebResponse

    ''' ----------------------------------<Propriedade>---------------------------------------------------------
    ''' <summary>
    ''' Determina como leitura o Statu da requisição, retornando um Enum sobre o Status que a requisição obtem.
    ''' </summary>
    ''' <value>
    ''' <see cref = "Net.HttpStatusCode"></see>
    ''' </value>
    ''' <returns>Um Enum <see cref = "Net.HttpStatusCode"></see></returns>
    Public ReadOnly Property ResponseStatusCode() As HttpStatusCode
        Get
            ' Response is set only by ObterRespostaRequisicao. Reading this before that call
            ' throws NullReferenceException.
            Return Response.StatusCode
        End Get
    End Property

    ''' ----------------------------------<Propriedade>-----------------------------------
    ''' <summary>
    ''' Controla a lista de pares chave-valor da coleção de parâmetros.
    ''' </summary>
    ''' <value>
    ''' <see cref = "String"></see>
    ''' </value>
    Private Property ParametrosRequisicao As List(Of String)


    ''' ------------------------------------------<Cabeçalho do Método>----------------------------------------------------------
    ''' <summary>
    ''' Método responsável por adicionar um certificado a requisição 
    ''' </summary>
    ''' <param name="certificado">Certificados digitais para autenticar a identidade do cliente.</param>
    Public Sub addRequestCertificate(certificado As X509Certificate2)
        ' Call this after construction and before ObterRespostaRequisicao, since the certificate
        ' is attached to the request built in the constructor.
        Request.ClientCertificates.Add(certificado)
    End Sub


    ''' ---------------------------------------------<Cabeçalho do Método>-----------------------------------------------------
    ''' <summary>
    ''' Cria as informações, parâmetros e preferências para a requisição HTTP.
    ''' </summary>
    ''' <param name="url">Url da requisição.</param>
    ''' <param name="proxy">Informações, credenciais e configuração da conexão via proxy.</param>
    ''' <param name="cookieContainer">Cookies da requisição. Pode ser definidos como nothing. (opcional).</param>
    Public Sub New(url As String, proxy As WebProxy, Optional ByRef cookieContainer As CookieContainer = Nothing)
        Request = DirectCast(WebRequest.Create(url), HttpWebRequest)
        Request.CookieContainer = cookieContainer
        Request.Method = "POST"
        Request.Proxy = proxy

        ParametrosRequisicao = New List(Of String)
        ' This is a process-wide setting and affects every later request. The body is sent without
        ' waiting for a 100 Continue reply.
        System.Net.ServicePointManager.Expect100Continue = False
    End Sub


    ''' ------------------------------------------------<Cabeçalho do Método>------------------------------------------------
    ''' <summary>
    ''' Adiciona as informações de um parâmetro com o par chave-valor para a requisição.
    ''' </summary>
    ''' <param name="chave">Chave do parâmetro</param>
    ''' <param name="valor">Valor do parâmetro</param>
    Public Sub AdicionarParametroParaRequisicao(chave As String, valor As String)
        ' Key and value are stored as given, with no encoding. Duplicate keys are kept and all are
        ' sent.
        ParametrosRequisicao.Add($"{chave}={valor}")
    End Sub


    ''' ------------------------------------------<Cabeçalho do Método>----------------------------------------------------------
    ''' <summary>
    ''' Disparar a requisição e, em seguida, processa em modo texto <see cref = "Stream"></see> até retorna-lo.
    ''' </summary>
    ''' <returns>Retorna uma variável do tipo <see cref = "String"></see></returns>
    Public Function ObterRespostaRequisicao(Optional encode As String = "utf-8", Optional pathEncode As Boolean = False) _
        As String
        Try
            ' Also process-wide. It must be set before GetRequestStream opens the connection.
            System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls Or SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
            Request.ContentType = "application/x-www-form-urlencoded"
            Request.Headers.Add("CHARSET", "ISO-8859-1")
            Request.PreAuthenticate = True
            Request.UseDefaultCredentials = False

            ' For example, ("a","1") and ("b","x y") give "a=1&b=x y". With no parameters the body
            ' is empty and ContentLength is 0.
            Dim parametros As String = String.Join("&", ParametrosRequisicao.ToArray())
            ' IIf evaluates both branches, so UrlPathEncode always runs, but only the selected
            ' text is sent. Path encoding turns spaces into %20 and leaves & and = intact, so "b=x
            ' y" becomes "b=x%20y".
            Dim requestData As Byte() = Encoding.Default.GetBytes(IIf(pathEncode = True,
                                                                      UrlPathEncode(parametros.ToString()),
                                                                      parametros))
            ' ContentLength and the headers above must be set before GetRequestStream. They cannot
            ' be changed once the stream is open.
            Request.ContentLength = requestData.Length
            Using requestStream As Stream = Request.GetRequestStream()
                requestStream.Write(requestData, 0, requestData.Length)
                requestStream.Close()
            End Using

            Response = DirectCast(Request.GetResponse(), HttpWebResponse)
            Dim responseMessage As String = String.Empty
            ' Statuses 4xx and 5xx have already thrown WebException from GetResponse. Only other
            ' non-200 replies reach the Else branch.
            If Response.StatusCode = HttpStatusCode.OK Then
                Using responseStream As StreamReader = New StreamReader(Response.GetResponseStream(),
                                                                      Encoding.GetEncoding(encode))
                    responseMessage = responseStream.ReadToEnd()
                End Using
            Else
                Response.GetResponseStream().Close()
                Throw New Exception(
                    "Status da resposta de requisição: " & CInt(Response.StatusCode) & " - " &
                    Response.StatusDescription)
            End If

            Return responseMessage
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
