' Validates a pending-quotation count request. loginUsuario is required and limited to 8
' characters. codigoDepartamento and codigoCargo are optional but limited to 5 characters each.
Imports FluentValidation

Namespace UAUApi.Models.Cotacao
    Public Class ConsultarQuantidadeCotacaoPendentePorObraRequestValidation
        Inherits AbstractValidator(Of ConsultarQuantidadeCotacaoPendentePorObraRequest)
        Public Sub New()
            ' This rule runs only when the login is null. A non-null login, even an empty one,
            ' goes to the length rule below instead.
            [When](Function(c) IsNothing(c.loginUsuario), Sub() RuleFor(Function(c) c.loginUsuario).NotEmpty.WithMessage("Deve ser informado o usuário"))
            [When](Function(c) Not IsNothing(c.loginUsuario), Sub() RuleFor(Function(c) c.loginUsuario).MaximumLength(8).WithMessage("O usuário deve ter no máximo 8 caracteres."))
            [When](Function(c) Not IsNothing(c.codigoDepartamento), Sub() RuleFor(Function(c) c.codigoDepartamento).MaximumLength(5).WithMessage("O código do departamento deve ter no máximo 5 caracteres."))
            [When](Function(c) Not IsNothing(c.codigoCargo), Sub() RuleFor(Function(c) c.codigoCargo).MaximumLength(5).WithMessage("O código do cargo deve ter no máximo 5 caracteres."))
        End Sub
    End Class
End Namespace
