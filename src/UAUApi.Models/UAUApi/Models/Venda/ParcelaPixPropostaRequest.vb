' Identifies one proposal instalment by company, obra, proposal number, instalment number, type
' and general instalment number, plus a discount value. CobrancaPixPropostaRequestValidation
' applies ParcelaPixPropostaRequestValidation to each item, and a failure stops at its first
' broken rule per property.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Venda

    <Validator(GetType(ParcelaPixPropostaRequestValidation))>
    Public Class ParcelaPixPropostaRequest

        <Required>
        Public Property Empresa As Integer

        <Required>
        Public Property Obra As String

        <Required>
        Public Property NumeroProposta As Integer

        <Required>
        Public Property NumeroParcela As Integer

        <Required>
        Public Property TipoParcela As String

        <Required>
        Public Property NumeroParcelaGeral As Integer

        ''' <summary>
        ''' No rule covers this, so any Double, including a negative one, passes the validator.
        ''' </summary>
        <Required>
        Public Property ValorDesconto As Double

    End Class

    Public Class ParcelaPixPropostaRequestValidation
        Inherits AbstractValidator(Of ParcelaPixPropostaRequest)

        Public Sub New()
            ' For an Integer, NotNull always passes and NotEmpty rejects 0, so GreaterThan(0) is
            ' what catches negatives: -3 passes NotEmpty and fails here, while 0 reports only the
            ' empty message.
            RuleFor(Function(x) x.Empresa).Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().WithMessage("O código da empresa precisa ser informado.").
                NotEmpty().WithMessage("O código da empresa não deve estar vazio.").
                GreaterThan(0).WithMessage("O código da empresa deve ser maior que 0.")

            ' Obra must be 1 to 5 characters: "" or a blank string fails NotEmpty, and "ABCDEF"
            ' (6) fails MaximumLength.
            RuleFor(Function(x) x.Obra).Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().WithMessage("O código da obra precisa ser informado.").
                NotEmpty().WithMessage("O código da obra não deve estar vazio.").
                MaximumLength(5).WithMessage("O código da obra não pode ter mais que 5 caracteres.")

            RuleFor(Function(x) x.NumeroProposta).Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().WithMessage("O número da proposta precisa ser informado.").
                NotEmpty().WithMessage("O número da proposta não deve estar vazio.").
                GreaterThan(0).WithMessage("O número da proposta deve ser maior que 0.")

            ' Same ordered chain as Empresa: 0 is reported as empty and negatives as not greater
            ' than 0.
            RuleFor(Function(x) x.NumeroParcela).Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().WithMessage("O número da parcela precisa ser informado.").
                NotEmpty().WithMessage("O número da parcela não deve estar vazio.").
                GreaterThan(0).WithMessage("O número da parcela deve ser maior que 0.")

            ' No length limit here, unlike Obra; only Nothing, empty or blank values fail.
            RuleFor(Function(x) x.TipoParcela).Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().WithMessage("O tipo de parcela deve ser informado.").
                NotEmpty().WithMessage("O tipo de parcela não deve ser estar vazio.")

            RuleFor(Function(x) x.NumeroParcelaGeral).Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().WithMessage("O número da parcela geral precisa ser informado.").
                NotEmpty().WithMessage("O número da parcela geral não deve estar vazio.").
                GreaterThan(0).WithMessage("O número da parcela geral deve ser maior que 0.")
        End Sub
    End Class
End Namespace
