' Builds FluentValidation rules for a Pix key deletion request, each placed inside a When block
' keyed on whether the field is Nothing. A missing string therefore gets only the required
' message, and a present one gets only its length check. The same paired pattern repeats for
' cpfCnpj, chavePix and tipoChavePix.
Imports FluentValidation

Namespace UAUApi.Models.ChavePix

Public Class ChavePixDeletarRequestValidation
        Inherits AbstractValidator(Of ChavePixDeletarRequest)

        Public Sub New()
            Me.When(Function(c) IsNothing(c.cpfCnpj),
            Sub()
                Me.RuleFor(Function(c) c.cpfCnpj) _
                    .NotEmpty.WithMessage("Campo <CPF/CNPJ> é obrigatório.")
            End Sub)

            Me.When(Function(c) Not IsNothing(c.cpfCnpj),
            Sub()
                ' This checks length only: 11 or 14 characters both pass and 15 fails. An empty
                ' string is not Nothing, so it lands here and passes.
                Me.RuleFor(Function(c) c.cpfCnpj) _
                    .MaximumLength(14).WithMessage("Campo <CPF/CNPJ> deve ter no máximo 14 caracteres.")
            End Sub)

            Me.When(Function(c) IsNothing(c.chavePix),
            Sub()
                Me.RuleFor(Function(c) c.chavePix) _
                    .NotEmpty.WithMessage("Campo <chavePix> é obrigatório.")
            End Sub)

            Me.When(Function(c) Not IsNothing(c.chavePix),
            Sub()
                ' A 77-character key passes and a 78-character key fails, whatever the key type.
                Me.RuleFor(Function(c) c.chavePix) _
                    .MaximumLength(77).WithMessage("A chave pix deve possuir no máximo 77 caracteres.")
            End Sub)

            Me.When(Function(c) IsNothing(c.tipoChavePix),
            Sub()
                Me.RuleFor(Function(c) c.tipoChavePix) _
                    .NotEmpty.WithMessage("Campo <tipoChavePix> é obrigatório.")
            End Sub)

            Me.When(Function(c) Not IsNothing(c.tipoChavePix),
            Sub()
                ' Accepts 1, 2, 3 or 4; values such as 0 or 5 fail with this message.
                Me.RuleFor(Function(c) c.tipoChavePix) _
                    .InclusiveBetween(1, 4).WithMessage("Campo <tipoChavePix> deve ter no máximo 1 caracter numérico de 1 a 4.")
            End Sub)

        End Sub
    End Class
End Namespace
