' Validates a quotation request's empresa and obra fields with FluentValidation. Each null check
' is paired with value checks that run only when the field is present, so a missing field gets
' only its "must be informed" message.
Imports FluentValidation
 
Namespace UAUApi.Models.Cotacao
Public Class ObrasCotacaoRequestValidation
    Inherits AbstractValidator(Of ObraCotacaoRequest)

    Sub New()
        MyBase.When(Function(c) IsNothing(c.empresa), Sub() RuleFor(Function(c) c.empresa).NotEmpty().WithMessage(RegrasValidacao.Campos.Codigo.PREENCHIMENTO_EMPRESA))
        MyBase.When(Function(c) IsNothing(c.obra), Sub() RuleFor(Function(c) c.obra).NotEmpty().WithMessage("O código da obra deve ser informado."))

        MyBase.When(Function(c) Not IsNothing(c.empresa), Sub() RuleFor(Function(c) c.empresa).GreaterThan(0).WithMessage(RegrasValidacao.Campos.Codigo.VALOR_EMPRESA))
        MyBase.When(Function(c) Not IsNothing(c.obra), Sub() RuleFor(Function(c) c.obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres."))
        ' An empty string is not null and passes the length rule (0 ≤ 5), so this rule is what
        ' rejects it; "ABCDEF" is rejected by the length rule instead.
        MyBase.When(Function(c) Not IsNothing(c.obra), Sub() RuleFor(Function(c) c.obra).NotEqual("").WithMessage("O código da obra não pode ser vazio."))
    End Sub
End Class
End Namespace
