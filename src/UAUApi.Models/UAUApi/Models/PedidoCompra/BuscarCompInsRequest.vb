' Groups eight key fields for one lookup; contrato and produto default to 0, and every string
' field defaults to Nothing.
Namespace UAUApi.Models.PedidoCompra
    Public Class BuscarCompInsRequest
        ''' <summary>
        ''' Short, so only values from -32768 through 32767 fit.
        ''' </summary>
        Public Property codigo_empresa As Short
        Public Property codigo_obra As String
        Public Property contrato As Integer
        Public Property produto As Integer
        Public Property item As String
        Public Property servico As String
        Public Property mes_pl As String
        Public Property insumo As String
    End Class
End Namespace
