Namespace DTOs
''' <summary>
''' ComClass publishes these properties to COM clients by name, so renaming one breaks any caller
''' bound to the old name.
''' </summary>
<ComClass()> _
Public Class DTOPopupCrm
    Implements IDisposable

    ''' <summary>
    ''' String properties stay Nothing until assigned.
    ''' </summary>
    Public Property ContratoCaixaEconomicaFederal As String
    Public Property Atividade As Short
    Public Property Comentario As String
    Public Property CodigoDeDivulgacao As Integer
    Public Property CodigoDeFinalidade As Integer
    ''' <summary>
    ''' Stays Date.MinValue when unset, so a missing date cannot be told apart from one that was
    ''' assigned.
    ''' </summary>
    Public Property DataAssinaturaContrato As Date
    Public Property ValorPreFinanciamento As Double
    Public Property ValorFinanciamento As Double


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
