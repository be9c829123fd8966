' Carries request data for one installment of a process, keyed by company, work, process number
' and installment number, plus a date and a value. Data annotations mark required members, and the
' class attribute names its FluentValidation validator.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.ProcessoPagamento

    <Validator(GetType(AcrescimoDescontoRequestValidation))>
    Public Class GravarAcrescimoDescontoRequest

        <Required>
        Public Property Empresa As Short

        ''' <summary>
        ''' Required rejects a null, empty or whitespace-only Obra.
        ''' </summary>
        <Required>
        Public Property Obra As String

        <Required>
        Public Property NumeroDoProcesso As Integer

        <Required>
        Public Property NumeroDaParcela As Short

        <Required>
        Public Property Data As Date

        <Required>
        Public Property Valor As Decimal

        Public Property Descricao As String

        Public Property CAP As String

        Public Property HistoricoContabil As String

        Public Property TipoCalc As Short

    End Class

End Namespace
