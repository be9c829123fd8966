' Applies the same contract-number checks to the service advance-type request: a missing or
' non-positive number is rejected.
Imports FluentValidation

Namespace UAUApi.Models.PedidoCompra
    Public Class GerarPedidoDeCompraDoTipoServicoAdiantamentoRequestValidation
        Inherits AbstractValidator(Of GerarPedidoDeCompraDoTipoServicoAdiantamentoRequest)

        Sub New()

            ' NotEmpty only runs when the number is Nothing, so reaching it always fails with the
            ' "must be informed" message.
            [When](Function(c) IsNothing(c.numeroContrato),
                 Sub()
                     RuleFor(Function(c) c.numeroContrato).NotEmpty.WithMessage("O número do contrato de material e serviço deve ser informado.")
                 End Sub)


            ' GreaterThan(0) rejects 0 and negatives, and a value such as 7 yields no error.
            [When](Function(c) Not IsNothing(c.numeroContrato),
                    Sub()
                        RuleFor(Function(c) c.numeroContrato).GreaterThan(0).WithMessage("O número do contrato de material e serviço deve ser numérico e maior que zero.")
                    End Sub)

        End Sub



    End Class
End Namespace
