' Validates the fornecedor period criterion of a consulta request. Both period bounds are
' required, and the optional Fornecedor list is checked one element at a time. Each property has
' its own rule, so several fields can fail together.
Imports FluentValidation
Imports UAU.ContratosVendas.AppServices.DTOs.ProcessoPagamento

Namespace UAUApi.Models.ProcessoPagamento
    Public Class FornecedorPeriodoValidation
        Inherits AbstractValidator(Of FornecedorPeriodo)

        Public Sub New()

            ' The cascade stops at NotNull, so a missing value reports only the "vazio" message
            ' and not "em branco" as well. The same applies to PeriodoFinal.
            RuleFor(Function(x) x.PeriodoInicial).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O período inicial não pode estar vazio.").NotEmpty().WithMessage("O período inicial não pode estar em branco.")
            RuleFor(Function(x) x.PeriodoFinal).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O período final não pode estar vazio.").NotEmpty().WithMessage("O período final não pode estar em branco.")
            ' A list set to Nothing passes. An empty list fails as required, and each element goes
            ' to FornecedorValidation.
            RuleFor(Function(c) c.Fornecedor).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O objeto fornecedor é obrigatório.").When(Function(z) Not IsNothing(z.Fornecedor)).SetCollectionValidator(New FornecedorValidation())

        End Sub

    End Class

End Namespace
