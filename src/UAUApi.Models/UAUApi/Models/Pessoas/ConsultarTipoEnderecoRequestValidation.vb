' A FluentValidation validator that rejects a ConsultarTipoEnderecoRequest whose codigoPessoa is
' empty, meaning null, an empty value or its type's default value, and reports a Portuguese
' message.
Imports FluentValidation

Namespace UAUApi.Models.Pessoas
Public Class ConsultarTipoEnderecoRequestValidation
    Inherits AbstractValidator(Of ConsultarTipoEnderecoRequest)
    Public Sub New()
        RuleFor(Function(c) c.codigoPessoa).NotEmpty.WithMessage("O campo código da pessoa não pode estar vazio ")
    End Sub
End Class
End Namespace
