' Declares the FluentValidation rules for one VinculoPL entry, which
' ProcessoItensRequestValidation applies to each element. It checks presence and length of Item,
' Servico and Insumo, and requires a planning month, a positive quantity and a non-negative price.
' It also accepts -3 as a special value for CodigoProduto and Contrato.
Imports System.Linq.Expressions
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
    Public Class ProcessoVinculoPlRequestValidation : Inherits AbstractValidator(Of VinculoPL)

        Public Sub New()

            RuleFor(Function(x) x.Item).NotNull.WithMessage("O campo Item para processo vinculado não pode estar vazio.").
                NotEmpty.WithMessage("O campo Item para processo vinculado não pode estar em branco.").
                MaximumLength(50).WithMessage("O campo item para processo vinculado deve possuir no máximo 50 caracteres.")
            RuleFor(Function(x) x.CodigoProduto).NotEmpty.WithMessage("O campo CodigoProduto para processo vinculado não pode estar vazio.").
                GreaterThan(0).Unless(Function(x) x.CodigoProduto = -3).WithMessage("O campo CodigoProduto para processo vinculado deve ser maior que 0 (ou -3 no caso de produto indireto).")
            ' With Contrato = -3 the range check is skipped; otherwise 0 through 32767 pass, so -1
            ' or 40000 fail.
            RuleFor(Function(x) x.Contrato).InclusiveBetween(0, Short.MaxValue).Unless(Function(x) x.Contrato = -3).WithMessage("O campo Contrato para processo vinculado deve estar no intervalo entre 0 e " & Short.MaxValue & " (ou -3 no caso de contrato indireto)")
            RuleFor(Function(x) x.Servico).NotNull.WithMessage("O campo Servico para processo vinculado não pode estar vazio.").
                MaximumLength(10).WithMessage("O campo Servico para processo vinculado deve possuir no máximo 10 caracteres.")
            RuleFor(Function(x) x.Insumo).NotNull.WithMessage("O campo Insumo para processo vinculado não pode estar vazio.").
                MaximumLength(10).WithMessage("O campo Insumo para processo vinculado deve possuir no máximo 10 caracteres.")
            ' NotEmpty rejects both null and the type's default value, so it catches more cases
            ' than the NotNull check after it.
            RuleFor(Function(x) x.MesPlanejamento).NotEmpty.WithMessage("A data de mes do vínculo PL não pode estar em branco.").
                NotNull.WithMessage("A data de mes do vínculo PL não pode estar vazia.")
            RuleFor(Function(x) x.Quantidade).NotNull.WithMessage("O campo Quantidade para processo vinculado não pode estar vazio.").
                NotEmpty.WithMessage("O campo Quantidade para processo vinculado não pode estar em branco.").
                GreaterThan(0).WithMessage("O campo Quantidade para processo vinculado deve ser maior que 0.")
            RuleFor(Function(x) x.Preco).NotNull.WithMessage("O campo Preco para processo vinculado não pode estar vazio.").
                GreaterThanOrEqualTo(0).WithMessage("O campo Preco para processo vinculado deve ser maior ou igual a  0.")

        End Sub

    End Class

End Namespace
