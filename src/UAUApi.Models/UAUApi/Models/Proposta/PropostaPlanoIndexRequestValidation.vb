' Checks a propostaPlanoIndex. The readjustment date must be present and non-empty, the group
' number must be above zero, and the indexer code must be non-blank with at most five characters.
' Each property stops at its first failing check.
Imports FluentValidation

Namespace UAUApi.Models.Proposta
Public Class PropostaPlanoIndexRequestValidation
    Inherits AbstractValidator(Of propostaPlanoIndex)

    Sub New()
        RuleFor(Function(x) x.dataReajuste).Cascade(CascadeMode.Stop).NotNull().WithMessage("A data de reajuste do plano indexador não pode estar vazio.").NotEmpty().WithMessage("A data de reajuste do plano indexador não pode estar em branco.")
        RuleFor(Function(x) x.numGrupoPlanoIdx).Cascade(CascadeMode.Stop).NotNull().WithMessage("O número do grupo do plano indexador não pode estar vazio.").GreaterThan(0).WithMessage("O número do grupo do plano indexador deve ser maior que 0.")
        ' A six-character code fails only the length check, after NotNull and NotEmpty have
        ' passed.
        RuleFor(Function(x) x.codigoPlanoIndexador).Cascade(CascadeMode.Stop).NotNull().WithMessage("O código do plano indexador não pode estar vazio.").NotEmpty().WithMessage("O código do plano indexador não pode estar em branco.").MaximumLength(5).WithMessage("O código do plano indexador deve possuir no máximo 5 caracteres.")
    End Sub

End Class
End Namespace
