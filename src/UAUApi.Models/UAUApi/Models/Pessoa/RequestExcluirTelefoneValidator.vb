' Declares two validators for RequestExcluirTelefone with the same rule on Numero. The request
' class's attribute selects ExcluirTelefoneRequestValidation. Neither validator checks Telefones.
Imports FluentValidation
Namespace UAUApi.Models.Pessoa

    Public Class ExcluirTelefoneRequestValidation
        Inherits AbstractValidator(Of RequestExcluirTelefone)
        Public Sub New()
            ' Cascade Stop reports only the first failing check. Numero is an Integer, so 0 or any
            ' negative number reaches the range check and gets the "entre 1 e" message.
            RuleFor(Function(x) x.Numero).Cascade(CascadeMode.Stop).
            NotNull().WithMessage("O código da pessoa não pode estar vazio.").
            InclusiveBetween(1, Integer.MaxValue).WithMessage("O código da pessoa deve estar no intervalo entre 1 e " & Integer.MaxValue)

        End Sub
    End Class

    Public Class RequestExcluirTelefoneValidator
        Inherits AbstractValidator(Of RequestExcluirTelefone)

        Public Sub New()
            RuleFor(Function(x) x.Numero).Cascade(CascadeMode.Stop).
                NotNull().WithMessage("O código da pessoa não pode estar vazio.").
                InclusiveBetween(1, Integer.MaxValue).WithMessage("O código da pessoa deve estar no intervalo entre 1 e " & Integer.MaxValue)
        End Sub

    End Class

End Namespace
