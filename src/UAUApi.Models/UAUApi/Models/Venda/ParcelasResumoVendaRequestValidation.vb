Imports FluentValidation
Namespace UAUApi.Models.Venda


    Public Class ParcelasResumoVendaRequestValidation
        Inherits AbstractValidator(Of ParcelasResumoVendaRequest)

        ''' <summary>
        ''' A null field (or an empty type) gets only the required message. Any other value skips that
        ''' check and gets only the range or length check, so each field reports at most one message.
        ''' </summary>
        Sub New()

            [When](Function(c) IsNothing(c.numeroParcela), Sub() RuleFor(Function(c) c.numeroParcela).NotEmpty.WithMessage("O numero da parcela deve ser informado."))
            [When](Function(c) IsNothing(c.numeroParcelaGeral), Sub() RuleFor(Function(c) c.numeroParcelaGeral).NotEmpty.WithMessage("O numero geral da parcela deve ser informado."))
            [When](Function(c) String.IsNullOrEmpty(c.tipoParcela), Sub() RuleFor(Function(c) c.tipoParcela).NotEmpty.WithMessage("O tipo da parcela deve ser informado."))

            [When](Function(c) Not IsNothing(c.numeroParcela), Sub() RuleFor(Function(c) c.numeroParcela).GreaterThan(0).WithMessage("O numero da parcela deve ser numero e maior que zero."))
            [When](Function(c) Not IsNothing(c.numeroParcelaGeral), Sub() RuleFor(Function(c) c.numeroParcelaGeral).GreaterThan(0).WithMessage("O numero geral da parcela deve ser numerico e maior que zero."))
            ' An empty string is refused by the required check above and passes this one.
            [When](Function(c) Not IsNothing(c.tipoParcela), Sub() RuleFor(Function(c) c.tipoParcela).MaximumLength(3).WithMessage("O tipo da parcela deve possuir no máximo 3 caracteres."))

        End Sub

    End Class
End Namespace
