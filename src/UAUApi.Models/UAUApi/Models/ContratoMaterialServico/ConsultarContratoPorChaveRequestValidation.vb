Imports FluentValidation

Namespace UAUApi.Models.ContratoMaterialServico
    ''' <summary>
    ''' Regras de validação para a action de Consultar Contrato Por Chave
    ''' </summary>
    Public Class ConsultarContratoPorChaveRequestValidation
        Inherits AbstractValidator(Of ConsultarContratoPorChaveRequest)

        ''' <summary>
        ''' Each field gets one of two mutually exclusive rules, chosen by a zero test. So a field
        ''' yields at most one message, and a missing code is told apart from a code that is out of
        ''' range.
        ''' </summary>
        Public Sub New()

            ' This rule runs only when the value is zero, so NotEmpty always fails here. It
            ' exists to return the "must be informed" message.
            [When](Function(c) c.empresa = 0, Sub()
                                                       RuleFor(Function(c) c.empresa) _
                                                           .NotEmpty _
                                                           .WithMessage("O código da empresa deve ser informado.")
                                                   End Sub)

            ' Negative codes fail here. For example, empresa = -5 is rejected, and 1 is the
            ' smallest accepted value.
            [When](Function(c) c.empresa <> 0, Sub()
                                                           RuleFor(Function(c) c.empresa) _
                                                               .GreaterThan(0) _
                                                               .WithMessage("O código da empresa deve ser numérico e maior que zero.")
                                                       End Sub)

            [When](Function(c) c.contrato = 0, Sub()
                                                        RuleFor(Function(c) c.contrato) _
                                                            .NotEmpty _
                                                            .WithMessage("O código do contrato deve ser informado.")
                                                    End Sub)

            [When](Function(c) c.contrato <> 0, Sub()
                                                            RuleFor(Function(c) c.contrato) _
                                                                .GreaterThan(0) _
                                                                .WithMessage("O código do contrato deve ser numérico e maior que zero.")
                                                        End Sub)

        End Sub

    End Class
End Namespace
