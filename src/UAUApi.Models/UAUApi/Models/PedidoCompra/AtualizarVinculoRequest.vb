' Data shapes with no behavior of their own. AtualizarVinculoRequest carries identifying fields
' plus a list of InsumoMesDTO rows. VinculoItemPedidoCompraMob is a separate flat record that
' neither of the other two classes references.
Namespace UAUApi.Models.PedidoCompra
''' <summary>
''' Keys are mixed: produtoPl and contratoPl are Integer, while itemPl, servicoPl and mesPl are
''' String.
''' </summary>
Public Class VinculoItemPedidoCompraMob
    Public Property produtoPl As Integer
    Public Property contratoPl As Integer
    Public Property itemPl As String
    Public Property servicoPl As String
    Public Property mesPl As String
    Public Property codigoInsumoPl As String
    Public Property quantidadeVinculo As Double
    Public Property numeroItemContrato As Integer
End Class
Public Class AtualizarVinculoRequest
    Public Property Empresa As Integer
    Public Property Obra As String
    Public Property Pedido As Integer
    Public Property ItemPedido As Integer
    Public Property CodigoItem As String
    Public Property Usuario As String
    ''' <summary>
    ''' TipoPedido is a Byte here (0–255), whereas the request classes in PedidoItensObraRequest.vb
    ''' declare TipoPedido as Integer.
    ''' </summary>
    Public Property TipoPedido As Byte
    ''' <summary>
    ''' There is no initializer, so Insumos is Nothing until a caller or deserializer assigns it,
    ''' and readers must handle that.
    ''' </summary>
    Public Property Insumos As List(Of InsumoMesDTO)
End Class

Public Class InsumoMesDTO
    Public Property Item As String
    Public Property Produto As Integer
    Public Property Contrato As Integer
    Public Property Servico As String
    Public Property Insumo As String
    ''' <summary>
    ''' Date is a value type, so an unset MesReferencia holds Date.MinValue rather than Nothing.
    ''' </summary>
    Public Property MesReferencia As Date
    Public Property Quantidade As Double
    Public Property Preco As Double
    Public Property TotalPage As Integer
    Public Property Descricao As String
    Public Property Unidade As String
    Public Property DescricaoServico As String
    Public Property CategoriaInsumo As String
    Public Property DescricaoCategoria As String
    Public Property NumeroItemContrato As Integer
    Public Property DescricaoProduto As String
    Public Property Tipo As Integer
    Public Property Total As Double
    Public Property CodigoInsumoVinculado As String
    Public Property DescrInsumoVinculado As String
End Class

End Namespace
