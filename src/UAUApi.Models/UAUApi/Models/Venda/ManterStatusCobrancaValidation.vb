' Validates a CodigoStatus by requiring codigo to be greater than zero, so zero or a negative
' value produces the status-code message.
Imports UAUApi.Models.Venda
Imports FluentValidation

Namespace UAUApi.Models.Venda
Public Class ManterStatusCobrancaValidation
    Inherits AbstractValidator(Of CodigoStatus)

    Public Sub New()
        RuleFor(Function(x) x.codigo) _
           .Cascade(CascadeMode.StopOnFirstFailure) _
           .GreaterThan(0) _
           .WithMessage("O código do status de cobrança deve ser numérico.")
    End Sub

End Class
End Namespace
