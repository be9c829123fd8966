' Validates a UnidadeInsumo field by field, and each rule runs only when its property is not
' Nothing, so absent values pass.
Imports FluentValidation

Namespace UAUApi.Models.InsumosGeral
Public Class UnidadeInsumoValidation
    Inherits AbstractValidator(Of UnidadeInsumo)

    Public Sub New()

        ' Unit text longer than 5 characters fails, so a 6-character unit is rejected.
        [When](Function(c As UnidadeInsumo) Not IsNothing(c.unidade), Sub() RuleFor(Function(c) c.unidade).MaximumLength(5) _
            .WithMessage("A unidade do insumo deve ter no máximo 5 caracteres."))
        ' unidadePadrao must be exactly 0 or 1; any other number, such as 2, fails with the
        ' message listing both values.
        [When](Function(c As UnidadeInsumo) Not IsNothing(c.unidadePadrao), Sub() RuleFor(Function(c) c.unidadePadrao).Must(Function(y) {0, 1}.Contains(y)) _
            .WithMessage("O valor informado para a informação unidade padrão não é válido, considere os valores: 0 - Unidade comum; 1 - Unidade padrão"))
        ' unidadeAtiva follows the same 0-or-1 rule.
        [When](Function(c As UnidadeInsumo) Not IsNothing(c.unidadeAtiva), Sub() RuleFor(Function(c) c.unidadeAtiva).Must(Function(y) {0, 1}.Contains(y)) _
            .WithMessage("O valor informado para a informação de unidade ativa não é válido, considere os valores: 0 - Unidade ativa; 1 - Unidade inativa"))

    End Sub
End Class
End Namespace
