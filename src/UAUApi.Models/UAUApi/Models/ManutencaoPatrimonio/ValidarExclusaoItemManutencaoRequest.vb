' Wraps a single ItensManut row as its only property.
Namespace UAUApi.Models.ManutencaoPatrimonio
Public Class ValidarExclusaoItemManutencaoRequest

    Public Property item_manutencao As ItensManut

End Class
End Namespace
