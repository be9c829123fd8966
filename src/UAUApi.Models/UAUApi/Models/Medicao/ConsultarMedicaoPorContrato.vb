' Defines a measurement request model with company, contract, measurement number and a
' previous-status byte, plus a FluentValidation validator for the by-contract query request. The
' validator's constructor registers paired conditional rules for company and for contract. For
' each field, one rule runs when the value is Nothing and the other when it is present, so only
' one of the two messages can apply to a field.
Imports Newtonsoft.Json
Imports FluentValidation

Namespace UAUApi.Models.Medicao
Public Class MedicaoRequest
    Public Property empresa As Integer
    Public Property contrato As String
    ''' <summary>
    ''' informe o número da medição que se deseja obter
    ''' </summary>
    Public Property cod_medicao As String
    Public Property statusAnteriorMedicao As Byte
End Class

Public Class ConsultarMedicaoPorContratoRequestValidation
    Inherits AbstractValidator(Of ConsultarMedicaoPorContratoRequest)

    ''' <summary>
    ''' Constructor para o Model <see cref="ConsultarMedicaoPorContratoRequest"/>, que realiza a validação dos campos
    ''' obrigatórios
    ''' </summary>
    Public Sub New()

        ' CShort(Nothing) yields 0, which NotEmpty treats as empty, so a missing company fails
        ' with the "must be informed" message.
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
                 ' The contract is converted with CInt before checking. For example "15" becomes
                 ' 15 and passes GreaterThan(0), while "0" becomes 0 and fails with the
                 ' numeric-and-positive message.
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

    End Sub

End Class
End Namespace
