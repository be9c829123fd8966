' Holds the SMTP settings used to send a MimeKit message, filled either directly through the
' constructor or Inicializador, or from stored configuration through InicializarServidor for a
' user, a corporate account or an email template number. InicializarServidor picks the loader,
' remembers the account kind in tipoConta and creates the decryption service the loaders need, so
' it must run before them. MontarSMTP_Enviar then sends either through the MailKit helper or, when
' TipoEnvio mentions Oauth, through EnviarOauth. EnviarOauth sends once per To recipient and saves
' any returned token as a corporate account record.
Imports MimeKit
Imports Talledex.UAU.Injector.Clientes
Imports Talledex.UAU.Interfaces.Infra.Criptografia

<ComClass()>
Public Class EmailSmtpServidor


    Private _considerarEmailCadastroUsuario As Boolean

    ''' <summary>
    ''' Only ConfigurarEstrutura reads this, so it affects the Usuario and PadraoEmail loaders and
    ''' must be set before InicializarServidor.
    ''' </summary>
    Public WriteOnly Property ConsiderarEmailCadastroUsuario As Boolean
        Set(ByVal value As Boolean)
            _considerarEmailCadastroUsuario = value
        End Set
    End Property

    Property SmtpServidor As String
    Property SmtpPorta As Integer
    Property SmtpUsaSSL As Boolean
    Property SmtpUsuario As String
    Property SmtpSenha As String
    Property SmtpRemetente As String
    Property NomeRemetente As String

    ''' <summary>
    ''' MontarSMTP_Enviar treats any value containing "Oauth" as OAuth sending, and "SMTP Padrão" as
    ''' logging in with SmtpUsuario instead of SmtpRemetente.
    ''' </summary>
    Property TipoEnvio As String

    Dim criptografia As IUAUCriptografia

    ''' <summary>
    ''' Stays Corporativo unless InicializarServidor changes it, so EnviarOauth after only
    ''' Inicializador reports the account as "EmailCorporativo".
    ''' </summary>
    Dim tipoConta As TipoContaEmail = TipoContaEmail.Corporativo

    Public Sub New()

    End Sub

    Public Sub New(ByVal smtpServidor As String, ByVal smtpPorta As Integer,
                   ByVal smtpUsaSSL As Boolean, ByVal smtpUsuario As String,
                   ByVal smtpUsuarioSenha As String, ByVal smtpRemetente As String)
        Inicializador(smtpServidor, smtpPorta, smtpUsaSSL, smtpUsuario, smtpUsuarioSenha, smtpRemetente)
    End Sub

    ''' <summary>
    ''' Sets the connection values as given, with no lookup or decryption; NomeRemetente and
    ''' TipoEnvio are left unchanged.
    ''' </summary>
    Public Sub Inicializador(ByVal smtpServidor As String, ByVal smtpPorta As Integer,
                             ByVal smtpUsaSSL As Boolean, ByVal smtpUsuario As String,
                             ByVal smtpUsuarioSenha As String, ByVal smtpRemetente As String)

        Me.SmtpServidor = smtpServidor
        Me.SmtpPorta = smtpPorta
        Me.SmtpUsaSSL = smtpUsaSSL
        Me.SmtpUsuario = smtpUsuario
        Me.SmtpSenha = smtpUsuarioSenha
        Me.SmtpRemetente = smtpRemetente

    End Sub

    ''' <summary>
    ''' The result is the loader's result, and any exception becomes False. numeroPadraoEmail
    ''' defaults to 0 and is read only for PadraoEmail.
    ''' </summary>
    Public Function InicializarServidor(tipoContaEmail As TipoContaEmail, conta As String, Optional numeroPadraoEmail As Integer = Nothing) As Boolean
        Try

            ' Created once and reused; the loaders call it to decrypt the stored SMTP password.
            If criptografia Is Nothing Then criptografia = FabricaServicos.CriarInstanciaObjeto(Of IUAUCriptografia)()
            Select Case tipoContaEmail
                Case tipoContaEmail.Usuario

                    tipoConta = Talledex.UAU.Comp.EmailSmtpServidor.TipoContaEmail.Usuario
                    Return InicializarPorUsuario(conta)

                Case tipoContaEmail.Corporativo

                    tipoConta = Talledex.UAU.Comp.EmailSmtpServidor.TipoContaEmail.Corporativo
                    Return InicializaPorEmailCorporativo(conta)

                Case tipoContaEmail.PadraoEmail

                    tipoConta = Talledex.UAU.Comp.EmailSmtpServidor.TipoContaEmail.PadraoEmail
                    Return InicializarPorPadraoEmail(numeroPadraoEmail)

            End Select
        Catch ex As Exception
            Return False
        End Try

        ' Reached only when the enum value matches none of the three cases.
        Return True

    End Function

    Private Function InicializaPorEmailCorporativo(emailRemetente As String) As Boolean
        Try
            Dim dal As New GerConfiguracaoEmail

            ' Looks up the corporate account by the sender address; an empty result gives False
            ' and leaves the properties untouched.
            Dim rs As UAUADODB.Recordset = DirectCast(dal.ConsultarInformacoesContaCorporativaPorChave(emailRemetente), UAU.DAL.BusinessEntity).DefaultView
            If rs.EOF Then Return False

            Me.SmtpPorta = CInt(rs!PortaSMTP_ConfEm.Value)
            ' Appending "" makes each field a String before it is assigned.
            Me.SmtpSenha = criptografia.AlgorithmDes.DescriptografarSenhaSMTP(rs!SenhaSMTP_EmailCorp.Value) & ""
            Me.SmtpServidor = rs!ServidorSMTP_EmailCorp.Value & ""
            Me.SmtpUsaSSL = CBool(rs!UsarSSL_confEm.Value)
            Me.SmtpUsuario = rs!UsuarioSMTP_EmailCorp.Value & ""
            Me.SmtpRemetente = rs!EmailRemetente_EmailCorp.Value & ""
            Me.NomeRemetente = rs!NomeRemetente_EmailCorp.Value & ""
            Me.TipoEnvio = rs!TipoEnvio_EmailCorp.Value & ""

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Private Function InicializarPorUsuario(UsuarioUAU As String) As Boolean
        Try
            Dim dal As New GerUsuarios
            Dim rs As UAUADODB.Recordset = dal.CarregarInformacoesEnvioEmail(UsuarioUAU)
            If rs.EOF Then Return False
            ' The user and template loaders share one column mapping, so both queries must return
            ' the *_UsrEmail, *_ConfEm and *_usr columns.
            ConfigurarEstrutura(rs)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Private Function InicializarPorPadraoEmail(NumeroPadrao As Integer) As Boolean
        Try
            Dim dal As New GerUsuarios
            Dim rs As UAUADODB.Recordset = dal.CarregarInformacoesDoUsuarioPadraoEmail(NumeroPadrao)
            If rs.EOF Then Return False
            ConfigurarEstrutura(rs)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function


    Private Sub ConfigurarEstrutura(estrutura As UAUADODB.Recordset)
        Dim rs As UAUADODB.Recordset = estrutura
        If Not rs.EOF Then
            Me.SmtpPorta = CInt(rs!PortaSMTP_ConfEm.Value)
            Me.SmtpSenha = criptografia.AlgorithmDes.DescriptografarSenhaSMTP(rs!SenhaSMTP_UsrEmail.Value) & ""
            Me.SmtpServidor = rs!ServidorSmtp_UsrEmail.Value & ""
            Me.SmtpUsaSSL = CBool(rs!UsarSSL_confEm.Value)
            Me.SmtpUsuario = rs!UsuarioSMTP_UsrEmail.Value & ""
            Me.SmtpRemetente = rs!Remetente_UsrEmail.Value & ""
            ' When set, the address from the user's own record replaces the configured
            ' Remetente_UsrEmail.
            If _considerarEmailCadastroUsuario Then
                Me.SmtpRemetente = rs!Email_usr.Value & ""
            End If
            Me.NomeRemetente = rs!Nome_usr.Value & ""
            Me.TipoEnvio = rs!TipoEnvio_UsrEmail.Value & ""
        End If
    End Sub

    Private Function EstaValido() As Boolean
        Try
            'endereco
            If Me.SmtpServidor.Trim = "" Then : Return False : End If
            Return True
        Catch e As Exception
            Throw e
        End Try

    End Function

    Public Sub MontarSMTP_Enviar(emailMensagem As Object)


        Try
            If EstaValido() Then

                Try
                    ' The match is case-sensitive, so "Oauth2 Office" goes the OAuth way and
                    ' "OAUTH" would not.
                    If Not String.IsNullOrEmpty(TipoEnvio) AndAlso TipoEnvio.Contains("Oauth") Then

                        EnviarOauth(emailMensagem)

                    Else

                        ' IIf picks the login: TipoEnvio "SMTP Padrão" uses SmtpUsuario, and any
                        ' other value, including Nothing, uses SmtpRemetente.
                        Helpers.Extensoes.MailKitHelpers.CreateSmtpEnviarClient(
                                      SmtpServidor, SmtpPorta, SmtpUsaSSL, CType(IIf(TipoEnvio = "SMTP Padrão", SmtpUsuario, SmtpRemetente), String), SmtpSenha, emailMensagem)


                    End If
                Catch ex As Exception
                    Throw ex
                End Try

            End If
        Catch ex As Exception
            ' Every failure is wrapped in the same message, and the inner exception's message is
            ' added when there is one, since it often holds the server's reason.
            If ex.InnerException IsNot Nothing Then
                Throw New Exception("Falha ao montar servidor de e-mail SMTP. " & vbCrLf &
                                    "Servidor inválido." & vbCrLf &
                                    "''Descrição: " & ex.InnerException.Message & "''", ex)
            End If
            Throw New Exception("Falha ao montar servidor de e-mail SMTP. " & vbCrLf &
                                "Servidor inválido.", ex)
        End Try
    End Sub

    ''' <summary>
    ''' emailMensagem is late-bound and must expose To, Cc, Bcc, Subject, HtmlBody and Body, with
    ''' the address lists holding MailboxAddress items.
    ''' </summary>
    Public Sub EnviarOauth(emailMensagem As Object)

        Dim objEnvioEmail As New acEnviarEmail
        Dim dal As New GerConfiguracaoEmail
        Dim emailCorporativoInfo As New Repositorio.EmailCorporativoInfo

        Dim tipoEnvioOauth = ""
        Dim tipoContaDescricao = ""


        ' Only these three hosts map to a provider label; any other host passes an empty
        ' tipoEnvioOauth.
        Select Case Me.SmtpServidor
            Case "smtp.office365.com"
                tipoEnvioOauth = "Oauth2 Office"

            Case "smtp.gmail.com"
                tipoEnvioOauth = "Oauth2 Gmail"

            Case "smtp.sendgrid.net"
                tipoEnvioOauth = "Oauth2 Sendgrid"
        End Select

        Select Case tipoConta
            Case TipoContaEmail.Corporativo
                tipoContaDescricao = "EmailCorporativo"

            Case TipoContaEmail.PadraoEmail
                tipoContaDescricao = "PadraoEmail"

            Case TipoContaEmail.Usuario
                tipoContaDescricao = "UsuarioEmail"
        End Select


        ' Each To address gets its own send call, and the same Cc and Bcc lists are passed on
        ' every call.
        For Each item As MailboxAddress In emailMensagem.To

            Dim token = ""
            Dim cc = ""
            Dim cco = ""

            If emailMensagem.Cc.Count > 0 Then
                For Each itemCc As MailboxAddress In emailMensagem.Cc
                    ' Joins the addresses with semicolons, for example a@x and b@y give "a@x;b@y"
                    ' after the trailing separator is trimmed.
                    cc &= itemCc.Address & ";"
                Next
                cc = cc.TrimEnd(";"c)
            End If


            If emailMensagem.Bcc.Count > 0 Then
                For Each itemCco As MailboxAddress In emailMensagem.Bcc
                    cco &= itemCco.Address & ";"
                Next
                cco = cco.TrimEnd(";"c)
            End If

            Dim Enviando = Task.Run(Async Function()

                                        token = Await objEnvioEmail.EnviarEmailOAuth(tipoEnvioOauth, New GerInfoUAU, SmtpUsuario, SmtpSenha, item.Address, SmtpRemetente, emailMensagem.Subject, If(emailMensagem.HtmlBody, "").ToString, "", cc, cco, False, tipoContaDescricao, emailMensagem.Body, False)


                                    End Function)

            ' Blocks until the async send finishes, so token is set before it is checked below and
            ' recipients are sent one after another.
            Task.WaitAll(Enviando)

            ' A non-empty token from the send is stored with the current settings through
            ' GravarContaCorporativa.
            If Not String.IsNullOrEmpty(token) Then
                emailCorporativoInfo = PreencheEmailCorporativoInfo(tipoEnvioOauth, token)
                dal.GravarContaCorporativa(emailCorporativoInfo)
            End If
        Next


    End Sub


    ''' <summary>
    ''' Copies the current sender, server, user and password, and stamps the current time and the
    ''' logged-in UAU user as the last change.
    ''' </summary>
    Public Function PreencheEmailCorporativoInfo(tipoEnvio As String, token As String) As Repositorio.EmailCorporativoInfo

        Return New Repositorio.EmailCorporativoInfo() With {
        .EmailRemetente_EmailCorp = Me.SmtpRemetente,
        .ServidorSMTP_EmailCorp = Me.SmtpServidor,
        .NomeRemetente_EmailCorp = Me.NomeRemetente,
        .UsuarioSMTP_EmailCorp = Me.SmtpUsuario,
        .SenhaSMTP_EmailCorp = Me.SmtpSenha,
        .DataAlt_EmailCorp = Date.Now,
        .UsrAlt_EmailCorp = UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU,
        .TipoEnvio_EmailCorp = tipoEnvio,
        .Token_EmailCorp = token
            }

    End Function


    ''' <summary>
    ''' Chooses which loader InicializarServidor uses and which account description EnviarOauth
    ''' passes on.
    ''' </summary>
    Public Enum TipoContaEmail
        Usuario
        Corporativo
        PadraoEmail
    End Enum

End Class
