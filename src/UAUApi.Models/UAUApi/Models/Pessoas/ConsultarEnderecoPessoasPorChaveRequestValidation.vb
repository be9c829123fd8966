' Validates a request to look up a person's addresses: tipoEndereco must be present and between 0
' and 2, and codigoPessoa must not be empty, each failure reporting its own Portuguese message.
Imports FluentValidation

Namespace UAUApi.Models.Pessoas
Public Class ConsultarEnderecoPessoasPorChaveRequestValidation
    Inherits AbstractValidator(Of ConsultarEnderecoPessoasPorChaveRequest)
    Public Sub New()
        ' StopOnFirstFailure keeps a null tipoEndereco from reaching the range check. Only 0, 1
        ' and 2 pass.
        RuleFor(Function(c) c.tipoEndereco).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O tipo de endereço não pode estar vazio.").Must(Function(z) z > -1 AndAlso z < 3).WithMessage("O valor informado deve estar no intervalo de '0 a 2'")
        ' This rule is evaluated separately, so both fields' errors can be returned together.
        RuleFor(Function(c) c.codigoPessoa).NotEmpty.WithMessage("O campo código da pessoa não pode estar vazio ")
    End Sub
End Class
End Namespace
