' Validates one service item of a contract purchase order with FluentValidation rules that all
' run, so one item can return several messages. For codigoServico, CAP and unidade, a null value
' gets only the "must be informed" message, and a non-null value gets only the length check,
' because the two When conditions on each field exclude each other. The start date, quantity and
' budgeted price are checked on every item.
Imports FluentValidation

Namespace UAUApi.Models.PedidoCompra
    ''' <summary>
    ''' Rules for one service item of a contract order: the service rules of the advance item, without
    ''' the origin and budget rules.
    ''' </summary>
    Public Class DadosItemPedidoCompraServicoContratoValidation
        Inherits AbstractValidator(Of DadosItemPedidoCompraServicoContrato)
        Public Sub New()
            ' NotEmpty runs only when the value is null, so it always fails there; an empty string
            ' skips it and then passes the length rule below.
            [When](Function(c) IsNothing(c.codigoServico),
                     Sub()
                         RuleFor(Function(c) c.codigoServico).NotEmpty().WithMessage("O código do serviço deve ser informado.")
                     End Sub)

            [When](Function(c) IsNothing(c.CAP),
                     Sub()
                         RuleFor(Function(c) c.CAP).NotEmpty().WithMessage("O CAP deve ser informado.")
                     End Sub)

            [When](Function(c) IsNothing(c.unidade),
                     Sub()
                         RuleFor(Function(c) c.unidade).NotEmpty().WithMessage("A unidade deve ser informada.")
                     End Sub)

            [When](Function(c) Not IsNothing(c.codigoServico),
                     Sub()
                         RuleFor(Function(c) c.codigoServico).MaximumLength(10).WithMessage("O código do serviço deve ter no máximo 10 caracteres.")
                     End Sub)

            [When](Function(c) Not IsNothing(c.CAP),
                     Sub()
                         RuleFor(Function(c) c.CAP).MaximumLength(30).WithMessage("O código do CAP deve ter no máximo 30 caracteres.")
                     End Sub)

            ' This field has no required rule, so null passes; a value of 6 characters fails.
            [When](Function(c) Not IsNothing(c.CategoriaMovimentacaoFinanceira),
                     Sub()
                         RuleFor(Function(c) c.CategoriaMovimentacaoFinanceira).MaximumLength(5).WithMessage("A categoria de movimentação financeira deve ter no máximo 5 caracteres.")
                     End Sub)

            [When](Function(c) Not IsNothing(c.unidade),
                     Sub()
                         RuleFor(Function(c) c.unidade).MaximumLength(5).WithMessage("A unidade deve ter no máximo 5 caracteres.")
                     End Sub)

            ' The rule targets the whole item, so its message is not tied to dataInicio.
            ' Date.Today is midnight, so any time today passes and yesterday fails.
            RuleFor(Function(x) x).Must(Function(x) x.dataInicio >= Date.Today).WithMessage("A data da início não poderá ser menor que a data atual e deve ser uma data válida.")

            ' Zero fails here, while a zero precoOrcado passes the next rule.
            RuleFor(Function(c) c.quantidade).GreaterThan(0).WithMessage("A quantidade deve ser numérica e maior que zero.")

            RuleFor(Function(c) c.precoOrcado).GreaterThanOrEqualTo(0).WithMessage("O preço deve ser numérico e não pode ser negativo.")
        End Sub
    End Class
End Namespace
