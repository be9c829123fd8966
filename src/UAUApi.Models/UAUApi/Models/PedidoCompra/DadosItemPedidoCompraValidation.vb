' Validates a single purchase-order item with FluentValidation rules registered in the
' constructor. The first block of rules gives each mandatory field a "must be informed" message
' when its value is Nothing. The second block checks length, range and allowed values, but only on
' fields that are not Nothing. Because every rule sits under a When guard, a missing field gets
' only its required-field message. CategoriaMovimentacaoFinanceira, precoOrcado and codDepreciacao
' have no required rule, so they are optional.
Namespace UAUApi.Models.PedidoCompra
Public Class DadosItemPedidoCompraValidation
    Inherits FluentValidation.AbstractValidator(Of DadosItemPedidoCompra)

    Public Sub New()

        ' The guard runs this block only when the value is Nothing, so NotEmpty always fails here
        ' and yields the message. An empty string is not Nothing and skips this block, going on to
        ' the format rules below.
        [When](Function(c) IsNothing(c.codigoInsumo), Sub()
                                                        RuleFor(Function(c) c.codigoInsumo).NotEmpty().WithMessage("O código do insumo deve ser informado.")
                                                    End Sub)

        [When](Function(c) IsNothing(c.CAP), Sub()
                                               RuleFor(Function(c) c.CAP).NotEmpty().WithMessage("O CAP deve ser informado.")
                                           End Sub)

        [When](Function(c) IsNothing(c.unidade), Sub()
                                                   RuleFor(Function(c) c.unidade).NotEmpty().WithMessage("A unidade deve ser informada.")
                                               End Sub)

        [When](Function(c) IsNothing(c.controleEstoque), Sub()
                                                           RuleFor(Function(c) c.controleEstoque).NotEmpty().WithMessage("O controle de estoque deve ser informado.")
                                                       End Sub)

        [When](Function(c) IsNothing(c.dataEntrega), Sub()
                                                       RuleFor(Function(c) c.dataEntrega).NotEmpty().WithMessage("A data de entrega deve ser informada.")
                                                   End Sub)

        [When](Function(c) IsNothing(c.quantidade), Sub()
                                                      RuleFor(Function(c) c.quantidade).NotEmpty().WithMessage("A quantidade deve ser informada.")
                                                  End Sub)

        '2) Formata os dados preenchidos

        [When](Function(c) Not IsNothing(c.codigoInsumo), Sub()
                                                            ' Accepts codes of up to 10 characters; an
                                                            ' 11-character code fails with this message.
                                                            RuleFor(Function(c) c.codigoInsumo).MaximumLength(10).WithMessage("O código do insumo deve ter no máximo 10 caracteres.")
                                                        End Sub)

        [When](Function(c) Not IsNothing(c.CAP), Sub()
                                                   RuleFor(Function(c) c.CAP).MaximumLength(30).WithMessage("O código do CAP deve ter no máximo 30 caracteres.")
                                               End Sub)

        [When](Function(c) Not IsNothing(c.CategoriaMovimentacaoFinanceira), Sub()
                                                                               ' There is no matching required rule, so a missing
                                                                               ' category passes, and a filled one may have at most
                                                                               ' 5 characters.
                                                                               RuleFor(Function(c) c.CategoriaMovimentacaoFinanceira).MaximumLength(5).WithMessage("A categoria de movimentação financeira deve ter no máximo 5 caracteres.")
                                                                           End Sub)

        [When](Function(c) Not IsNothing(c.unidade), Sub()
                                                       RuleFor(Function(c) c.unidade).MaximumLength(5).WithMessage("A unidade deve ter no máximo 5 caracteres.")
                                                   End Sub)

        [When](Function(c) Not IsNothing(c.controleEstoque), Sub()
                                                               ' RuleFor targets the whole item, so the error is
                                                               ' attached to the object rather than to the
                                                               ' controleEstoque property. Only 0 and 1 are
                                                               ' accepted; a value of 2 fails.
                                                               RuleFor(Function(c) c).Must(Function(x) x.controleEstoque = 0 Or x.controleEstoque = 1).WithMessage("O Controle de estoque só poderá ser (0 - NÃO ou 1 - SIM).")
                                                           End Sub)

        [When](Function(c) Not IsNothing(c.dataEntrega), Sub()
                                                           ' Date.Today is midnight of the current day, so a
                                                           ' delivery dated today at any hour passes, while one
                                                           ' dated yesterday fails. The value must also be a
                                                           ' valid date according to IsDate.
                                                           RuleFor(Function(c) c).Must(Function(x) (IsDate(x.dataEntrega) And x.dataEntrega >= Date.Today)).WithMessage("A data da entrega não poderá ser menor que a data atual e deve ser uma data válida.")
                                                       End Sub)

        [When](Function(c) Not IsNothing(c.quantidade), Sub()
                                                          ' The comparison is strict, so a quantity of 0
                                                          ' fails, while 0.5 would pass if the property type
                                                          ' allows fractions.
                                                          RuleFor(Function(c) c.quantidade).GreaterThan(0).WithMessage("A quantidade deve ser numérica e maior que zero.")
                                                      End Sub)

        [When](Function(c) Not IsNothing(c.precoOrcado), Sub()
                                                           ' Zero is allowed as a budgeted price and only
                                                           ' negative values are rejected, for example -1
                                                           ' fails.
                                                           RuleFor(Function(c) c.precoOrcado).GreaterThanOrEqualTo(0).WithMessage("O preço deve ser numérico e não pode ser negativo.")
                                                       End Sub)

        [When](Function(c) Not IsNothing(c.codDepreciacao), Sub()
                                                              ' The depreciation code is optional and may have up
                                                              ' to 100 characters when given.
                                                              RuleFor(Function(c) c.codDepreciacao).MaximumLength(100).WithMessage("O código da depreciação deve ter no máximo 100 caracteres.")
                                                          End Sub)

    End Sub

End Class
End Namespace
