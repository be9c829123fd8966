' Sends the e-mails of a scheduled job. Executar reads the schedule and its query data, decides
' recipients and message text from the e-mail settings, and hands each message to EnviarEmail,
' blocking on it through Task.Run and Task.WaitAll. EnviarEmail rotates over the stored SMTP
' entries with BuscaProximoSmtp and sends either through the plain sender classes or, for OAuth2
' entries, through EnviarEmailOAuth. EnviarEmailOAuth builds a MimeKit message and authenticates
' against Gmail, Office 365 or SendGrid over MailKit. The Office 365 login goes through MSAL,
' whose interactive step shows an embedded browser and captures the redirect in the shared code
' field. Tokens obtained are returned as strings and stored back on the SMTP entry, while progress
' goes to LogAgendamento and to the EventoOcorrido event.
Imports Talledex
Imports Talledex.UAU
Imports Talledex.UAU.Interfaces
Imports Talledex.UAU.Interfaces.Servicos
Imports Talledex.UAU.Repositorio
Imports System.Data
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports System.Text
Imports Talledex.UAU.Interfaces.Infra.Configurações_UAU
Imports System.Web.HttpServerUtility
Imports System.Threading

Imports Talledex.UAU.Intermediador
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Dal.Contracts
Imports Talledex.UAU.Injector
Imports VSS.MSLbl.Lib.Banco

Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports MailKit.Net.Smtp
Imports MailKit.Security
Imports MimeKit
Imports Google.Apis.Auth.OAuth2
Imports Google.Apis.Util.Store
Imports Google.Apis.Auth.OAuth2.Responses
Imports Google.Apis.Util
Imports System.Runtime.InteropServices
Imports Microsoft.Identity.Client
Imports System.IO
Imports System.Security.Cryptography
Imports Google.Apis.Auth.OAuth2.Flows

''' <summary>
''' State kept on the instance (the SMTP rotation cursor, the captured login redirect and the
''' refreshed token) carries over between calls on the same object, which is why the sends made by
''' Executar continue the rotation instead of restarting it.
''' </summary>
Public Class acEnviarEmail
    Implements IAcao


    ''' <summary>
    ''' Raised through OnEventoOcorrido for rows that were sent and for failures, carrying a
    ''' DadosEvento; exceptions thrown by handlers are caught there and only logged.
    ''' </summary>
    Public Event EventoOcorrido As IAcao.EventoOcorridoEventHandler Implements IAcao.EventoOcorrido

    ''' <summary>
    ''' Leaves _InfoEmail as Nothing; Executar, GerarHTML and OnEventoOcorrido all dereference it,
    ''' so InfoEmail must be set before those run.
    ''' </summary>
    Sub New()
    End Sub

    ''' <summary>
    ''' Runs once, when the type is first used, and hooks assembly resolution for the whole
    ''' AppDomain so that dependencies can still be found in the application folder when normal
    ''' probing fails.
    ''' </summary>
    Shared Sub New()
        ' Manipulador de evento para resolver assemblies ausentes
        AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf ResolveAssembly
    End Sub

    ' Método para resolver o assembly ausente
    Private Shared Function ResolveAssembly(sender As Object, args As ResolveEventArgs) As System.Reflection.Assembly
        ' Only the simple name is kept, so a request such as "MimeKit, Culture=neutral,
        ' PublicKeyToken=null" becomes "MimeKit.dll"; version and key are ignored and any file of
        ' that name in the base directory is loaded.
        Dim assemblyName As String = New System.Reflection.AssemblyName(args.Name).Name & ".dll"
        Dim assemblyPath As String = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, assemblyName)

        If System.IO.File.Exists(assemblyPath) Then
            Return System.Reflection.Assembly.LoadFrom(assemblyPath)
        End If

        ' Returning Nothing lets the runtime report its usual load failure.
        Return Nothing
    End Function

    ''' <summary>
    ''' numAgendamento feeds every unsubscribe link, while the schedule that is actually queried
    ''' comes from infoEmail.NumIAgd_Imail; the two are separate values.
    ''' </summary>
    Sub New(infoEmail As InfoUAUEmailInfo, numAgendamento As Integer)
        _InfoEmail = infoEmail
        _NumAgendamento = numAgendamento
    End Sub

    Private _InfoEmail As InfoUAUEmailInfo
    Private _Remetente As String
    Private _ServidorSMTP As String
    Private _UsuarioSMTP As String
    Private _SenhaSMTP As String
    Private _PortaSMTP As Integer
    Private _NumAgendamento As Integer
    Private _Operador As String
    Private _structConfig As ConfigInfoUAUEmail

    ''' <summary>
    ''' Serialized MSAL token cache written by the Office 365 login; when it is set,
    ''' EnviarEmailOAuth returns it in preference to the stored token.
    ''' </summary>
    Dim _TokenAtualizado As String
    ''' <summary>
    ''' Redirect URL captured by BrowserExecutando during interactive login and read by
    ''' OpenCustomBrowserAsync once the modal browser closes; empty means no redirect has been seen
    ''' on this instance.
    ''' </summary>
    Public code As String = ""

    Public Property InfoEmail() As InfoUAUEmailInfo
        Get
            Return _InfoEmail
        End Get
        Set(ByVal Value As InfoUAUEmailInfo)
            _InfoEmail = Value
        End Set
    End Property
    Public Property Remetente() As String
        Get
            Return _Remetente
        End Get
        Set(ByVal Value As String)
            _Remetente = Value
        End Set
    End Property

    Public Property ServidorSMTP() As String
        Get
            Return _ServidorSMTP
        End Get
        Set(ByVal Value As String)
            _ServidorSMTP = Value
        End Set
    End Property

    Public Property UsuarioSMTP() As String
        Get
            Return _UsuarioSMTP
        End Get
        Set(ByVal Value As String)
            _UsuarioSMTP = Value
        End Set
    End Property

    Public Property SenhaSMTP() As String
        Get
            Return _SenhaSMTP
        End Get
        Set(ByVal Value As String)
            _SenhaSMTP = Value
        End Set
    End Property

    Public Property PortaSMTP() As Integer
        Get
            Return _PortaSMTP
        End Get
        Set(ByVal Value As Integer)
            _PortaSMTP = Value
        End Set
    End Property

    Public Property NumAgendamento() As Integer
        Get
            Return _NumAgendamento
        End Get
        Set(ByVal Value As Integer)
            _NumAgendamento = Value
        End Set
    End Property

    Public Property Operador As String
        Get
            Return _Operador
        End Get
        Set(value As String)
            _Operador = value
        End Set
    End Property

    ''' <summary>
    ''' Read by EnviarEmailOAuth right after an Office 365 send to decide which token string to
    ''' return.
    ''' </summary>
    Public Property TokenAtualizado() As String
        Get
            Return _TokenAtualizado
        End Get
        Set(ByVal Value As String)
            _TokenAtualizado = Value
        End Set
    End Property

    ''' <summary>
    ''' Sends one fixed test message to the sender address itself, using the given parameters
    ''' instead of the stored SMTP list. The password is encrypted here because
    ''' ConfiguraServidorDeEmail decrypts whatever it receives, so it round-trips back to plain
    ''' text. TipoEnvio is forced to "SMTP Padrão", and EnviarEmailOAuth is not called.
    ''' </summary>
    Public Sub EnviarEmailTeste(Servidor As String, Usuario As String, Senha As String, Remetente As String,
                            UsaSSL As Boolean, Porta As Integer)
        Try
            Dim servidorEmail As New EmailSmtpServidor()
            Dim mensagem As New EmailMensagem()
            Dim SmtpSelecionado As New InfoUAUSmtpInfo
            mensagem.Remetente = Remetente
            mensagem.Assunto = "Teste de envio de e-mail do UAU"
            mensagem.Conteudo = "Teste de envio de e-mail do UAU"
            SmtpSelecionado.Servidor_Iuausmtp = Servidor
            SmtpSelecionado.Usuario_Iuausmtp = Usuario
            SmtpSelecionado.Senha_Iuausmtp = clsCrypto.Encriptar(Senha)
            SmtpSelecionado.TipoEnvio_Iuausmtp = "SMTP Padrão"
            SmtpSelecionado.Remetente_Iuausmtp = Remetente
            SmtpSelecionado.UsarSSL_Iuausmtp = UsaSSL
            SmtpSelecionado.Porta_Iuausmtp = Porta
            mensagem.AddDestinatario(Remetente)
            Call ConfiguraServidorDeEmail(servidorEmail, SmtpSelecionado)

            Dim envioMail As New EnviarMail(servidorEmail, mensagem)
            envioMail.EnviarEmail()
            mensagem.RemoveTodosDestinatarios()
            RegistrarLogEventos.GravarAtencaoWindows("Enviou e-mail: " & "Teste de envio de e-mail do UAU", "Uau")
        Catch ex As Exception
            ' Logged and rethrown so the caller sees the SMTP failure.
            RegistrarLogEventos.GravarLogWindows(ex, "InfoUau")
            Throw ex
        End Try
    End Sub

    Private Sub BrowserExecutando(sender As Object, e As Object)
        Const PortaLocalhostIP As String = "http://localhost:"
        Const PortaIP As String = "http://127.0.0.1:"
        If e.UrlNavigate.StartsWith(PortaLocalhostIP) OrElse e.UrlNavigate.StartsWith(PortaIP) Then
            Dim browser As Object = CType(sender, Interfaces.Infra.Configurações_UAU.Chromium.IBrowser)
            ' The browser is closed only while nothing has been captured yet, so a second redirect
            ' just overwrites code without another Close call.
            If String.IsNullOrEmpty(code) Then
                browser.Close()
            End If
            code = e.UrlNavigate
        End If
    End Sub

    ''' <summary>
    ''' Synchronous wrapper around EnviarEmailOAuth for callers that cannot await. Destinatario is
    ''' passed as both recipient and sender, and Mensagem as both subject and body, with no copies,
    ''' attachments or stored-token code. It therefore sends a message from an account to itself and
    ''' returns the token string EnviarEmailOAuth produces, which the caller can persist.
    ''' </summary>
    Public Function EnviarEmailOAuthSincrono(TipoEnvio As String, gerInfUAU As IGerInfoUAU, ClientID As String, ClientSecret As String, Destinatario As String, Mensagem As String, tabelaEnvio As String, novo As Boolean) As String
        Try
            Dim retorno As String = ""
            Dim tarefa = Task.Run(
            Async Function()

                retorno = Await EnviarEmailOAuth(TipoEnvio, gerInfUAU, ClientID, ClientSecret, Destinatario,
                                                              Destinatario, Mensagem, Mensagem, "", "", "", False, tabelaEnvio, Nothing, novo)
            End Function)

            ' WaitAll wraps any failure in an AggregateException; the catch rethrows its
            ' InnerException so the caller sees the original error, such as "Credenciais
            ' inválidas".
            Task.WaitAll(tarefa)
            Return retorno
        Catch ex As Exception
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>
    ''' Runs the embedded browser for the MSAL interactive login and returns the captured redirect.
    ''' ShowBrowserModal blocks this pool thread until the window closes. If a
    ''' CancellationTokenSource is given and no redirect was captured, the source is cancelled.
    ''' AutenticacaoOffice365Async waits on that token, so closing the window without logging in
    ''' ends its wait with an OperationCanceledException.
    ''' </summary>
    <ComVisible(False)>
    Public Function OpenCustomBrowserAsync(url As Uri, browser As Interfaces.Infra.Configurações_UAU.Chromium.IBrowser,
                                       Optional cts As CancellationTokenSource = Nothing) As Task(Of String)
        Return Task.Run(Function()
                            Try
                                browser.Caption = "UAU - Login Oauth"
                                browser.SetSize(750, 900)
                                browser.SetUrl(url.ToString)
                                browser.AddBrowserEvent(AddressOf BrowserExecutando)
                                browser.ShowBrowserModal()

                                If cts IsNot Nothing AndAlso String.IsNullOrEmpty(code) Then
                                    cts.Cancel()
                                End If

                                Return code
                            Catch ex As Exception
                                ' A browser failure is wrapped as an MSAL client exception, so it
                                ' surfaces through the same exception types the MSAL calls raise.
                                Throw New MsalClientException("browser_open_failed", "Falha ao abrir o navegador personalizado.", ex)
                            End Try
                        End Function)
    End Function

    ''' <summary>
    ''' Blocks the calling thread; the SMTP rotation uses it to pause after a full cycle.
    ''' </summary>
    Private Sub AguardarTempo(segundos As Integer)
        System.Threading.Thread.Sleep(segundos * 1000)
    End Sub

    ''' <summary>
    ''' Splits a ';'-separated list into strings of at most qtdPorBloco addresses, each address
    ''' followed by ';'. The slot count is count/qtdPorBloco rounded by the VB integer conversion,
    ''' plus one because Dim retorno(bloco) declares an upper bound. Example with five addresses and
    ''' qtdPorBloco 2: 5/2 = 2.5 rounds to 2, so three slots receive "a;b;", "c;d;" and "e;". With
    ''' four addresses, the third slot stays Nothing.
    ''' </summary>
    Private Function QuebraDestinatariosEmBloco(destinatarios As String, qtdPorBloco As Integer) As String()
        Dim bloco As Integer = 1

        Try
            ' A trailing ';' makes Split yield a final empty item, which is counted and appended
            ' as a lone ';'.
            If Split(destinatarios, ";").Count > qtdPorBloco Then
                bloco = Split(destinatarios, ";").Count / qtdPorBloco
            End If

            Dim retorno(bloco) As String


            Dim contador As Integer = 0
            Dim lote As Integer = 0
            For Each destinatario As String In Split(destinatarios, ";")
                If lote >= qtdPorBloco Then
                    contador = contador + 1
                    lote = 0
                End If

                retorno(contador) = retorno(contador) & destinatario & ";"
                lote = lote + 1
            Next
            Return retorno
        Catch ex As Exception
            RegistrarLogEventos.GravarLogWindows(ex, "InfoUau")
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies one stored SMTP entry onto the sender object. The stored password is encrypted and is
    ''' decrypted here. A Nothing entry fails on the first property read; the failure is logged and
    ''' rethrown.
    ''' </summary>
    Private Sub ConfiguraServidorDeEmail(ByRef servidorEmail As EmailSmtpServidor, smtp As InfoUAUSmtpInfo)
        Try
            servidorEmail.SmtpServidor = smtp.Servidor_Iuausmtp
            servidorEmail.SmtpPorta = smtp.Porta_Iuausmtp
            servidorEmail.SmtpUsaSSL = smtp.UsarSSL_Iuausmtp
            servidorEmail.SmtpUsuario = smtp.Usuario_Iuausmtp
            servidorEmail.SmtpSenha = clsCrypto.Desencriptar(smtp.Senha_Iuausmtp)
            servidorEmail.TipoEnvio = smtp.TipoEnvio_Iuausmtp
            servidorEmail.SmtpRemetente = smtp.Remetente_Iuausmtp
        Catch ex As Exception
            RegistrarLogEventos.GravarLogWindows(ex, "InfoUau")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Rotation state for BuscaProximoSmtp: the SMTP list is loaded once per instance, and posNum
    ''' points at the entry last handed out.
    ''' </summary>
    Dim listaSmtps As List(Of InfoUAUSmtpInfo)
    Dim posNum As Integer

    ''' <summary>
    ''' Round-robin choice of the SMTP entry for the next send. The first call loads the list and
    ''' starts at 0. Each later call moves one step, and after wrapping to 0 it sleeps for the list
    ''' size plus 3 seconds, e.g. 9 seconds for six entries. Entries with an empty server name are
    ''' skipped; if skipping runs past the end, the last entry is returned as it is. An empty list
    ''' returns Nothing.
    ''' </summary>
    Private Function BuscaProximoSmtp(gerInfUAU As IGerInfoUAU) As InfoUAUSmtpInfo
        Try
            If listaSmtps Is Nothing Then
                posNum = 0
                listaSmtps = gerInfUAU.buscaTodosSmtps
            Else
                posNum = posNum + 1
                If posNum >= listaSmtps.Count Then
                    posNum = 0
                    AguardarTempo(listaSmtps.Count + 3)
                End If
            End If

            If listaSmtps.Count > 0 Then
                While String.IsNullOrEmpty(listaSmtps(posNum).Servidor_Iuausmtp)
                    posNum = posNum + 1
                    If posNum = listaSmtps.Count Then
                        Return listaSmtps(posNum - 1)
                    End If
                End While
                Return listaSmtps(posNum)
            End If

            Return Nothing
        Catch ex As Exception
            RegistrarLogEventos.GravarLogWindows(ex, "InfoUau")
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs one scheduled e-mail job. It loads the schedule and its query result through Parametro,
    ''' then sends in one of four ways. With no recipient column configured, only the fixed list is
    ''' used. With a column configured, it sends one combined message, or one message per distinct
    ''' address with its own rows, or one message per row followed by one to the fixed list. Every
    ''' send is awaited synchronously, and per-message failures are logged while the loop goes on.
    ''' </summary>
    Public Sub Executar() Implements IAcao.Executar
        Dim destinatario As String
        Dim AssuntoEmail As String
        Dim MensagemEmail As String
        Dim gerInfUAU As New GerInfoUAU

        Dim Descricao As String
        Dim DtDetail As DataView
        Dim DV As DataRowView
        Dim infAgendamento As InfoUAUAgendamento
        infAgendamento = New InfoUAUAgendamento
        ' Read outside the Try, so a failure here reaches the caller before LogAgendamento is
        ' created.
        infAgendamento = gerInfUAU.ConsultaAgendamentoPorAgendamento(_InfoEmail.NumIAgd_Imail)
        Dim tarefa As Task
        Dim LogAgend As New LogAgendamento(infAgendamento, "Email")

        Try

            ' Schedule description, passed as the title argument of GerarHTML.
            Descricao = infAgendamento.GetColumn("Descr_Iagd")

            ' Parametro holds the query result in DsDadosRetornados (only its first table is used
            ' here) and the subject and body templates, whose placeholders
            ' SubstituiParametrosAssunto and SubstituiParametrosMensagem fill, optionally from a
            ' given row.
            Dim dados As New Parametro(_InfoEmail.NumIAgd_Imail)
            dados.Assunto = InfoEmail.Assunto_Imail
            ' A missing body template is stored as an empty string.
            dados.Mensagem = IIf(InfoEmail.Mensagem_Imail = Nothing, "", InfoEmail.Mensagem_Imail)
            ' With no rows and the send-without-records setting at "0", the run ends as a success
            ' with an explanation in the log, and nothing is sent; any other setting value
            ' continues.
            If dados.DsDadosRetornados.Tables(0).Rows.Count = 0 AndAlso _InfoEmail.EnviarSemRegistros_Imail.Equals("0") Then
                LogAgend.AdicionarItem(EnumStatusEvento.Ok,
                                   "Não foi enviado email pois a consulta do agendamento não retorna registros e a configuração do e-mail esta definido para não enviar e-mail neste caso.")
                LogAgend.AdicionarEvento(EnumStatusEvento.Ok,
                                   "Não foi enviado email pois a consulta do agendamento não retorna registros e a configuração do e-mail esta definido para não enviar e-mail neste caso.", "Email")
                LogAgend.FinalizandoExecucao(EnumStatusEvento.Ok, "Email")
                Exit Sub
            End If

            ' A recipient column name means addresses come from the query data; otherwise only the
            ' fixed list in DestEmail_Imail is used, in the Else branch below.
            If Not IsNothing(_InfoEmail.DestEmailCampo_Imail) AndAlso _InfoEmail.DestEmailCampo_Imail.Trim <> "" Then
                ' MontaDestinatarios returns the distinct column addresses plus the fixed ones,
                ' joined here into one ';' list.
                destinatario = Join(MontaDestinatarios(), ";")

                ' In VB a string compared with Nothing equals an empty string, so this tests for
                ' an empty joined list.
                If destinatario = Nothing AndAlso destinatario = "" Then
                    LogAgend.AdicionarItem(EnumStatusEvento.Ok, "Não foi enviado email, campo destinatário estava vazio isso ocorre devido a consulta ter retornado 0 registro.")
                    LogAgend.AdicionarEvento(EnumStatusEvento.Ok, "Não foi enviado email, campo destinatário estava vazio isso ocorre devido a consulta ter retornado 0 registro.", "Email")
                    LogAgend.FinalizandoExecucao(EnumStatusEvento.Ok, "Email")
                    Exit Sub
                End If

                ' Filter setting 0 sends one message addressed to everyone, with the full data
                ' table and placeholders filled without a row.
                If CDbl(_InfoEmail.FiltrarRegistros_Imail) = 0 Then
                    Try
                        ' The count is the number of ';' items in the joined list, i.e. addresses
                        ' rather than messages, since one message goes to all of them.
                        LogAgend.AdicionarItem(EnumStatusEvento.Ok, "Número de emails que serão enviados: " & CStr(destinatario.Split(";").Count))

                        AssuntoEmail = dados.SubstituiParametrosAssunto()
                        MensagemEmail = dados.SubstituiParametrosMensagem()
                        If _InfoEmail.EnviarTabDados_Imail = True Then
                            MensagemEmail = GerarHTML(Descricao, dados.DsDadosRetornados.Tables(0).DefaultView, MensagemEmail)
                        End If

                        'cancelar assinatura
                        MensagemEmail = MensagemEmail + cancelarAssinatura(_InfoEmail.DestEmail_Imail, _NumAgendamento)

                        ' Footer paragraph appended after the unsubscribe block; the same two
                        ' steps end every message built in this method.
                        MensagemEmail = MensagemEmail &
                                    vbNewLine & "<p><b><font size=""1"" face=""Arial""><br/>Nome do Servidor: " & vbNewLine & Now.ToString(System.Environment.MachineName) & "</font></b></p>"

                        'Executa o envio das mensagens
                        LogAgend.AdicionarItem(EnumStatusEvento.Ok, "Inicio do envio dos emails: " & System.DateTime.Now.ToString)
                        ' Each send runs EnviarEmail on the thread pool with a fresh GerInfoUAU
                        ' and blocks until it ends. A failure arrives wrapped in an
                        ' AggregateException, which the catch unwraps with TratarExcecao. The
                        ' rotation state lives on this instance, so consecutive sends still move
                        ' through the SMTP list.
                        tarefa = Task.Run(Function() EnviarEmail(New GerInfoUAU(), destinatario, AssuntoEmail, MensagemEmail))
                        tarefa.ConfigureAwait(False)
                        Task.WaitAll(tarefa)

                        LogAgend.AdicionarItem(EnumStatusEvento.Ok, "Fim do envio dos emails: " & System.DateTime.Now.ToString)

                        ' One EnvioEmail event per data row, all with the same subject, since
                        ' every row went out in this single message.
                        For Each linha As DataRow In dados.DsDadosRetornados.Tables(0).Rows
                            OnEventoOcorrido(linha, AssuntoEmail, Enumeradores.TipoEventoInfoUAU.EnvioEmail)
                        Next

                        LogAgend.AdicionarItem(EnumStatusEvento.Ok, "E-mail Enviado para: " & destinatario)
                        LogAgend.AdicionarEvento(EnumStatusEvento.Ok, "E-mail enviado para: " & destinatario, "Email")

                    Catch ex As Exception
                        ' TratarExcecao reduces the AggregateException from WaitAll to the
                        ' innermost message, so the log shows the SMTP or OAuth error text.
                        ex = TratarExcecao(ex)
                        LogAgend.AdicionarItem(EnumStatusEvento.Falhou, "1 Falha ao enviar e-mail para : " + ex.Message)
                        LogAgend.AdicionarEvento(EnumStatusEvento.Falhou, "1 Falha ao enviar e-mail para : " + ex.Message, "Email")
                        OnEventoOcorrido(Nothing, "1 Falha ao enviar e-mail para : " + ex.Message, Enumeradores.TipoEventoInfoUAU.logEventos)
                    End Try

                ElseIf _InfoEmail.AgruparRegistros_Imail Then

                    ' Grouping mode gives each distinct address one message built from the rows
                    ' that contain it, so an address listed in several rows receives them all in
                    ' one table.
                    LogAgend.AdicionarItem(EnumStatusEvento.Ok, "Número de emails que serão enviados: " & CStr(destinatario.Split(";").Count))

                    ' Items come from the joined list, so fixed-list addresses are included; they
                    ' match rows only if the column holds them too.
                    For Each DestinatarioItem In destinatario.Split(";")
                        Try
                            ' Empty items, such as one from a trailing ';', are skipped.
                            If Not (Trim(DestinatarioItem) = "") Then

                                Dim destinatarioprincipal = _InfoEmail.DestEmailCampo_Imail
                                ' Row filter that keeps every row whose recipient column contains
                                ' this address as a whole ';' item. Both sides are padded with
                                ' ';'. For a column value "a@x;b@x" and item "b@x", the filter
                                ' tests ";a@x;b@x;" LIKE "%;b@x;%", which matches, while an item
                                ' "ab@x" would not. Single quotes in the address are doubled to
                                ' stay inside the literal.
                                DtDetail = New DataView(dados.DsDadosRetornados.Tables(0),
                                    "';' + " & destinatarioprincipal & " + ';' LIKE '%;" & DestinatarioItem.Replace("'", "''") & ";%'", "", DataViewRowState.CurrentRows)
                                ' Placeholders come from the first matching row. An address with
                                ' no rows, such as a fixed-list one, gets the row-less
                                ' substitution, and an empty body template stays empty.
                                If DtDetail.Count > 0 Then
                                    AssuntoEmail = dados.SubstituiParametrosAssunto(DtDetail(0).Row)
                                    MensagemEmail = dados.SubstituiParametrosMensagem(DtDetail(0).Row)
                                Else
                                    AssuntoEmail = dados.SubstituiParametrosAssunto()
                                    If Not _InfoEmail.Mensagem_Imail = "" Then
                                        MensagemEmail = dados.SubstituiParametrosMensagem()
                                    Else
                                        MensagemEmail = ""
                                    End If
                                End If


                                If _InfoEmail.EnviarTabDados_Imail = True Then
                                    ' The table shows only the rows filtered for this address.
                                    MensagemEmail = GerarHTML(Descricao, DtDetail, MensagemEmail)
                                End If

                                'cancelar assinatura
                                MensagemEmail = MensagemEmail + cancelarAssinatura(_InfoEmail.DestEmail_Imail, _NumAgendamento)

                                MensagemEmail = MensagemEmail &
                                     vbNewLine & "<p><b><font size=""1"" face=""Arial""><br/>Nome do Servidor: " & vbNewLine & Now.ToString(System.Environment.MachineName) & "</font></b></p>"

                                LogAgend.AdicionarItem(EnumStatusEvento.Ok, "Inicio do envio para " & DestinatarioItem & ":" & System.DateTime.Now.ToString)
                                ' The lambda captures the loop variables; WaitAll makes it run and
                                ' finish within this iteration.
                                tarefa = Task.Run(Function() EnviarEmail(New GerInfoUAU(), DestinatarioItem, AssuntoEmail, MensagemEmail))
                                tarefa.ConfigureAwait(False)
                                Task.WaitAll(tarefa)
                                LogAgend.AdicionarItem(EnumStatusEvento.Ok, "Fim do envio para " & DestinatarioItem & ":" & System.DateTime.Now.ToString)

                                ' Only the first matching row raises an event, even when several
                                ' rows went out in the message.
                                If DtDetail.Count > 0 Then
                                    OnEventoOcorrido(DtDetail(0).Row, AssuntoEmail, Enumeradores.TipoEventoInfoUAU.EnvioEmail)
                                End If

                                LogAgend.AdicionarItem(EnumStatusEvento.Ok, "E-mail Enviado para: " + DestinatarioItem)
                                LogAgend.AdicionarEvento(EnumStatusEvento.Ok, "E-mail Enviado para: " + DestinatarioItem, "Email")
                            End If
                        Catch ex As Exception
                            ex = TratarExcecao(ex)
                            LogAgend.AdicionarItem(EnumStatusEvento.Falhou, "2 Falha ao enviar e-mail para : " + ex.Message)
                            LogAgend.AdicionarEvento(EnumStatusEvento.Falhou, "2 Falha ao enviar e-mail para: " + DestinatarioItem, "Email")
                            OnEventoOcorrido(Nothing, "2 Falha ao enviar e-mail para : " + ex.Message, Enumeradores.TipoEventoInfoUAU.logEventos)
                        End Try
                    Next

                Else
                    ' Per-row mode: each row gets its own message, with subject and body filled
                    ' from that row, sent to the row's address; afterwards, the fixed list gets
                    ' one message of its own.
                    Dim DestinatarioUnico = ""

                    LogAgend.AdicionarItem(EnumStatusEvento.Ok, "Número de emails que serão enviados: " & CStr(dados.DsDadosRetornados.Tables(0).Rows.Count))

                    For Each DV In dados.DsDadosRetornados.Tables(0).DefaultView
                        Try
                            ' Reset for each row, so a row whose address is skipped does not reuse
                            ' the previous row's address.
                            DestinatarioUnico = ""

                            MensagemEmail = dados.SubstituiParametrosMensagem(DV.Row)
                            AssuntoEmail = dados.SubstituiParametrosAssunto(DV.Row)

                            ' A row address already present, whole, in the fixed list is not sent
                            ' here because that list gets its own message after the loop.
                            If Not (";" & _InfoEmail.DestEmail_Imail & ";").Contains(";" & CStr(DV.Item(_InfoEmail.DestEmailCampo_Imail)) & ";") Then
                                ' Set only when the address is not already in the fixed list. A
                                ' DBNull in the column fails the CStr conversion in the test above
                                ' and is logged as a failure for this row.
                                DestinatarioUnico = CStr(DV.Item(_InfoEmail.DestEmailCampo_Imail))
                            End If

                            If _InfoEmail.EnviarTabDados_Imail = True Then
                                ' DV.DataView is the whole view the row belongs to, so the table
                                ' lists every row, not just this one.
                                MensagemEmail = GerarHTML(Descricao, DV.DataView, MensagemEmail)
                            End If

                            MensagemEmail = MensagemEmail + cancelarAssinatura(_InfoEmail.DestEmail_Imail, _NumAgendamento)

                            MensagemEmail = MensagemEmail &
                                                vbNewLine & "<p><b><font size=""1"" face=""Arial""><br/>" &
                                                "Nome do Servidor: " & vbNewLine & Now.ToString(System.Environment.MachineName) & "</font></b></p>"

                            ' A row whose address was skipped builds its message but sends nothing
                            ' and raises no event.
                            If DestinatarioUnico <> "" Then
                                LogAgend.AdicionarItem(EnumStatusEvento.Ok, "Inicio do envio para " & DestinatarioUnico & ":" & System.DateTime.Now.ToString)
                                tarefa = Task.Run(Function() EnviarEmail(New GerInfoUAU(), DestinatarioUnico, AssuntoEmail, MensagemEmail))
                                tarefa.ConfigureAwait(False)
                                Task.WaitAll(tarefa)
                                LogAgend.AdicionarItem(EnumStatusEvento.Ok, "Fim do envio para " & DestinatarioUnico & ":" & System.DateTime.Now.ToString)

                                OnEventoOcorrido(DV.Row, AssuntoEmail, Enumeradores.TipoEventoInfoUAU.EnvioEmail)
                                LogAgend.AdicionarItem(EnumStatusEvento.Ok, "E-mail Enviado para: " + DestinatarioUnico)
                                LogAgend.AdicionarEvento(EnumStatusEvento.Ok, "E-mail Enviado para: " + DestinatarioUnico, "Email")
                            End If
                        Catch ex As Exception
                            ex = TratarExcecao(ex)
                            LogAgend.AdicionarItem(EnumStatusEvento.Falhou, "3 Falha ao enviar e-mail para : " + ex.Message)
                            LogAgend.AdicionarEvento(EnumStatusEvento.Falhou, "3 Falha ao enviar e-mail para : " + ex.Message, "Email")
                            OnEventoOcorrido(Nothing, "3 Falha ao enviar e-mail para : " + ex.Message, Enumeradores.TipoEventoInfoUAU.logEventos)
                        End Try
                    Next

                    ' A fixed list of just ";" counts as empty; any other value is passed whole as
                    ' the recipient string.
                    If Not _InfoEmail.DestEmail_Imail = ";" Then
                        LogAgend.AdicionarItem(EnumStatusEvento.Ok, "Enviando e-mails informados no campo destinatário.")
                        ' This message uses the row-less substitution and the full table, like the
                        ' combined mode.
                        AssuntoEmail = dados.SubstituiParametrosAssunto()
                        If Not _InfoEmail.Mensagem_Imail = "" Then
                            MensagemEmail = dados.SubstituiParametrosMensagem()
                        Else
                            MensagemEmail = ""
                        End If
                        If _InfoEmail.EnviarTabDados_Imail = True Then
                            MensagemEmail = GerarHTML(Descricao, dados.DsDadosRetornados.Tables(0).DefaultView, MensagemEmail)
                        End If

                        'cancelar assinatura
                        MensagemEmail = MensagemEmail + cancelarAssinatura(_InfoEmail.DestEmail_Imail, _NumAgendamento)

                        MensagemEmail = MensagemEmail &
                                    vbNewLine & "<p><b><font size=""1"" face=""Arial""><br/>" &
                                    "Nome do Servidor: " & vbNewLine & Now.ToString(System.Environment.MachineName) & "</font></b></p>"

                        LogAgend.AdicionarItem(EnumStatusEvento.Ok, "Inicio do envio dos emails" & System.DateTime.Now.ToString)
                        tarefa = Task.Run(Function() EnviarEmail(New GerInfoUAU(), _InfoEmail.DestEmail_Imail, AssuntoEmail, MensagemEmail))
                        tarefa.ConfigureAwait(False)
                        Task.WaitAll(tarefa)
                        LogAgend.AdicionarItem(EnumStatusEvento.Ok, "Fim do envio dos emails:" & System.DateTime.Now.ToString)
                        LogAgend.AdicionarItem(EnumStatusEvento.Ok, "E-mail Enviado para: " & _InfoEmail.DestEmail_Imail)
                        LogAgend.AdicionarEvento(EnumStatusEvento.Ok, "E-mail Enviado para: " & _InfoEmail.DestEmail_Imail, "Email")
                    End If

                End If
            Else

                ' Without a recipient column, each ';' item of the fixed list receives its own
                ' full message, with an unsubscribe link built for that single address.
                For Each DestinatarioUnico In _InfoEmail.DestEmail_Imail.Split(";")
                    Try

                        LogAgend.AdicionarItem(EnumStatusEvento.Ok, "Enviando e-mails informados no campo destinatário.")

                        AssuntoEmail = dados.SubstituiParametrosAssunto()
                        If Not _InfoEmail.Mensagem_Imail = "" Then
                            MensagemEmail = dados.SubstituiParametrosMensagem()
                        Else
                            MensagemEmail = ""
                        End If
                        If _InfoEmail.EnviarTabDados_Imail = True Then
                            MensagemEmail = GerarHTML(Descricao, dados.DsDadosRetornados.Tables(0).DefaultView, MensagemEmail)
                        End If

                        'cancelar assinatura
                        MensagemEmail = MensagemEmail + cancelarAssinatura(DestinatarioUnico.Trim, _NumAgendamento)

                        MensagemEmail = MensagemEmail &
                                    vbNewLine & "<p><b><font size=""1"" face=""Arial""><br/>" &
                                    "Nome do Servidor: " & vbNewLine & Now.ToString(System.Environment.MachineName) & "</font></b></p>"

                        LogAgend.AdicionarItem(EnumStatusEvento.Ok, "Inicio do envio dos emails" & System.DateTime.Now.ToString)
                        tarefa = Task.Run(Function() EnviarEmail(New GerInfoUAU(),
                            DestinatarioUnico.Trim, AssuntoEmail, MensagemEmail))
                        tarefa.ConfigureAwait(False)
                        Task.WaitAll(tarefa)
                        LogAgend.AdicionarItem(EnumStatusEvento.Ok, "Fim do envio dos emails:" & System.DateTime.Now.ToString)

                        ' Every data row raises an event for each address sent, so with three
                        ' addresses each row is reported three times.
                        For Each linha As DataRowView In dados.DsDadosRetornados.Tables(0).DefaultView
                            OnEventoOcorrido(linha.Row, AssuntoEmail, Enumeradores.TipoEventoInfoUAU.EnvioEmail)
                        Next

                        LogAgend.AdicionarItem(EnumStatusEvento.Ok, "E-mail Enviado para: " + DestinatarioUnico.Trim)
                        LogAgend.AdicionarEvento(EnumStatusEvento.Ok, "E-mail Enviado para: " + DestinatarioUnico.Trim, "Email")
                    Catch ex As Exception
                        ' This failure log names the address, unlike the other branches, which log
                        ' only the error message.
                        ex = TratarExcecao(ex)
                        LogAgend.AdicionarItem(EnumStatusEvento.Falhou, "Falha ao enviar e-mail para : " + DestinatarioUnico.Trim + " !" + ex.Message)
                        LogAgend.AdicionarEvento(EnumStatusEvento.Falhou, "Falha ao enviar e-mail para : " + DestinatarioUnico.Trim + " !" + ex.Message, "Email")
                        OnEventoOcorrido(Nothing, "Falha ao enviar e-mail para : " + ex.Message, Enumeradores.TipoEventoInfoUAU.logEventos)
                    End Try
                Next
            End If

            ' Reached after all the loops; per-message failures were logged above, but the
            ' execution is still finalized as Ok.
            LogAgend.FinalizandoExecucao(EnumStatusEvento.Ok, "Email")
        Catch ex As Exception
            ' Errors outside the per-message catches, such as loading the data or building
            ' recipients, mark the execution as failed. They are also reported with message and
            ' stack trace through the event, then rethrown to the caller.
            ex = TratarExcecao(ex)
            RegistrarLogEventos.GravarLogWindows(ex, "InfoUau")
            LogAgend.FinalizandoExecucao(EnumStatusEvento.Falhou, ex, "Email")
            OnEventoOcorrido(Nothing, "Erro na execução de Enviar E-mail!" & vbNewLine & ex.Message + " Linha erro: " + ex.StackTrace, Enumeradores.TipoEventoInfoUAU.logEventos)
            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Builds the token used in the unsubscribe link. The company code read from the general
    ''' settings entry selected below is combined with the address and schedule into text of the
    ''' form
    ''' "Email=&lt;address&gt;&amp;Empresa=&lt;code&gt;&amp;CodigoAgendamento=&lt;schedule&gt;".
    ''' That text is then encoded as UTF-8 bytes in Base64.
    ''' </summary>
    Public Function ConsultarEmpresaConverterBase64(Email As String, Agendamento As Integer) As String
        Dim base64Email As String

        Try

            Dim config As New ConfigGerais
            Dim configuracoes As New ConfigGerais
            Dim codigoEmpresa As Integer = 0
            Dim stringBase64 = String.Empty

            config.Where.Configuracao_cfg.Value = "WCodigoEmpresaTalledex"
            config.Query.Load()
            ' Valor_cfg is converted to Integer implicitly; a non-numeric setting throws, and the
            ' exception is rethrown.
            codigoEmpresa = config.Valor_cfg

            stringBase64 = $"Email={Email}&Empresa={codigoEmpresa}&CodigoAgendamento={Agendamento}"
            base64Email = Convert.ToBase64String(Encoding.UTF8.GetBytes(stringBase64))

        Catch ex As Exception
            Throw ex
        End Try

        Return base64Email

    End Function

    ''' <summary>
    ''' Returns the HTML block appended to every message: two empty paragraphs, then a link whose
    ''' URL is the fixed endpoint followed by the Base64 token from ConsultarEmpresaConverterBase64.
    ''' The block ends with closing BODY and HTML tags.
    ''' </summary>
    Public Function cancelarAssinatura(Email As String, Agendamento As Integer) As String
        Try

            Dim url = String.Empty
            Dim base64 = String.Empty

            url = "https://snetapi.example:84/api/Atendimento/DeleteEmailAgendado/"

            Return vbNewLine &
            "<P>&nbsp;</P>" & vbNewLine &
            "<P>&nbsp;</P> " & vbNewLine &
            "<P><SPAN style=""BOX-SIZING: border-box; OUTLINE-WIDTH: medium; OUTLINE-STYLE: none; DISPLAY: inline !important; OUTLINE-COLOR: invert"">" &
            "<FONT face=""Segoe UI""><STRONG>Caso não queira mais receber nossos emails, </STRONG><A " &
            "style=""BOX-SIZING: border-box; CURSOR: pointer; TEXT-DECORATION: underline; COLOR: """ & "href=""" & url & $"{ConsultarEmpresaConverterBase64(Email, Agendamento)}""><STRONG>Cancelar Assinatura</STRONG></A><STRONG>.</STRONG></FONT></SPAN><FONT face=""Segoe UI""></FONT></P></BODY></HTML>"

        Catch ex As Exception
            Throw ex

        End Try

    End Function


    ''' <summary>
    ''' Sends a notice to the operator address from the configuration instead of a recipient.
    ''' Newlines become &lt;BR&gt; because EnviarEmail marks the content as HTML. The call blocks
    ''' until the send ends, and failures are rethrown after logging.
    ''' </summary>
    Public Sub NotificarOperador(strMensagem As String)
        Try

            Dim tarefa = Task.Run(Function() EnviarEmail(New GerInfoUAU(), "", "Notificação do InfoUAU",
                                                                    strMensagem.Replace(vbNewLine, "<BR>"),, True))
            tarefa.ConfigureAwait(False)
            Task.WaitAll(tarefa)
        Catch ex As Exception
            RegistrarLogEventos.GravarLogWindows(ex, "InfoUau")
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Reads the SMTP defaults from the EmailSettings section of the application config file in the
    ''' base directory. Each node must exist; otherwise SelectSingleNode returns Nothing and
    ''' InnerText throws, which is logged and rethrown. The stored password is encrypted and is
    ''' decrypted here.
    ''' </summary>
    Public Function GetAppConfig() As ConfigInfoUAUEmail
        Try
            Dim structEmail As New ConfigInfoUAUEmail
            Dim xmlAppConfig As New System.Xml.XmlDocument

            xmlAppConfig.Load(System.AppDomain.CurrentDomain.SetupInformation.ApplicationBase & "InfoUAU_WIN.EXE.CONFIG")

            structEmail.ServidorSMTP = xmlAppConfig.SelectSingleNode("configuration/EmailSettings/ServidorSMTP").InnerText
            structEmail.UsuarioSMTP = xmlAppConfig.SelectSingleNode("configuration/EmailSettings/UsuarioSMTP").InnerText
            structEmail.SenhaSMTP = xmlAppConfig.SelectSingleNode("configuration/EmailSettings/SenhaSMTP").InnerText
            '10/05/2011
            structEmail.SenhaSMTP = clsCrypto.Desencriptar(structEmail.SenhaSMTP)

            structEmail.PortaSMTP = xmlAppConfig.SelectSingleNode("configuration/EmailSettings/Porta").InnerText
            structEmail.Remetente = xmlAppConfig.SelectSingleNode("configuration/EmailSettings/Remetente").InnerText
            structEmail.Operador = xmlAppConfig.SelectSingleNode("configuration/EmailSettings/Operador").InnerText

            Return structEmail
        Catch ex As Exception
            RegistrarLogEventos.GravarLogWindows(ex, "InfoUau")
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes SMTP values into the EmailSettings nodes of the loaded config document, encrypting
    ''' the password with the same clsCrypto pair GetAppConfig decrypts with.
    ''' </summary>
    Private Sub SetAppConfig(Servidor As String, Usuario As String, Senha As String, Porta As Integer, Remetente As String)
        Try
            Dim xmlAppConfig As New System.Xml.XmlDocument
            xmlAppConfig.Load(System.AppDomain.CurrentDomain.SetupInformation.ApplicationBase & "InfoUAU_WIN.EXE.CONFIG")
            xmlAppConfig.SelectSingleNode("configuration/EmailSettings/ServidorSMTP").InnerText = Servidor
            xmlAppConfig.SelectSingleNode("configuration/EmailSettings/UsuarioSMTP").InnerText = Usuario
            xmlAppConfig.SelectSingleNode("configuration/EmailSettings/SenhaSMTP").InnerText = clsCrypto.Encriptar(Senha)
            xmlAppConfig.SelectSingleNode("configuration/EmailSettings/Porta").InnerText = Porta
            xmlAppConfig.SelectSingleNode("configuration/EmailSettings/Remetente").InnerText = Remetente
        Catch ex As Exception
            RegistrarLogEventos.GravarLogWindows(ex, "InfoUau")
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a complete HTML page with strMensagem as a centered bold heading, the rows of DTv as
    ''' a table, and then the record count and run time. If the schedule has column settings from
    ''' ConsultarTabDadosEmailPorAgendamento, only configured columns appear, headed by their alias
    ''' when it is not blank. Otherwise, every column appears under its own name.
    ''' </summary>
    Private Function GerarHTML(strTitulo As String, DTv As DataView, Optional strMensagem As String = "") As String
        Try
            Dim DTr As DataRowView
            Dim ValorCampo As String
            Dim j As Integer

            'Cria o HTML dos emails
            Dim str0 As String = "<!DOCTYPE HTML PUBLIC ""-//W3C//DTD HTML 4.0 Transitional//EN""> <html> " & vbNewLine & _
                " <head> " & vbNewLine & _
                " <META http-equiv=Content-Type content=""text/html; charset=iso-8859-1"">" & vbNewLine & _
                " <META content=""MSHTML 6.00.2716.2200"" name=GENERATOR> " & vbNewLine & _
                " <STYLE></STYLE> " & vbNewLine & _
                " </head> " & vbNewLine & _
                " <body bgcolor=""#FFFFFF"" text=""#000000""> " & vbNewLine & _
                " <p align=""center""><b>" & strMensagem & "</b></p>" & vbNewLine

            Dim str1 As StringBuilder = New StringBuilder
            str1.Append(" <table width=""100%"" border=""1""> " & vbNewLine)


            ' Columns are taken from the underlying table, so a filtered view still shows all
            ' table columns (or all configured ones) but only its own rows.
            Dim vsDtVsTemp As DataView = DTv
            Dim gerInfUAU As New GerInfoUAU
            Dim DadoInfoUAUTabDadosEmail As New InfoUAUTabDadosEmail

            ' Settings are looked up only when the view has rows; with no rows there is no header,
            ' and the data loop adds nothing.
            If DTv.Count > 0 Then
                DadoInfoUAUTabDadosEmail = gerInfUAU.ConsultarTabDadosEmailPorAgendamento(_InfoEmail.NumIAgd_Imail)
                If DadoInfoUAUTabDadosEmail.RowCount <= 0 Then
                    str1.Append("<TR>")
                    For i = 0 To vsDtVsTemp.Table.Columns.Count - 1
                        str1.Append(" <TD><b>" & vsDtVsTemp.Table.Columns(i).ColumnName & "</b></TD>")
                    Next
                    str1.Append(" </tr> " & vbNewLine)
                Else
                    str1.Append("<TR>")
                    ' Columns follow the table's order, not the settings' order. Every settings
                    ' row whose column name matches (ignoring case and surrounding spaces) adds a
                    ' header cell, so duplicate settings give duplicate columns.
                    For i = 0 To vsDtVsTemp.Table.Columns.Count - 1
                        DadoInfoUAUTabDadosEmail.DefaultView.MoveFirst()
                        Do While Not DadoInfoUAUTabDadosEmail.DefaultView.EOF
                            If Trim(UCase(vsDtVsTemp.Table.Columns(i).ColumnName)) = Trim(UCase(DadoInfoUAUTabDadosEmail.Coluna_ITabCons)) Then
                                If Not IsNothing(DadoInfoUAUTabDadosEmail.Alias_ITabCons) AndAlso Trim(DadoInfoUAUTabDadosEmail.Alias_ITabCons) <> "" Then
                                    str1.Append(" <TD><b>" & DadoInfoUAUTabDadosEmail.Alias_ITabCons & "</b></TD>")
                                Else
                                    str1.Append(" <TD><b>" & vsDtVsTemp.Table.Columns(i).ColumnName & "</b></TD>")
                                End If
                            End If
                            DadoInfoUAUTabDadosEmail.DefaultView.MoveNext()
                        Loop
                    Next
                    str1.Append(" </tr> " & vbNewLine)
                End If
            End If

            ' Data cells use the same column matching as the header, so each cell lines up under
            ' its header cell.
            For Each DTr In DTv

                str1.Append(" <tr> ")
                For j = 0 To vsDtVsTemp.Table.Columns.Count - 1
                    If DadoInfoUAUTabDadosEmail.RowCount <= 0 Then
                        str1.Append("<td> <font size=""1"">")
                        'Clausula inserida pois o sistema gera erro quando encontra coluna com x$. Inseri a mesma
                        'validação da rotina de relatórios de saida (Condição field.Caption <> ""), entretanto aqui verifica caso haja valor.
                        If DTr(j) Is DBNull.Value Or DTr(j).ToString = "" Then
                            ' Null or empty values become a non-breaking space, so the cell is not
                            ' empty.
                            ValorCampo = "&nbsp;"
                        ElseIf vsDtVsTemp.Table.Columns(j).Caption.IndexOf("R$") > -1 And IsNumeric(DTr(j)) Then
                            ' A column whose caption contains "R$" and holds a number is formatted
                            ' with "N", which adds group separators and two decimals in the
                            ' current culture, e.g. 1234.5 becomes 1,234.50 under an English
                            ' culture.
                            ValorCampo = CDbl(DTr(j)).ToString("N")
                        Else
                            ValorCampo = DTr(j)
                        End If
                        str1.Append(ValorCampo & " </td> ")
                    Else
                        ' Same matching as the header row, repeated for each table column.
                        DadoInfoUAUTabDadosEmail.DefaultView.MoveFirst()
                        Do While Not DadoInfoUAUTabDadosEmail.DefaultView.EOF
                            If Trim(UCase(vsDtVsTemp.Table.Columns(j).ColumnName)) = Trim(UCase(DadoInfoUAUTabDadosEmail.Coluna_ITabCons)) Then
                                str1.Append("<td> <font size=""1"">")
                                'Clausula inserida pois o sistema gera erro quando encontra coluna com x$. Inseri a mesma
                                'validação da rotina de relatórios de saida (Condição field.Caption <> ""), entretanto aqui verifica caso haja valor.
                                If DTr(j) Is DBNull.Value Or DTr(j).ToString = "" Then
                                    ValorCampo = "&nbsp;"
                                ElseIf vsDtVsTemp.Table.Columns(j).Caption.IndexOf("R$") > -1 And IsNumeric(DTr(j)) Then
                                    ValorCampo = CDbl(DTr(j)).ToString("N")
                                Else
                                    ValorCampo = DTr(j)
                                End If
                                str1.Append(ValorCampo & " </td> ")
                            End If
                            DadoInfoUAUTabDadosEmail.DefaultView.MoveNext()
                        Loop
                    End If
                Next
                str1.Append(" </tr> " & vbNewLine)
            Next

            ' Closes the table and the page. The count is of the view's rows, and the timestamp is
            ' taken when the HTML is built.
            str1.Append(" </table> " & vbNewLine & _
                "<p></p> <p><b><font size=""1"" face=""Arial"">Total de Registros :  " & DTv.Count & "</font></b></p>" & vbNewLine & _
                " <p><b><font size=""1"" face=""Arial"">Agendamento executado as " & vbNewLine & _
                     Now.ToString("dd/MM/yyyy HH:mm:ss") & "</font></b></p>" & vbNewLine & _
                     "<p></p>" & _
                " </body> " & vbNewLine & _
                " </html> ")

            vsDtVsTemp = DirectCast(Nothing, DataView)

            ' Header part and table part are joined; callers append more HTML after the returned
            ' page.
            Return str0 & vbNewLine & str1.ToString

        Catch ex As Exception
            RegistrarLogEventos.GravarLogWindows(ex, "InfoUau")
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Collects recipient addresses: first the distinct, non-empty values of the recipient column,
    ''' read again for the schedule through RetornarDadosPorAgendamento, then the fixed-list
    ''' addresses. The view is sorted by the recipient column, so values arrive in order, and
    ''' Array.BinarySearch on the growing array can find a value already added. One trailing ';' is
    ''' cut from a column value before it is stored.
    ''' </summary>
    Private Function MontaDestinatarios() As String()
        Try
            Dim gerInfUAU As New GerInfoUAU
            Dim Cnt As Integer
            Dim Email() As String
            Dim DtDetail As DataView
            Dim DR As DataRowView
            Email = New String() {}
            Email = DirectCast(Array.CreateInstance(System.Type.GetType("System.String"), 0), String())
            ' The filter drops null addresses, and the sort on the same column keeps the array in
            ' the order BinarySearch needs.
            DtDetail = New DataView(gerInfUAU.RetornarDadosPorAgendamento(_InfoEmail.NumIAgd_Imail).Tables(0), _
                            _InfoEmail.DestEmailCampo_Imail & " NOT IS NULL", _InfoEmail.DestEmailCampo_Imail, _
                            DataViewRowState.CurrentRows)
            For Each DR In DtDetail
                ' BinarySearch returns a negative number when the value is absent.
                If Not String.IsNullOrEmpty(CStr(DR(_InfoEmail.DestEmailCampo_Imail))) AndAlso Array.BinarySearch(Email, DR(_InfoEmail.DestEmailCampo_Imail)) < 0 Then
                    ReDim Preserve Email(Email.GetUpperBound(0) + 1)
                    If DR(_InfoEmail.DestEmailCampo_Imail).ToString.EndsWith(";") Then
                        Email(Email.GetUpperBound(0)) = DR(_InfoEmail.DestEmailCampo_Imail).ToString.Substring(0, DR(_InfoEmail.DestEmailCampo_Imail).ToString.Length - 1)
                    Else
                        Email(Email.GetUpperBound(0)) = CStr(DR(_InfoEmail.DestEmailCampo_Imail))
                    End If
                End If
            Next
            ' A fixed list containing ';' is added item by item, skipping empty items and items
            ' already present. The array grows before the presence check, so a duplicate leaves a
            ' Nothing slot that Join turns into an empty item. A value without ';' is appended
            ' whole.
            If (InfoEmail.DestEmail_Imail.Split(";")).Count > 1 Then
                For Cnt = 0 To (InfoEmail.DestEmail_Imail.Split(";")).Count - 1
                    If InfoEmail.DestEmail_Imail.Split(";").GetValue(Cnt) <> "" Then
                        ReDim Preserve Email(Email.GetUpperBound(0) + 1)
                        If Not Email.Contains(InfoEmail.DestEmail_Imail.Split(";").GetValue(Cnt)) Then
                            Email(Email.GetUpperBound(0)) = InfoEmail.DestEmail_Imail.Split(";").GetValue(Cnt)
                        End If
                    End If
                Next
            Else
                ReDim Preserve Email(Email.GetUpperBound(0) + 1)
                Email(Email.GetUpperBound(0)) = InfoEmail.DestEmail_Imail
            End If
            Return Email
        Catch ex As Exception
            RegistrarLogEventos.GravarLogWindows(ex, "InfoUau")
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Always returns an empty string.
    ''' </summary>
    Private Function EstiloCss() As String
        Return ""
    End Function

    ''' <summary>
    ''' Packs a data row or a message, together with the schedule number, into DadosEvento and
    ''' raises EventoOcorrido synchronously. Handler exceptions are logged and swallowed, so a
    ''' failing subscriber does not abort the send loops in Executar.
    ''' </summary>
    Private Sub OnEventoOcorrido(dadosConsulta As DataRow, observacao As String, tipoEvento As Enumeradores.TipoEventoInfoUAU) Implements IAcao.OnEventoOcorrido
        Try
            Dim dados As New DadosEvento
            dados.TipoEvento = tipoEvento
            dados.Acao = Enumeradores.AcaoAtendimento.EnvEmailInfoUAU
            dados.Observacao = observacao
            dados.CodAgendamento = _InfoEmail.NumIAgd_Imail
            dados.dadosConsulta = dadosConsulta

            RaiseEvent EventoOcorrido(Me, dados)
        Catch ex As Exception
            RegistrarLogEventos.GravarLogWindows(ex, "InfoUau")
        End Try
    End Sub

    ''' <summary>
    ''' Digs down to the error worth showing. A single-inner AggregateException and any exception
    ''' with an InnerException are unwrapped recursively, so an AggregateException holding an
    ''' Exception that wraps a SocketException returns the SocketException. Several inner exceptions
    ''' become one Exception whose message joins theirs with "; " and whose inner exception is the
    ''' original aggregate.
    ''' </summary>
    Private Function TratarExcecao(ex As Exception) As Exception
        If TypeOf ex Is AggregateException Then
            Dim AggEx As AggregateException = DirectCast(ex, AggregateException)
            If AggEx.InnerExceptions.Count = 1 Then
                Return TratarExcecao(AggEx.InnerExceptions(0))
            Else
                Dim listaMsg As IEnumerable(Of String) = AggEx.InnerExceptions.Select(Function(e) e.Message)
                Dim agrupamento = String.Join("; ", listaMsg)
                Return New Exception("Ocorreram vários erros: " & agrupamento, ex)
            End If
        ElseIf ex.InnerException IsNot Nothing Then
            Return TratarExcecao(ex.InnerException)
        End If
        Return ex
    End Function

    ''' <summary>
    ''' Sends one message. Sender and operator come from PreencheEstruturaConfig. In operator mode,
    ''' the message goes to the configured operator. Otherwise, the next SMTP entry from the
    ''' rotation sets the server: entries whose TipoEnvio contains "Oauth2" go through
    ''' EnviarEmailOAuth once per recipient, and the rest through EnviarMail. Callers block on the
    ''' returned Task.
    ''' </summary>
    Public Async Function EnviarEmail(gerInfUAU As IGerInfoUAU, Destinatario As String,
                                    Assunto As String, Mensagem As String, Optional CopiaSecundaria As String = "",
                                    Optional CopiaOculta As String = "", Optional SomenteOperador As Boolean = False) As Task
        Try
            Dim servidorEmail As New EmailSmtpServidor()
            Dim mensagemEmail As New EmailMensagem()
            Dim infEmail As New EnviarMail()
            Dim SmtpSelecionado As InfoUAUSmtpInfo
            Dim dadosConfig = gerInfUAU.PreencheEstruturaConfig()

            mensagemEmail.Remetente = dadosConfig.Remetente
            mensagemEmail.AddCopia(CopiaSecundaria)
            mensagemEmail.AddCopiaOculta(CopiaOculta)
            mensagemEmail.Assunto = Assunto
            mensagemEmail.Conteudo = Mensagem
            mensagemEmail.ConteudoEmHtml = True

            If SomenteOperador = True Then
                mensagemEmail.AddDestinatario(dadosConfig.Operador)
                Dim enviar = New EnviarMail(servidorEmail, mensagemEmail)
                enviar.EnviarEmail()
            Else
                mensagemEmail.AddDestinatario(Destinatario)
                ' Rotation advances on every non-operator send, including the pause after a full
                ' cycle.
                SmtpSelecionado = BuscaProximoSmtp(gerInfUAU)
                Call ConfiguraServidorDeEmail(servidorEmail, SmtpSelecionado)
                If SmtpSelecionado IsNot Nothing Then
                    Dim enviar = New EnviarMail(servidorEmail, mensagemEmail)

                    ' For OAuth entries, Usuario holds the client id. The decrypted Senha holds
                    ' the client secret, which serves as the SendGrid API key and, for Office 365,
                    ' as the tenant id. Num_Iuausmtp is the key for the stored token.
                    If SmtpSelecionado.TipoEnvio_Iuausmtp.Contains("Oauth2") Then
                        Dim tokenResult As String
                        For i = 0 To mensagemEmail.Destinatario.Count - 1
                            ' The address is taken between the first "<" and the first ">", so an
                            ' entry rendered as "Name <user@host>" yields the bare address.
                            Dim tagI = mensagemEmail.Destinatario(i).ToString().IndexOf("<") + 1
                            Dim tagF = mensagemEmail.Destinatario(i).ToString().IndexOf(">")
                            Dim emailDestinatario As String = mensagemEmail.Destinatario(i).ToString().Substring(tagI,
                                                                             tagF - tagI)
                            tokenResult = Await EnviarEmailOAuth(SmtpSelecionado.TipoEnvio_Iuausmtp, New GerInfoUAU(),
                                                  SmtpSelecionado.Usuario_Iuausmtp,
                                                  clsCrypto.Desencriptar(SmtpSelecionado.Senha_Iuausmtp),
                                                  emailDestinatario, SmtpSelecionado.Remetente_Iuausmtp, mensagemEmail.Assunto,
                                                  mensagemEmail.Conteudo,
                                                  SmtpSelecionado.Num_Iuausmtp)

                            ' A non-empty token (fresh Gmail JSON, the MSAL cache, or the stored
                            ' one) is written back to the SMTP entry through AlteraSmtp, so a
                            ' later run can reuse it without a login.
                            If Not (String.IsNullOrEmpty(tokenResult)) Then
                                SmtpSelecionado.Token_Iuausmtp = tokenResult
                                gerInfUAU.AlteraSmtp(SmtpSelecionado)
                            End If
                        Next
                    Else
                        enviar.EnviarEmail()

                    End If

                    mensagemEmail.RemoveTodosDestinatarios()
                    RegistrarLogEventos.GravarAtencaoWindows("Enviou e-mail: " & Assunto, "InfoUau")
                End If
            End If
        Catch ex As Exception
            RegistrarLogEventos.GravarLogWindows(ex, "InfoUau")
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sends one MimeKit message through MailKit, using OAuth2 for Gmail or Office 365 or an API
    ''' key for SendGrid, chosen by the exact TipoEnvio text. It returns the token string to store.
    ''' The stored token is looked up by sender, Codigo and table; any other TipoEnvio sends nothing
    ''' and returns that stored token unchanged.
    ''' </summary>
    Public Async Function EnviarEmailOAuth(TipoEnvio As String, gerInfUAU As IGerInfoUAU, ClientID As String,
                                           ClientSecret As String, Destinatario As String, Remetente As String,
                                           Assunto As String, Mensagem As String, Optional Codigo As String = "",
                                           Optional CopiaSecundaria As String = "",
                                           Optional CopiaOculta As String = "", Optional SomenteOperador As Boolean = False,
                                           Optional tabelaEnvio As String = "", Optional anexo As Object = Nothing, Optional novo As Boolean = False) As Task(Of String)
        Try
            Dim email = New MimeMessage()
            If Not (String.IsNullOrEmpty(CopiaSecundaria)) Then

                ' Each ';' item becomes a mailbox whose display name and address are the same
                ' text.
                For Each address In CopiaSecundaria.Split(";")
                    email.Cc.Add(New MailboxAddress(address, address))
                Next
            End If
            If Not (String.IsNullOrEmpty(CopiaOculta)) Then

                For Each address In CopiaOculta.Split(";")
                    email.Bcc.Add(New MailboxAddress(address, address))
                Next
            End If
            ' Endereço do remetente
            email.From.Add(New MailboxAddress(Remetente, Remetente))

            ' Endereço do destinatário
            email.To.Add(New MailboxAddress(Destinatario, Destinatario))

            email.Subject = Assunto

            Dim body = New MimeKit.TextPart("html") With {
                .Text = Mensagem
            }


            ' The multipart/mixed body holds the HTML part first, then any attachments.
            Dim mixed = New Multipart("mixed")
            mixed.Add(body)


            If Not IsNothing(anexo) Then
                ' A collection is added item by item, and each item must be a MimeEntity; anything
                ' else is added as a single entity.
                If TypeOf anexo Is IEnumerable Then
                    ' Percorrer a lista e adicionar cada anexo
                    For Each anexoItem As MimeEntity In DirectCast(anexo, IEnumerable)
                        mixed.Add(anexoItem)
                    Next
                Else
                    ' Caso apenas um anexo seja fornecido
                    mixed.Add(anexo)
                End If
            End If
            email.Body = mixed

            ' An empty table name falls back to InfoUAUSmtp for the token lookup.
            Dim tabelaConfig = If(tabelaEnvio = "", "InfoUAUSmtp", tabelaEnvio)

            Dim tokenMSAL = gerInfUAU.ConsultarTokenOAuth(Remetente, Codigo, tabelaConfig)
            ' Sets TLS 1.1 and 1.2 for the whole process, so every later .NET connection that uses
            ' ServicePointManager is affected, not only this send.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls11 Or
            System.Net.SecurityProtocolType.Tls12


            ' Gmail path: checks the client id and secret first. It then builds a credential from
            ' the stored token unless novo asks for a fresh login, refreshes the token when
            ' expired, and sends over StartTLS on port 587 with XOAUTH2.
            If TipoEnvio = "Oauth2 Gmail" Then
                Dim Scopes = {"https://mail.google.com/"}

                Dim credenciaisCliente = New ClientSecrets() With
                  {
                      .ClientId = ClientID,
                      .ClientSecret = ClientSecret
                  }

                'Verificar de conta invalida
                Dim valid = Await ValidateClientCredentials(credenciaisCliente)
                If Not (valid) Then
                    Throw New Exception("Credenciais inválidas")
                End If

                Dim codeReceiver = New CustomChromiumCodeReceiver()
                Dim credencial As UserCredential = Nothing

                ' The stored JSON is rebuilt into a TokenResponse with access token, refresh token
                ' and lifetime. It is tied to a flow with the same client secrets and scope, so
                ' RefreshTokenAsync can use the refresh token.
                If Not String.IsNullOrEmpty(tokenMSAL) AndAlso novo = False Then
                    Dim tokenObj As TokenResponse = JsonConvert.DeserializeObject(Of TokenResponse)(tokenMSAL)
                    Dim token As New TokenResponse With {
                    .AccessToken = tokenObj.AccessToken,
                    .RefreshToken = tokenObj.RefreshToken,
                    .ExpiresInSeconds = tokenObj.ExpiresInSeconds
                }

                    Dim FlowInitializer As New GoogleAuthorizationCodeFlow.Initializer

                    FlowInitializer.ClientSecrets = New ClientSecrets With {
                    .ClientId = credenciaisCliente.ClientId,
                    .ClientSecret = credenciaisCliente.ClientSecret
                }
                    FlowInitializer.Scopes = Scopes
                    credencial = New UserCredential(New GoogleAuthorizationCodeFlow(FlowInitializer), "user", token)
                Else
                    ' Interactive login through CustomChromiumCodeReceiver, with ClientID passed
                    ' as the user key.
                    credencial = Await GoogleWebAuthorizationBroker.AuthorizeAsync(
                        credenciaisCliente, Scopes, ClientID, CancellationToken.None, Nothing, codeReceiver)

                End If

                ' An expired token is refreshed with its refresh token before use.
                If credencial.Token.IsExpired(SystemClock.Default) Then
                    Await credencial.RefreshTokenAsync(CancellationToken.None)

                End If

                ' The token, refreshed or not, is serialized to JSON and becomes the return value,
                ' which EnviarEmail stores on the SMTP entry.
                tokenMSAL = JsonConvert.SerializeObject(credencial.Token)

                Using client As New MailKit.Net.Smtp.SmtpClient
                    client.Connect("smtp.gmail.com", 587, SecureSocketOptions.StartTls)
                    client.Authenticate(New SaslMechanismOAuth2(Remetente, credencial.Token.AccessToken))
                    client.Send(email)
                    client.Disconnect(True)
                End Using
            ElseIf TipoEnvio = "Oauth2 Office" Then

                ' Office 365 path: ClientSecret is passed in as the tenant id, and the access
                ' token from the MSAL result authenticates with XOAUTH2 on port 587 with StartTLS.
                Dim resposta = Await AutenticacaoOffice365Async(ClientID, ClientSecret, tabelaConfig, Remetente,
                                                                CType(gerInfUAU, GerInfoUAU), email, tokenMSAL, Codigo)
                Using client As New SmtpClient

                    client.Connect("smtp.office365.com", 587, SecureSocketOptions.StartTls)
                    client.Authenticate(New SaslMechanismOAuth2(Remetente, resposta.AccessToken))

                    client.Send(email)
                    client.Disconnect(True)
                End Using

                ' When MSAL changed or saved the cache, that serialized cache is returned;
                ' otherwise the method falls through to return the stored token.
                If Not IsNothing(Me.TokenAtualizado) Then
                    Return Me.TokenAtualizado
                End If
            ElseIf TipoEnvio = "Oauth2 Sendgrid" Then

                ' SendGrid path: the fixed user name "apikey" with the trimmed ClientSecret as
                ' password. No token is produced, so the stored one is returned.
                Using client = New SmtpClient()
                    client.Connect("smtp.sendgrid.net", 587, SecureSocketOptions.StartTls)
                    client.Authenticate("apikey", ClientSecret.Trim())
                    client.Send(email)
                    client.Disconnect(True)
                End Using
            End If
            Return tokenMSAL
        Catch ex As AggregateException
            ' An AggregateException is rethrown without logging or message mapping.
            Throw ex
        Catch ex As System.Exception
            RegistrarLogEventos.GravarLogWindows(ex, "InfoUau")

            ' Sender-identity errors and 5.7 authentication errors are reported as a missing
            ' account. An error that also says SMTP client authentication is disabled for the
            ' tenant gets its own message. That check sits inside the outer one, so it applies
            ' only when the message also matches one of the four texts.
            If ex.Message.Contains("The from address does not match a verified Sender Identity.") Or
                 ex.Message.Contains("The from address does not match a verified Sender Identity") Or
                 ex.Message.Contains("535: 5.7") Or
                 ex.Message.Contains("Conta não encontrada") Then
                If ex.Message.Contains("SmtpClientAuthentication is disabled for the Tenant") Then
                    Throw New Exception("O envio de SMTP está desativado para esta conta.")
                End If
                Throw New Exception("Conta não encontrada!")
            End If

            ' An inner exception whose message is "Unknown error" is reported as a cancelled task.
            If ex.InnerException IsNot Nothing AndAlso ex.InnerException.Message = "Unknown error" Then
                Throw New Exception("Uma tarefa foi cancelada")
            End If
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Gets an Office 365 access token for the sender with MSAL, checking client and tenant first.
    ''' With a stored-token code or the EmailCorporativo or UsuarioEmail tables, the stored MSAL
    ''' cache is read into the public client so a silent refresh can work. Otherwise, no stored
    ''' cache is read before the account lookup. A silent failure deletes the stored token and falls
    ''' back to the embedded-browser login, whose serialized cache is kept in TokenAtualizado.
    ''' </summary>
    Private Async Function AutenticacaoOffice365Async(ClientID As String, TenantID As String, tabelaConfig As String,
                                                Remetente As String, gerInfUau As GerInfoUAU,
                                                mensagemEnviar As MimeMessage, Optional token As String = "",
                                                Optional Codigo As String = "") As Task(Of AuthenticationResult)
        Dim cts As CancellationTokenSource
        Dim valid = Await ValidateClientAndTenantWithDeviceCode(ClientID, TenantID)
        If Not (valid) Then
            Throw New Exception("Credenciais inválidas")
        End If

        Dim ClientOptions As New PublicClientApplicationOptions
        ClientOptions.ClientId = ClientID
        ClientOptions.TenantId = TenantID

        ' Public client with a loopback redirect, which is the address BrowserExecutando watches
        ' for.
        Dim clienteOffice365 = PublicClientApplicationBuilder.CreateWithApplicationOptions(
            ClientOptions).WithRedirectUri("http://localhost").Build()

        Dim scopes = {"https://outlook.office.com/SMTP.Send"}
        If Not (String.IsNullOrEmpty(Codigo)) Or tabelaConfig = "EmailCorporativo" Or tabelaConfig = "UsuarioEmail" Then

            clienteOffice365.UserTokenCache.SetBeforeAccess(
            Sub(args)
                ' Runs on every cache read; the stored string must be MSAL v3 cache data.
                If Not String.IsNullOrEmpty(token) Then
                    args.TokenCache.DeserializeMsalV3(Encoding.UTF8.GetBytes(token))
                End If
            End Sub)

            ' Named BeforeAccess but registered as the after-access hook: when an operation
            ' changed the cache, the cache is serialized into TokenAtualizado.
            clienteOffice365.UserTokenCache.SetAfterAccess(
                AddressOf UserTokenCache_BeforeAccess)

        End If


        Dim contasMatriz = Await clienteOffice365.GetAccountsAsync()
        Dim contaRemetente As String = Nothing

        ' Matches the sender against cached accounts, ignoring case. If none matches, the check on
        ' the last index throws "Conta não encontrada!". With no cached accounts, the loop does
        ' not run, and the interactive login follows.
        For i As Integer = 0 To contasMatriz.Count - 1
            If (Remetente.Trim().ToLowerInvariant() =
                    contasMatriz(i).Username.ToString.Trim().ToLowerInvariant()) Then

                contaRemetente = contasMatriz(i).Username

                Exit For
            End If

            If i = contasMatriz.Count - 1 Then
                Throw New Exception("Conta não encontrada!")
            End If
        Next

        If contaRemetente IsNot Nothing Then
            Try
                ' Silent acquisition uses the cached refresh token. invalid_grant, and in the next
                ' catch any other MSAL error, means the user must log in again, so the stored
                ' token is deleted and the method continues to the interactive login. Non-MSAL
                ' errors are rethrown.
                Return Await clienteOffice365.AcquireTokenSilent(scopes, contaRemetente) _
                   .ExecuteAsync()
            Catch ex As MsalServiceException When ex.ErrorCode = "invalid_grant"
                'Necessita fazer autenticação com o usuario
                gerInfUau.ExcluirTokenOAuth2(Remetente, tabelaConfig)
            Catch ex As MsalException
                'Necessita fazer autenticação com o usuario, expiração ou não seja possível realizar refresh
                gerInfUau.ExcluirTokenOAuth2(Remetente, tabelaConfig)
            Catch ex As Exception
                Throw
            End Try

        End If

        TokenCache.LoadTokenCache(clienteOffice365.UserTokenCache)

        ' The source is handed to OpenCustomBrowserAsync, which cancels it when the window closes
        ' without a redirect.
        cts = New CancellationTokenSource()
        Dim tokenCancel = cts.Token

        ' The interactive flow opens its URL through the embedded browser (an IBrowser built by
        ' the service factory) instead of the system browser.
        Dim resultAutenticacao = clienteOffice365.AcquireTokenInteractive(scopes).
            WithSystemWebViewOptions(New SystemWebViewOptions() With {
                .OpenBrowserAsync = Function(url) Task.Run(Sub() OpenCustomBrowserAsync(
                    url, Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of
                                    Interfaces.Infra.Configurações_UAU.Chromium.IBrowser)(), cts))
            }).ExecuteAsync()
        resultAutenticacao.ConfigureAwait(False)
        ' Blocks until the login finishes; if tokenCancel is cancelled, an
        ' OperationCanceledException leaves this method.
        Task.WaitAll(New Task() {resultAutenticacao}, tokenCancel)

        Dim resultado = CType(resultAutenticacao.Result, AuthenticationResult)
        ' The cache after login is saved as a string; EnviarEmailOAuth returns it, so it is stored
        ' for later silent logins.
        Me.TokenAtualizado =
            Encoding.UTF8.GetString(TokenCache.SaveTokenCache(clienteOffice365.UserTokenCache))

        Return resultado
    End Function

    Private Sub UserTokenCache_BeforeAccess(args As TokenCacheNotificationArgs)
        ' HasStateChanged is true only when the operation wrote to the cache, so plain reads leave
        ' TokenAtualizado as it was.
        If args.HasStateChanged Then
            Me.TokenAtualizado = Encoding.UTF8.GetString(args.TokenCache.SerializeMsalV3())
        End If
    End Sub

    ''' <summary>
    ''' Probes the Google token endpoint with the given client id and secret and a deliberately
    ''' invalid authorization code. A response naming invalid_grant means the client was accepted
    ''' and only the code was rejected, so the credentials are valid. invalid_client, any other
    ''' error, an unexpected success, a timeout after 15 seconds, or a network failure all yield
    ''' False.
    ''' </summary>
    Public Async Function ValidateClientCredentials(cs As ClientSecrets) As Task(Of Boolean)
        Dim tokenEndpointAddress = "https://oauth2.googleapis.com/token"

        Dim body = New StringContent(JsonConvert.SerializeObject(New With {
                              .client_id = cs.ClientId,
                              .client_secret = cs.ClientSecret,
                              .grant_type = "authorization_code",
                              .code = "invalid_code",
                              .redirect_uri = "urn:ietf:wg:oauth:2.0:oob"
                          }), Encoding.UTF8, "application/json")

        Using publicClient As New HttpClient()

            Try
                ' Definir o timeout para 15 segundos (ajuste o valor conforme necessário)
                publicClient.Timeout = TimeSpan.FromSeconds(15)
                Dim response = Await publicClient.PostAsync(tokenEndpointAddress, body)
                Dim responseContent = Await response.Content.ReadAsStringAsync()
                If response.IsSuccessStatusCode Then
                    Return False

                ElseIf responseContent.Contains("invalid_client") Then
                    Return False
                ElseIf responseContent.Contains("invalid_grant") Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                ' Lidar com a exceção quando o endereço IP não estiver acessível
                Return False
            End Try

        End Using
    End Function

    ''' <summary>
    ''' Asks the Microsoft identity device-code endpoint of the given tenant to start a device login
    ''' for the client; a success status means tenant and client are known, so the result is True.
    ''' The result is kept in a String, which holds "True" or "False" on the normal paths and is
    ''' converted to Boolean on return.
    ''' </summary>
    Public Async Function ValidateClientAndTenantWithDeviceCode(clientId As String, tenantId As String) _
        As Task(Of Boolean)
        Dim tokenEndpointAddress As String = String.Format("https://login.microsoftonline.com/{0}/oauth2/v2.0/devicecode", tenantId)
        Dim resultado As String

        Using publicClient As New HttpClient()
            Dim body = New Dictionary(Of String, String) From {
                {"client_id", clientId},
                {"scope", "https://graph.microsoft.com/.default"}
            }

            Dim content = New FormUrlEncodedContent(body)
            Try
                Dim response = Await publicClient.PostAsync(tokenEndpointAddress, content)
                If response.IsSuccessStatusCode Then
                    resultado = True
                Else
                    resultado = False
                End If
            Catch ex As Exception
                resultado = "Erro ao conectar: " & ex.Message
            End Try
        End Using
        Return resultado
    End Function

End Class
