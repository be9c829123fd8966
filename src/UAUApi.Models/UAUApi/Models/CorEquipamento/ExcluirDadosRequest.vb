' Plain data holder pairing a key string with a user string, with no validation.
Namespace UAUApi.Models.CorEquipamento
Public Class ExcluirDadosRequest
    Public Property codigo As String
    Public Property usuario_logado As String
End Class
End Namespace
