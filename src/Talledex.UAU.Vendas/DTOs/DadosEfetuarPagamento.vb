' Carries the request data for starting a card payment on a terminal: payment form, reference,
' instalment settings, acquirer and the total sold as text. Dispose frees no resources.
Namespace DTOs
<ComClass()>
Public Class DadosEfetuarPagamento
    Implements IDisposable

    Public Property formaPagamentoId() As Integer
    Public Property terminalId() As String
    Public Property referencia() As Integer
    Public Property aguardarTefIniciarTransacao() As Boolean
    Public Property parcelamentoAdmin() As String
    Public Property quantidadeParcelas() As Integer
    Public Property adquirente() As String
    Public Property valorTotalVendido() As String

    Private disposedValue As Boolean

    ''' <summary>
    ''' The flag is set on every call, so repeated calls have no further effect.
    ''' </summary>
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
