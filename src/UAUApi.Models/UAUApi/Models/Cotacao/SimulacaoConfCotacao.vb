' Data holder mixing numeric identifiers, a Double total and user strings; no member computes or
' checks anything.
Namespace UAUApi.Models.Cotacao
Public Class SimulacaoConfCotacao
    Public Property empresa As Short
    Public Property obra As String
    Public Property NumSimulacao As Integer
    Public Property NumCotacao As Integer
    Public Property TipoCotacao As Integer
    ''' <summary>
    ''' As a binary Double, a decimal total such as 0.1 may not be stored exactly.
    ''' </summary>
    Public Property TotalCotacao As Double
    Public Property DepartamentoUsr As String
    Public Property CargoUsr As String
    Public Property Usuario As String
End Class
End Namespace
