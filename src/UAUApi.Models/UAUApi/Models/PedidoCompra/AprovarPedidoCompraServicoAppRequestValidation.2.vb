' Validates an approval request for a service purchase order with FluentValidation, and every rule
' is registered inside a When condition in the constructor. Company and order numbers are checked
' only when present, and must then be positive. Work and service codes are checked only when they
' are Nothing.
Imports FluentValidation

Namespace UAUApi.Models.PedidoCompra
Public Class AprovarPedidoCompraServicoAppRequestValidation
    Inherits AbstractValidator(Of AprovarPedidoCompraServicoAppRequest)

    Public Sub New()

        ' The rule targets the whole object through Must, so a failure is reported against the
        ' request itself rather than against codigo_empresa.
        [When](Function(c) IsNothing(c.codigo_empresa) = False, Sub()
                                                                  RuleFor(Function(c) c).Must(Function(x) x.codigo_empresa > 0).WithMessage("O código da empresa precisa ser informado.")
                                                              End Sub)

        ' NotEmpty runs only when codigo_obra is Nothing, so a missing value always fails and any
        ' supplied value passes unchecked; servico below behaves the same way.
        [When](Function(c) IsNothing(c.codigo_obra), Sub()
                                                       RuleFor(Function(c) c.codigo_obra).NotEmpty().WithMessage("O código da obra precisa ser informado.")
                                                   End Sub)

        [When](Function(c) IsNothing(c.servico), Sub()
                                                   RuleFor(Function(c) c.servico).NotEmpty().WithMessage("O código do serviço precisa ser informado.")
                                               End Sub)


        [When](Function(c) IsNothing(c.num_pedido) = False, Sub()
                                                          RuleFor(Function(c) c).Must(Function(x) x.num_pedido > 0).WithMessage("O pedido precisa ser informado.")
                                                      End Sub)


    End Sub

End Class
End Namespace
