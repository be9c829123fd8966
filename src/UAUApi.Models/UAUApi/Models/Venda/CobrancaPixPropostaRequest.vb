' Request body for a Pix charge on proposal instalments, checked by two mechanisms:
' data-annotation Required attributes and a FluentValidation validator linked through the
' Validator attribute. The validator checks the calculation date and then runs
' ParcelaPixPropostaRequestValidation on each entry of Parcelas.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Venda

    <Validator(GetType(CobrancaPixPropostaRequestValidation))>
    Public Class CobrancaPixPropostaRequest

        <Required>
        Public Property DataDeCalculo As DateTime

        <Required>
        Public Property Antecipar As Boolean

        <Required>
        Public Property UsarPadraoPixAvulso As Boolean

        <Required>
        Public Property AgruparParcelas As Boolean

        ''' <summary>
        ''' Nullable, and no rule checks it, so leaving it out passes validation.
        ''' </summary>
        Public Property PadraoCobranca As Integer?

        <Required>
        Public Property Parcelas As New List(Of ParcelaPixPropostaRequest)

        Public Sub Dispose()
            GC.SuppressFinalize(Me)
        End Sub
    End Class

    Public Class CobrancaPixPropostaRequestValidation
        Inherits AbstractValidator(Of CobrancaPixPropostaRequest)

        Private Shared Function DataMaiorOuIgualDataAtual(ByVal Data As Date) As Boolean
            ' Date.Now.Date is midnight today on the server clock, so any time today passes;
            ' yesterday at 23:59 fails.
            Return Data >= Date.Now.Date
        End Function

        Public Sub New()
            ' With StopOnFirstFailure only the first failing message is reported; NotEmpty rejects
            ' the default DateTime before the date rule runs.
            RuleFor(Function(x) x.DataDeCalculo).Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().WithMessage("A data de cálculo deve ser informado.").
                NotEmpty().WithMessage("A data de calculo não deve estar vazio.").
                Must(AddressOf DataMaiorOuIgualDataAtual).WithMessage("A data de cálculo deve ser maior ou igual a data atual.")

            RuleFor(Function(x) x.Antecipar).Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().WithMessage("Informe True/False, para indicar a forma de recebimento.")

            ' Each parcel is validated on its own, and an empty list passes because there is
            ' nothing to check.
            RuleForEach(Function(x) x.Parcelas).SetValidator(New ParcelaPixPropostaRequestValidation)
        End Sub
    End Class
End Namespace
