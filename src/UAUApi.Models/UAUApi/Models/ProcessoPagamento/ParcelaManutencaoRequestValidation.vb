' Checks the number of one parcel chosen for maintenance. A value of 0 fails NotEmpty as not
' informed, while a negative number reaches Must and gets the range message.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
Public Class ParcelaManutencaoRequestValidation
    Inherits AbstractValidator(Of ParcelaManutencaoRequest)
    Sub New()
        RuleFor(Function(x) x.numeroParcela).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O número da parcela deve ser informado.").Must(Function(c) c >= 1 And c <= Int32.MaxValue).WithMessage("O número da parcela deve estar no intervalo entre 1 e " & Int32.MaxValue)
    End Sub
End Class
End Namespace
