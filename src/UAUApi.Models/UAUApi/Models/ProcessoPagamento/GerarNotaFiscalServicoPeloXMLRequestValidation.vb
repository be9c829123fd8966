' Declares the FluentValidation rules for a GerarNotaFiscalServicoPeloXMLRequest, registered once
' in the constructor. Empresa, Obra, Processo and CodigoFornecedor must each be present and within
' range. Each property's chain halts at its first failure, so at most one message per property is
' reported. Parcela and Numero are optional, and their rules run only when a value is supplied.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento

    Public Class GerarNotaFiscalServicoPeloXMLRequestValidation
        Inherits AbstractValidator(Of GerarNotaFiscalServicoPeloXMLRequest)

        ''' <summary>
        ''' Construtor com regras de validação
        ''' </summary>
        Public Sub New()

            ' NotEmpty treats zero as empty, so Empresa = 0 is reported as missing rather than out
            ' of range. A negative value passes NotEmpty and is then caught by the 1 to 32767
            ' range.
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

            MyBase.RuleFor(Function(x) x.Processo) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEmpty().WithMessage("O número do processo é obrigatório.") _
                .NotNull().WithMessage("O número do proesso não pode ser nulo.") _
                .InclusiveBetween(1, Integer.MaxValue).WithMessage($"O número do processo deve estar no intervalo entre 1 e {Integer.MaxValue}.")

            ' The supplier code follows the same pattern as Processo: 0 fails as missing, -1 fails
            ' the range, and any positive Integer passes.
            MyBase.RuleFor(Function(x) x.CodigoFornecedor) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEmpty().WithMessage("O código do fornecedor é obrigatório.") _
                .NotNull().WithMessage("O código do fornecedor não pode ser nulo.") _
                .InclusiveBetween(1, Integer.MaxValue).WithMessage($"O código do fornecedor deve estar no intervalo entre 1 e {Integer.MaxValue}.")

            ' When Parcela is Nothing, the range check is skipped. A supplied 0 or negative number
            ' fails it.
            MyBase.When(Function(x As GerarNotaFiscalServicoPeloXMLRequest) Not IsNothing(x.Parcela),
                        Sub()
                            MyBase.RuleFor(Function(c) c.Parcela) _
                                .Cascade(CascadeMode.StopOnFirstFailure) _
                                .InclusiveBetween(1, Integer.MaxValue).WithMessage($"O número da parcela deve estar no intervalo entre 1 e {Integer.MaxValue}")
                        End Sub)

            ' A null or empty number is accepted without checks. A 20-character value such as
            ' "12345678901234567890" exceeds the 19-character limit.
            MyBase.When(Function(x As GerarNotaFiscalServicoPeloXMLRequest) Not String.IsNullOrEmpty(x.Numero),
                        Sub()
                            MyBase.RuleFor(Function(c) c.Numero) _
                                .Cascade(CascadeMode.StopOnFirstFailure) _
                                .MaximumLength(19).WithMessage($"O número da nota deve possuir no máximo 19 caracteres.")
                        End Sub)
        End Sub
    End Class
End Namespace
