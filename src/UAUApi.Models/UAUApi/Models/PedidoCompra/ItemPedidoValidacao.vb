' Mutable class holding an order item's key fields, delivery date, CAP, stock flag and linked SI
' entries, plus a boolean validation result and message.
Namespace UAUApi.Models.PedidoCompra
Public Class ItemPedidoValidacao

    Public Property InsumoItemPedido As String

    Public Property G1G2SiItemPedido As Byte

    Public Property TipoPedidoEmergencial As Byte

    Public Property ItemPedidoUnidade As String

    Public Property DataEntrega As Date

    Public Property CAP As String

    Public Property Estoque As Byte

    Public Property Especificacao As String

    Public Property ListaSiVinculada As List(Of VinculoSi)

    Public Property ResultadoValidacao As Boolean

    Public Property MensagemValidacao As String

    ''' <summary>
    ''' The backing field is an Integer, but only the Byte setter writes it, so the getter's CByte
    ''' never overflows; it defaults to 0.
    ''' </summary>
    Private TipoPedidoValue As Integer
    Public Property TipoPedido As Byte
        Get
            Return CByte(TipoPedidoValue)
        End Get
        Set(ByVal Value As Byte)
            TipoPedidoValue = Value
        End Set
    End Property
End Class
End Namespace
