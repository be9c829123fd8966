' Wraps a DiarioEquipamento as info_dados, along with usuario_logado and a mensagem_retorno
' string.
Namespace UAUApi.Models.DiarioEquipamento
Public Class GravarDadosRequest
    Public Property info_dados() As DiarioEquipamento
    Public Property usuario_logado() As String
    Public Property mensagem_retorno() As String
End Class
End Namespace
