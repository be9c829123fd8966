' Bundles a CorEquipamento record with two strings; info_dados stays Nothing until it is assigned.
Namespace UAUApi.Models.CorEquipamento
Public Class GravarDadosRequest

    Public Property info_dados As CorEquipamento
    Public Property usuario_logado As String
    Public Property mensagem_retorno As String

End Class
End Namespace
