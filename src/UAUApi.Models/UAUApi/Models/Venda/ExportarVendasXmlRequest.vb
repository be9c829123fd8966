' Wraps a single ExportaVendas payload in dados_vendas, tagged Required.
Imports System.ComponentModel.DataAnnotations 

Namespace UAUApi.Models.Venda
Public Class ExportarVendasXmlRequest
    <Required> Public Property dados_vendas As ExportaVendas
End Class
End Namespace
