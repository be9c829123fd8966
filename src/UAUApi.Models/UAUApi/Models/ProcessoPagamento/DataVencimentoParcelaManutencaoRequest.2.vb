' Carries a change to an installment's due date, keyed by contract number, work-site code, issuer
' and installment sequence. The validator checks only the date and the sequence.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
Public Class DataVencimentoParcelaManutencaoRequest
    Public numerocontrato As String
    Public obra As String
    Public dataVencimento As Date
    Public emissor As String
    Public sequenciaParcela As Integer
End Class

Public Class DataVencimentoParcelaManutencaoRequestValidation
    Inherits AbstractValidator(Of DataVencimentoParcelaManutencaoRequest)

    Public Sub New()
        ' Date is a value type, so an unset date stays Date.MinValue, which NotEmpty treats as
        ' empty.
        RuleFor(Function(c) c.dataVencimento).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty.WithMessage("A lista de data de vencimento da parcela não pode conter datas com campo vazio.")

        ' An Integer is never Nothing, so NotNull always passes; an unset sequence stays 0 and
        ' fails the ≥1 check.
        RuleFor(Function(x) x.sequenciaParcela).Cascade(CascadeMode.StopOnFirstFailure).NotNull.WithMessage("A sequência da parcela referente a lista de data de vencimento da parcela não pode estar vazio.").GreaterThanOrEqualTo(1).WithMessage("A sequência da parcela referente a lista de data de vencimento da parcela deve ser numérico e maior que 0.")
    End Sub
End Class
End Namespace
