' Holds one record's values as public auto-properties with no logic of its own.
Namespace UAUApi.Models.PedidoCompra
Public Class ItemPedSI
    Public Property empresa_pedsi As Short
    Public Property obra_pedsi As String
    Public Property insumo_pedsi As String
    Public Property contrato_pedsi As Integer
    Public Property produto_pedsi As Integer
    Public Property servico_pedsi As String
    Public Property item_pedsi As String
    Public Property plmes_pedsi As Date
    Public Property insvinc_pedsi As String
    Public Property numpedido_pedsi As Integer
    Public Property itemped_pedsi As Short
    ''' <summary>
    ''' Only qtde_pedsi and itemcontrato_pedsi can hold Nothing; the other value-typed properties
    ''' read zero when unset, or the minimum Date for plmes_pedsi.
    ''' </summary>
    Public Property qtde_pedsi As Nullable(Of Double)
    Public Property num_pedsi As Integer
    Public Property itemcontrato_pedsi As Nullable(Of Short)
End Class
End Namespace
