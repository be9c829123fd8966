' Declares the FluentValidation rules checked against a GerarNotaFiscalProdutoPeloXMLRequest.
' Empresa, Obra and Processo are always required and bounded. ChaveNFe and Parcela are checked
' only when a value is supplied. All rules are registered once in the constructor, and failures
' are collected per property, so one invalid field does not hide errors on the others.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento

    Public Class GerarNotaFiscalProdutoPeloXMLValidation
        Inherits AbstractValidator(Of GerarNotaFiscalProdutoPeloXMLRequest)

        ''' <summary>
        ''' Construtor com regras de validação
        ''' </summary>
        Public Sub New()

            ' Under StopOnFirstFailure, only the first failing check's message is reported.
            ' NotEmpty also rejects the default value zero, so 0 fails here as missing. A value of
            ' -5 passes NotEmpty but fails the range of 1 to 32767.
            MyBase.RuleFor(Function(x) x.Empresa) _
                .Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEmpty().WithMessage("O código da empresa é obrigatório.") _
                .NotNull().WithMessage("O código da empresa não pode ser nulo.") _
                .InclusiveBetween(CShort(1), Short.MaxValue).WithMessage($"O código da empresa do processo de pagamento deve estar no intervalo entre 1 e {Short.MaxValue}.")

            ' Blank or whitespace-only text fails NotEmpty first. A six-character code such as
            ' "ABCDEF" passes that check but fails MaximumLength.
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

            ' A null or empty key skips the length rule entirely, so the field stays optional. A
            ' 45-character key is rejected.
            MyBase.When(Function(x As GerarNotaFiscalProdutoPeloXMLRequest) Not String.IsNullOrEmpty(x.ChaveNFe),
                        Sub()
                            MyBase.RuleFor(Function(c) c.ChaveNFe) _
                                .Cascade(CascadeMode.StopOnFirstFailure) _
                                .MaximumLength(44).WithMessage($"A Chave NF-e deve possuir no máximo 44 caracteres.")
                        End Sub)

            MyBase.When(Function(x As GerarNotaFiscalProdutoPeloXMLRequest) Not IsNothing(x.Parcela),
                        Sub()
                            MyBase.RuleFor(Function(c) c.Parcela) _
                                .Cascade(CascadeMode.StopOnFirstFailure) _
                                .InclusiveBetween(1, Integer.MaxValue).WithMessage($"O número da parcela deve estar no intervalo entre 1 e {Integer.MaxValue}")
                        End Sub)
        End Sub
    End Class
End Namespace
