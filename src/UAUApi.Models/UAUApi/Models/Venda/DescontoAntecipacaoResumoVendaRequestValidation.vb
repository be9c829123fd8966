' Validates the anticipation-discount part of a sale summary request. At least one of the three
' settings must be given, and a percentage or type that is given must fall in its allowed range.
' Each rule is registered in the constructor under a When condition on the field's nullness.
Imports FluentValidation
Namespace UAUApi.Models.Venda

    Public Class DescontoAntecipacaoResumoVendaRequestValidation
        Inherits AbstractValidator(Of DescontoAntecipacaoResumoVendaRequest)

        Sub New()

            ' These three rules fail together only when all three fields are null, which reports
            ' all three messages. If any one field is set, every Must here passes.
            [When](Function(c) IsNothing(c.percentualDescAntecipacao), Sub() RuleFor(Function(c) c).Must(Function(x) Not IsNothing(x.tipoDescAntecipacao) Or Not IsNothing(x.descontoAteHabitese)).WithMessage("O percentual de desconto de antecipação deve ser informado."))
            [When](Function(c) IsNothing(c.tipoDescAntecipacao), Sub() RuleFor(Function(c) c).Must(Function(x) Not IsNothing(x.percentualDescAntecipacao) Or Not IsNothing(x.descontoAteHabitese)).WithMessage("O tipo de desconto de antecipação deve ser informado."))
            [When](Function(c) IsNothing(c.descontoAteHabitese), Sub() RuleFor(Function(c) c).Must(Function(x) Not IsNothing(x.tipoDescAntecipacao) Or Not IsNothing(x.percentualDescAntecipacao)).WithMessage("A configuração de até o habite-se deve ser informada."))

            ' The bounds are inclusive, so 0.01 and 99.99 pass while 0 and 100 fail.
            [When](Function(c) Not IsNothing(c.percentualDescAntecipacao), Sub() RuleFor(Function(c) c.percentualDescAntecipacao).InclusiveBetween(0.01, 99.99).WithMessage("O percentual de desconto deve ser maior que 0 e menor que 100."))
            [When](Function(c) Not IsNothing(c.tipoDescAntecipacao), Sub() RuleFor(Function(c) c).Must(Function(x) x.tipoDescAntecipacao = 0 Or x.tipoDescAntecipacao = 1 Or x.tipoDescAntecipacao = 2 Or x.tipoDescAntecipacao = 3).WithMessage("O tipo de desconto de antecipação só poderá ser (0 - Fixo, 1 -  Simples, 2 - Acumulado ou 3 - Composto)."))

        End Sub


    End Class

End Namespace
