' Validates a request for measurement items by company and service or material; the company code
' is checked as in the contract-based request, either as missing or as not positive, never both.
Imports FluentValidation

Namespace UAUApi.Models.Medicao
    Public Class ConsultarItensMedicaoPorServMatRequestValidation : Inherits AbstractValidator(Of ConsultarItensMedicaoPorServMatRequest)
        Public Sub New()
            [When](Function(c) IsNothing(c.empresa),
                Sub()
                    RuleFor(Function(c) c.empresa).NotEmpty.WithMessage("O código da empresa deve ser informado.")
                End Sub)
            [When](Function(c) Not IsNothing(c.empresa),
                Sub()
                    RuleFor(Function(c) c.empresa).GreaterThan(0).WithMessage("O código da empresa deve ser numérico e maior que zero.")
                End Sub)
            ' String.IsNullOrEmpty lets a whitespace-only value such as " " skip this rule.
            [When](Function(c) String.IsNullOrEmpty(c.servMat),
                 Sub()
                     RuleFor(Function(c) c.servMat).NotEmpty.WithMessage("O serviço ou material da medição deve ser informado.")
                 End Sub)
        End Sub
    End Class
End Namespace
