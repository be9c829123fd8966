' Validates one ParcelasBoleto, applied to each parcel of a GerarBoletoRequest. Every property
' chain uses StopOnFirstFailure, so each property reports at most one message. Null and blank are
' checked first, then length or range limits. The discount check applies only when a value is
' present.
Imports FluentValidation

Namespace UAUApi.Models.Proposta
    Public Class ParcelasRequestValidation
        Inherits AbstractValidator(Of ParcelasBoleto)

        Public Sub New()

            ' A null obra reports only the first message, "" reports the blank message, and
            ' "123456" fails the five-character limit.
            RuleFor(Function(x) x.obra).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O código da obra não pode estar vazio.").NotEmpty().WithMessage("O código da obra não pode estar em branco.").MaximumLength(5).WithMessage("O código da obra deve possuir no máximo 5 caracteres.")
            ' On a number, NotEmpty rejects the default 0, so 0 gives the blank message, while -3
            ' or 40000 fail the 1 to 32767 range.
            RuleFor(Function(x) x.empresa).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código da empresa não pode estar em branco.").InclusiveBetween(1, Short.MaxValue).WithMessage("O código da empresa deve estar entre 1 e 32767.")
            ' For a number, 0 already fails NotEmpty, so the greater-than-zero message appears
            ' only for negative values. The same applies to numparcela and numparcelagerada below.
            RuleFor(Function(x) x.numproposta).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O número da proposta não pode estar vazio.").NotEmpty().WithMessage("O número da proposta não pode estar em branco.").GreaterThan(0).WithMessage("O número da proposta deve ser maior que 0.")
            ' The parcel type must be non-null, non-blank and no longer than three characters.
            RuleFor(Function(x) x.tipoparcela).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O tipo das parcelas da proposta não pode estar vazio.").NotEmpty().WithMessage("O tipo das parcelas da proposta não pode estar em branco.").MaximumLength(3).WithMessage("O tipo das parcelas da proposta deve possuir no máximo 3 caracteres.")
            RuleFor(Function(x) x.numparcela).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O número de parcelas da proposta não pode estar vazio.").NotEmpty().WithMessage("O número de parcelas da proposta não pode estar em branco.").GreaterThan(0).WithMessage("O número de parcelas da proposta deve ser maior que 0.")
            RuleFor(Function(x) x.numparcelagerada).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O número geral da parcela da proposta não pode estar vazio.").NotEmpty().WithMessage("O número geral da parcela da proposta não pode estar em branco.").GreaterThan(0).WithMessage("O número geral da parcela da proposta deve ser maior que 0.")

            'REGRA VALIDA SOMENTE SE O CAMPO FOR INFORMADO PELO PERSONALIZADO.
            Me.When(Function(x) x.valordescontoantecipacao <> 0, Sub()
                                                                  ' A value of -5 or 0.005 fails this check, while 0
                                                                  ' skips the rule entirely.
                                                                  RuleFor(Function(c) c).Cascade(CascadeMode.StopOnFirstFailure).Must(Function(z) z.valordescontoantecipacao >= 0.01).WithMessage("O valor do desconto não pode ser negativo e nem inferior a 0.01 centavo.")
                                                              End Sub)

        End Sub

    End Class
End Namespace
