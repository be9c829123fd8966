' Plain data holder for an optional extension date and the user name tied to it; Dispose only
' flips a flag once and releases nothing.
Namespace UAUApi.Models.Venda
Public Class ProrrogacaoDaParcela
Implements IDisposable

    Private disposed As Boolean = False

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)

        ' This guard makes repeat Dispose calls do nothing.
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

    Public Property DataDeProrrogacao As Nullable(Of DateTime)

    Public Property UsuarioProrrogacao As String

#End Region

End Class
End Namespace
