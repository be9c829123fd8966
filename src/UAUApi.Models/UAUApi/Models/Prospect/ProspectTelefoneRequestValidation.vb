' Validates a ProspectTelefone: ddd and telefone must be present, within length and parse as
' numbers, tipoTelefone must be a defined enum member, and complemento is only length-limited. The
' first three rules stop at their first failing check, so each of those fields reports at most one
' message and later checks can rely on earlier ones having passed. Rules run independently of one
' another, so a single request can collect messages for several fields at once.
Imports FluentValidation
Imports UAUApi.Models.Prospect
Namespace UAUApi.Models.Prospect
Public Class ProspectTelefoneRequestValidation : Inherits AbstractValidator(Of Global.UAUApi.Models.Prospect.ProspectTelefone)
    Public Sub New()
        ' Stop-on-first-failure keeps Nothing from reaching ToString() in Must. Four characters
        ' keep any value within Integer range.
        Me.RuleFor(Function(x) x.ddd).
            Cascade(CascadeMode.StopOnFirstFailure).
            NotNull().WithMessage("O DDD do telefone não pode estar vazio.").
            NotEmpty().WithMessage("O DDD do telefone não pode estar em branco.").
            MaximumLength(4).WithMessage("O DDD do telefone deve possuir no máximo 4 caracteres.").
            Must(Function(numerico) Integer.TryParse(numerico.ToString(), 0)).WithMessage("O DDD do telefone deve ser numérico.")

        ' Long, not Integer: eleven digits such as 99999999999 exceed Integer.MaxValue of
        ' 2147483647.
        Me.RuleFor(Function(x) x.telefone).
        Cascade(CascadeMode.StopOnFirstFailure).
            NotNull().WithMessage("O número do telefone não pode estar vazio.").
            NotEmpty().WithMessage("O número do telefone não pode estar em branco.").
            MaximumLength(11).WithMessage("O número do telefone deve possuir no máximo 11 caracteres.").
            Must(Function(numerico) Long.TryParse(numerico.ToString(), 0)).WithMessage("O número do telefone deve ser numérico.")

        ' Because of stop-on-first-failure, an undefined type number reports only the IsInEnum
        ' message; NotNull is reached only for defined values.
        Me.RuleFor(Function(x) x.tipoTelefone).
            Cascade(CascadeMode.StopOnFirstFailure).
            IsInEnum().WithMessage("O tipo do telefone informado não é válido.").
            NotNull().WithMessage("O tipo do telefone não pode estar vazio.")

        ' Optional: MaximumLength passes Nothing, so only an overlong complement fails.
        Me.RuleFor(Function(x) x.complemento).
            MaximumLength(50).WithMessage("O complemento do telefone deve possuir no máximo 50 caracteres.")

    End Sub
End Class
End Namespace
