' Plain property bag for one item record with no validation or defaults; Valor is a Double, not a
' Decimal.
Namespace UAUApi.Models.Venda
Public Class DTOBens
    Public Property NumBem() As Integer
    Public Property Descricao() As String
    Public Property Valor() As Double
    Public Property QuemRecebeu() As String
    Public Property QuemRespons() As String
    Public Property DataRecebeu() As DateTime
End Class
End Namespace
