' Validates a GerarBoletoBancarioRequest with FluentValidation rules registered in the
' constructor. Installments are checked one by one through ParcelasBoletoValidation. The boleto
' value and fee checks only run when those values are numeric. Each chain uses StopOnFirstFailure,
' so a chain reports at most one message. A separate rule forces a zero fee when the boleto is
' explicitly not reused.
Imports FluentValidation

Namespace UAUApi.Models.Venda
    Public Class GerarBoletoBancarioRequestValidation
        Inherits AbstractValidator(Of GerarBoletoBancarioRequest)
        Public Sub New()

            ' The When applies to NotEmpty, so a Nothing parcelas list passes this rule while an
            ' empty list fails it; each element of a non-null list is then checked by
            ' ParcelasBoletoValidation.
            RuleFor(Function(x) x.parcelas).Cascade(FluentValidation.CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O objeto de parcelas é obrigatório.").When(Function(z) Not IsNothing(z.parcelas)) _
                .SetCollectionValidator(Function(z) New ParcelasBoletoValidation)

            RuleFor(Function(x) x.PadraoCobranca).Cascade(FluentValidation.CascadeMode.StopOnFirstFailure).GreaterThan(0).WithMessage("O padrão de cobranca deve ser maior que 0.")
            ' These checks run in order and stop at the first failure. The date check applies to
            ' every numeric value, even 0, and requires data_calculo to be today or later. The
            ' agrupar_parcelas and antecipar checks only apply when ValorBoleto is above 0 and
            ' there is more than one parcela. For example, 50 with two parcelas and
            ' agrupar_parcelas false fails there.
            [When](Function(x) IsNumeric(x.ValorBoleto), Sub()
                                                           'Validaçao comum aos cenários de boleto múltiplo e único
                                                           RuleFor(Function(c) c).Cascade(FluentValidation.CascadeMode.StopOnFirstFailure).Must(Function(z) z.ValorBoleto >= 0).WithMessage("O valor do boleto não pode ser negativo.") _
                                                           .Must(Function(z) (z.ValorBoleto = 0) OrElse (z.ValorBoleto > 0.01 AndAlso (If(z.reajustar, True, False)))).WithMessage("Só é possível gerar boleto parcial quando a opção de reajustar parcelas está como true.") _
                                                           .Must(Function(z) DateDiff(DateInterval.Day, z.data_calculo.Date, Now.Date) <= 0).WithMessage("Só é possível gerar boleto parcial com data de cálculo maior ou igual à hoje.") _
                                                           .Must(Function(z) (z.ValorBoleto >= 0.01 AndAlso (If(z.agrupar_parcelas, True, False)))) _
                                                           .When(Function(z) z.ValorBoleto > 0 AndAlso z.parcelas IsNot Nothing AndAlso z.parcelas.Count > 1, ApplyConditionTo.CurrentValidator).WithMessage("Não é possível gerar boleto parcial para mais de uma parcela quando a opção de agrupar parcelas não está marcada.") _
                                                           .Must(Function(z) (z.ValorBoleto >= 0.01 AndAlso (If(z.antecipar, True, False)))) _
                                                           .When(Function(z) z.ValorBoleto > 0 AndAlso z.parcelas IsNot Nothing AndAlso z.parcelas.Count > 1, ApplyConditionTo.CurrentValidator).WithMessage("Não é possível gerar boleto parcial para mais de uma parcela quando a opção de antecipação não está marcada.")
                                                       End Sub)
            [When](Function(x) IsNumeric(x.ValorTaxaBoleto), Sub()
                                                               ' Both bounds are inclusive, so 0 and 100 pass,
                                                               ' while -1 or 100.5 fail.
                                                               RuleFor(Function(c) c).Cascade(FluentValidation.CascadeMode.StopOnFirstFailure).Must(Function(z) (z.ValorTaxaBoleto >= 0 AndAlso z.ValorTaxaBoleto <= 100)).WithMessage("O valor da taxa do boleto não pode ser negativo nem maior que 100.")
                                                           End Sub)
            ' Triggers only when ReaproveitarBoleto is present and False and a fee is present; any
            ' non-zero fee such as 2 then fails.
            [When](Function(x) ((Not IsNothing(x.ReaproveitarBoleto) AndAlso Not x.ReaproveitarBoleto) AndAlso Not IsNothing(x.ValorTaxaBoleto)), Sub()
                                                                                                                                                    RuleFor(Function(c) c).Cascade(FluentValidation.CascadeMode.StopOnFirstFailure).Must(Function(z) z.ValorTaxaBoleto = 0).WithMessage("O valor da taxa do boleto não deve ser informado quando não for reaproveitar o boleto.")
                                                                                                                                                End Sub)

        End Sub


    End Class


End Namespace
