' Bundles a list of ItensManut rows with two Integer numbers.
Namespace UAUApi.Models.ManutencaoPatrimonio
Public Class GravarItensManutencaoRequest

    ''' <summary>
    ''' The list is Nothing until it is assigned, so code that loops over it must handle that case.
    ''' </summary>
    Public Property itens_manutencao As List(Of ItensManut)
    Public Property numero_manutencao As Integer
    Public Property numero_patrimonio As Integer

End Class
End Namespace
