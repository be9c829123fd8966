' Request body for a Pix charge on sale instalments, with the same shape as the proposal request
' but with ParcelaPixVendaRequest items. Required attributes mark the fields, and
' CobrancaPixRequestValidation, linked through the Validator attribute, checks the date and each
' parcel.
Imports FluentValidation
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Venda

    <Validator(GetType(CobrancaPixRequestValidation))>
    Public Class CobrancaPixRequest

        <Required>
        Public Property DataDeCalculo As DateTime

        <Required>
        Public Property Antecipar As Boolean

        <Required>
        Public Property UsarPadraoPixAvulso As Boolean

        <Required>
        Public Property AgruparParcelas As Boolean

        ''' <summary>
        ''' No rule reads this nullable value, so Nothing is accepted.
        ''' </summary>
        Public Property PadraoCobranca As Integer?

        <Required>
        Public Property Parcelas As New List(Of ParcelaPixVendaRequest)

        Public Sub Dispose()
            GC.SuppressFinalize(Me)
        End Sub
    End Class

    Public Class CobrancaPixRequestValidation
        Inherits AbstractValidator(Of CobrancaPixRequest)

        Private Shared Function DataMaiorOuIgualDataAtual(ByVal Data As Date) As Boolean
            ' Compares against today's midnight on the server clock, so a date earlier today still
            ' passes but any past day fails.
            Return Data >= Date.Now.Date
        End Function

        Public Sub New()
            ' Checks run in order and stop at the first failure, so a default DateTime gets only
            ' the empty message.
            RuleFor(Function(x) x.DataDeCalculo).Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().WithMessage("A data de cálculo deve ser informado.").
                NotEmpty().WithMessage("A data de calculo não deve estar vazio.").
                Must(AddressOf DataMaiorOuIgualDataAtual).WithMessage("A data de cálculo deve ser maior ou igual a data atual.")

            RuleFor(Function(x) x.Antecipar).Cascade(CascadeMode.StopOnFirstFailure).
                NotNull().WithMessage("Informe True/False, para indicar a forma de recebimento.")

            ' Delegates every item to ParcelaPixVendaRequestValidation; errors are reported per
            ' item.
            RuleForEach(Function(x) x.Parcelas).SetValidator(New ParcelaPixVendaRequestValidation)
        End Sub
    End Class
End Namespace
