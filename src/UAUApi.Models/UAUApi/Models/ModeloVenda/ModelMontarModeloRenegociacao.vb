' Defines the input for renegotiating a sale model and a FluentValidation validator for it. The
' validator's constructor registers one rule chain per field. Each chain uses StopOnFirstFailure,
' so only the first failing check of a field is reported, while the other fields are still checked
' independently.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports UAUApi.Models.UAUApi.Models

Namespace UAUApi.Models.ModeloVenda
    Partial Public Class MontarModeloRenegociacaoRequest

        Public Property codModeloVenda As Integer

        Public Property empresa As Integer

        Public Property obra As String

        Public Property numVenda As Long

        Public Property ValorRenegContrato As Double

        Public Property ValorRenegCustas As Double

        Public Property ValorRenegSeguroDFI As Double

        Public Property ValorRenegSeguroMIP As Double

    End Class

    Public Class MontarModeloRenegociacoParametrosRequestValidation
        Inherits AbstractValidator(Of MontarModeloRenegociacaoRequest)

        Public Sub New()

            ' Integer can never be Nothing, so NotNull always passes and only the range 1 to 32767
            ' takes effect; for example, 0 and 40000 both fail with the range message.
            RuleFor(Function(x) x.codModeloVenda).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O código do modelo de venda não pode estar vazio.").InclusiveBetween(1, Short.MaxValue).WithMessage("O código do modelo de venda deve estar no intervalo entre 1 e " & Short.MaxValue)
            RuleFor(Function(x) x.empresa).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O código da empresa não pode estar vazio.").InclusiveBetween(1, Short.MaxValue).WithMessage("O código da empresa deve estar no intervalo entre 1 e " & Short.MaxValue)

            ' A null obra skips this chain, so the NotNull inside cannot fail. An empty string
            ' passes MaximumLength(5), while "ABCDEF" fails.
            [When](Function(c) Not IsNothing(c.obra),
            Sub() RuleFor(Function(c) c.obra).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O codigo da obra não pode estar vazio.").MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres."))

            ' NotEmpty rejects 0, the default Long value, and the cascade then stops before Must.
            ' Must keeps the Long within the Int32 range, so 3000000000 fails with the interval
            ' message and -5 fails only at Must.
            RuleFor(Function(x) x.numVenda).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O numero da venda não pode estar vazio.").NotEmpty().WithMessage("O numero da venda não pode estar em branco.").Must(Function(c) 1 <= c And c <= Integer.MaxValue).WithMessage("O número da venda deve estar no intervalo entre 1 e " & Integer.MaxValue)

            ' Double is a value type, so IsNothing is always False and this guard, like the three
            ' below, holds for every request. Zero is accepted and any negative amount is
            ' rejected.
            [When](Function(c) Not IsNothing(c.ValorRenegContrato),
            Sub() RuleFor(Function(c) c.ValorRenegContrato).Cascade(CascadeMode.StopOnFirstFailure).GreaterThanOrEqualTo(0).WithMessage("O valor da renegociação de contrato não pode ser menor que 0."))

            [When](Function(c) Not IsNothing(c.ValorRenegCustas),
            Sub() RuleFor(Function(c) c.ValorRenegCustas).Cascade(CascadeMode.StopOnFirstFailure).GreaterThanOrEqualTo(0).WithMessage("O valor da renegociação de custas não pode ser menor que 0."))

            [When](Function(c) Not IsNothing(c.ValorRenegSeguroDFI),
            Sub() RuleFor(Function(c) c.ValorRenegSeguroDFI).Cascade(CascadeMode.StopOnFirstFailure).GreaterThanOrEqualTo(0).WithMessage("O valor da renegociação de seguroDFI não pode ser menor que 0."))

            [When](Function(c) Not IsNothing(c.ValorRenegSeguroMIP),
            Sub() RuleFor(Function(c) c.ValorRenegSeguroMIP).Cascade(CascadeMode.StopOnFirstFailure).GreaterThanOrEqualTo(0).WithMessage("O valor da renegociação de SeguroMIP não pode ser menor que 0."))

        End Sub
    End Class

End Namespace
