' Validates ParcelasBoleto field by field. Text fields must be non-null, non-blank and within a
' length limit: 5 for the work code and 3 for the installment type. Numeric keys must be non-empty
' and positive. Each chain stops at its first failure, so a property reports at most one message,
' and the discount is checked only when it is nonzero.
Imports UAUApi.Models.Venda
Imports FluentValidation

Namespace UAUApi.Models.Venda
Public Class ParcelasBoletoValidation
    Inherits AbstractValidator(Of ParcelasBoleto)

    Public Sub New()
        RuleFor(Function(x) x.Obra_reaj).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O código da obra não pode estar vazio.").NotEmpty().WithMessage("O código da obra não pode estar em branco.").MaximumLength(5).WithMessage("O código da obra deve possuir no máximo 5 caracteres.")
        ' FluentValidation's NotEmpty treats a numeric 0 as empty, so 0 gets the blank message
        ' before the range check runs. 32767 is the largest Int16 value.
        RuleFor(Function(x) x.Empresa_reaj).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código da empresa não pode estar em branco.").InclusiveBetween(1, 32767).WithMessage("O código da empresa deve estar entre 1 e 32767.")
        RuleFor(Function(x) x.NumVenda_reaj).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O número da venda não pode estar vazio.").NotEmpty().WithMessage("O número da venda não pode estar em branco.").GreaterThan(0).WithMessage("O número da venda deve ser maior que 0.")
        RuleFor(Function(x) x.Tipo_reaj).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O tipo da parcela não pode estar vazio.").NotEmpty().WithMessage("O tipo da parcela não pode estar em branco.").MaximumLength(3).WithMessage("O tipo da parcela deve possuir no máximo 3 caracteres.")
        RuleFor(Function(x) x.NumParc_reaj).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O número da parcela não pode estar vazio.").NotEmpty().WithMessage("O número da parcela não pode estar em branco.").GreaterThan(0).WithMessage("O número da parcela deve ser maior que 0.")

        ' The overall installment number follows the same not-null, not-empty, positive sequence
        ' as the installment number above it.
        RuleFor(Function(x) x.NumParcGer_reaj).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O número da parcela geral não pode estar vazio.").NotEmpty().WithMessage("O número da parcela geral não pode estar em branco.").GreaterThan(0).WithMessage("O número da parcela geral deve ser maior que 0.")

        ' A discount of 0 skips this rule entirely. Any other value must be at least 0.01, so -5
        ' and 0.005 both fail while 0.01 passes. The rule targets the whole object, not the
        ' discount property.
        [When](Function(x) Not x.ValorDescAnt_reaj = 0, Sub() RuleFor(Function(c) c) _
        .Cascade(CascadeMode.StopOnFirstFailure) _
        .Must(Function(z) z.ValorDescAnt_reaj >= 0.01).WithMessage("O valor do desconto não pode ser negativo e nem inferior a 0.01 centavo."))

    End Sub

End Class
End Namespace
