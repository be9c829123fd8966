Namespace DTOs
''' <summary>
''' ComClass publishes these properties to COM clients, which create the object through its implicit
''' parameterless constructor.
''' </summary>
<ComClass()> _
Public Class DTOPopupCobranca
    Implements IDisposable

    Public Property DataInicioContrato As Date
    Public Property DataFimContrato As Date
    Public Property PadraoDeCobrancaDaVenda As Integer
    ''' <summary>
    ''' Starts at 1, while the other properties start at zero or Date.MinValue, so an unset object
    ''' still carries this default.
    ''' </summary>
    Public Property UtilizarDescontoUltimaParcela As Short = 1

#Region "Membros IDisposable"

    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' Esse código é adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' coloque aqui o código que libera recursos gerenciados.

            End If

            ' coloque aqui o código que libera recursos não gerenciados compartilhados.

        End If
        Me.disposedValue = True
    End Sub

    ' Esse código é adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código.  Coloque o código de limpeza em Dispose(ByVal disposing As Boolean).
        Dispose(True)
    End Sub

#End Region

End Class
End Namespace
