' Declares FluentValidation rules for a GerarNotaFiscalTransportePeloXMLRequest, with the same
' required checks on Empresa, Obra and Processo as the product and service validators in this
' namespace. ChaveCTe and Parcela are optional. Each When block makes its rule run only for
' requests whose predicate holds, and a failure there leaves the other properties' results
' unaffected.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento

    Public Class GerarNotaFiscalTransportePeloXMLValidation
        Inherits AbstractValidator(Of GerarNotaFiscalTransportePeloXMLRequest)

        ''' <summary>
        ''' Construtor com regras de validação
        ''' </summary>
        Public Sub New()

            MyBase.RuleFor(Function(x) x.Empresa) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEmpty().WithMessage("O código da empresa é obrigatório.") _
                .NotNull().WithMessage("O código da empresa não pode ser nulo.") _
                .InclusiveBetween(CShort(1), Short.MaxValue).WithMessage($"O código da empresa do processo de pagamento deve estar no intervalo entre 1 e {Short.MaxValue}.")

            MyBase.RuleFor(Function(x) x.Obra) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEmpty().WithMessage("O código da obra é obrigatório.") _
                .NotNull().WithMessage("O código da obra não pode ser nulo.") _
                .MaximumLength(5).WithMessage("O código da obra deve possuir no máximo 5 caracteres.")

            ' NotEmpty rejects Processo = 0 before the range check runs, so the inclusive lower
            ' bound of 1 only comes into play for negative numbers.
            MyBase.RuleFor(Function(x) x.Processo) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEmpty().WithMessage("O número do processo é obrigatório.") _
                .NotNull().WithMessage("O número do proesso não pode ser nulo.") _
                .InclusiveBetween(1, Integer.MaxValue).WithMessage($"O número do processo deve estar no intervalo entre 1 e {Integer.MaxValue}.")

            ' Only non-empty keys are length-checked. A key of 44 characters passes, and one of 45
            ' fails.
            MyBase.When(Function(x As GerarNotaFiscalTransportePeloXMLRequest) Not String.IsNullOrEmpty(x.ChaveCTe),
                        Sub()
                            MyBase.RuleFor(Function(c) c.ChaveCTe) _
                                .Cascade(CascadeMode.StopOnFirstFailure) _
                                .MaximumLength(44).WithMessage($"A Chave NF-e deve possuir no máximo 44 caracteres.")
                        End Sub)

            ' Parcela is checked only when it is not Nothing, so leaving it out is valid, while 0
            ' or a negative number is rejected.
            MyBase.When(Function(x As GerarNotaFiscalTransportePeloXMLRequest) Not IsNothing(x.Parcela),
                        Sub()
                            MyBase.RuleFor(Function(c) c.Parcela) _
                                .Cascade(CascadeMode.StopOnFirstFailure) _
                                .InclusiveBetween(1, Integer.MaxValue).WithMessage($"O número da parcela deve estar no intervalo entre 1 e {Integer.MaxValue}")
                        End Sub)
        End Sub
    End Class
End Namespace
