' Request model with company, work, sale, user and contract fields. The Validator attribute ties
' it to the validator class below, which requires the numbers to be positive and caps each string
' at a maximum length.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes


Namespace UAUApi.Models.Venda
<Validator(GetType(VendasGravarNumContratoFinanciamentoValidation))>
Public Class VendasGravarNumContratoFinanciamentoRequest

    <Required()>
    Public Property codgEmpresa As Short
    <Required()>
    Public Property codgObra As String
    ''' <summary>
    ''' Declared as Double, so a fractional sale number such as 0.5 still passes the
    ''' greater-than-zero rule.
    ''' </summary>
    <Required()>
    Public Property numVenda As Double
    <Required()>
    Public Property codgUsuario As String
    <Required()>
    Public Property numContrato As String

End Class

Public Class VendasGravarNumContratoFinanciamentoValidation
    Inherits AbstractValidator(Of VendasGravarNumContratoFinanciamentoRequest)

    Public Sub New()
        [When](Function(c) IsNothing(c.codgEmpresa), Sub() RuleFor(Function(c) c.codgEmpresa) _
        .NotEmpty() _
        .WithMessage("é obrigatório na propriedade de vendas informar pelo menos o parâmetro empresa."))

        ' Because codgEmpresa is a Short value type, this condition is always true, so every
        ' request gets the positive check and a default 0 fails it.
        [When](Function(c) Not IsNothing(c.codgEmpresa), Sub() RuleFor(Function(c) c.codgEmpresa) _
        .GreaterThan(0) _
        .WithMessage("O codigo da empresa deve ser numerico e maior que zero."))

        ' A Nothing string skips its length rule. Otherwise the limits are 5 for the work code, 8
        ' for the user and 20 for the contract.
        [When](Function(c) Not IsNothing(c.codgObra), Sub() RuleFor(Function(c) c.codgObra) _
        .MaximumLength(5) _
        .WithMessage("O codigo da obra deve possuir no máximo 5 caracteres."))

        [When](Function(c) Not IsNothing(c.numVenda), Sub() RuleFor(Function(c) c.numVenda) _
        .GreaterThan(0) _
        .WithMessage("O numero da venda deve ser numerico e maior que zero."))

        [When](Function(c) Not IsNothing(c.codgUsuario), Sub() RuleFor(Function(c) c.codgUsuario) _
        .MaximumLength(8) _
        .WithMessage("O nome do usuário deve possuir no máximo 8 caracteres."))

        [When](Function(c) Not IsNothing(c.numContrato), Sub() RuleFor(Function(c) c.numContrato) _
        .MaximumLength(20) _
        .WithMessage("O número do contrato deve possuir no máximo 20 caracteres."))
    End Sub

End Class
End Namespace
