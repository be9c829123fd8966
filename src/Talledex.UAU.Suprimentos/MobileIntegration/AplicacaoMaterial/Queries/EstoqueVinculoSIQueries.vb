' Declares a Shared-only holder class whose private constructor blocks instantiation.
Imports Talledex.UAU.DAL

Namespace MobileIntegration.AplicacaoMaterial.Queries
    Public Class EstoqueVinculoSIQueries

        Private Sub New()

        End Sub

    End Class
End Namespace
