' Validates the identifiers of a request to reject a quotation confirmation by site. It uses the
' same three chains, limits and messages as the approval-removal validator. Each chain stops at
' its first failure.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation

Namespace UAUApi.Models.Cotacao
Public Class ReprovarConfirmacaoCotacaoPorObraRequestValidation
    Inherits AbstractValidator(Of ReprovarConfirmacaoCotacaoPorObraRequest)

    Public Sub New()
        ' Null stops at the first check. A value of 0 reports only the "greater than 0" message.
        ' Values above 32767 reach the range check.
        RuleFor(Function(x) x.codigoEmpresa).Cascade(CascadeMode.StopOnFirstFailure) _
           .NotNull().WithMessage("O código da empresa não pode estar vazio.") _
           .GreaterThan(0).WithMessage("O código da empresa do processo de pagamento deve ser maior que 0") _
           .InclusiveBetween(1, Short.MaxValue).WithMessage($"O código da empresa deve estar no intervalo entre 1 e {Short.MaxValue}")

        ' The only real limit here is the lower bound of 1.
        RuleFor(Function(x) x.numeroSimulacao).Cascade(CascadeMode.StopOnFirstFailure) _
            .NotNull().WithMessage("O número da simulação não pode estar vazio.") _
            .InclusiveBetween(1, Integer.MaxValue).WithMessage($"O número da simulação deve estar no intervalo entre 1 e {Integer.MaxValue}")

        RuleFor(Function(x) x.numeroCotacao).Cascade(CascadeMode.StopOnFirstFailure) _
            .NotNull().WithMessage("O número da cotação não pode estar vazio.") _
            .InclusiveBetween(1, Integer.MaxValue).WithMessage($"O número da cotação deve estar no intervalo entre 1 e {Integer.MaxValue}")
    End Sub

End Class
End Namespace
