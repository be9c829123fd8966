Imports FluentValidation

Namespace UAUApi.Models.Proposta

    ''' <summary>
    ''' Validator that GravarPropostaRequestValidation runs on each commission installment; the
    ''' installment's codes are checked by their Required attributes.
    ''' </summary>
    Public Class PropostaComissaoParcRequestValidation
        Inherits AbstractValidator(Of ComissaoParcelamento)

    End Class
End Namespace
