' Request input pairing a sales model number with an installment type.
Namespace UAUApi.Models.ModeloVenda
Public Class BuscarModeloVendaParcelasRequest

    Public Property nummodelo_venda As Integer
    Public Property tipo_parcelamento As Integer

End Class
End Namespace
