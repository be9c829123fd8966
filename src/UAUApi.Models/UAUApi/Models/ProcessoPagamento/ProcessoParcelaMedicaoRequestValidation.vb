' Validates a measurement installment. The due date must be present and not before the day the
' validator was built, and the value must be above zero. When a discount list is sent, it must be
' non-empty and every item must pass ProcessoDescontoRequestValidation.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
    Public Class ProcessoParcelaMedicaoRequestValidation
        Inherits AbstractValidator(Of ParcelaProcessoMedicao)

        Public Sub New()
            RuleFor(Function(x) x.Datavencimento).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A data de vencimento da parcela não pode estar vazio.").NotEmpty().WithMessage("A data de vencimento da parcela não pode estar em branco.").GreaterThanOrEqualTo(DateTime.Today).WithMessage("A data de vencimento da parcela não pode ser inferior a data atual " & DateTime.Today)
            RuleFor(Function(x) x.Valor).Cascade(CascadeMode.StopOnFirstFailure).GreaterThan(0).WithMessage("O campo Valor da parcela deve ser maior que 0.")

            [When](Function(x) Not IsNothing(x.Descontos), Sub()
                                                             ' A null Descontos skips these rules, so leaving
                                                             ' discounts out is allowed while sending an empty
                                                             ' list is rejected.
                                                             RuleFor(Function(c) c.Descontos).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O objeto de Descontos não pode estar vazio.").When(Function(z) Not IsNothing(z.Descontos)).SetCollectionValidator(New ProcessoDescontoRequestValidation)
                                                         End Sub)
        End Sub
    End Class
End Namespace
