' Validates the identifiers of a request to remove a purchase simulation's approval. Each of the
' three fields has one chain that stops at its first failure, so it yields at most one message.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation

Namespace UAUApi.Models.Cotacao
Public Class RemoverAprovacaoSimulacaoCompraRequestValidation
    Inherits AbstractValidator(Of RemoverAprovacaoSimulacaoCompraRequest)

    Public Sub New()
        ' Because the chain stops on first failure, null gives only the empty message and 0 gives
        ' only the "greater than 0" message. A value of 40000 passes both and fails the range,
        ' whose top is 32767.
        RuleFor(Function(x) x.codigoEmpresa).Cascade(CascadeMode.StopOnFirstFailure) _
           .NotNull().WithMessage("O código da empresa não pode estar vazio.") _
           .GreaterThan(0).WithMessage("O código da empresa do processo de pagamento deve ser maior que 0") _
           .InclusiveBetween(1, Short.MaxValue).WithMessage($"O código da empresa deve estar no intervalo entre 1 e {Short.MaxValue}")

        ' With InclusiveBetween starting at 1, zero and negative numbers get the range message.
        RuleFor(Function(x) x.numeroSimulacao).Cascade(CascadeMode.StopOnFirstFailure) _
            .NotNull().WithMessage("O número da simulação não pode estar vazio.") _
            .InclusiveBetween(1, Integer.MaxValue).WithMessage($"O número da simulação deve estar no intervalo entre 1 e {Integer.MaxValue}")

        RuleFor(Function(x) x.numeroCotacao).Cascade(CascadeMode.StopOnFirstFailure) _
            .NotNull().WithMessage("O número da cotação não pode estar vazio.") _
            .InclusiveBetween(1, Integer.MaxValue).WithMessage($"O número da cotação deve estar no intervalo entre 1 e {Integer.MaxValue}")
    End Sub

End Class
End Namespace
