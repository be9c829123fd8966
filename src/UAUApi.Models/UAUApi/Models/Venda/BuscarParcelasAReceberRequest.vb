' Request body carrying empresa, obra and num_ven plus a data_calculo date and a valor_presente
' flag.
Namespace UAUApi.Models.Venda
Public Class BuscarParcelasAReceberRequest
    Public Property empresa As Short
    Public Property obra As String
    Public Property num_ven As Integer
    Public Property data_calculo As Date
    Public Property valor_presente As Boolean
End Class
End Namespace
