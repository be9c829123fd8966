' Validates the five fields of a Pix key registration request with FluentValidation. The
' constructor registers two When blocks per field, with opposite null tests. Each condition is
' checked against the instance at validation time, so only one block of each pair applies to a
' given field. Failures from different fields are all reported together.
Imports FluentValidation

Namespace UAUApi.Models.ChavePix

''' <summary>
''' Checks a request to register a person's Pix key. Each field gets a pair of rules split on null,
''' so a field reports either the required message or the format message, never both.
''' </summary>
Public Class ChavePixRequestValidation
    Inherits AbstractValidator(Of ChavePixRequest)

    Public Sub New()
        ' Null gets the required message. MaximumLength sits in the non-null branch, so it never
        ' sees null.
        Me.When(Function(c) IsNothing(c.cpfCnpj),
            Sub()
                ' Inside this branch the value is null, so NotEmpty always fails and the required
                ' message is the only result for the field.
                Me.RuleFor(Function(c) c.cpfCnpj) _
                    .NotEmpty.WithMessage("Campo <CPF/CNPJ> é obrigatório.")
            End Sub)

        Me.When(Function(c) Not IsNothing(c.cpfCnpj),
            Sub()
                ' An empty string is not null, so it lands here and passes with length 0. A
                ' 14-character value passes and a 15-character one fails.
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
                ' Up to 77 characters pass, and length 78 gets the format message.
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
                ' Both bounds are inclusive, so 1 and 4 pass while 0 or 5 fails.
                Me.RuleFor(Function(c) c.tipoChavePix) _
                    .InclusiveBetween(1, 4).WithMessage("Campo <tipoChavePix> deve ter no máximo 1 caracter numérico de 1 a 4.")
            End Sub)

        Me.When(Function(c) IsNothing(c.chavePixPadrao),
            Sub()
                Me.RuleFor(Function(c) c.chavePixPadrao) _
                .NotEmpty.WithMessage("Campo <chavePixPadrao> é obrigatório")
            End Sub)

        Me.When(Function(c) Not IsNothing(c.chavePixPadrao),
            Sub()
                ' A value of 0 reaches only this rule and passes, although NotEmpty would count 0
                ' as empty. A value of 2 fails.
                Me.RuleFor(Function(c) c.chavePixPadrao) _
                    .InclusiveBetween(CByte(0), CByte(1)).WithMessage("Campo <chavePixPadrao> deve ser 0 - NÃO ou 1 - SIM.")
            End Sub)

        Me.When(Function(c) IsNothing(c.ativoInativo),
            Sub()
                Me.RuleFor(Function(c) c.ativoInativo) _
                   .NotEmpty.WithMessage("Campo <ativoInativo> é obrigatório")
            End Sub)

        Me.When(Function(c) Not IsNothing(c.ativoInativo),
            Sub()
                ' Same 0-to-1 range as chavePixPadrao: 0 and 1 pass, 2 fails.
                Me.RuleFor(Function(c) c.ativoInativo) _
                    .InclusiveBetween(CByte(0), CByte(1)).WithMessage("Campo <ativoInativo> deve ser 0 - ATIVO ou 1 - INATIVO.")
            End Sub)

    End Sub
End Class
End Namespace
