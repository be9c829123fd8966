' Defines the request for one contract by cod_empresa and cod_contrato, together with the
' FluentValidation rules that its Validator attribute binds to it. The validator's constructor
' registers two conditional blocks for each field. One block, for a missing value, requires the
' field to be present. The other, for a present value, requires it to be above zero. Each block
' has its own Portuguese message.
Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.ContratoMaterialServico
<Validator(GetType(ConsultarContratoRequestValidation))>
Public Class ConsultarContratoRequest
    Public Property cod_empresa As Integer
    Public Property cod_contrato As Integer
End Class

Public Class ConsultarContratoRequestValidation
    Inherits AbstractValidator(Of ConsultarContratoRequest)

    Public Sub New()
        [When](Function(c) IsNothing(c.cod_empresa),
             Sub()
                 RuleFor(Function(c) c.cod_empresa _
                         ).NotEmpty(
                         ).WithMessage("O código da empresa deve ser informado.")
             End Sub)

        ' An unset Integer stays 0, so a request without cod_empresa fails here with the
        ' greater-than-zero message, while 5 passes.
        [When](Function(c) Not IsNothing(c.cod_empresa),
             Sub()
                 RuleFor(Function(c) c.cod_empresa _
                         ).GreaterThan(0 _
                         ).WithMessage("O código da empresa deve ser numérico e maior que zero.")
             End Sub)

        [When](Function(c) IsNothing(c.cod_contrato),
             Sub()
                 RuleFor(Function(c) c.cod_contrato _
                         ).NotEmpty(
                         ).WithMessage("O código do contrato deve ser informado.")
             End Sub)

        [When](Function(c) Not IsNothing(c.cod_contrato),
             Sub()
                 RuleFor(Function(c) c.cod_contrato _
                         ).GreaterThan(0 _
                         ).WithMessage("O código do contrato deve ser numérico e maior que zero.")
             End Sub)
    End Sub

End Class
End Namespace
