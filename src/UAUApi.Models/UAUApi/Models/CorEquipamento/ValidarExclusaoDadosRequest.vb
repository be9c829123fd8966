' Carries the same two string fields as ExcluirDadosRequest, with no checks of its own.
Namespace UAUApi.Models.CorEquipamento
Public Class ValidarExclusaoDadosRequest
    Public Property codigo As String

    Public Property usuario_logado As String
End Class
End Namespace
