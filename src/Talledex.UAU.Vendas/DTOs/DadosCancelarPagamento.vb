' Carries the request data for cancelling a card payment, identified by its sale intent and
' terminal. Dispose releases nothing and only marks the object as disposed.
Namespace DTOs
<ComClass()>
Public Class DadosCancelarPagamento
    Implements IDisposable

    Public Property intencaoVendaId() As Integer
    Public Property terminalId() As String
    Public Property aguardarTefIniciarTransacao() As Boolean
    Public Property senhaTecnica() As String

    Private disposedValue As Boolean

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
        End If
        disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
    End Sub
End Class
End Namespace
