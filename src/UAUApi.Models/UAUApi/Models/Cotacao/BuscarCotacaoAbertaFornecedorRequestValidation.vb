' Validates the cnpj of a request for a supplier's open quotations. A null cnpj gets only the
' "must be informed" message. A non-null cnpj goes through three separate rules: the numeric
' pattern, a minimum length and a maximum length. Together they require exactly 14 characters.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation

Namespace UAUApi.Models.Cotacao
Public Class BuscarCotacaoAbertaFornecedorRequestValidation
    Inherits AbstractValidator(Of BuscarCotacaoAbertaFornecedorRequest)

    Public Sub New()

        [When](Function(c) IsNothing(c.cnpj), Sub() RuleFor(Function(c) c.cnpj).NotEmpty().WithMessage("O CNPJ deve ser informado."))

        [When](Function(c) Not IsNothing(c.cnpj), Sub() RuleFor(Function(c) c.cnpj).Matches(RegrasValidacao.Padroes.NUMERICO_MAIOR_QUE_ZERO).WithMessage("O CNPJ deve ser numérico e maior que zero."))

        ' Each When block registers its own rule, so one non-null value can report several
        ' messages at once. For example, an empty string is not Nothing: it skips the rule above
        ' and fails this length check.
        [When](Function(c) Not IsNothing(c.cnpj), Sub() RuleFor(Function(c) c.cnpj).Cascade(CascadeMode.StopOnFirstFailure).MinimumLength(14).WithMessage("CNPJ informado não correponde a um número válido. Inferior a 14 caracteres."))

        [When](Function(c) Not IsNothing(c.cnpj), Sub() RuleFor(Function(c) c.cnpj).Cascade(CascadeMode.StopOnFirstFailure).MaximumLength(14).WithMessage("O CNPJ deve possuir no máximo 14 caracteres."))

    End Sub

End Class
End Namespace
