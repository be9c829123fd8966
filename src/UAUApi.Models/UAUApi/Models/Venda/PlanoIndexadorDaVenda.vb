' Plain data holder with a group number, an index name string and an optional date; its Dispose
' pattern only sets a flag and frees nothing.
Namespace UAUApi.Models.Venda
Public Class PlanoIndexadorDaVenda
Implements IDisposable

    Private disposed As Boolean = False

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)

        If Not Me.disposed Then
            If disposing Then
                Me.disposed = True
            End If
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#Region "Propriedades"

    Public Property Grupo As Integer

    Public Property IndiceReajuste As String

    ''' <summary>
    ''' Nullable, so the date may be left empty.
    ''' </summary>
    Public Property Data As Nullable(Of DateTime)

#End Region

End Class
End Namespace
