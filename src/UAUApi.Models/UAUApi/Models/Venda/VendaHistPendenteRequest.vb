' Plain request holding an integer tipoValidacao alongside empresa, obra and num_ven.
Namespace UAUApi.Models.Venda
Public Class VendaHistPendenteRequest
    Public Property tipoValidacao As Integer
    Public Property empresa As Short
    Public Property obra As String
    Public Property num_ven As Integer
End Class
End Namespace
