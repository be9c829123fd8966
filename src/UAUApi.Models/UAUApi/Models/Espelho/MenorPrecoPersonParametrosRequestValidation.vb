' Validates the lowest-price request field by field. Each rule uses StopOnFirstFailure, so a field
' reports at most one error, from the first check in its chain that fails. A null value reports
' only its "vazio" message, and the later checks in that chain never run.
Imports FluentValidation
Namespace UAUApi.Models.Espelho
Public Class MenorPrecoPersonParametrosRequestValidation
    Inherits AbstractValidator(Of RetornarMenorPrecoPersonRequest)

    Public Sub New()
        ' The chain is NotNull, then a check that the value's runtime type is an enum, then
        ' IsInEnum. A numeric value that matches no enum member passes the first two checks and
        ' fails at IsInEnum.
        RuleFor(Function(x) x.tipoContrato).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O tipo de contrato não pode estar vazio.").Must(Function(tipo) tipo.GetType.IsEnum).WithMessage("O campo tipo de contrato deve ser numérico.").IsInEnum().WithMessage("O tipo de contrato não é valido.")
        ' NotEmpty rejects the default value, so 0 gets the "em branco" message. A negative value
        ' such as -5 passes NotEmpty and fails GreaterThan.
        RuleFor(Function(x) x.codProduto).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O código do produto não pode estar vazio.").NotEmpty().WithMessage("O código do produto não pode estar em branco.").GreaterThan(0).WithMessage("O código do produto deve ser maior que 0.")
        RuleFor(Function(x) x.numeroPerson).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O número da personalização não pode estar vazio.").NotEmpty().WithMessage("O número da personalização não pode estar em branco.").GreaterThan(0).WithMessage("O número da personalização deve ser maior que 0.")
        RuleFor(Function(x) x.empresa).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O código da empresa não pode estar vazio.").NotEmpty().WithMessage("O código da empresa não pode estar em branco.").GreaterThan(0).WithMessage("O código da empresa deve ser maior que 0.")
        RuleFor(Function(x) x.dataCategPrecoProduto).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A data de cadastro da categoria de preço do produto não pode estar vazio").NotEmpty().WithMessage("A data de cadastro da categoria de preço do produto não pode estar em branco")
        ' porcPrecoMinimo is only checked for null; any value, including zero or a negative one,
        ' passes.
        RuleFor(Function(x) x.porcPrecoMinimo).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O percentual preço mínimo não pode estar vazio.")
    End Sub
End Class
End Namespace
