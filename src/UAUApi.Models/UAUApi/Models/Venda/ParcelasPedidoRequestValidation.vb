' Validates a single installment of an order: its two number fields must be positive, its type
' code at most three characters long, and any discount values present must be non-negative. The
' constructor flag is read once per validator instance and decides whether an extra rule
' forbidding a positive anticipated discount is added, so the same installment is checked
' differently depending on how the validator was built.
Imports FluentValidation

Namespace UAUApi.Models.Venda
    Public Class ParcelasPedidoRequestValidation
        Inherits AbstractValidator(Of ParcelasPedido)

        Public Sub New(Antecipar As Boolean)
            ' NotEmpty rejects the default 0 and the range then rejects negatives; with
            ' StopOnFirstFailure a 0 produces only the empty message, not both.
            RuleFor(Function(x) x.NumeroParcela).
                Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEmpty() _
                .WithMessage("O número da parcela não pode estar vazio.") _
                .InclusiveBetween(1, Integer.MaxValue) _
                .WithMessage("O número da parcela deve estar no intervalo entre 1 e " & Integer.MaxValue)

            RuleFor(Function(x) x.NumeroParcelaGeral).
                Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEmpty() _
                .WithMessage("O número da parcela geral não pode estar vazio.") _
                .InclusiveBetween(1, Integer.MaxValue) _
                .WithMessage("O número da parcela geral deve estar no intervalo entre 1 e " & Integer.MaxValue)

            ' MaximumLength runs only when NotEmpty passes, so a null or blank type yields a
            ' single message.
            RuleFor(Function(x) x.TipoParcela).
                Cascade(CascadeMode.StopOnFirstFailure) _
                .NotEmpty() _
                .WithMessage("O tipo da parcela não pode estar vazio.") _
                .MaximumLength(3) _
                .WithMessage("O tipo da parcela deve possuir no máximo 3 caracteres.")

            ' The non-negative check is skipped entirely when the discount is Nothing, so an
            ' absent value is accepted.
            [When](Function(c) (Not IsNothing(c.ValorDesconto)), Sub()
                                                                   RuleFor(Function(c) c.ValorDesconto) _
                                                                        .Cascade(CascadeMode.StopOnFirstFailure) _
                                                                        .GreaterThanOrEqualTo(0) _
                                                                        .WithMessage("O valor do desconto não pode ser negativo.")
                                                               End Sub)

            [When](Function(c) (Not IsNothing(c.ValorDescontoAntecipado)), Sub()
                                                                             RuleFor(Function(c) c.ValorDescontoAntecipado) _
                                                                                 .Cascade(CascadeMode.StopOnFirstFailure) _
                                                                                 .GreaterThanOrEqualTo(0) _
                                                                                 .WithMessage("O valor do desconto antecipado não pode ser negativo.")
                                                                         End Sub)

            ' Evaluated once in the constructor, not per item. Together with the non-negative rule
            ' above, a present anticipated discount must be exactly 0 when anticipation is off: 0
            ' passes both rules, 5 fails here, and -1 fails the earlier rule.
            If (Antecipar = False) Then
                [When](Function(c) (Not IsNothing(c.ValorDescontoAntecipado)), Sub()
                                                                                 ' The rule targets the whole item, so its failure is
                                                                                 ' attached to the item rather than to the discount
                                                                                 ' property.
                                                                                 RuleFor(Function(c) c) _
                                                                                     .Must(Function(z) z.ValorDescontoAntecipado <= 0) _
                                                                                     .WithMessage("Para informar o valor do desconto antecipado deve informar antecipação = true.")
                                                                             End Sub)
            End If

        End Sub
    End Class
End Namespace
