' Input for creating web credentials from CPF, birth date, login, password and e-mail, checked by
' the FluentValidation rules below.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Pessoas
<Validator(GetType(CriarCredenciaisUAUWebRequestValidation))>
Public Class CriarCredenciaisUAUWebRequest
    <Required> Public Property CPF As String

    <Required> Public Property DataNascimento As Date

    <Required> Public Property Login As String

    <Required> Public Property Senha As String

    <Required> Public Property Email As String

End Class

Public Class CriarCredenciaisUAUWebRequestValidation
    Inherits AbstractValidator(Of CriarCredenciaisUAUWebRequest)
    Public Sub New()

        ' A Date is never null, so an omitted birth date arrives as its default value.
        RuleFor(Function(c) c.DataNascimento).NotEmpty().WithMessage("Data de nascimento é obrigatória.")
        ' Length counts characters of any kind: an 8-character login fails, 9 through 30 pass.
        RuleFor(Function(c) c.Login).Length(9, 30).WithMessage("Login deve possuir entre 9 e 30 dígitos.")
        ' Minimum and maximum are both 6, so only a six-character password passes.
        RuleFor(Function(c) c.Senha).Length(6, 6).WithMessage("Senha deve possuir exatamente 6 dígitos.")
        RuleFor(Function(c) c.Email).EmailAddress.WithMessage("E-mail inválido.")

    End Sub
End Class
End Namespace
