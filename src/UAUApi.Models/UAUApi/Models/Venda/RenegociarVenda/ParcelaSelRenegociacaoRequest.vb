' Describes one installment that the caller picks for renegotiation. The Validator attribute links
' it to a FluentValidation class, whose rules run alongside the DataAnnotations Required markers.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Venda.RenegociarVenda

    <Validator(GetType(ParcelaSelRenegociacaoRequestValidation))>
    Public Class ParcelaSelRenegociacaoRequest

        <Required>
        Public Property NumParc_pg As Integer

        <Required>
        Public Property NumParcGer_pg As Integer

        <Required>
        Public Property Tipo_pg As String

    End Class

    Public Class ParcelaSelRenegociacaoRequestValidation
        Inherits AbstractValidator(Of ParcelaSelRenegociacaoRequest)
        Public Sub New()
            ' Both installment numbers must be at least 1. StopOnFirstFailure means each property
            ' reports only its first failing check, so a value of 0 gives just this message.
            RuleFor(Function(c) c.NumParc_pg).Cascade(CascadeMode.StopOnFirstFailure).GreaterThanOrEqualTo(1).WithMessage("O número da parcela [NumParc_pg] deve ser numérico e dentro da faixa de 1 até 2.147.483.647.")
            RuleFor(Function(c) c.NumParcGer_pg).Cascade(CascadeMode.StopOnFirstFailure).GreaterThanOrEqualTo(1).WithMessage("O número da parcela geral [NumParc_pg] deve ser numérico e dentro da faixa de 1 até 2.147.483.647.")
            ' Length(1, 3) keeps the type code between one and three characters, so both "ABCD"
            ' and an empty string fail.
            RuleFor(Function(c) c.Tipo_pg).Cascade(CascadeMode.StopOnFirstFailure).Length(1, 3).WithMessage("O tipo da parcela [Tipo_pg] deve possuir no máximo 3 caracteres.")
        End Sub
    End Class

End Namespace
