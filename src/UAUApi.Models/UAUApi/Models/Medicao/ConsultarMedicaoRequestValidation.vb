' Validates a measurement query request by company, contract and measurement number. For each of
' the three fields, the constructor registers two mutually exclusive When blocks. A Nothing value
' converts to zero and is caught by NotEmpty, while a present value is converted to a number that
' must be above zero. The rules are defined and reported in order: company first, then contract,
' then measurement.
Imports FluentValidation

Namespace UAUApi.Models.Medicao
Public Class ConsultarMedicaoRequestValidation
    Inherits AbstractValidator(Of ConsultarMedicaoRequest)

    ''' <summary>
    ''' Constructor para o Model <see cref="ConsultarMedicaoRequest"/>, que realiza a validação dos campos
    ''' obrigatórios
    ''' </summary>
    Public Sub New()

        [When](Function(c) IsNothing(c.empresa),
            Sub()
                RuleFor(Function(c) CShort(c.empresa)) _
                    .NotEmpty() _
                    .WithMessage("O código da empresa deve ser informado.")
            End Sub)

        [When](Function(c) Not IsNothing(c.empresa),
            Sub()
                RuleFor(Function(c) CShort(c.empresa)) _
                    .GreaterThan(CShort(0)) _
                    .WithMessage("O código da empresa deve ser numérico e maior que zero.")
            End Sub)

        [When](Function(c) IsNothing(c.contrato),
            Sub()
                RuleFor(Function(c) CInt(c.contrato)) _
                    .NotEmpty() _
                    .WithMessage("O código do contrato deve ser informado.")
            End Sub)

        [When](Function(c) Not IsNothing(c.contrato),
            Sub()
                RuleFor(Function(c) CInt(c.contrato)) _
                    .GreaterThan(0) _
                    .WithMessage("O código do contrato deve ser numérico e maior que zero.")
            End Sub)

        ' As with company and contract, CInt(Nothing) gives 0, so a missing measurement fails
        ' NotEmpty with its "must be informed" message.
        [When](Function(c) IsNothing(c.medicao),
            Sub()
                RuleFor(Function(c) CInt(c.medicao)) _
                    .NotEmpty() _
                    .WithMessage("O código da medição deve ser informado.")
            End Sub)

        [When](Function(c) Not IsNothing(c.medicao),
            Sub()
                ' For example a measurement of "3" converts to 3 and passes, while "0" or "-1"
                ' fails with the numeric-and-positive message.
                RuleFor(Function(c) CInt(c.medicao)) _
                    .GreaterThan(0) _
                    .WithMessage("O código da medição deve ser numérico e maior que zero.")
            End Sub)

    End Sub

End Class
End Namespace
