Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes
Imports Newtonsoft.Json
Imports UAUApi.Models.Proposta.Validation

Namespace UAUApi.Models.Proposta
''' <summary>
''' FluentValidation finds ParcelaRenegociacaoRequestValidation for this type through this
''' attribute.
''' </summary>
<Validator(GetType(ParcelaRenegociacaoRequestValidation))>
Public Class ParcelaRenegociacaoRequest

    ''' <summary>
    ''' Required never fails on a non-nullable Integer, so an omitted Numero binds as 0 and passes.
    ''' </summary>
    <Required>
    Public Property Numero As Integer

    <Required>
    Public Property Tipo As String

    ''' <summary>
    ''' These nullable types let Required reject an absent value rather than accept a default of
    ''' zero.
    ''' </summary>
    <Required>
    Public Property Valor As Decimal?

    <Required>
    Public Property DtVencimento As Date?

    <Required>
    Public Property DtParc As Date?

    <Required>
    Public Property Amortizacao As Byte?

    <Required>
    Public Property BeginEnd As Byte?

    <Required>
    Public Property NumGrupo As Short?

    <Required>
    Public Property TotalParcGrupo As Short?

    <Required>
    Public Property Frequencia As String

    <Required>
    Public Property DtIniJuros As Date?

    <Required>
    Public Property TxJuros As Decimal?

    ''' <summary>
    ''' Unlike the other fields, these two may be omitted and then stay Nothing.
    ''' </summary>
    Public Property DataSegJuros As Date?
    Public Property TxSegJuros As Decimal?

    <Required>
    Public Property DtIniIdx As Date?

    <Required>
    Public Property IdxReaj As String

    <Required>
    Public Property GrupoIdx As Short?

    <Required>
    Public Property DtJurosComJuros As Byte?

    <Required>
    Public Property CobrarJurosProRata As Byte?

    <Required>
    Public Property CobrarJurosProRataPrimeiroMes As Byte?

    <Required>
    Public Property CarenciaAtraso As Short?

    <Required>
    Public Property CarenciaAtrasoCorrecao As Short?

    <Required>
    Public Property TotalParc As Short?

    <Required>
    Public Property MeioPreferencialRecebimento As Short?

End Class
End Namespace
