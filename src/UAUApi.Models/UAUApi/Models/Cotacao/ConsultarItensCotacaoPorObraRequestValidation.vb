' Validates the company, construction-site and quotation codes of a request for quotation items.
' Each field first gets a rule that runs only when it is Nothing. It then gets separate range or
' length rules that run only when a value is present, so a missing field reports just its "must be
' informed" message.
Imports FluentValidation

Namespace UAUApi.Models.Cotacao
Public Class ConsultarItensCotacaoPorObraRequestValidation
    Inherits FluentValidation.AbstractValidator(Of ConsultarItensCotacaoPorObraRequest)

    Public Sub New()

        [When](Function(c) IsNothing(c.empresa), Sub() RuleFor(Function(c) c.empresa).NotEmpty().WithMessage("O código da empresa deve ser informado."))

        [When](Function(c) IsNothing(c.obra), Sub() RuleFor(Function(c) c.obra).NotEmpty().WithMessage("O código da obra deve ser informado."))

        [When](Function(c) IsNothing(c.cotacao), Sub() RuleFor(Function(c) c.cotacao).NotEmpty().WithMessage("O número da cotação deve ser informado."))


        [When](Function(c) Not IsNothing(c.empresa), Sub() RuleFor(Function(c) c.empresa).GreaterThan(0).WithMessage("O código da empresa deve ser numérico e maior que zero."))

        [When](Function(c) Not IsNothing(c.obra), Sub() RuleFor(Function(c) c.obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres."))

        ' An empty obra is not Nothing, so the NotEmpty rule above never runs for it. Only this
        ' rule rejects "". A whitespace value like " " passes both obra rules.
        [When](Function(c) Not IsNothing(c.obra), Sub() RuleFor(Function(c) c.obra).NotEqual("").WithMessage("O código da obra não pode ser vazio."))

        [When](Function(c) Not IsNothing(c.cotacao), Sub() RuleFor(Function(c) c.cotacao).GreaterThan(0).WithMessage("O número da cotação deve ser numérico e maior que zero."))
    End Sub

End Class
End Namespace
