' Uses the same two key integers as the observation lookup to select the row to delete.
Namespace UAUApi.Models.InadimplenciaRecuperacao

    Public Class ExcluirObservacaoEtapaRequest
        Public Property num_igo As Integer
        Public Property num_ieg_igo As Integer
    End Class
End Namespace
