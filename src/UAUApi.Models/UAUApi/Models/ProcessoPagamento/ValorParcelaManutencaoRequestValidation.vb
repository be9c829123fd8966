' Checks one parcel value and reports one message per case: null gives "não pode estar vazio", 0
' gives "em branco ou zerado", and a negative value such as -5 fails the final check.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
Public Class ValorParcelaManutencaoRequestValidation
    Inherits AbstractValidator(Of ValorParcelaManutencaoRequest)
    Sub New()
        RuleFor(Function(x) x.valorParcela).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O valor da parcela não pode estar vazio.").NotEmpty().WithMessage("O valor da parcela não pode estar em branco ou zerado.").GreaterThanOrEqualTo(0).WithMessage("O valor da parcela deve ser maior que 0.")
    End Sub
End Class
End Namespace
