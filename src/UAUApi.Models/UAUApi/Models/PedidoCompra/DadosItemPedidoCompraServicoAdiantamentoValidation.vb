' Validates one advance-payment service item of a purchase order with FluentValidation and
' collects Portuguese error messages. Each rule sits inside a When guard on whether its field is
' null. A null field gets a presence rule and a filled field gets length, range or date rules, so
' one field never produces both kinds of message. Cross-field rules on the service origin and the
' budget are declared on the whole item.
Imports FluentValidation

Namespace UAUApi.Models.PedidoCompra
    Public Class DadosItemPedidoCompraServicoAdiantamentoValidation
        Inherits AbstractValidator(Of DadosItemPedidoCompraServicoAdiantamento)
        Public Sub New()
            ' Presence rules run only when the field is null, so NotEmpty fails exactly for a
            ' missing value. A filled value is checked by the later rules instead.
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

            [When](Function(c) IsNothing(c.dataInicio),
                     Sub()
                         RuleFor(Function(c) c.dataInicio).NotEmpty().WithMessage("A data de início deve ser informada.")
                     End Sub)

            [When](Function(c) IsNothing(c.quantidade),
                     Sub()
                         RuleFor(Function(c) c.quantidade).NotEmpty().WithMessage("A quantidade deve ser informada.")
                     End Sub)

            [When](Function(c) IsNothing(c.origemServico),
                     Sub()
                         RuleFor(Function(c) c.origemServico).NotEmpty().WithMessage("A origem do serviço deve ser informada.")
                     End Sub)

            [When](Function(c) Not IsNothing(c.origemServico),
                     Sub()
                         ' VB's Or evaluates both comparisons. An origin of 2 fails both and
                         ' yields the message. Because the rule targets the whole item, the
                         ' failure is not attached to the origemServico property.
                         RuleFor(Function(x) x).Must(Function(x) x.origemServico = 0 Or x.origemServico = 1).WithMessage("Para pedido de serviço de adiantamento só é permitida a origem (0 - Composições gerais ou 1 - Planilha orçamentária).")
                     End Sub)

            [When](Function(c) c.origemServico = 1,
                     Sub()
                         ' Origin 1 needs both a positive budget number and a non-empty budget
                         ' item, so numOrcamento 0 or itemOrcamento "" each fails. Origin 0 never
                         ' reaches this rule.
                         RuleFor(Function(x) x).Must(Function(x) x.numOrcamento > 0 And Not String.IsNullOrEmpty(x.itemOrcamento)).WithMessage("Deve ser informado o código do orçamento e o item da planilha quando a origem do serviço for (1 - Planilha orçamentária)")
                     End Sub)

            [When](Function(c) Not IsNothing(c.codigoServico),
                     Sub()
                         ' The length limits are 10 characters for the service code, 30 for CAP,
                         ' and 5 each for the financial category and the unit.
                         RuleFor(Function(c) c.codigoServico).MaximumLength(10).WithMessage("O código do serviço deve ter no máximo 10 caracteres.")
                     End Sub)

            [When](Function(c) Not IsNothing(c.CAP),
                     Sub()
                         RuleFor(Function(c) c.CAP).MaximumLength(30).WithMessage("O código do CAP deve ter no máximo 30 caracteres.")
                     End Sub)

            [When](Function(c) Not IsNothing(c.CategoriaMovimentacaoFinanceira),
                     Sub()
                         RuleFor(Function(c) c.CategoriaMovimentacaoFinanceira).MaximumLength(5).WithMessage("A categoria de movimentação financeira deve ter no máximo 5 caracteres.")
                     End Sub)

            [When](Function(c) Not IsNothing(c.unidade),
                     Sub()
                         RuleFor(Function(c) c.unidade).MaximumLength(5).WithMessage("A unidade deve ter no máximo 5 caracteres.")
                     End Sub)

            [When](Function(c) Not IsNothing(c.dataInicio),
                     Sub()
                         ' Date.Today is midnight of the current day, so a start date falling on
                         ' today passes and any earlier day fails.
                         RuleFor(Function(x) x).Must(Function(x) IsDate(x.dataInicio) And x.dataInicio >= Date.Today).WithMessage("A data da início não poderá ser menor que a data atual e deve ser uma data válida.")
                     End Sub)

            [When](Function(c) Not IsNothing(c.quantidade),
                     Sub()
                         ' Zero fails here because GreaterThan is strict, while the budgeted price
                         ' below accepts zero and rejects only negatives.
                         RuleFor(Function(c) c.quantidade).GreaterThan(0).WithMessage("A quantidade deve ser numérica e maior que zero.")
                     End Sub)

            [When](Function(c) Not IsNothing(c.precoOrcado),
                     Sub()
                         RuleFor(Function(c) c.precoOrcado).GreaterThanOrEqualTo(0).WithMessage("O preço deve ser numérico e não pode ser negativo.")
                     End Sub)
        End Sub
    End Class
End Namespace
