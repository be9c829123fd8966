' Declares the FluentValidation rules for one measured process item: a contract item number range,
' text length limits, a positive quantity and, when the VinculoPL collection is present, a check
' of each of its entries by ProcessoVinculoPlMedicaoRequestValidation. All rules are registered
' once in the constructor and run each time the validator is applied to an instance.
Imports System.Linq.Expressions
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
    Public Class ProcessoItensMedicaoRequestValidation : Inherits AbstractValidator(Of ItensProcessoMedicao)

        Public Sub New()

            ' The upper bound is widened from Short to Integer, so 1 through 32767 pass and 0 or
            ' 32768 fail, and the message text appends the same bound.
            RuleFor(Function(x) x.NumeroItemContrato).NotNull.WithMessage("O número do item do contrato não pode estar vazio.").
                InclusiveBetween(1, CInt(Short.MaxValue)).WithMessage("O número do item do contrato deve estar no intervalo entre 1 e " & Short.MaxValue)
            RuleFor(Function(x) x.ItemMedicao).NotNull.WithMessage("O campo Item da medição não pode estar vazio.").
                NotEmpty.WithMessage("O campo Item não pode estar em branco.").
                MaximumLength(10).WithMessage("O campo item da medição deve possuir no máximo 10 caracteres.")
            RuleFor(Function(x) x.Quantidade).NotNull.WithMessage("O campo Quantidade não pode estar vazio.").
                NotEmpty.WithMessage("O campo Quantidade não pode estar em branco.").
                GreaterThan(0).WithMessage("O campo quantidade deve ser maior que 0.")
            RuleFor(Function(x) x.Preco).NotEmpty.WithMessage("O campo Preco não pode estar em branco.").
                GreaterThanOrEqualTo(0).WithMessage("O campo Preco deve ser maior ou igual a  0.")
            RuleFor(Function(x) x.Cap).NotNull.WithMessage("O campo Cap não pode estar vazio.").
                MaximumLength(30).WithMessage("O campo Cap deve possuir no máximo 30 caracteres.")
            RuleFor(Function(x) x.CategoriaMovimentacaoFinanceira).MaximumLength(5).WithMessage("O campo CategoriaMovimentacaoFinanceira deve possuir no máximo 5 caracteres.")
            ' A null VinculoPL skips both collection rules, while an empty one fails NotEmpty;
            ' element errors are reported under indexed names such as VinculoPL[0].
            RuleFor(Function(x) x.VinculoPL).NotEmpty.WithMessage("O objeto de vinculoPL não pode estar vazio..").When(Function(z) Not IsNothing(z.VinculoPL))
            RuleForEach(Function(x As ItensProcessoMedicao) x.VinculoPL).SetValidator(New ProcessoVinculoPlMedicaoRequestValidation()).When(Function(z) Not IsNothing(z.VinculoPL))

        End Sub

    End Class

End Namespace
