' Validates a consulta request that can carry three search criteria: a list of payment processes,
' an empresa/obra period and a fornecedor period. Each criterion that is set is handed to its own
' validator: ProcessosPagamentoValidation for each list element, and EmpresaObraPeriodoValidation
' or FornecedorPeriodoValidation for the period objects. Errors from these validators are reported
' under the parent property's path.
Imports FluentValidation
Imports UAU.ContratosVendas.AppServices.DTOs.ProcessoPagamento

Namespace UAUApi.Models.ProcessoPagamento
    Public Class ConsultarProcessoRequestValidation
        Inherits AbstractValidator(Of ConsultarProcessoRequest)

        Public Sub New()

            ' Each criterion is validated only when it is present. A request with all three set to
            ' Nothing passes with no errors.
            [When](Function(x) Not IsNothing(x.Processos), Sub()
                                                             ' An empty list fails. Otherwise every element is
                                                             ' checked by ProcessosPagamentoValidation.
                                                             RuleFor(Function(c) c.Processos).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O objeto de processo de pagamento não pode estar vazio.").When(Function(z) Not IsNothing(z.Processos)).SetCollectionValidator(New ProcessosPagamentoValidation())
                                                         End Sub)

            [When](Function(x) Not IsNothing(x.EmpresaObraPeriodo), Sub()
                                                                      ' StopOnFirstFailure means
                                                                      ' EmpresaObraPeriodoValidation runs only after
                                                                      ' NotEmpty passes. That validator checks both period
                                                                      ' bounds and the EmpresaObra list.
                                                                      RuleFor(Function(c) c.EmpresaObraPeriodo).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O objeto EmpresaObraPeriodo não pode estar vazio.").SetValidator(New EmpresaObraPeriodoValidation())
                                                                  End Sub)

            [When](Function(x) Not IsNothing(x.FornecedorPeriodo), Sub()
                                                                     ' Same pattern as EmpresaObraPeriodo.
                                                                     ' FornecedorPeriodoValidation checks the two bounds
                                                                     ' and each Fornecedor element.
                                                                     RuleFor(Function(c) c.FornecedorPeriodo).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O objeto FornecedorPeriodo não pode estar vazio.").SetValidator(New FornecedorPeriodoValidation())
                                                                 End Sub)

        End Sub

    End Class

End Namespace
