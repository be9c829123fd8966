' Validates the reference to a linked sale: company, work and number must be filled. The work code
' has the same five-character limit as the main sale request.
Imports FluentValidation

Namespace UAUApi.Models.Venda.Intermediacao
Public Class VendaVinculadaRequestValidation
    Inherits AbstractValidator(Of VendaVinculadaRequest)

    Sub New()

        RuleFor(Function(v) v.Empresa).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código da empresa da venda vinculada não pode estar vazio.").NotNull().WithMessage("O código da empresa da venda vinculada não pode ser nulo.")

        RuleFor(Function(v) v.Obra).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O código da obra da venda vinculada não pode estar vazio.").NotNull().WithMessage("O código da obra da venda vinculada não pode ser nulo.").MaximumLength(5).WithMessage("O código da obra da venda vinculada deve ter no máximo 5 caractéres.")

        RuleFor(Function(v) v.Numero).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O número da venda vinculada não pode estar vazio.").NotNull().WithMessage("O código da venda vinculada não pode ser nulo.")

    End Sub

End Class
End Namespace
