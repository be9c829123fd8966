' Request shapes holding values only, with no validation and no defaults beyond the language's
' own. The first three classes share the key set Empresa, Obra, CodItem, NumItemPed, CodPedido and
' TipoPedido. The paging classes share SearchText, Page and PageSize, and each adds its own
' scoping fields.
Namespace UAUApi.Models.PedidoCompra
Public Class RetornarAprovacaoPedidoRequest
    Public Property Empresa As Integer
    Public Property Obra As String
    Public Property CodItem As String
    Public Property NumItemPed As Integer
    Public Property CodPedido As Integer
    Public Property TipoPedido As Integer
End Class
Public Class RetornarDetalhesItemPedidoRequest
    Public Property Empresa As Integer
    Public Property Obra As String
    Public Property CodItem As String
    Public Property NumItemPed As Integer
    Public Property CodPedido As Integer
    Public Property TipoPedido As Integer
    Public Property Usuario As String
End Class
''' <summary>
''' Most replacement values arrive as strings, including newQuantidade, newPrecoOrc and
''' newTipoPedido, so converting them is left to the consumer. newData is a Date and becomes
''' Date.MinValue when absent.
''' </summary>
Public Class EditarItemPedidoRequest
    Public Property Empresa As Integer
    Public Property Obra As String
    Public Property CodItem As String
    Public Property NumItemPed As Integer
    Public Property CodPedido As Integer
    Public Property TipoPedido As Integer
    Public Property newUnidade As String
    Public Property newTipoPedido As String
    Public Property newObsPedido As String
    Public Property newObsItem As String
    Public Property newEspecPedido As String
    Public Property newQuantidade As String
    Public Property newPrecoOrc As String
    Public Property newData As Date
    Public Property newControleEstoque As String
    Public Property Usuario As String
End Class
''' <summary>
''' Page and PageSize default to 0 when not supplied, and nothing here enforces a minimum.
''' </summary>
Public Class FiltroPaginadoRequest
    Public Property SearchText As String
    Public Property Page As Integer
    Public Property PageSize As Integer
    Public Property codigo As String
End Class
Public Class FiltroPaginadoEmpObraRequest
    Public Property SearchText As String
    Public Property Page As Integer
    Public Property PageSize As Integer
    Public Property Empresa As Integer
    Public Property Obra As String
End Class
Public Class RetornaInsumosDoTipoGeralRequest
    Public Property SearchText As String
    Public Property Page As Integer
    Public Property PageSize As Integer
    Public Property Categoria As String
    Public Property Unidade As String
    Public Property Empresa As Integer
    Public Property Obra As String
End Class

''' <summary>
''' It has the same paging, category and unit filters as RetornaInsumosDoTipoGeralRequest but lacks
''' the Empresa and Obra scoping.
''' </summary>
Public Class RetornaInsumosDoTipoPatrimonioRequest
    Public Property SearchText As String
    Public Property Page As Integer
    Public Property PageSize As Integer
    Public Property Categoria As String
    Public Property Unidade As String
End Class

End Namespace
