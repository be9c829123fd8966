' Result containers for a REINF send: EnvioEventosResultado collects ResultadoEnvioEventosReinf
' entries, each pairing event text with a success flag, plus an overall message.
Namespace EFDREINF.Estrutura.Utilitarios

    Public Class EnvioEventosResultado
        Public Sub New()

            ' Both constructors start with an empty list, so results can be added without a null
            ' check.
            ListaEventosEnviados = New List(Of ResultadoEnvioEventosReinf)()

        End Sub

        Public Property ListaEventosEnviados As List(Of ResultadoEnvioEventosReinf)
        Public Property Mensagem As String

        Public Sub New(mensagem As String)
            ListaEventosEnviados = New List(Of ResultadoEnvioEventosReinf)()
            Me.Mensagem = mensagem
        End Sub

    End Class

    Public Class ResultadoEnvioEventosReinf
        Public Property EventosEnviados As String
        Public Property EnviadoSucesso As Boolean

        Public Sub New(evento As String, sucesso As Boolean)
            EventosEnviados = evento
            EnviadoSucesso = sucesso
        End Sub

    End Class

End Namespace
