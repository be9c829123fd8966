' Request carrying only the integer code of the sales model whose dates are checked.
Namespace UAUApi.Models.ModeloVenda
    Public Class VerificarDatasModeloVendaRequest
        Public Property codmodelo_venda As Integer
    End Class
End Namespace
