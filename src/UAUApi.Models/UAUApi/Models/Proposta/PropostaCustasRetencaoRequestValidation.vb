' Requires a CustasRetencaoProposta to carry a retention value of zero or more. A null value fails
' NotNull and stops before the range check.
Imports FluentValidation
Imports UAUApi.Models.Proposta


Namespace UAUApi.Models.Proposta
Public Class PropostaCustasRetencaoRequestValidation
    Inherits AbstractValidator(Of CustasRetencaoProposta)

    Sub New()
        RuleFor(Function(x) x.valorRetencao).Cascade(CascadeMode.Stop).NotNull().WithMessage("O valor da retenção não pode estar vazio.").GreaterThanOrEqualTo(0).WithMessage("O valor da retenção deve ser maior ou igual a 0.")
    End Sub

End Class
End Namespace
