' Validates the commission-model lookup request with FluentValidation, registering each rule under
' a When condition on the field's value.
Imports FluentValidation

Namespace UAUApi.Models

Public Class ConsultarModeloComissaoRequestValidation
    Inherits AbstractValidator(Of Comissao.ConsultarModeloComissaoRequest)

    Public Sub New()
        Me.When(Function(c) IsNothing(c.codigoEmpresa),
            Sub()

                Me.RuleFor(Function(c) c.codigoEmpresa) _
                   .NotEmpty.WithMessage("Campo <codigoEmpresa> é obrigatório.")
            End Sub)

        ' A Nothing codigoObra gets the required message; a non-Nothing value, even an empty one,
        ' gets no rule here.
        Me.When(Function(c) IsNothing(c.codigoObra),
            Sub()

                Me.RuleFor(Function(c) c.codigoObra) _
                   .NotEmpty.WithMessage("Campo <codigoObra> é obrigatório.")
            End Sub)


        ' For an Integer, comparing with Nothing compares with 0, so this rule runs only for
        ' nonzero codes: 5 passes, -3 fails, and 0 skips the check.
        Me.When(Function(c) Not c.codigoEmpresa = Nothing,
            Sub()

                Me.RuleFor(Function(c) c.codigoEmpresa) _
                  .GreaterThan(0).WithMessage("O código da empresa deve ser maior que zero.")
            End Sub)
    End Sub
End Class
End Namespace
