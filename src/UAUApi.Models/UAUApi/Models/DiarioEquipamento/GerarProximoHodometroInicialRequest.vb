' Request with one Integer codigo plus the usuario_logado and mensagem_retorno strings.
Namespace UAUApi.Models.DiarioEquipamento
Public Class GerarProximoHodometroInicialRequest
    Public Property codigo() As Integer
    Public Property usuario_logado() As String
    Public Property mensagem_retorno() As String
End Class
End Namespace
