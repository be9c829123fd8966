' Wraps a single Manutencao object as the whole payload.
Namespace UAUApi.Models.ManutencaoPatrimonio
Public Class GravarManutencaoPatrimonioRequest

    Public Property dados_manutencao As Manutencao

End Class
End Namespace
