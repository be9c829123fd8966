' Validates a request to check and confirm approval of a purchase simulation: empresa, cotacao,
' simulacao and valorSimulacao must each be present and greater than zero. For each field, a null
' value runs only the NotEmpty rule with its "must be informed" message. A present value runs only
' GreaterThan(0), so one field never reports both messages.
Imports FluentValidation
 
Namespace UAUApi.Models.Cotacao
Public Class VerificarEfetivarAprovacaoSimulacaoRequestValidation
    Inherits AbstractValidator(Of VerificarEfetivarAprovacaoSimulacaoRequest)

    Sub New()
        MyBase.When(Function(c) IsNothing(c.empresa), Sub() RuleFor(Function(c) c.empresa).NotEmpty().WithMessage(RegrasValidacao.Campos.Codigo.PREENCHIMENTO_EMPRESA))
        MyBase.When(Function(c) Not IsNothing(c.empresa), Sub() RuleFor(Function(c) c.empresa).GreaterThan(0).WithMessage(RegrasValidacao.Campos.Codigo.VALOR_EMPRESA))

        MyBase.When(Function(c) IsNothing(c.cotacao), Sub() RuleFor(Function(c) c.cotacao).NotEmpty().WithMessage("O código da cotação deve ser informado."))
        MyBase.When(Function(c) Not IsNothing(c.cotacao), Sub() RuleFor(Function(c) c.cotacao).GreaterThan(0).WithMessage("O código da cotação deve ser numérico e maior que zero."))

        MyBase.When(Function(c) IsNothing(c.simulacao), Sub() RuleFor(Function(c) c.simulacao).NotEmpty().WithMessage("O número da simulação de compra deve ser informado."))
        MyBase.When(Function(c) Not IsNothing(c.simulacao), Sub() RuleFor(Function(c) c.simulacao).GreaterThan(0).WithMessage("O número da simulação de compra deve ser numérico e maior que zero."))

        MyBase.When(Function(c) IsNothing(c.valorSimulacao), Sub() RuleFor(Function(c) c.valorSimulacao).NotEmpty().WithMessage("O valor da simulação de compra deve ser informado."))
        ' A zero or negative value is reported here; for example, valorSimulacao 0 fails with the
        ' "numeric and greater than zero" message, not the "must be informed" one.
        MyBase.When(Function(c) Not IsNothing(c.valorSimulacao), Sub() RuleFor(Function(c) c.valorSimulacao).GreaterThan(0).WithMessage("O valor da simulação de compra deve ser numérico e maior que zero."))
    End Sub
End Class
End Namespace
