' Validates a request for measurement items by company and contract, giving each field two
' complementary When branches: a missing value gets the must-be-informed message and a present one
' gets the must-be-positive message, so each field yields at most one error.
Imports FluentValidation

Namespace UAUApi.Models.Medicao
    Public Class ConsultarItensMedicaoPorContratoRequestValidation : Inherits AbstractValidator(Of ConsultarItensMedicaoPorContratoRequest)
        Public Sub New()
            [When](Function(c) IsNothing(c.empresa),
                Sub()
                    RuleFor(Function(c) c.empresa).NotEmpty.WithMessage("O código da empresa deve ser informado.")
                End Sub)
            [When](Function(c) Not IsNothing(c.empresa),
                Sub()
                    ' A present but non-positive code, for example empresa 0 or -3, fails here.
                    RuleFor(Function(c) c.empresa).GreaterThan(0).WithMessage("O código da empresa deve ser numérico e maior que zero.")
                End Sub)
            [When](Function(c) IsNothing(c.contrato),
                Sub()
                    RuleFor(Function(c) c.contrato).NotEmpty.WithMessage("O código do contrato deve ser informado.")
                End Sub)
            [When](Function(c) Not IsNothing(c.contrato),
                Sub()
                    RuleFor(Function(c) c.contrato).GreaterThan(0).WithMessage("O código do contrato deve ser numérico e maior que zero.")
                End Sub)
        End Sub
    End Class
End Namespace
