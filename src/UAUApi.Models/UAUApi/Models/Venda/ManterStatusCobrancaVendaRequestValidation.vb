' Validates a request that changes a sale's billing status by checking the empresa, obra and venda
' fields and passing each entry of statusCobranca to ManterStatusCobrancaValidation. Each scalar
' field gets two When blocks with opposite conditions, so a null value gets only the "must be
' informed" message and a present value gets only its range or length check.
Imports FluentValidation

Namespace UAUApi.Models.Venda
	Public Class ManterStatusCobrancaVendaRequestValidation
		Inherits AbstractValidator(Of ManterStatusCobrancaVendaRequest)

		Public Sub New()

			Me.When(Function(c) IsNothing(c.empresa), Sub() RuleFor(Function(c) c.empresa).NotEmpty().WithMessage("O código da empresa deve ser informado."))
			Me.When(Function(c) Not IsNothing(c.empresa), Sub() RuleFor(Function(c) c.empresa).GreaterThan(0S).WithMessage("O código da empresa deve ser numérico e maior que zero."))

			Me.When(Function(c) IsNothing(c.obra), Sub() RuleFor(Function(c) c.obra).NotEmpty().WithMessage("O código da obra deve ser informado."))
			' Only the length is limited here, so an empty obra string passes because the
			' emptiness check runs only when obra is null.
			Me.When(Function(c) Not IsNothing(c.obra), Sub() RuleFor(Function(c) c.obra).MaximumLength(5).WithMessage("O código da obra deve possuir no máximo 5 caracteres."))

			Me.When(Function(c) IsNothing(c.venda), Sub() RuleFor(Function(c) c.venda).NotEmpty().WithMessage("O número da venda deve ser informado."))
			Me.When(Function(c) Not IsNothing(c.venda), Sub() RuleFor(Function(c) c.venda).GreaterThan(0).WithMessage("O número da venda deve ser numérico e maior que zero."))

			Me.When(Function(c) IsNothing(c.statusCobranca), Sub() RuleFor(Function(c) c.statusCobranca).NotEmpty().WithMessage("O código do status de cobrança deve ser informado."))
			' This rule runs whether or not statusCobranca is null, and StopOnFirstFailure keeps
			' the element validator from running on a null or empty collection.
			RuleFor(Function(x) x.statusCobranca).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código do status da cobrança deve ser numérico e maior que zero.").SetCollectionValidator(Function(z) New ManterStatusCobrancaValidation())


		End Sub
	End Class
End Namespace
