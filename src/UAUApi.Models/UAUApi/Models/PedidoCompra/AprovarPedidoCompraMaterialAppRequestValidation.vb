' Validator bound to the material approval request; its constructor registers no rules.
Imports FluentValidation

Namespace UAUApi.Models.PedidoCompra
    Public NotInheritable Class AprovarPedidoCompraMaterialAppRequestValidation
        Inherits AbstractValidator(Of AprovarPedidoCompraMaterialAppRequest)

        Public Sub New()
        End Sub
    End Class
End Namespace
