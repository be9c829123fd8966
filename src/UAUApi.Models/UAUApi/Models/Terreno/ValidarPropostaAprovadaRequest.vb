' Names a terreno and an integer proposal number to check for approval, along with a
' return-message field.
Namespace UAUApi.Models.Terreno
Public Class ValidarPropostaAprovadaRequest
    Public Property codigo_terreno As String
    Public Property numero_proposta As Integer
    Public Property mensagem_retorno As String
End Class
End Namespace
