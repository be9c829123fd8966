' Validates a pending quote confirmation request with FluentValidation: the user is required, and
' the user, department and role codes are length-capped when supplied.
Imports FluentValidation


Namespace UAUApi.Models.Cotacao
    Public Class CotacaoConfirmacaoPendenteRequestValidation
        Inherits AbstractValidator(Of CotacaoConfirmacaoPendenteRequest)

        Sub New()

            ' Applies only when usuario is Nothing, so NotEmpty always fails here; an empty but
            ' non-null string skips this rule and reaches the length rule below, which it passes.
            [When](
                Function(c) IsNothing(c.usuario),
                Sub()
                    RuleFor(Function(c) c.usuario) _
                        .NotEmpty() _
                        .WithMessage("Deve ser informado o usuário da aprovação.")
                End Sub)

            [When](
                Function(c) Not IsNothing(c.usuario),
                Sub()
                    ' A nine-character user fails here with this message.
                    RuleFor(Function(c) c.usuario) _
                        .MaximumLength(8) _
                        .WithMessage("O usuário deve ter no máximo 8 caracteres.")
                End Sub)

            ' departamento and cargo are optional: Nothing skips their rules entirely.
            [When](
                Function(c) Not IsNothing(c.departamento),
                Sub()
                    RuleFor(Function(c) c.departamento) _
                        .MaximumLength(5) _
                        .WithMessage("O código do departamento deve ter no máximo 5 caracteres.")
                End Sub)

            [When](
                Function(c) Not IsNothing(c.cargo),
                Sub()
                    RuleFor(Function(c) c.cargo) _
                        .MaximumLength(5) _
                        .WithMessage("O código do cargo deve ter no máximo 5 caracteres.")
                End Sub)

        End Sub

    End Class
End Namespace
