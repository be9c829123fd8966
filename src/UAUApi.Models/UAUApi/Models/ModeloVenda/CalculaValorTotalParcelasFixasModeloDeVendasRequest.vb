' Carries the sales model number, company, obra code and sale date needed to total a sales model's
' fixed installments.
Namespace UAUApi.Models.ModeloVenda
    Public Class CalculaValorTotalParcelasFixasModeloDeVendasRequest
        Public Property nummodelo_venda As Short
        Public Property empresa As Short
        Public Property obra As String
        Public Property mdt_venda As Date
    End Class
End Namespace
