Option Explicit On

Namespace DTOs

''' <summary>
''' Holds the Cap codes chosen in the popup, exposed to COM clients.
''' </summary>
<ComClass()>
Public Class DTOPopupCap
    Implements IDisposable

#Region " Membros "

    Public Property CapPrincipal As String
    Public Property CapAcrescimo As String
    Public Property CapCorrecao As String
    Public Property CapCorrecaoAtraso As String
    Public Property CapDesconto As String
    Public Property CapDescontoAntecipacao As String
    Public Property CapDescontoCondicional As String
    Public Property CapDescontoCusta As String
    Public Property CapJuros As String
    Public Property CapJurosAtraso As String
    Public Property CapMulta As String
    Public Property CapRepasse As String
    Public Property CapTaxaBoleto As String
    Public Property CapProvisaoCurtoBaixa As String
    Public Property CapProvisaoLongoBaixa As String
    Public Property CapProvisaoCurto As String
    Public Property CapProvisaoLongo As String
    Public Property TipoParcelamento As Short
    ''' <summary>
    ''' Stored as given. No code here works it out from the Cap fields.
    ''' </summary>
    Public Property PreencheuTodos As Boolean

#End Region
#Region " Métodos "

    Public Sub New()

    End Sub

#Region " Disposed "
    ' To detect redundant calls
    Private disposedValue As Boolean

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Nothing is released. The flag only records that Dispose ran.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        ' This is set outside the check, so repeated Dispose calls just set it again.
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
    End Sub

#End Region

#End Region

End Class
End Namespace
