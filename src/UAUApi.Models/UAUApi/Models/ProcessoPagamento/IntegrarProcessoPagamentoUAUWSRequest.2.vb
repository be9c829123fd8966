' Adds the XML payload string to the payment-process integration request and requires it to be
' present and non-blank.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
Partial Public Class IntegrarProcessoPagamentoUAUWSRequest
    Public xml_proc As String
End Class

Public Class IntegrarProcessoPagamentoUAUWSRequestValidation
    Inherits AbstractValidator(Of IntegrarProcessoPagamentoUAUWSRequest)
    Public Sub New()
        ' Null stops at NotNull and a whitespace-only string fails NotEmpty, both with the same
        ' message.
        RuleFor(Function(c) c.xml_proc).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("O arquivo xml deve ser informado").NotEmpty.WithMessage("O arquivo xml deve ser informado")

    End Sub
End Class

End Namespace
