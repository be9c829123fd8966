' Applies the same paired null and value rules for empresa, obra and venda as the billing status
' validator, but this request has no status collection to check. A null field gets only the "must
' be informed" message, and a present one gets only its range or length check.
Imports FluentValidation

Namespace UAUApi.Models.Venda
	Public Class ManterStatusEscrituracaoVendaRequestValidation
		Inherits AbstractValidator(Of ManterStatusEscrituracaoVendaRequest)

		Public Sub New()
			Me.When(Function(c) IsNothing(c.empresa), Sub() RuleFor(Function(c) c.empresa).NotEmpty().WithMessage("O código da empresa deve ser informado."))
			Me.When(Function(c) Not IsNothing(c.empresa), Sub() RuleFor(Function(c) c.empresa).GreaterThan(0S).WithMessage("O código da empresa deve ser numérico e maior que zero."))

			Me.When(Function(c) IsNothing(c.obra), Sub() RuleFor(Function(c) c.obra).NotEmpty().WithMessage("O código da obra deve ser informado."))
			Me.When(Function(c) Not IsNothing(c.obra), Sub() RuleFor(Function(c) c.obra).MaximumLength(5).WithMessage("O código da obra deve possuir no máximo 5 caracteres."))

			Me.When(Function(c) IsNothing(c.venda), Sub() RuleFor(Function(c) c.venda).NotEmpty().WithMessage("O número da venda deve ser informado."))
			' A venda of zero or below fails here, for example 0 gives the "numérico e maior que
			' zero" message.
			Me.When(Function(c) Not IsNothing(c.venda), Sub() RuleFor(Function(c) c.venda).GreaterThan(0).WithMessage("O número da venda deve ser numérico e maior que zero."))
		End Sub
	End Class
End Namespace
