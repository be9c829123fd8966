' Request pairing a sales model code with an installment type code.
Namespace UAUApi.Models.ModeloVenda
    Public Class ConsultarParcelasModVendaRequest
        Public Property codmodelo_venda As Integer
        Public Property tipo_parcelamento As Integer
    End Class


End Namespace
