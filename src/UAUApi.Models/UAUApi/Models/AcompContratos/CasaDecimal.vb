' Groups three Byte values, each limited to 0–255, with a message string.
Namespace UAUApi.Models.AcompContratos
Public Class CasaDecimal
    Public Property Qtde As Byte
    Public Property Preco As Byte
    Public Property Total As Byte
    Public Property Mensagem As String
End Class
End Namespace
