' Pairs a record code with the StatusRecuperacao value to assign to it.
Namespace UAUApi.Models.InadimplenciaRecuperacao

    Public Class AlterarStatusRecuperacaoRequest
        Public Property codigo_recup As Integer
        Public Property status As StatusRecuperacao
    End Class
End Namespace
