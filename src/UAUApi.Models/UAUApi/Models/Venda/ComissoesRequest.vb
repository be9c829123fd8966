' Request carrying one optional commission id that may stay Nothing.
Namespace UAUApi.Models.Venda
    Public Class ComissoesRequest
        Public Property idComissao As Integer?
    End Class
End Namespace
