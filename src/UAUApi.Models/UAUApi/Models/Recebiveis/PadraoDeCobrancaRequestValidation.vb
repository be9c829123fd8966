' Validates a PadraoDeCobrancaRequest with FluentValidation, checking IdEmpresa and
' NumPadraoCobranca. Each rule sits inside a When block, so it is added only when its field is
' missing.
Imports FluentValidation

Namespace UAUApi.Models.Recebiveis
    Public Class PadraoDeCobrancaRequestValidation
        Inherits AbstractValidator(Of PadraoDeCobrancaRequest)

        Public Sub New()
            ' The When test and NotEmpty both treat zero as missing, so an IdEmpresa of 0 fails
            ' with the message and a value such as 5 skips the rule.
            [When](Function(c) c.IdEmpresa = 0, Sub()

                                                         ' NotEmpty treats an Integer's default value, zero,
                                                         ' as empty.
                                                         RuleFor(Function(c) c.IdEmpresa).NotEmpty().WithMessage("O IdEmpresa deve ser informado.")

                                                     End Sub)
            ' The block runs only when NumPadraoCobranca is Nothing, and NotEmpty then fails and
            ' reports the message.
            [When](Function(c) IsNothing(c.NumPadraoCobranca), Sub()

                                                                 ' As with IdEmpresa, a value of zero counts as empty
                                                                 ' for NotEmpty.
                                                                 RuleFor(Function(c) c.NumPadraoCobranca).NotEmpty().WithMessage("O NumPadraoCobranca deve ser informado.")

                                                             End Sub)
        End Sub
    End Class
End Namespace
