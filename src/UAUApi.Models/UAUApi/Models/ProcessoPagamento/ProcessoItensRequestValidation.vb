' Declares the FluentValidation rules for one process item: item text up to 10 characters, a
' positive quantity, Unidade up to 5 and Cap up to 30 characters, and an optional financial
' category up to 5 characters. When the VinculoPL collection is present, each entry is passed to
' ProcessoVinculoPlRequestValidation, and its errors are added to this item's result.
Imports System.Linq.Expressions
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
    Public Class ProcessoItensRequestValidation : Inherits AbstractValidator(Of ItensProcesso)

        Public Sub New()

            RuleFor(Function(x) x.Item).NotNull.WithMessage("O campo Item não pode estar vazio.").
                NotEmpty.WithMessage("O campo Item não pode estar em branco.").
                MaximumLength(10).WithMessage("O campo item deve possuir no máximo 10 caracteres.")
            ' On numeric properties NotEmpty fails for the default value, so a quantity of 0 is
            ' rejected by NotEmpty as well as by GreaterThan(0).
            RuleFor(Function(x) x.Quantidade).NotNull.WithMessage("O campo Quantidade não pode estar vazio.").
                NotEmpty.WithMessage("O campo Quantidade não pode estar em branco.").
                GreaterThan(0).WithMessage("O campo quantidade deve ser maior que 0.")
            RuleFor(Function(x) x.Preco).NotEmpty.WithMessage("O campo Preco não pode estar em branco.").
                GreaterThanOrEqualTo(0).WithMessage("O campo Preco deve ser maior ou igual a  0.")
            RuleFor(Function(x) x.Unidade).NotNull.WithMessage("O campo Unidade não pode estar vazio.").
                MaximumLength(5).WithMessage("O campo Unidade deve possuir no máximo 5 caracteres.")
            RuleFor(Function(x) x.Cap).NotNull.WithMessage("O campo Cap não pode estar vazio.").
                MaximumLength(30).WithMessage("O campo Cap deve possuir no máximo 30 caracteres.")
            ' There is no NotNull here, and MaximumLength accepts null, so a missing category
            ' passes.
            RuleFor(Function(x) x.CategoriaMovimentacaoFinanceira).MaximumLength(5).WithMessage("O campo CategoriaMovimentacaoFinanceira deve possuir no máximo 5 caracteres.")
            RuleFor(Function(x) x.VinculoPL).NotEmpty.WithMessage("O objeto de vinculoPL não pode estar vazio..").When(Function(z) Not IsNothing(z.VinculoPL))
            RuleForEach(Function(x As ItensProcesso) x.VinculoPL).SetValidator(New ProcessoVinculoPlRequestValidation()).When(Function(z) Not IsNothing(z.VinculoPL))

        End Sub

    End Class

End Namespace
