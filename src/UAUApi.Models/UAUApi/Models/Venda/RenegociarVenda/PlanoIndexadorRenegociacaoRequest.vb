' Carries one indexer-plan entry for a renegotiation: a plan number, an index code and an
' adjustment date. The Validator attribute binds it to the FluentValidation class below. Each rule
' chain there uses StopOnFirstFailure, so a property reports only its first failing check.
Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Venda.RenegociarVenda

    <Validator(GetType(PlanoIndexadorRenegociacaoRequestValidation))>
    Public Class PlanoIndexadorRenegociacaoRequest

        Public Property NumPlano_pip As Short
        Public Property CodigoIdx_pip As String
        Public Property Data_pidx As Date
    End Class

    Public Class PlanoIndexadorRenegociacaoRequestValidation
        Inherits AbstractValidator(Of PlanoIndexadorRenegociacaoRequest)

        Public Sub New()
            ' The index code must be present, not blank and at most five characters long. A null
            ' value stops at the first check, so the blank and length messages never appear for
            ' it.
            RuleFor(Function(x) x.CodigoIdx_pip).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O código do indice [CodigoIdx_pip] não pode estar vazio.").NotEmpty().WithMessage("O código do indice [CodigoIdx_pip]  não pode estar em branco.").MaximumLength(5).WithMessage("O código do indice [CodigoIdx_pip] deve ter no máximo 5 caracteres.")
            ' The plan number must be positive. Using CShort(0) keeps the comparison in the
            ' property's Short type.
            RuleFor(Function(x) x.NumPlano_pip).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O número do plano [NumPlano_pip] não pode estar vazio.").GreaterThan(CShort(0)).WithMessage("O número do plano [NumPlano_pip] deve ser maior que 0.")
            ' For a Date, NotEmpty rejects the type's default value, so an unset date fails here.
            RuleFor(Function(x) x.Data_pidx).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A data de reajuste [Data_pidx] do plano indexador não pode estar vazio.").NotEmpty().WithMessage("A data de reajuste [Data_pidx] do plano indexador não pode estar em branco.")
        End Sub
    End Class

End Namespace
