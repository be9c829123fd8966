Imports System.Runtime.InteropServices
Imports Talledex.UAU.Fiscal.Eventos

Namespace MDFe.Notificacao.Eventos

    <ComClass()>
    Public Class MDFePendenciasEventArgs
        Inherits BaseEvents.PendenciasExecucaoEventArgs
        Implements IDisposable

        Public Sub New(Mensagem As String)
            MyBase.New(Mensagem)
        End Sub

        ''' <summary>
        ''' The list form lets one event carry several pending issues. Clients read them through the
        ''' indexed Mensagem property and QuantidadeMensagens.
        ''' </summary>
        Public Sub New(ListaMensagens As List(Of String))
            MyBase.New(ListaMensagens)
        End Sub

        Public Overrides ReadOnly Property Mensagem As String
            Get
                Return MyBase.Mensagem
            End Get
        End Property

        Public Overrides ReadOnly Property Mensagem(Index As Integer) As String
            Get
                Return MyBase.Mensagem(Index)
            End Get
        End Property

        Public Overrides ReadOnly Property QuantidadeMensagens As Integer
            Get
                Return MyBase.QuantidadeMensagens
            End Get
        End Property

        ''' <summary>
        ''' Dispose has nothing to release. It only marks the instance as disposed, so calling it
        ''' more than once has no further effect.
        ''' </summary>
        Private disposedValue As Boolean ' To detect redundant calls

        ' IDisposable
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

        End Sub

    End Class

End Namespace
