' Checks an EvolucaoSaldoDevedorRequest with FluentValidation, pairing each field's null test with
' its opposite so each field yields at most one message: the required message when null, otherwise
' its range, length or allowed-value rule.
Imports FluentValidation

Namespace UAUApi.Models.Venda
Public Class EvolucaoSaldoDevedorRequestValidation
    Inherits AbstractValidator(Of EvolucaoSaldoDevedorRequest)

    Public Sub New()
        ' These rules run only when the field is null, where NotEmpty always fails, so they just
        ' report the missing value.
        [When](Function(c) IsNothing(c.codigoEmpresa), Sub() RuleFor(Function(c) c.codigoEmpresa).NotEmpty.WithMessage("O código da empresa deve ser informado."))
        [When](Function(c) IsNothing(c.codigoObra), Sub() RuleFor(Function(c) c.codigoObra).NotEmpty.WithMessage("O código da obra deve ser informado."))
        [When](Function(c) IsNothing(c.numeroVenda), Sub() RuleFor(Function(c) c.numeroVenda).NotEmpty.WithMessage("O número da venda deve ser informado."))
        [When](Function(c) IsNothing(c.tipoRelatorio), Sub() RuleFor(Function(c) c.tipoRelatorio).NotEmpty.WithMessage("O tipo do relatório deve ser informado."))

        [When](Function(c) Not IsNothing(c.codigoEmpresa), Sub() RuleFor(Function(c) c.codigoEmpresa).GreaterThan(0).WithMessage("O código da empresa deve ser numérico e maior que zero."))
        ' A six-character code such as "ABCDEF" fails; five or fewer passes.
        [When](Function(c) Not IsNothing(c.codigoObra), Sub() RuleFor(Function(c) c.codigoObra).MaximumLength(5).WithMessage("O código da obra deve possuir no máximo 5 caracteres."))
        [When](Function(c) Not IsNothing(c.numeroVenda), Sub() RuleFor(Function(c) c.numeroVenda).GreaterThan(0).WithMessage("O número da venda deve ser numérico e maior que zero."))
        ' The rule targets the whole request, not tipoRelatorio, so its failure isn't tied to that
        ' property; 2 fails, 0 or 1 passes.
        [When](Function(c) Not IsNothing(c.tipoRelatorio), Sub() RuleFor(Function(c) c).Must(Function(x) x.tipoRelatorio = 0 Or x.tipoRelatorio = 1).WithMessage("O tipo do relatório só poderá ser 0 - Detalhado ou 1 - Simplificado."))

    End Sub
End Class
End Namespace
