' Checks a VinculoPLMedicao linked-process item with FluentValidation, registering one rule per
' field in the constructor. Each rule uses StopOnFirstFailure, so a field reports only its first
' failing check, with a Portuguese message.
Imports FluentValidation
Imports UAU.ContratosVendas.AppServices.DTOs.ProcessoPagamento

Namespace UAUApi.Models.ProcessoPagamento
    Public Class ProcessoVinculoPlMedicaoRequestValidation
        Inherits AbstractValidator(Of VinculoPLMedicao)

        Public Sub New()

            ' A null Item gets the "vazio" message and a blank one gets "em branco"; the
            ' 50-character limit is checked only after both pass.
            RuleFor(Function(x) x.Item).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O campo Item para processo vinculado não pode estar vazio.").NotEmpty().WithMessage("O campo Item para processo vinculado não pode estar em branco.").MaximumLength(50).WithMessage("O campo item para processo vinculado deve possuir no máximo 50 caracteres.")
            ' Unless exempts -3, the indirect-product marker, from the preceding checks; any other
            ' value of zero or below fails, e.g. -5.
            RuleFor(Function(x) x.CodigoProduto).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O campo CodigoProduto para processo vinculado não pode estar vazio.").NotEmpty().WithMessage("O campo CodigoProduto para processo vinculado não pode estar em branco.").GreaterThan(0).Unless(Function(x) x.CodigoProduto = -3).WithMessage("O campo CodigoProduto para processo vinculado deve ser maior que 0 (ou -3 no caso de produto indireto).")
            ' The range is capped at Short.MaxValue: 32767 passes and 32768 fails; -3 is exempt,
            ' but -1 fails.
            RuleFor(Function(x) x.Contrato).Cascade(CascadeMode.StopOnFirstFailure).InclusiveBetween(0, Short.MaxValue).Unless(Function(x) x.Contrato = -3).WithMessage($"O campo Contrato para processo vinculado deve estar no intervalo entre 0 e {Short.MaxValue} (ou -3 no caso de contrato indireto)")
            ' With no NotEmpty check here, an empty Servico passes; only null or more than 10
            ' characters fail.
            RuleFor(Function(x) x.Servico).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O campo Servico para processo vinculado não pode estar vazio.").MaximumLength(10).WithMessage("O campo Servico para processo vinculado deve possuir no máximo 10 caracteres.")
            RuleFor(Function(x) x.Insumo).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O campo Insumo para processo vinculado não pode estar vazio.").MaximumLength(10).WithMessage("O campo Insumo para processo vinculado deve possuir no máximo 10 caracteres.")
            ' Zero and negative quantities both fail.
            RuleFor(Function(x) x.Quantidade).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O campo Quantidade para processo vinculado não pode estar vazio.").NotEmpty().WithMessage("O campo Quantidade para processo vinculado não pode estar em branco.").GreaterThan(0).WithMessage("O campo Quantidade para processo vinculado deve ser maior que 0.")
            ' Unlike Quantidade, 0 is accepted here; only negative values fail.
            RuleFor(Function(x) x.Preco).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O campo Preco para processo vinculado não pode estar vazio.").GreaterThanOrEqualTo(0).WithMessage("O campo Preco para processo vinculado deve ser maior ou igual a  0.")

        End Sub

    End Class

End Namespace
