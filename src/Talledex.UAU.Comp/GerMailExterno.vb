' Sends one e-mail through the SMTP account set up for a user or account. EnviarEmailExterno loads
' the server settings, sets the sender and a default subject on the message, then passes both to
' EnviarMail for delivery. Any failure along the way becomes an ExceptionValidacaoUAU whose text
' either points the user to the e-mail configuration screen or repeats what the server answered.
' Dispose holds no resources and only records that it ran.
Imports Talledex.UAU.Repositorio

<ComClass()>
Public Class GerMailExterno
    Implements IDisposable

#Region " IDisposable Support "
    ' To detect redundant calls

    Private disposedValue As Boolean

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        ' The base Dispose call runs first, so the disposed flag is set before finalization is
        ' suppressed.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    Public Sub EnviarEmailExterno(oMensagemEmail As EmailMensagem, tipoContaEmail As EmailSmtpServidor.TipoContaEmail, conta As String)
        Dim _oEmailSmtpServidor As New EmailSmtpServidor
        Dim _oEnviarMail As New EnviarMail
        Try
            If Not _oEmailSmtpServidor.InicializarServidor(tipoContaEmail, conta, 0) Then
                Throw New ExceptionValidacaoUAU("Não foi possível iniciar a configuração da conta usuario/email  " & conta & ". " & vbCrLf & "Verifique as configurações de e-mail para este usuário na Tela de Configurações do Usuário - Configurações - Configuração Email." & vbCrLf & "Não será possível enviar o e-mail." & vbCrLf)
            End If
            ' The sender is always replaced with the configured account's SmtpRemetente, so any
            ' Remetente the caller set is discarded.
            oMensagemEmail.Remetente = _oEmailSmtpServidor.SmtpRemetente
            ' Only a null or empty subject gets the default text; a subject of spaces is kept as
            ' is.
            If String.IsNullOrEmpty(oMensagemEmail.Assunto) Then
                oMensagemEmail.Assunto = "Mensagem Externa do Uau!"
            End If


            _oEnviarMail.Inicializador(_oEmailSmtpServidor, oMensagemEmail)
            _oEnviarMail.EnviarEmail()

        Catch ex As Exception

            ' A server reply containing this authentication text is reported as a credentials
            ' problem. Any other failure falls through and is wrapped with the SMTP host, the
            ' server message, the recipients joined by "; " and the sender. That includes the
            ' validation exception raised above for an account that could not be loaded, because
            ' this catch covers the whole Try.
            If ex.Message.Contains("Para envio de mensagens e necessaria autenticacao") Then
                Throw New ExceptionValidacaoUAU("O servidor de e-mail requer autenticação, senha incorreta ou inexistente!" & vbCrLf & "Verifique as configurações de e-mail para este usuário na Tela de Configurações do Usuário - Configurações - Configuração Email.")
            End If
            Dim stData As String = String.Format("A autenticação do email falhou, verifique com o provedor SMTP: {0}
                                                              Informação retornada pelo servidor de e-mail:
                                                              {1},
                                                              Destinatário: {2}
                                                              Remetente: {3}
                                                              ", _oEmailSmtpServidor.SmtpServidor, ex.Message, String.Join("; ", oMensagemEmail.Destinatario), oMensagemEmail.Remetente)

            Throw New ExceptionValidacaoUAU(stData)
        End Try
    End Sub
End Class
