' Validates the key fields of a ConsultarPlanilhaCronogramaPorChaveRequest: empresa, obra,
' numOrcamento, item and servico. The constructor registers every rule inside a When block, so a
' rule is evaluated only when its guard holds. FluentValidation gathers the message of each
' failing rule, so one request can report several errors.
Imports FluentValidation
Imports UAUApi.Models.Orcamento

Namespace UAUApi.Models.Orcamento

    Public Class ConsultarPlanilhaCronogramaPorChaveRequestValidation
        Inherits AbstractValidator(Of ConsultarPlanilhaCronogramaPorChaveRequest)

        Public Sub New()

            ' Skipped when empresa holds no value; otherwise zero or a negative code fails, so
            ' empresa = 0 gets the invalid-company message while 1 passes.
            [When](Function(c) Not IsNothing(c.empresa), Sub()
                                                           RuleFor(Function(c) c.empresa).
                                                           GreaterThan(0S).
                                                           WithMessage("O código da empresa é inválido.")
                                                       End Sub)

            ' Nothing or an empty string triggers this rule.
            [When](Function(c) String.IsNullOrEmpty(c.obra), Sub()
                                                    ' NotEmpty cannot pass inside a guard that already
                                                    ' requires emptiness, so entering this block always
                                                    ' reports obra as missing.
                                                    RuleFor(Function(c) c.obra).
                                                    NotEmpty().
                                                    WithMessage("O código da obra deve ser informado.")
                                                End Sub)

            ' A separate length check: "ABCDE" passes and "ABCDEF" fails. An empty string also
            ' enters here but passes with length 0, so it gets only the missing-obra message.
            [When](Function(c) Not IsNothing(c.obra), Sub()
                                                        RuleFor(Function(c) c.obra).
                                                        MaximumLength(5).
                                                        WithMessage("O código da obra deve ter no máximo 5 caracteres.")
                                                    End Sub)

            ' The message appears only when the number is 0, as an omitted one binds.
            [When](Function(c) c.numOrcamento = 0, Sub()
                                                            RuleFor(Function(c) c.numOrcamento).
                                                            NotEmpty().
                                                            WithMessage("O número do orçamento deve ser informado.")
                                                        End Sub)

            ' This uses the same always-failing pattern as obra. Item and servico are reported
            ' missing only when Nothing or empty, and have no length limit.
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
        End Sub
    End Class

End Namespace
