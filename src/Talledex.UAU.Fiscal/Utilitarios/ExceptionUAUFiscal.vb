' Exception carrying an ExceptionUAU category and producing a user-facing message. Each
' constructor stores the given category and then calls AvaliarErroInformado. That method switches
' the category to CertificadoDigital when "SSL/TLS" appears in this message or the direct inner
' one, and sets EErroUAUFiscal for any category other than Indefinido. MensagemPersonalizada joins
' a help text chosen by category with the message chain and stack traces built by
' MontaMensagemException.
Imports System.Text

Namespace Utilitarios
    Public Class ExceptionUAUFiscal
        Inherits Exception

        ''' <summary>
        ''' DeserializarSerializar has no help text in MensagemPersonalizada, but still marks the
        ''' exception through EErroUAUFiscal.
        ''' </summary>
        Public Enum ExceptionUAU
            Indefinido = 0
            CertificadoDigital = 1
            DeserializarSerializar = 2
            ConexaoWebService = 3
        End Enum

        Private TipoErroUAUValue As ExceptionUAU
        Private EErroUAUFsicalValue As Boolean

        Private Function MontaMensagemException() As StringBuilder
            Dim Mensagem As New StringBuilder
            Dim LocalErro As New StringBuilder
            ' Besides this exception's own message and stack trace, only the innermost exception
            ' of the chain is added; middle links are skipped. Example: A wrapping B wrapping C
            ' yields the messages of A and C.
            Dim Excecao As Exception = InnerException
            Mensagem.AppendLine("")
            Mensagem.AppendLine(Message)
            ' StackTrace is Nothing until the exception is thrown, in which case only a blank line
            ' is added.
            LocalErro.AppendLine(StackTrace)
            Do Until Excecao Is Nothing
                If Excecao.InnerException Is Nothing Then
                    Mensagem.AppendLine(Excecao.Message)
                    LocalErro.AppendLine(Excecao.StackTrace)
                End If
                Excecao = Excecao.InnerException
            Loop
            Mensagem.AppendLine("")
            Mensagem.AppendLine("Local onde ocorreu:")
            Mensagem.AppendLine(LocalErro.ToString())
            Return Mensagem
        End Function

        Private Function MensagemCertificadoDigital() As StringBuilder
            Dim Mensagem As New StringBuilder
            Mensagem.AppendLine("Não foi possível conectar com o certificado digital ou o certificado digital está ausente. Para corrigir o problema você pode fazer um dos seguintes passos:")
            Mensagem.AppendLine("")
            Mensagem.AppendLine("   1 - Insira o certificado digital para realizar o serviço.")
            Mensagem.AppendLine("")
            Mensagem.AppendLine("   2 - Caso o seu certificado digital esteja conectado, pode ter ocorrido uma falha na conexão, remova o certificado espere 10 segundos e insira novamente.")
            Mensagem.AppendLine("")
            Mensagem.AppendLine("   3 - Se o erro persistir entre em contato com o administrador da instalação dos drivers do certificado. Os modelos compatíveis são A1 ou A3.")
            Mensagem.AppendLine("")
            Return Mensagem
        End Function

        Private Function MensagemWebService() As StringBuilder
            Dim Mensagem As New StringBuilder
            Mensagem.AppendLine("Não foi possível fazer a conexão com o WebService de serviços solicitado. Para corrigir o problema você pode fazer um dos seguintes passos:")
            Mensagem.AppendLine("")
            Mensagem.AppendLine("   1 – A internet pode não está funcionando, realize um teste simples de conexão tentando abrir uma página no browser de seu computador.")
            Mensagem.AppendLine("")
            Mensagem.AppendLine("   2 – O usuário pode estar sem permissão para acessar o endereço do WebService ou acessar a internet. Você deve entrar em contato com o administrador da rede.")
            Mensagem.AppendLine("")
            Mensagem.AppendLine("   3 – O WebService do serviço solicitado pode estar fora do ar ou inativo. Você pode tentar realizar o serviço novamente mais tarde, até que o serviço seja reestabelecido.")
            Mensagem.AppendLine("")
            Return Mensagem
        End Function

        Private Sub AvaliarErroInformado()
            ' Only the direct inner exception is inspected, and a match overrides whatever Tipo
            ' the constructor received.
            If Message.IndexOf("SSL/TLS") >= 0 OrElse (InnerException IsNot Nothing AndAlso InnerException.Message.IndexOf("SSL/TLS") >= 0) Then
                TipoErroUAUValue = ExceptionUAU.CertificadoDigital
            End If
            ' Evaluated after the SSL/TLS check, so a detected certificate error also sets the
            ' flag.
            If TipoErroUAUValue <> ExceptionUAU.Indefinido Then
                EErroUAUFsicalValue = True
            Else
                EErroUAUFsicalValue = False
            End If
        End Sub

        Public Sub New(ex As Exception, Mensagem As String, Tipo As ExceptionUAU)
            MyBase.New(Mensagem, ex)
            TipoErroUAUValue = Tipo
            AvaliarErroInformado()
        End Sub

        Public Sub New(Mensagem As String, Tipo As ExceptionUAU)
            MyBase.New(Mensagem)
            TipoErroUAUValue = Tipo
            AvaliarErroInformado()
        End Sub

        ''' <summary>
        ''' Without a message the base Exception supplies its default text, which is what
        ''' MontaMensagemException and the SSL/TLS check see.
        ''' </summary>
        Public Sub New(Tipo As ExceptionUAU)
            TipoErroUAUValue = Tipo
            AvaliarErroInformado()
        End Sub

        Public ReadOnly Property TipoErroUAU As ExceptionUAU
            Get
                Return TipoErroUAUValue
            End Get
        End Property

        Public ReadOnly Property Erro As Exception
            Get
                ' Returns the wrapped exception when there is one, so callers reach the original
                ' error instead of this wrapper.
                If InnerException IsNot Nothing Then
                    Return InnerException
                Else
                    Return Me
                End If
            End Get
        End Property

        Public ReadOnly Property EErroUAUFiscal As Boolean
            Get
                Return EErroUAUFsicalValue
            End Get
        End Property

        Public ReadOnly Property MensagemPersonalizada As String
            Get
                ' Rebuilt on every read. Certificate and web-service categories get their help
                ' text followed by "Mensagem complementar:" and the chain; any other category
                ' returns the chain alone, which starts with an empty line.
                Dim Mensagem As String = MontaMensagemException().ToString
                Select Case TipoErroUAU
                Case ExceptionUAU.CertificadoDigital
                    Mensagem = MensagemCertificadoDigital().ToString & "Mensagem complementar:" & Mensagem
                Case ExceptionUAU.ConexaoWebService
                    Mensagem = MensagemWebService().ToString & "Mensagem complementar:" & Mensagem
                End Select
                Return Mensagem
            End Get
        End Property

    End Class
End Namespace
