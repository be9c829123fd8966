' Adds company, work-site, process-number and history-type fields to the payment-process approval
' request and defines its FluentValidation rules, which check only the string fields: a required
' login plus length caps on the justification note, department and role. A separate string-only
' class carries a user, an approval date and a dvq value.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
Partial Public Class AprovarProcessoRequest
#If False Then ' declared in AprovarProcessoRequest.vb
    Public login_usuario As String
    Public departamento As String
    Public cargo As String
#End If
    Public empresa As Integer
    Public obra As String
    Public numeroproc As Integer
#If False Then ' declared in AprovarProcessoRequest.vb
    Public observacaoJustificativa As String
#End If
    Public tipo_historico As Integer

End Class

Public Class AprovarProcessoRequestValidation
    Inherits AbstractValidator(Of AprovarProcessoRequest)
    Public Sub New()

        RuleFor(Function(x) x.observacaoJustificativa).Cascade(CascadeMode.StopOnFirstFailure).MaximumLength(250).WithMessage("A observação deve possuir no máximo 250 caracteres.")

        ' A null login already fails NotEmpty, and StopOnFirstFailure ends the chain there, so
        ' callers see the "obrigatório" message for both null and blank input.
        RuleFor(Function(x) x.login_usuario).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("O login do usuário é obrigatório.").NotNull.WithMessage("O login do usuário não pode ser nulo.")

        ' MaximumLength passes a null value, so department and role are optional but limited to 5
        ' characters when given.
        RuleFor(Function(x) x.departamento).Cascade(CascadeMode.StopOnFirstFailure).MaximumLength(5).WithMessage("O departamento deve possuir no máximo 5 caracteres.")

        RuleFor(Function(x) x.cargo).Cascade(CascadeMode.StopOnFirstFailure).MaximumLength(5).WithMessage("O cargo deve possuir no máximo 5 caracteres.")

    End Sub
End Class

Public Class DVQUsuarioAprovacao

    Public Property usuario As String
    Public Property data_aprovacao As String
    Public Property dvq As String

End Class
End Namespace
