' Request that carries the numeroProspect to migrate. The Validator attribute binds it to
' MigrarProspectPessoaRequestValidation, so FluentValidation's integration runs that rule when a
' request is validated.
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation

Namespace UAUApi.Models.Prospect
<Validator(GetType(MigrarProspectPessoaRequestValidation))>
Public Class MigrarProspectPessoaRequest

    <Required()>
    Public Property numeroProspect As Integer

End Class

Public Class MigrarProspectPessoaRequestValidation
    Inherits AbstractValidator(Of MigrarProspectPessoaRequest)
    Public Sub New()
        ' An omitted numeroProspect binds as the Integer default 0, and GreaterThan(0) rejects
        ' that value with the second message.
        RuleFor(Function(x) x.numeroProspect).NotNull().WithMessage("O código do prospect não pode estar vazio.").GreaterThan(0).WithMessage("O código do prospect deve ser maior que 0.")
    End Sub
End Class
End Namespace
