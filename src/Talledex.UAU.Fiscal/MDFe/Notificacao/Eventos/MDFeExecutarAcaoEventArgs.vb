' Progress event data carrying a message and a completion percentage. The constructor passes both
' to the base class and also writes them into _Mensagem and _Progresso, while the overriding
' properties read them back through MyBase.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Fiscal.Eventos

Namespace MDFe.Notificacao.Eventos

    <ComClass()>
    Public Class MDFeExecutarAcaoEventArgs
        Inherits BaseEvents.ExecutarAcaoEventArgs

        Public Sub New(textoMensagem As String, porcentagemConcluida As Integer)
            MyBase.New(textoMensagem, porcentagemConcluida)
            Me._Mensagem = textoMensagem
            Me._Progresso = porcentagemConcluida
        End Sub

        Public Overrides ReadOnly Property Mensagem As String
            Get
                Return MyBase.Mensagem
            End Get
        End Property

        Public Overrides ReadOnly Property Progresso As Integer
            Get
                Return MyBase.Progresso
            End Get
        End Property

    End Class

End Namespace
