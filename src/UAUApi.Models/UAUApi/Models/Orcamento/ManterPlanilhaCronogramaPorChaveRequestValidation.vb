' Validates a ManterPlanilhaCronogramaPorChaveRequest. It applies the same key checks on empresa,
' obra, numOrcamento, item and servico as the lookup validator above, and adds a required usuario
' and a positive quantidade. Every rule sits in a When block registered in the constructor, so it
' runs only when its guard holds. FluentValidation collects the message of each failing rule, so
' one request can return several errors, listed in the order the rules are registered.
Imports FluentValidation
Imports UAUApi.Models.Orcamento

Namespace UAUApi.Models.Orcamento

    Public Class ManterPlanilhaCronogramaPorChaveRequestValidation
        Inherits AbstractValidator(Of ManterPlanilhaCronogramaPorChaveRequest)


        Public Sub New()
            ' The guard admits only Nothing or an empty usuario, and NotEmpty then fails by
            ' construction, so entering the block always yields the missing-user message.
            [When](Function(c) String.IsNullOrEmpty(c.usuario), Sub()
                                                                  RuleFor(Function(c) c.usuario).
                                                                  NotEmpty().
                                                                  WithMessage("O usuário deve ser informado.")
                                                              End Sub)


            ' Empresa is checked only when it holds a value; 0 or a negative code fails with the
            ' invalid-company message.
            [When](Function(c) Not IsNothing(c.empresa), Sub()
                                                           RuleFor(Function(c) c.empresa).
                                                           GreaterThan(0S).
                                                           WithMessage("O código da empresa é inválido.")
                                                       End Sub)


            ' Nothing or an empty string triggers this rule.
            [When](Function(c) String.IsNullOrEmpty(c.obra), Sub()
                                                    RuleFor(Function(c) c.obra).
                                                    NotEmpty().
                                                    WithMessage("O código da obra deve ser informado.")
                                                End Sub)

            ' "ABCDE" passes and "ABCDEF" fails. An empty obra passes this check with length 0 and
            ' is caught only by the emptiness rule above.
            [When](Function(c) Not IsNothing(c.obra), Sub()
                                                        RuleFor(Function(c) c.obra).
                                                        MaximumLength(5).
                                                        WithMessage("O código da obra deve ter no máximo 5 caracteres.")
                                                    End Sub)

            ' NotEmpty treats the numeric default 0 as empty, so guard and rule coincide:
            ' numOrcamento = 0 fails, and any other value, negatives included, passes.
            [When](Function(c) c.numOrcamento = 0, Sub()
                                                            RuleFor(Function(c) c.numOrcamento).
                                                            NotEmpty().
                                                            WithMessage("O número do orçamento deve ser informado.")
                                                        End Sub)

            [When](Function(c) String.IsNullOrEmpty(c.item), Sub()
                                                    RuleFor(Function(c) c.item).
                                                    NotEmpty().
                                                    WithMessage("O código do item deve ser informado.")
                                                End Sub)

            [When](Function(c) String.IsNullOrEmpty(c.servico), Sub()
                                                       RuleFor(Function(c) c.servico).
                                                       NotEmpty().
                                                       WithMessage("O código do serviço/item deve ser informado.")
                                                   End Sub)

            ' Quantidade is skipped when absent. When present, 0 or a negative fails, so
            ' quantidade = 0 gets the greater-than-zero message while 1 passes.
            [When](Function(c) Not IsNothing(c.quantidade), Sub()
                                                              RuleFor(Function(c) c.quantidade).
                                                              GreaterThan(0).
                                                              WithMessage("A quantidade deve ser um número válido e maior do que 0(zero).")
                                                          End Sub)

        End Sub
    End Class

End Namespace
