' Validates a request to approve a receivables contract: idContrato must be neither null nor
' empty, and both checks report the same message.
Imports FluentValidation
Imports UAU.ContratosVendas.AppServices.Requests

Namespace UAUApi.Models.CessaoRecebiveis

    Public Class PostAprovarContratoRequestValidator
        Inherits AbstractValidator(Of PostAprovarContratoRequest)

        Public Sub New()
            RuleFor(Function(x) x.idContrato).NotNull.WithMessage("Informe o código do contrato").
                                          NotEmpty().WithMessage("Informe o código do contrato")

        End Sub
    End Class
End Namespace
