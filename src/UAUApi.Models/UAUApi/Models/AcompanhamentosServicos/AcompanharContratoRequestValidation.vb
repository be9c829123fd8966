' Builds FluentValidation rules for AcompanharContratoRequest in the constructor. Each rule runs
' only when its When condition finds the guarding field set, so an empty request passes. The rules
' make structure and sequence, and start and end dates, go together, keep the dates in order, and
' bind budget to item.
Imports FluentValidation

Namespace UAUApi.Models.AcompanhamentosServicos
Public Class AcompanharContratoRequestValidation
    Inherits AbstractValidator(Of AcompanharContratoRequest)

    Public Sub New()

        ' The guard is Nothing only; an empty codigoEstrutura still counts as set and demands a
        ' sequencia.
        [When](Function(c) Not IsNothing(c.codigoEstrutura), Sub()
                                                               RuleFor(Function(c) c.sequencia).NotEmpty.WithMessage("O código da sequência deve ser preenchido, uma vez que o código da estrutura foi informado.")
                                                           End Sub)

        ' This rule and the next make the dates all-or-nothing: giving only one of them fails.
        [When](Function(c) Not IsNothing(c.dataInicio), Sub()
                                                          RuleFor(Function(c) c.dataFim).NotEmpty.WithMessage("A data final deve ser informada, pois a data inicial está preenchida.")
                                                      End Sub)

        [When](Function(c) Not IsNothing(c.dataFim), Sub()
                                                       RuleFor(Function(c) c.dataInicio).NotEmpty.WithMessage("A data de início deve ser informada, pois a data final está preenchida.")
                                                   End Sub)

        ' With both dates set, dataInicio 10 March and dataFim 5 March break this rule and the
        ' next, so two messages are reported.
        [When](Function(c) Not IsNothing(c.dataInicio), Sub()
                                                          RuleFor(Function(c) c.dataInicio).LessThanOrEqualTo(Function(a) a.dataFim).WithMessage("A data de início não deve ser maior que a data final.")
                                                      End Sub)

        [When](Function(c) Not IsNothing(c.dataFim), Sub()
                                                       RuleFor(Function(c) c.dataFim).GreaterThanOrEqualTo(Function(a) a.dataInicio).WithMessage("A data final não deve ser menor que a data de início.")
                                                   End Sub)

        ' A positive orcamento needs a non-empty item, and zero needs an empty one; VB compares
        ' Nothing as equal to "", so item Nothing passes with 0 and fails with 3. A negative
        ' orcamento fails every branch.
        [When](Function(c) Not IsNothing(c.orcamento), Sub()
                                                         RuleFor(Function(c) c).Must(Function(x) ((x.orcamento > 0 And x.item <> "") Or (x.orcamento = 0 And x.item = ""))).WithMessage("O item do serviço do orçamento, deve ser preenchido.")
                                                     End Sub)

        ' A given qtde of 0 or below fails; an absent one is not checked.
        [When](Function(c) Not IsNothing(c.qtde), Sub()
                                                    RuleFor(Function(c) c).Must(Function(x) (x.qtde > 0)).WithMessage("A quantidade a acompanhar precisa ser informada.")
                                                End Sub)
    End Sub
End Class
End Namespace
