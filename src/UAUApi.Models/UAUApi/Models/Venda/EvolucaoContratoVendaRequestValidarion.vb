Imports FluentValidation

Namespace UAUApi.Models.Venda
''' <summary>
''' Each field yields at most one message: the required message when null (or empty, for the
''' site code), otherwise its range or length rule.
''' </summary>
Public Class EvolucaoContratoVendaRequestValidarion
    Inherits AbstractValidator(Of EvolucaoContratoVendaRequest)
    Public Sub New()
        [When](Function(c) IsNothing(c.codigoEmpresa), Sub() RuleFor(Function(c) c.codigoEmpresa).NotEmpty.WithMessage("O codigo da empresa deve ser informado."))
        [When](Function(c) String.IsNullOrEmpty(c.codigoObra), Sub() RuleFor(Function(c) c.codigoObra).NotEmpty.WithMessage("O codigo da obra deve ser informado."))
        [When](Function(c) IsNothing(c.numeroVenda), Sub() RuleFor(Function(c) c.numeroVenda).NotEmpty.WithMessage("O numero da venda deve ser informado."))

        ' Zero and negative values fail.
        [When](Function(c) Not IsNothing(c.codigoEmpresa), Sub() RuleFor(Function(c) c.codigoEmpresa).GreaterThan(0).WithMessage("O codigo da empresa deve ser numérico e maior que zero."))
        ' Once a value is present only its length is checked; up to 5 characters pass.
        [When](Function(c) Not IsNothing(c.codigoObra), Sub() RuleFor(Function(c) c.codigoObra).MaximumLength(5).WithMessage("O codigo da obra deve possuir no máximo 5 caracteres."))
        [When](Function(c) Not IsNothing(c.numeroVenda), Sub() RuleFor(Function(c) c.numeroVenda).GreaterThan(0).WithMessage("O numero da venda deve ser numérico e maior que zero."))
    End Sub
End Class
End Namespace
