' Validator bound to the service approval request; its constructor registers no rules.
Imports FluentValidation

Namespace UAUApi.Models.PedidoCompra
    Public NotInheritable Class AprovarPedidoCompraServicoAppRequestValidation
        Inherits AbstractValidator(Of AprovarPedidoCompraServicoAppRequest)

        Public Sub New()
        End Sub
    End Class
End Namespace
