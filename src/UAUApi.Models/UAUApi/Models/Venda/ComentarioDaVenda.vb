' Holds one comment left on a sale with its author and date; there is no logic beyond storing
' these values and marking disposal.
Namespace UAUApi.Models.Venda
    Public Class ComentarioDaVenda
        Implements IDisposable
        Public Property Usuario As String
        ''' <summary>
        ''' Nullable, so a comment can be held without any date assigned.
        ''' </summary>
        Public Property Data As Date?
        Public Property Comentario As String

#Region "IDisposable Support"
        Private disposed As Boolean = False
        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposed Then
                If disposing Then
                    Me.disposed = True
                End If
            End If
        End Sub
#End Region
    End Class
End Namespace
