' Validates a request to approve a purchase-order item. The company, item and order numbers are
' checked to be greater than zero only when a value is present, while the site and input codes are
' rejected when they are absent. The constructor registers each check as a conditional rule, and
' FluentValidation runs them all and collects every failing message.
Imports FluentValidation

Namespace UAUApi.Models.PedidoCompra
    Public Class AprovarPedidoCompraMaterialAppRequestValidation
        Inherits AbstractValidator(Of AprovarPedidoCompraMaterialAppRequest)


        Sub New()

            ' An absent company code adds no error. A value of 0 fails the Must predicate, while 5
            ' passes. The check targets the whole request rather than the field.
            [When](Function(c) Not IsNothing(c.codigo_empresa),
                 Sub()
                     RuleFor(Function(c) c) _
                     .Must(Function(x) x.codigo_empresa > 0) _
                     .WithMessage("O código da empresa precisa ser informado.")
                 End Sub)

            ' NotEmpty is only reached when the site code is Nothing, so it fails every time it
            ' runs. A site code that is present gets no further check.
            [When](Function(c) IsNothing(c.codigo_obra),
                Sub()
                    RuleFor(Function(c) c.codigo_obra) _
                    .NotEmpty.WithMessage("O código da obra precisa ser informado.")
                End Sub)


            [When](Function(c) IsNothing(c.insumo),
                 Sub()
                     RuleFor(Function(c) c.insumo) _
                     .NotEmpty.WithMessage("O código do insumo precisa ser informado.")
                 End Sub)

            ' This follows the company-code pattern: a missing item number is accepted, and 0 or
            ' negatives are rejected.
            [When](Function(c) Not IsNothing(c.item_ped),
                 Sub()
                     RuleFor(Function(c) c) _
                     .Must(Function(x) x.item_ped > 0) _
                     .WithMessage("O item do pedido precisa ser informado.")
                 End Sub)

            [When](Function(c) Not IsNothing(c.num_pedido),
                 Sub()
                     RuleFor(Function(c) c) _
                     .Must(Function(x) x.num_pedido > 0) _
                     .WithMessage("O pedido precisa ser informado.")
                 End Sub)
        End Sub
    End Class

End Namespace
