' Plain property bag for one record with no validation or defaults; NSU, NumReferencia,
' CodAutorizacao and Comprovante are strings, so leading zeros are kept as given.
Namespace UAUApi.Models.Venda
Public Class DTOCartao
    Public Property NumControle() As Integer
    Public Property Valor() As Double
    Public Property QuemRecebeu() As String
    Public Property DataRecebimento() As Date
    Public Property NumTerminal() As Integer
    Public Property NSU() As String
    Public Property NumReferencia() As String
    Public Property CodAutorizacao() As String
    Public Property Modalidade() As Integer
    Public Property TotalParcelas() As Integer
    Public Property Comprovante() As String
End Class
End Namespace
