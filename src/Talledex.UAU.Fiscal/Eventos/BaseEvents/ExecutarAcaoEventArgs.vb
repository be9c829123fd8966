' Abstract event-argument base that reports an action's status as a message plus an integer
' progress value. Both are fixed at construction and exposed through Overridable read-only
' properties, so subclasses can change how they are read.
Imports System.Runtime.InteropServices

Namespace Eventos.BaseEvents

    <ComVisible(False)> _
    Public MustInherit Class ExecutarAcaoEventArgs
        Inherits EventArgs

#Region "Atributos"

        Protected _Mensagem As String
        Protected _Progresso As Integer

#End Region

#Region "Construtores"

        Public Sub New(ByVal TextoMensagem As String, ByVal PorcentagemConcluida As Integer)
            MyBase.New()
            _Mensagem = TextoMensagem
            ' No range check is made, so any integer passed as PorcentagemConcluida is stored as
            ' given.
            _Progresso = PorcentagemConcluida
        End Sub

#End Region

#Region "Propriedades"

        Public Overridable ReadOnly Property Mensagem() As String
            Get
                Return _Mensagem
            End Get
        End Property

        Public Overridable ReadOnly Property Progresso() As Integer
            Get
                Return _Progresso
            End Get
        End Property

#End Region

    End Class

End Namespace
