' Defines a request with six properties and the FluentValidation rules that check it. The
' Validator attribute links the class to PixParcelaVendaRequestValidation, so a FluentValidation
' validator factory that reads this attribute can find the validator. The Required attributes add
' DataAnnotations checks alongside those rules.
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation


Namespace UAUApi.Models.Venda

    <Validator(GetType(PixParcelaVendaRequestValidation))>
    Public Class PixParcelaVendaRequest
        ''' <summary>
        ''' Required on a non-nullable Integer is always satisfied because the property always holds
        ''' a value; a missing Empresa arrives as 0 and is caught by GreaterThan(0) instead.
        ''' </summary>
        <Required>
        Public Property Empresa As Integer

        <Required>
        Public Property Obra As String

        <Required>
        Public Property NumeroVenda As Integer

        <Required>
        Public Property NumeroParcela As Integer

        <Required>
        Public Property TipoParcela As String

        <Required>
        Public Property NumeroParcelaGeral As Integer

    End Class

    ''' <summary>
    ''' Cascade Continue on each rule keeps evaluating after a failure, so Empresa = 0 returns both
    ''' the NotEmpty message and the GreaterThan message.
    ''' </summary>
    Public Class PixParcelaVendaRequestValidation
        Inherits AbstractValidator(Of PixParcelaVendaRequest)

        Sub New()
            RuleFor(Function(x) x.Empresa).
            Cascade(CascadeMode.Continue).
            NotNull.WithMessage("O código da empresa precisa ser informado.").
            NotEmpty().WithMessage("O código da empresa não deve estar vazio.").
            GreaterThan(0).WithMessage("O código da empresa deve ser maior que 0.")

            ' MaximumLength ignores null, so a null Obra gets only the NotNull and NotEmpty
            ' messages; "ABCDEF" gets only the length message.
            RuleFor(Function(x) x.Obra).
            Cascade(CascadeMode.Continue).
            NotNull.WithMessage("O código da obra precisa ser informado.").
            NotEmpty().WithMessage("O código da obra não deve estar vazio.").
            MaximumLength(5).WithMessage("O código da obra não pode ter mais que 5 caracteres.")

            RuleFor(Function(x) x.NumeroVenda).
            Cascade(CascadeMode.Continue).
            NotNull.WithMessage("O número da venda precisa ser informado.").
            NotEmpty().WithMessage("O número da venda não deve estar vazio.").
            GreaterThan(0).WithMessage("O número da venda deve ser maior que 0.")

            RuleFor(Function(x) x.NumeroParcela).
            Cascade(CascadeMode.Continue).
            NotNull.WithMessage("O número da parcela precisa ser informado.").
            NotEmpty().WithMessage("O número da parcela não deve estar vazio.").
            GreaterThan(0).WithMessage("O número da parcela deve ser maior que 0.")

            ' Checked only for presence; any length is accepted.
            RuleFor(Function(x) x.TipoParcela).
            Cascade(CascadeMode.Continue).
            NotNull.WithMessage("O tipo de parcela deve ser informado.").
            NotEmpty().WithMessage("O tipo de parcela não deve ser estar vazio.")

            RuleFor(Function(x) x.NumeroParcelaGeral).
            Cascade(CascadeMode.Continue).
            NotNull.WithMessage("O número da parcela geral precisa ser informado.").
            NotEmpty().WithMessage("O número da parcela geral não deve estar vazio.").
            GreaterThan(0).WithMessage("O número da parcela geral deve ser maior que 0.")

        End Sub

    End Class

End Namespace
