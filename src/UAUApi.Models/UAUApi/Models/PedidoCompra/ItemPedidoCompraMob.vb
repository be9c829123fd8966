' Holds one purchase-order line as received, before PedidoCompraMob.GetItemsPedido copies it into
' a service, contract-material or general item class chosen by the order type. Fields that the
' chosen class does not use are ignored.
Namespace UAUApi.Models.PedidoCompra
Public Class ItemPedidoCompraMob

    Public Property codigoInsumo As String

    Public Property codigoServico As String

    Public Property CAP As String

    Public Property CategoriaMovimentacaoFinanceira As String

    Public Property categoria As String

    Public Property unidade As String

    Public Property controleEstoque As Integer

    ''' <summary>
    ''' Only the date part is copied and the time of day is dropped; dataInicio is handled the same
    ''' way.
    ''' </summary>
    Public Property dataEntrega As Date


    Public Property dataInicio As Date


    Public Property quantidade As Double

    Public Property precoOrcado As Double

    Public Property observacao As String

    Public Property especificacao As String

    Public Property codDepreciacao As String

    Public Property origemServico As Integer

    Public Property numOrcamento As Integer

    Public Property itemOrcamento As String

    ''' <summary>
    ''' Parsed with CDate. For service types a blank value becomes the current month, and for
    ''' general types it sets planejado.
    ''' </summary>
    Public Property mesPl As String

    Public Property itemPl As String

    Public Property produtoPl As Integer

    Public Property contratoPl As Integer

    Public Property listaVinculo As List(Of DadosVinculoItemPedidoCompra)

End Class
End Namespace
