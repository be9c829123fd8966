' Carries a list of ConversaoUnidade entries, which is Nothing until assigned;
' ConverterUnidadeRequest holds just one.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.PedidoCompra
    Public Class ConverterListaUnidadeRequest
        Public Property listadadosconversaounidade_insumo As List(Of ConversaoUnidade)
    End Class
End Namespace
