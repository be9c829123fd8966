' Holds four strings like EnviarMailInternoRequest, but under other property names; the class adds
' no behaviour or validation.
Namespace UAUApi.Models.CorreioEletronico
Public Class EnviarMailInternoUauRequest

    Public Property mensagem_envio As String
    Public Property usuariosuau_destino As String
    Public Property usuariouau_envio As String
    Public Property assunto As String

End Class
End Namespace
