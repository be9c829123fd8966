' Defines a request that identifies a sales model by code. It also defines the FluentValidation
' validator that the Validator attribute binds to it, so an attribute-aware validator factory can
' check the request before use.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.ModeloVenda
    <Validator(GetType(ConsultaModeloVendaParametrosRequestValidation))>
    Public Class ConsultarModeloVendaRequest

        Public Property codModeloVenda As Integer

    End Class

    Public Class ConsultaModeloVendaParametrosRequestValidation
        Inherits AbstractValidator(Of ConsultarModeloVendaRequest)

        Public Sub New()
            ' With StopOnFirstFailure only the first failing check is reported. A non-nullable
            ' Integer can never fail NotNull, so 0 fails NotEmpty with the blank message, while -3
            ' passes NotEmpty and fails GreaterThan with the greater-than-0 message.
            RuleFor(Function(x) x.codModeloVenda).Cascade(CascadeMode.StopOnFirstFailure).NotNull().WithMessage("O código do modelo de venda não pode estar vazio.").NotEmpty().WithMessage("O código do modelo de venda não pode estar em branco.").GreaterThan(0).
                    WithMessage("O código do modelo de venda deve ser maior que 0.")
        End Sub

    End Class

End Namespace
