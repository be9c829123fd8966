' Carries one nullable DataAssinatura and implements IDisposable with a flag-only pattern:
' Dispose(True) marks the object disposed and releases nothing, while a call with False leaves the
' flag unset.
Namespace UAUApi.Models.Venda
    Public Class VendasFinancImob
        Implements IDisposable

        Private disposed As Boolean = False

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not disposed Then
                If disposing Then
                    disposed = True
                End If
            End If
        End Sub

        Public Property DataAssinatura As Date?


    End Class
End Namespace
