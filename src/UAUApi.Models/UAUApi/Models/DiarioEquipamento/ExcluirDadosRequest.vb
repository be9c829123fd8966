' Request that names an entry by codigo and numero_sequencia, together with usuario_logado and a
' mensagem_retorno string.
Namespace UAUApi.Models.DiarioEquipamento
Public Class ExcluirDadosRequest
    Public Property codigo() As Integer
    Public Property numero_sequencia() As Integer
    Public Property usuario_logado() As String
    Public Property mensagem_retorno() As String
End Class
End Namespace
