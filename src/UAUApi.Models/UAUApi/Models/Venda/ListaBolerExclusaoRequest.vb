' Describes a batch of boletos to delete, each keyed by seuNumero and numeroBanco, with
' FluentValidation rules that reject zero or negative keys.
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation

Namespace UAUApi.Models.Venda
Public Class ListaBoletosExclusaoRequest
    <Required()>
    Public Property listaBoletosExcluir As List(Of ExclusaoDeBoletos) = New List(Of ExclusaoDeBoletos)
End Class

''' <summary>
''' This attribute links each entry to the validator below for FluentValidation's attribute-based
''' lookup.
''' </summary>
<Validator(GetType(ExclusaoDeBoletosValidation))>
Public Class ExclusaoDeBoletos
    <Required()>
    Public Property seuNumero As Long

    <Required()>
    Public Property numeroBanco As Integer

End Class

Public Class ExclusaoDeBoletosValidation
    Inherits AbstractValidator(Of ExclusaoDeBoletos)

    Public Sub New()
        ' NotEmpty fails for a numeric zero, and When limits the rule to that case, so seuNumero =
        ' 0 gets this message.
        [When](Function(c) c.seuNumero = 0, Function() RuleFor(Function(c) c.seuNumero) _
            .NotEmpty _
            .WithMessage("A propriedade seuNumero é obrigatória. Deve ter um valor numérico e maior que zero.")
        )
        [When](Function(c) c.numeroBanco = 0, Function() RuleFor(Function(c) c.numeroBanco) _
            .NotEmpty _
            .WithMessage("A propriedade numeroBanco é obrigatória. Deve ter um valor numérico e maior que zero.")
        )

        ' seuNumero is a Long, so IsNothing returns False and this rule covers every entry; -5
        ' fails only here, while 0 passes it.
        [When](Function(c) Not IsNothing(c.seuNumero), Function() RuleFor(Function(c) c.seuNumero) _
            .GreaterThanOrEqualTo(0) _
            .WithMessage("O valor informado não poderá ser negativo.")
        )
        [When](Function(c) Not IsNothing(c.numeroBanco), Function() RuleFor(Function(c) c.numeroBanco) _
            .GreaterThanOrEqualTo(0) _
            .WithMessage("O valor informado não poderá ser negativo.")
        )

    End Sub
End Class
End Namespace
