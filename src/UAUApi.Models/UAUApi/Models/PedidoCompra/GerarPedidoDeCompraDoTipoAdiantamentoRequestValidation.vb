' Validates the contract number of an advance-type purchase order request. A missing number and a
' number not greater than zero each produce a different message.
Imports FluentValidation

Namespace UAUApi.Models.PedidoCompra
    Public Class GerarPedidoDeCompraDoTipoAdiantamentoRequestValidation
        Inherits AbstractValidator(Of GerarPedidoDeCompraDoTipoAdiantamentoRequest)

        Sub New()

            [When](Function(c) IsNothing(c.numeroContrato),
                 Sub()
                     RuleFor(Function(c) c.numeroContrato).NotEmpty.WithMessage("O número do contrato de material e serviço deve ser informado.")
                 End Sub)


            ' The two When conditions are opposites, so at most one message appears. For example,
            ' 0 or -3 fails here and 12 passes.
            [When](Function(c) Not IsNothing(c.numeroContrato),
                    Sub()
                        RuleFor(Function(c) c.numeroContrato).GreaterThan(0).WithMessage("O número do contrato de material e serviço deve ser numérico e maior que zero.")
                    End Sub)

        End Sub



    End Class
End Namespace
