' Holds the FluentValidation rules for a ConsultarServicoOrcadoDesintegrado query, all registered
' in the constructor. Each rule sits inside a When, so it runs only for the matching state of its
' field. obra is the only field that must be given; empresa and numOrcamento may be omitted but
' must be positive when present.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation

Namespace UAUApi.Models.Orcamento
    Public Class ConsultarServicoOrcadoDesintegradoValidation
        Inherits AbstractValidator(Of ConsultarServicoOrcadoDesintegrado)

        Public Sub New()

            ' An omitted empresa skips the check, while a supplied 0 or negative code fails with
            ' the invalid-company message.
            Me.When(Function(c) IsNothing(c.empresa) = False, Sub()
                                                                  Me.RuleFor(Function(c) c.empresa).GreaterThan(CShort(0)).WithMessage("O código da empresa é inválido.")
                                                              End Sub)

            ' A null or empty obra is rejected here.
            Me.When(Function(c) String.IsNullOrEmpty(c.obra), Sub()
                                                       Me.RuleFor(Function(c) c.obra).NotEmpty().WithMessage($"O código da obra deve ser informado.")

                                                   End Sub)

            ' An empty string passes this cap but fails the rule above, and "ABCDEF" (6
            ' characters) fails here.
            Me.When(Function(c) IsNothing(c.obra) = False, Sub()
                                                               Me.RuleFor(Function(c) c.obra).MaximumLength(5).WithMessage($"O código da obra deve ter no máximo 5 caracteres.")

                                                           End Sub)


            Me.When(Function(c) IsNothing(c.numOrcamento) = False, Sub()
                                                                       ' A supplied 0 or negative budget number is
                                                                       ' rejected, so the lowest accepted value is 1.
                                                                       Me.RuleFor(Function(c) c.numOrcamento).GreaterThan(CInt(0)).WithMessage("O número do orçamento é inválido.")
                                                                   End Sub)


        End Sub

    End Class
End Namespace
