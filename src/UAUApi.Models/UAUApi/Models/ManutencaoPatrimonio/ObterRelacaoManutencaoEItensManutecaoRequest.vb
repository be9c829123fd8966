' Two Integer numbers, each 0 when unset.
Namespace UAUApi.Models.ManutencaoPatrimonio
Public Class ObterRelacaoManutencaoEItensManutecaoRequest

    Public Property numero_manutencao As Integer
    Public Property numero_patrimonio As Integer

End Class
End Namespace
