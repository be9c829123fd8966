' Plain public-field record keyed by Empresa and Obra, carrying DataRecebimento, NumeroCampanha
' and campanhasDinamicas.
Namespace Gerenciadores
    Public Class NumeroCampanhaPorEmpresaObra
        Public Empresa As Short
        Public Obra As String
        Public DataRecebimento As Date = #1/1/1899#
        Public NumeroCampanha As Short

        ''' <summary>
        ''' Each instance starts with its own empty list, so callers can add items without a Nothing
        ''' check.
        ''' </summary>
        Public campanhasDinamicas As New List(Of Integer)
    End Class
End Namespace
