' Adds order type, order code and item code to the shared approval log fields.
Namespace Aprovacao.Classes

    Friend Class AprovacaoItemPedidoLog
        Inherits AprovacaoLog

        Friend Property TipoPedido As Short = 0
        Friend Property CodigoPedido As Integer = 0
        Friend Property CodigoItem As String = ""
        Public Sub New()
            ' The base constructor runs first and fills the shared fields before CodigoItem is set
            ' to an empty string.
            MyBase.New
            Me.CodigoItem = String.Empty
        End Sub
    End Class
End Namespace
