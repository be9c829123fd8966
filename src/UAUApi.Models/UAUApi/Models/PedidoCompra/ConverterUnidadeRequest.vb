' Wraps a single ConversaoUnidade object under dadosconversaounidade_insumo, which is Nothing
' until set.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.PedidoCompra
    Public Class ConverterUnidadeRequest
        Public Property dadosconversaounidade_insumo As ConversaoUnidade
    End Class
End Namespace
