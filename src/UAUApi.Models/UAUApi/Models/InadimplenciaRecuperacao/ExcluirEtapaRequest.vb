' Carries only the integer number of the etapa to delete.
Namespace UAUApi.Models.InadimplenciaRecuperacao

    Public Class ExcluirEtapaRequest
        Public Property numero_etapa As Integer
    End Class
End Namespace
