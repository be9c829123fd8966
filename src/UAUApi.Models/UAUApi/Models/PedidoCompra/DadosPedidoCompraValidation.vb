' Validates a DadosPedidoCompra with FluentValidation rules set up once in the constructor. Each
' of the four fields gets two opposite When blocks keyed on whether it is Nothing. The first block
' holds a NotEmpty rule with the "must be informed" message, and the second holds the range or
' length check. A field therefore reports at most one of its two messages.
Imports FluentValidation

Namespace UAUApi.Models.PedidoCompra
Public Class DadosPedidoCompraValidation
    Inherits AbstractValidator(Of DadosPedidoCompra)
    Public Sub New()

        'NOTEMPTY
        [When](Function(c) IsNothing(c.codigoEmpresa),
           Sub()
               RuleFor(Function(c) c.codigoEmpresa).
              NotEmpty().
              WithMessage("O código da empresa deve ser informado.")
           End Sub)

        [When](Function(c) IsNothing(c.codigoObra),
           Sub()
               RuleFor(Function(c) c.codigoObra).
              NotEmpty().
              WithMessage("O código da obra deve ser informado.")
           End Sub)

        [When](Function(c) IsNothing(c.codigoObraFiscal),
           Sub()
               RuleFor(Function(c) c.codigoObraFiscal).
              NotEmpty().
              WithMessage("O código da obra fiscal deve ser informado.")
           End Sub)

        [When](Function(c) IsNothing(c.usuario),
           Sub()
               RuleFor(Function(c) c.usuario).
              NotEmpty().
              WithMessage("O usuário do pedido deve ser informado.")
           End Sub)

        'GREATER THAN
        [When](Function(c) Not IsNothing(c.codigoEmpresa),
           Sub()
               ' 0S is a Short literal, so a code of 0 or any negative value fails while 1 passes.
               RuleFor(Function(c) c.codigoEmpresa).GreaterThan(0S).
               WithMessage("O código da empresa deve ser numérico e maior que zero.")
           End Sub)

        'MAXIMUMLENGTH
        [When](Function(c) Not IsNothing(c.codigoObra),
           Sub()
               ' MaximumLength counts characters: "12345" passes and "123456" fails.
               RuleFor(Function(c) c.codigoObra).
               MaximumLength(5).
               WithMessage("O código da obra deve ter no máximo 5 caracteres.")
           End Sub)

        [When](Function(c) Not IsNothing(c.codigoObraFiscal),
           Sub()
               RuleFor(Function(c) c.codigoObraFiscal).
               MaximumLength(5).
               WithMessage("O código da obra fiscal deve ter no máximo 5 caracteres.")
           End Sub)

        [When](Function(c) Not IsNothing(c.usuario),
           Sub()
               ' The user allows up to 8 characters, so a 9-character value is rejected.
               RuleFor(Function(c) c.usuario).
               MaximumLength(8).
               WithMessage("O usuário deve ter no máximo 8 caracteres.")
           End Sub)

    End Sub
End Class
End Namespace
