' Wraps a list of ChavesVendas with no validation, so the list may be Nothing.
Namespace UAUApi.Models.Venda
Public Class ExportarPessoasDaVendaXmlRequest
    Public Property lista_vendas As List(Of ChavesVendas)
End Class

End Namespace
