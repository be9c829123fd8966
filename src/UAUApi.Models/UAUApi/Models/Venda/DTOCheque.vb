' Plain property bag for one record with no validation; Banco and NumeroControle are integers
' while Agencia, Conta and NumCheque are strings, so their leading zeros are kept.
Namespace UAUApi.Models.Venda
Public Class DTOCheque
    Public Property Banco As Integer
    Public Property Agencia As String
    Public Property Conta As String
    Public Property NumCheque As String
    Public Property DataCadastro As Date
    Public Property Valor As Double
    Public Property Titular As String
    Public Property QuemRecebeu As String
    Public Property Predatado As Date
    Public Property ValorDescontoCedido As Double
    Public Property ValorAcrescimoCedido As Double
    Public Property NumeroControle As Integer
    Public Property TipoValorJurosPredatado As Integer


End Class
End Namespace
