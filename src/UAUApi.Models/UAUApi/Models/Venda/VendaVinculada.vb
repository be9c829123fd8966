' Carries Empresa, Obra, Numero, UsuarioDeCadastro and a nullable DataDeCadastro, and implements
' IDisposable without holding any resources.
Namespace UAUApi.Models.Venda
    Public Class VendaVinculada
        Implements System.IDisposable

        Private disposed As Boolean = False

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Only sets the disposed flag when called with True; a later call sees the flag and does
        ''' nothing, and a call with False changes nothing.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not disposed Then
                If disposing Then
                    disposed = True
                End If
            End If
        End Sub
        Public Property Empresa As Int16

        Public Property Obra As String

        Public Property Numero As Integer

        Public Property UsuarioDeCadastro As String

        Public Property DataDeCadastro As Date?

    End Class

End Namespace
