' Declares FluentValidation rules for a ConsultarInsumosPorChaveRequest. Company and budget number
' must be positive when given. The project code must be non-empty and at most 5 characters.
Imports FluentValidation
Imports UAUApi.Models.Orcamento

Namespace UAUApi.Models.Orcamento
    Public Class ConsultarInsumosPorChaveRequestValidation
        Inherits AbstractValidator(Of ConsultarInsumosPorChaveRequest)

        Public Sub New()
            ' Each rule sits inside When, so a value that is absent skips its check. A null
            ' company passes, while a company of 0 fails.
            [When](Function(c) Not IsNothing(c.empresa), Sub()
                                                           RuleFor(Function(c) c.empresa).GreaterThan(0S).WithMessage("O código da empresa é inválido.")
                                                       End Sub)
            ' NotEmpty runs only when the code is null or empty, so it fails every time it runs. A
            ' present code goes on to the 5-character limit.
            [When](Function(c) String.IsNullOrEmpty(c.obra), Sub()
                                                    RuleFor(Function(c) c.obra).NotEmpty().WithMessage("O código da obra deve ser informado.")
                                                End Sub)
            [When](Function(c) Not IsNothing(c.obra), Sub()
                                                        RuleFor(Function(c) c.obra).MaximumLength(5).WithMessage("O código da obra deve ter no máximo 5 caracteres.")
                                                    End Sub)
            [When](Function(c) Not IsNothing(c.orcamento), Sub()
                                                             RuleFor(Function(c) c.orcamento).GreaterThan(0).WithMessage("O número do orçamento deve ser informado.")
                                                         End Sub)
        End Sub
    End Class
End Namespace
