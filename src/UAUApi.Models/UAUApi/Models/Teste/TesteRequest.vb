' Request payload of four string properties, including file content passed as text.
Namespace UAUApi.Models.Teste
Public Class TesteRequest
    Public Property ConteudoArquivo As String
    Public Property NomeArquivo As String
    Public Property Identificador As String
    Public Property Extensao As String
End Class
End Namespace
