' Holds a date plus the empresa, obra and sale number keys passed to an earnings lookup.
Namespace UAUApi.Models.Shopping
Public Class BuscaRendimentosLojistaRequest

    Public Property data As Date
    Public Property empresa As Integer
    Public Property obra As String
    Public Property numero_venda As Integer

End Class
End Namespace
