Namespace DTOs.Recebimento
    ''' <summary>
    ''' One receipt already posted. COM clients see the lower-case member names as written.
    ''' tipoReceb is free text, not the TipoRecebimento enumeration used by DTORecebimento.
    ''' </summary>
    <ComClass()> _
    Public Class DTORecebimentoLancado
        Implements IDisposable

        Property codigo As Integer
        Property valor As Double
        Property tipoReceb As String
#Region "IDisposable Support"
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
#End Region
    End Class
End Namespace
