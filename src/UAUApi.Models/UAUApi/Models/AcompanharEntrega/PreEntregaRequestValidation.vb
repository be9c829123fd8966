' Validates a PreEntregaRequest header with FluentValidation, where each rule sits behind a When
' guard, so fields that are absent pass and only supplied values are checked. Each numeric code
' has a lower-bound rule and a separate upper-bound rule under the same guard. The invoice keys
' and barcode strings are checked only by length, either exact or within a range.
Imports FluentValidation

Namespace UAUApi.Models.AcompanharEntrega
Public Class PreEntregaRequestValidation
    Inherits AbstractValidator(Of PreEntregaRequest)

    Sub New()
        [When](Function(c) Not IsNothing(c.Empresa),
        Sub()
            ' NotEmpty fails on the numeric default 0, and GreaterThan(0) also rejects negatives;
            ' together with the LessThan(99999) rule below, accepted codes run from 1 to 99998,
            ' and Processo follows the same range.
            RuleFor(Function(c) c.Empresa).
            NotEmpty.
            WithMessage("O código da empresa deve ser informado.").
            GreaterThan(0).
            WithMessage("O código da empresa deve ser informado.")
        End Sub)

        [When](Function(c) Not IsNothing(c.Empresa),
         Sub()
             RuleFor(Function(x) x.Empresa).Cascade(CascadeMode.StopOnFirstFailure).
             LessThan(99999).
                WithMessage("O campo empresa extrapolou o máximo permitido (99999).")
         End Sub)

        [When](Function(c) Not IsNothing(c.Obra),
        Sub()
            ' The obra code may be at most 5 characters, so "ABCDE" passes and a sixth character
            ' makes it fail.
            RuleFor(Function(c) c.Obra).NotEmpty.
            WithMessage("A obra deve ser informada").
            MaximumLength(5).
            WithMessage("O código da obra deve ter no máximo 5 caracteres.")
        End Sub)

        [When](Function(c) Not IsNothing(c.Processo),
        Sub()
            RuleFor(Function(c) c.Processo).
            NotEmpty.
            WithMessage("O número do processo deve ser informado.").
            GreaterThan(0).
            WithMessage("O número do processo deve ser informado.")
        End Sub)

        [When](Function(c) Not IsNothing(c.Processo),
         Sub()
             RuleFor(Function(x) x.Processo).Cascade(CascadeMode.StopOnFirstFailure).
             LessThan(99999).
                WithMessage("O campo processo extrapolou o máximo permitido (99999).")
         End Sub)

        ' IsNullOrEmpty skips an empty key as well as Nothing; a supplied key must be exactly 44
        ' characters, so keys of 43 or 45 characters fail.
        [When](Function(c) Not String.IsNullOrEmpty(c.ChaveNotaFiscal),
        Sub()
            RuleFor(Function(c) c.ChaveNotaFiscal).
            MinimumLength(44).
            MaximumLength(44).
            WithMessage("A chave da nota fiscal deve ter 44 caracteres.")
        End Sub)

        [When](Function(c) Not String.IsNullOrEmpty(c.ChaveNotaFiscalFrete),
        Sub()
            RuleFor(Function(c) c.ChaveNotaFiscalFrete).
            MinimumLength(44).
            MaximumLength(44).
            WithMessage("A chave da nota fiscal do frete deve ter 44 caracteres.")
        End Sub)

        [When](Function(c) Not String.IsNullOrEmpty(c.CodigoDoBoleto),
        Sub()
            ' Barcode lengths from 47 to 54 inclusive pass, for example 48 characters, while 46 or
            ' 55 fail; the freight barcode below uses the same bounds.
            RuleFor(Function(c) c.CodigoDoBoleto).
            MinimumLength(47).
            MaximumLength(54).
            WithMessage("O código de barras do boleto informado é inválido.")
        End Sub)

        [When](Function(c) Not String.IsNullOrEmpty(c.CodigoDoBoletoFrete),
        Sub()
            RuleFor(Function(c) c.CodigoDoBoletoFrete).
            MinimumLength(47).
            MaximumLength(54).
            WithMessage("O código de barras do boleto do frete informado é inválido.")
        End Sub)
    End Sub
End Class
End Namespace
