Imports FluentValidation

Namespace UAUApi.Models.ContratoMaterialServico
    ''' <summary>
    ''' Regras de validação para a action de Consultar contrato por serviço material
    ''' </summary>
    Public Class ConsultarContratoPorServicoMaterialRequestValidation
        Inherits AbstractValidator(Of ConsultarContratoPorServicoMaterialRequest)

        ''' <summary>
        ''' Checks the company code and the presence of the item code. The rules for each field are
        ''' split by a test for the missing value, so only one of a field's messages can appear.
        ''' </summary>
        Public Sub New()

            ' Reached only for zero, so NotEmpty always fails and returns the missing-code
            ' message.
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

            ' servicoMaterial is reported when it is absent, empty or blank.
            [When](Function(c) String.IsNullOrWhiteSpace(c.servicoMaterial), Sub()
                                                               RuleFor(Function(c) c.servicoMaterial) _
                                                                   .NotEmpty _
                                                                   .WithMessage("O código do item de contrato deve ser informado.")
                                                           End Sub)

        End Sub

    End Class
End Namespace
