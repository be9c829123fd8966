' Applies to a discount-of-advance request the same three checks as the advance request: process
' number and amount must be informed, and the type must be 0 or 1.
Imports FluentValidation

Namespace UAUApi.Models.Medicao
    Public Class DescontoAdiantamentoRequestValidation : Inherits AbstractValidator(Of DescontoAdiantamentoRequest)
        Public Sub New()
            ' Because NotEmpty runs only under this condition, the error appears exactly when
            ' NumeroProcesso compares equal to Nothing.
            [When](Function(c) c.NumeroProcesso = Nothing,
                Sub()
                    RuleFor(Function(c) c.NumeroProcesso).NotEmpty().WithMessage("O número do processo deve ser informado.")
                End Sub)
            [When](Function(c) c.Valor = Nothing,
                 Sub()
                     RuleFor(Function(c) c.Valor).NotEmpty().WithMessage("O valor do adiantamento deve ser informado.")
                 End Sub)
            [When](Function(c) Not ({0, 1}).Contains(c.Tipo),
                    Sub()
                        RuleFor(Function(c) c.Tipo).Must(Function(t) ({0, 1}).Contains(t)).WithMessage("O tipo do adiantamento deve ser informado. Onde: 0 - Calc. Desc.; 1 - Não Calc. Desc.")
                    End Sub)
        End Sub
    End Class
End Namespace
