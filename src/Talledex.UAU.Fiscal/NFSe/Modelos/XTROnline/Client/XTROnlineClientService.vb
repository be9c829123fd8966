' Sends NFS-e operations as JSON POST requests to a municipal webservice and turns the replies
' into XTROnlineResponse objects. Each public operation copies the stored credentials into an
' XTROnlineModel, posts it to the base URL plus a query suffix that selects the action, and checks
' the HTTP result. It then cuts any text before the first brace and deserializes what remains.
' Credentials must be set with DefinirCredenciais before any operation; otherwise the requests
' carry userid 0 and a Nothing token. Request execution and JSON parsing come from the inherited
' ApiBase.
Imports Talledex.UAU.Api.Client.Core.Servicos.RestSharp
Imports Talledex.UAU.Api.Client.Core.Enumeradores
Imports Talledex.UAU.Fiscal.NFSe.Modelos.XTROnline.Models

Namespace NFSe.Modelos.XTROnline.Client

    ''' <summary>
    ''' Cliente para conexão com o webservice XTR Online
    ''' </summary>
    Friend Class XTROnlineClientService
        Inherits ApiBase

        ' Configurações compartilhadas
        Private Const _USER_AGENT As String = "UAU/10.06 (compatible; UAU software empresarial versão 10.06)"
        ''' <summary>
        ''' Stored in seconds; CriarRequisicao multiplies by 1000, so each route gets a 120000
        ''' millisecond timeout.
        ''' </summary>
        Private Const _TIMEOUT_SECONDS As Integer = 120

        ''' <summary>
        ''' Kept apart from the base address because every route is built as this URL plus a query
        ''' suffix, and the error messages quote it.
        ''' </summary>
        Private ReadOnly _urlBase As String
        ''' <summary>
        ''' Copied into every request body; it stays 0 until DefinirCredenciais is called.
        ''' </summary>
        Private _userid As Integer
        ''' <summary>
        ''' Sent with userid in every request body; it stays Nothing until DefinirCredenciais is
        ''' called.
        ''' </summary>
        Private _token As String

        ''' <summary>
        ''' Construtor com URL base
        ''' </summary>
        ''' <param name="urlBase">URL base do webservice</param>
        Public Sub New(urlBase As String)
            ' The base is created with an empty address, and the real one is applied just below
            ' through SetEnderecoBase.
            MyBase.New("")
            _urlBase = urlBase
            SetEnderecoBase(urlBase)
        End Sub

        ''' <summary>
        ''' Define as credenciais de autenticação
        ''' </summary>
        ''' <param name="userid">Usuário</param>
        ''' <param name="token">Senha</param>
        Friend Sub DefinirCredenciais(userid As Integer, token As String)
            ' Nothing checks the values here; calls made after this point use the new pair.
            _userid = userid
            _token = token
        End Sub

        ''' <summary>
        ''' Retorna a URL base configurada
        ''' </summary>
        ''' <returns>URL base do webservice</returns>
        Public Function RetornaURLServico() As String
            Return _urlBase
        End Function

        ''' <summary>
        ''' Envia uma nota fiscal para o webservice
        ''' </summary>
        ''' <param name="nota">Model da nota a ser enviada</param>
        ''' <returns>Resposta do webservice</returns>
        Public Function EnviarNota(nota As XTROnlineModel) As XTROnlineResponse
            Dim request As New ApiRequest()

            ' Define credenciais
            nota.Userid = _userid
            nota.Token = _token
            ' Id and Nr_nota are forced to zero on the caller's model before sending, so values
            ' left from an earlier response are never posted with a new note.
            nota.Id = 0
            nota.Nr_nota = 0

            ' The body is serialized only after the credential and id fields are set; moving this
            ' line up would send the old values.
            request.AddObjectJson(nota)

            ' All actions share the same URL and differ only in the query string, here "?salvar";
            ' every one is a JSON POST.
            Dim apiRota As ApiMethodRoute = CriarRequisicao(_urlBase & "?salvar", TipoMetodo.POST, TipoContent.JSON)
            Dim resultado As ApiResponse = ExecutarRequest(apiRota, request, False, Nothing)

            ' Validation runs before deserialization, so transport and HTTP failures reach the
            ' user as messages naming the operation rather than as JSON parse errors.
            ValidarRespostaHttp(resultado, "envio de nota")
            Return DeserializarRespostaLimpa(Of XTROnlineResponse)(resultado.Resposta)
        End Function

        ''' <summary>
        ''' Consulta uma RPS por número
        ''' </summary>
        ''' <param name="nrrps">Número da RPS</param>
        ''' <returns>Resposta do webservice</returns>
        Public Function ConsultarRPS(nrrps As Integer) As XTROnlineResponse
            Dim request As New ApiRequest()
            Dim apiRota As ApiMethodRoute
            Dim resultado As ApiResponse

            ' Only the credentials and the RPS number are filled; every other field keeps its
            ' default when serialized.
            Dim xtrOnlineModel As New XTROnlineModel() With {
                .Userid = _userid,
                .Token = _token,
                .Nrrps = nrrps
            }

            request.AddObjectJson(xtrOnlineModel)

            apiRota = CriarRequisicao(_urlBase & "?rps", TipoMetodo.POST, TipoContent.JSON)
            resultado = ExecutarRequest(apiRota, request, False, Nothing)

            ValidarRespostaHttp(resultado, "consulta de RPS")
            Return DeserializarRespostaLimpa(Of XTROnlineResponse)(resultado.Resposta)
        End Function

        ''' <summary>
        ''' Cancela uma nota fiscal
        ''' </summary>
        ''' <param name="id">ID da nota</param>
        ''' <param name="nrNota">Número da nota</param>
        ''' <param name="motivoCancelamento">Motivo do cancelamento</param>
        ''' <returns>Resposta do webservice</returns>
        Public Function CancelarNota(id As Integer, nrNota As Integer, motivoCancelamento As String) As XTROnlineResponse
            Dim request As New ApiRequest()
            Dim apiRota As ApiMethodRoute
            Dim resultado As ApiResponse

            ' Cancelling sends both the note id and its number together with the reason text.
            Dim xtrOnlineModel As New XTROnlineModel() With {
                .Userid = _userid,
                .Token = _token,
                .Id = id,
                .Nr_nota = nrNota,
                .Motivo_canc = motivoCancelamento
            }

            request.AddObjectJson(xtrOnlineModel)

            apiRota = CriarRequisicao(_urlBase & "?cancelar", TipoMetodo.POST, TipoContent.JSON)
            resultado = ExecutarRequest(apiRota, request, False, Nothing)

            ValidarRespostaHttp(resultado, "cancelamento de nota")
            Return DeserializarRespostaLimpa(Of XTROnlineResponse)(resultado.Resposta)
        End Function

        ''' <summary>
        ''' Consulta uma nota por ID
        ''' </summary>
        ''' <param name="id">ID da nota</param>
        ''' <returns>Resposta do webservice</returns>
        Public Function ConsultarNotaPorId(id As Integer) As XTROnlineResponse
            Dim request As New ApiRequest()
            Dim apiRota As ApiMethodRoute
            Dim resultado As ApiResponse

            ' Posts to the same "?rps" query as ConsultarRPS; the body differs only in carrying Id
            ' while Nrrps keeps its default.
            Dim xtrOnlineModel As New XTROnlineModel() With {
                .Userid = _userid,
                .Token = _token,
                .Id = id
            }

            request.AddObjectJson(xtrOnlineModel)

            apiRota = CriarRequisicao(_urlBase & "?rps", TipoMetodo.POST, TipoContent.JSON)
            resultado = ExecutarRequest(apiRota, request, False, Nothing)

            ValidarRespostaHttp(resultado, "consulta de nota")
            Return DeserializarRespostaLimpa(Of XTROnlineResponse)(resultado.Resposta)
        End Function

        ''' <summary>
        ''' Valida a resposta HTTP e lança exceções amigáveis em caso de erro
        ''' </summary>
        ''' <param name="response">Resposta da chamada HTTP</param>
        ''' <param name="operacao">Nome da operação em andamento (ex: "envio de nota", "consulta de RPS")</param>
        Private Sub ValidarRespostaHttp(response As ApiResponse, operacao As String)
            ' A missing response object is treated as a failure to reach the server at all.
            If response Is Nothing Then
                Throw New InvalidOperationException(
                    "Não foi possível conectar ao servidor da prefeitura." & vbCrLf &
                    $"Operação: {operacao}" & vbCrLf &
                    $"URL: {_urlBase}" & vbCrLf & vbCrLf &
                    "O sistema do município pode estar fora do ar.")
            End If

            ' An exception counts as a communication error only when no body arrived; if a body is
            ' present, the checks below still run and the body may be deserialized.
            If response.ErroException IsNot Nothing AndAlso String.IsNullOrEmpty(response.Resposta) Then
                Throw New InvalidOperationException(
                    "Erro de comunicação com o servidor da prefeitura." & vbCrLf &
                    $"Operação: {operacao}" & vbCrLf & vbCrLf &
                    "O sistema do município pode estar fora do ar ou inacessível." & vbCrLf &
                    $"Detalhes: {response.ErroException.Message}")
            End If

            ' These specific statuses throw whether or not a body came back, so any JSON error
            ' detail in those replies is discarded.
            Select Case response.StatusCode
                Case ResponseStatusCode.NotFound
                    Throw New InvalidOperationException(
                        "Webservice da prefeitura não encontrado (HTTP 404)." & vbCrLf &
                        $"Operação: {operacao}" & vbCrLf &
                        $"URL: {_urlBase}" & vbCrLf & vbCrLf &
                        "O sistema do município pode estar fora do ar ou o endereço foi alterado." & vbCrLf &
                        "Entre em contato com a prefeitura ou com a XTR Tecnologia para verificar.")

                Case ResponseStatusCode.InternalServerError
                    Throw New InvalidOperationException(
                        "O servidor da prefeitura retornou erro interno (HTTP 500)." & vbCrLf &
                        $"Operação: {operacao}" & vbCrLf & vbCrLf &
                        "O sistema do município pode estar com problemas." & vbCrLf &
                        "Tente novamente mais tarde.")

                Case ResponseStatusCode.Unauthorized
                    Throw New InvalidOperationException(
                        "Falha na autenticação com o servidor da prefeitura (HTTP 401)." & vbCrLf &
                        $"Operação: {operacao}" & vbCrLf & vbCrLf &
                        "Verifique se o Usuário (userid) e Senha (token) estão corretos.")

                Case ResponseStatusCode.Forbidden
                    Throw New InvalidOperationException(
                        "Acesso negado pelo servidor da prefeitura (HTTP 403)." & vbCrLf &
                        $"Operação: {operacao}" & vbCrLf & vbCrLf &
                        "Verifique as credenciais de acesso junto à XTR Tecnologia.")

                Case ResponseStatusCode.TimeOut
                    Throw New InvalidOperationException(
                        "O servidor da prefeitura demorou muito para responder (Timeout)." & vbCrLf &
                        $"Operação: {operacao}" & vbCrLf & vbCrLf &
                        "O sistema do município pode estar sobrecarregado." & vbCrLf &
                        "Tente novamente mais tarde.")

                Case Else
                    ' Any other unsuccessful status throws only when the body is empty; for
                    ' example, a failed reply with a JSON body passes through and is deserialized
                    ' as a normal XTROnlineResponse.
                    If Not response.ExecucaoSucesso AndAlso String.IsNullOrEmpty(response.Resposta) Then
                        ' Falls back to the enum name only when StatusMensagem is Nothing; an
                        ' empty message is kept as is.
                        Dim statusDescricao As String = If(response.StatusMensagem, response.StatusCode.ToString())
                        Throw New InvalidOperationException(
                            "O servidor da prefeitura retornou erro." & vbCrLf &
                            $"Operação: {operacao}" & vbCrLf &
                            $"Status: {statusDescricao}" & vbCrLf & vbCrLf &
                            "O sistema do município pode estar fora do ar.")
                    End If
            End Select
        End Sub

        ''' <summary>
        ''' Cria uma requisição com configurações padrão
        ''' </summary>
        ''' <param name="rota">Rota do endpoint</param>
        ''' <param name="metodo">Método HTTP (padrão POST)</param>
        ''' <param name="tipoConteudo">Tipo de conteúdo (padrão JSON)</param>
        ''' <returns>Requisição configurada</returns>
        Private Function CriarRequisicao(rota As String,
                                         Optional metodo As TipoMetodo = TipoMetodo.POST,
                                         Optional tipoConteudo As TipoContent = TipoContent.JSON) As ApiMethodRoute

            ' Every route gets the shared user agent and timeout; the optional defaults match what
            ' each caller in this class passes anyway.
            Dim apiRota As New ApiMethodRoute(metodo, tipoConteudo, rota) With {
                .UserAgent = _USER_AGENT,
                .TimeOut = _TIMEOUT_SECONDS * 1000
            }

            Return apiRota
        End Function

        ''' <summary>
        ''' Limpa a resposta bruta do servidor removendo caracteres inválidos antes do JSON
        ''' </summary>
        ''' <param name="respostaBruta">Resposta bruta do servidor</param>
        ''' <returns>JSON limpo</returns>
        Private Function LimparRespostaJson(respostaBruta As String) As String
            ' Null or empty input is returned unchanged instead of throwing.
            If String.IsNullOrEmpty(respostaBruta) Then
                Return respostaBruta
            End If

            ' Only text before the first brace is dropped and anything after the JSON is kept; for
            ' example, "ok{"id":5}" gives index 2 and Substring(2) returns "{"id":5}".
            Dim indiceInicioJson As Integer = respostaBruta.IndexOf("{")

            If indiceInicioJson >= 0 Then
                ' A reply that begins with "[" but contains an object would also be cut to start
                ' at that first "{".
                Return respostaBruta.Substring(indiceInicioJson)
            End If

            ' Keeps the error message readable; for example, a 1200-character HTML page is reduced
            ' to its first 500 characters followed by "...".
            Dim trechoResposta As String = If(respostaBruta.Length > 500,
                                               respostaBruta.Substring(0, 500) & "...",
                                               respostaBruta)

            ' Reached only when the reply has no "{" at all, which is taken to mean it is not
            ' JSON.
            Throw New InvalidOperationException(
                "A API do município retornou uma resposta que não é JSON." & vbCrLf & vbCrLf &
                "Possíveis causas:" & vbCrLf &
                "  - O servidor da prefeitura está fora do ar" & vbCrLf &
                "  - A página retornou um erro HTML" & vbCrLf &
                "  - A requisição foi redirecionada" & vbCrLf & vbCrLf &
                "Resposta recebida:" & vbCrLf &
                trechoResposta)
        End Function

        ''' <summary>
        ''' Deserializa a resposta limpando o JSON antes de desserializar
        ''' </summary>
        ''' <typeparam name="T">Tipo do objeto de retorno</typeparam>
        ''' <param name="respostaBruta">Resposta bruta do servidor</param>
        ''' <returns>Objeto deserializado</returns>
        Private Function DeserializarRespostaLimpa(Of T)(respostaBruta As String) As T
            ' An empty body is rejected here, before cleaning, so LimparRespostaJson never
            ' receives one from this path.
            If String.IsNullOrEmpty(respostaBruta) Then
                Throw New InvalidOperationException(
                    "A API do município retornou uma resposta vazia." & vbCrLf & vbCrLf &
                    "Possíveis causas:" & vbCrLf &
                    "  - O servidor da prefeitura está fora do ar" & vbCrLf &
                    "  - A URL do webservice está incorreta" & vbCrLf &
                    "  - O servidor não está acessível" & vbCrLf & vbCrLf &
                    "Verifique a conectividade e tente novamente.")
            End If

            Dim jsonLimpo As String = LimparRespostaJson(respostaBruta)
            ' Parsing is delegated to the inherited JsonDeserializar, so malformed JSON after the
            ' first brace fails there rather than in this class.
            Return JsonDeserializar(Of T)(jsonLimpo)
        End Function

    End Class

End Namespace
