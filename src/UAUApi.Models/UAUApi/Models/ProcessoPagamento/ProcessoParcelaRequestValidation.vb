' Validates a payment installment with the same date, value and discount rules as
' ProcessoParcelaMedicaoRequestValidation. It adds an optional fiscal document, which is checked
' as a whole by ProcessoDocumentoFiscalRequestValidation.
Imports FluentValidation

Namespace UAUApi.Models.ProcessoPagamento
    Public Class ProcessoParcelaRequestValidation
        Inherits AbstractValidator(Of ParcelaProcesso)

        Public Sub New()
            ' The comparison date is fixed when the validator is built. Because of the cascade, a
            ' null date reports only the first message.
            RuleFor(Function(x) x.Datavencimento).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("A data de vencimento da parcela não pode estar vazio.").NotEmpty().WithMessage("A data de vencimento da parcela não pode estar em branco.").GreaterThanOrEqualTo(DateTime.Today).WithMessage("A data de vencimento da parcela não pode ser inferior a data atual " & DateTime.Today)
            RuleFor(Function(x) x.Valor).Cascade(CascadeMode.StopOnFirstFailure).GreaterThan(0).WithMessage("O campo Valor da parcela deve ser maior que 0.")

            [When](Function(x) Not IsNothing(x.Descontos), Sub()
                                                             RuleFor(Function(c) c.Descontos).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O objeto de Descontos não pode estar vazio.").When(Function(z) Not IsNothing(z.Descontos)).SetCollectionValidator(New ProcessoDescontoRequestValidation)
                                                         End Sub)
            [When](Function(x) Not IsNothing(x.DocumentoFiscal), Sub()
                                                                   ' Only a non-null document is validated, so leaving
                                                                   ' it out passes. SetValidator runs the nested
                                                                   ' validator on the single object, not per item as
                                                                   ' with Descontos.
                                                                   RuleFor(Function(c) c.DocumentoFiscal).Cascade(CascadeMode.StopOnFirstFailure).NotEmpty().WithMessage("O objeto de DocumentoFiscal não pode estar vazio.").When(Function(z) Not IsNothing(z.DocumentoFiscal)).SetValidator(New ProcessoDocumentoFiscalRequestValidation)
                                                               End Sub)
        End Sub
    End Class
End Namespace
