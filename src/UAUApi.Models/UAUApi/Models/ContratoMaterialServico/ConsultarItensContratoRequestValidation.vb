Imports FluentValidation

Namespace UAUApi.Models.ContratoMaterialServico
    ''' <summary>
    ''' Regras de validação para a action de Consultar Itens de Contrato
    ''' </summary>
    Public Class ConsultarItensContratoRequestValidation
        Inherits AbstractValidator(Of ConsultarItensContratoRequest)

        ''' <summary>
        ''' Same rule set as the lookup by key. Company and contract codes are each checked either
        ''' for presence or for being above zero, never both.
        ''' </summary>
        Public Sub New()

            ' Under this condition NotEmpty can only fail, since the value is zero. It exists
            ' to give the "must be informed" message.
            [When](Function(c) c.empresa = 0, Sub()
                                                       RuleFor(Function(c) c.empresa) _
                                                           .NotEmpty _
                                                           .WithMessage("O código da empresa deve ser informado.")
                                                   End Sub)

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

            ' Rejects negatives. A contract code of 0 fails with the "must be informed" message, and
            ' 1 passes.
            [When](Function(c) c.contrato <> 0, Sub()
                                                            RuleFor(Function(c) c.contrato) _
                                                                .GreaterThan(0) _
                                                                .WithMessage("O código do contrato deve ser numérico e maior que zero.")
                                                        End Sub)

        End Sub

    End Class
End Namespace
