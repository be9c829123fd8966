' Describes one installment in a renegotiation: its number, type, amount, dates, interest,
' indexation, grouping and grace periods. Most fields carry Required, while the group from
' ChaveParcela onward is optional.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes
Imports Newtonsoft.Json
Imports UAUApi.Models.Proposta.Validation

Namespace UAUApi.Models.Proposta
''' <summary>
''' ParcelaRenegociacaoRequestValidation is the FluentValidation validator tied to this type.
''' </summary>
<Validator(GetType(ParcelaRenegociacaoRequestValidation))>
Public Class ParcelaRenegociacaoRequest

    ''' <summary>
    ''' Numero is a plain Integer, so Required can never fail on it: an omitted value binds as 0 and
    ''' passes.
    ''' </summary>
    <Required>
    Public Property Numero As Integer

    ''' <summary>
    ''' On String fields, Required rejects Nothing and, by the attribute's default, an empty or
    ''' whitespace-only string.
    ''' </summary>
    <Required>
    Public Property Tipo As String

    ''' <summary>
    ''' The value fields from here are nullable, so Required can tell an omitted value (Nothing)
    ''' from a real 0 or date.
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
    ''' The two fields for the second interest rate carry no Required and may be left as Nothing.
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

    ''' <summary>
    ''' The installment as the proposal's generated installments take it: its key, due and start
    ''' dates, interest, index and grouping. Optional, so an omitted field stays Nothing.
    ''' </summary>
    Public Property ChaveParcela As Integer
    ''' <summary>
    ''' None of the fields from ChaveParcela onward has a validation attribute here.
    ''' </summary>
    Public Property DataVencimento As Date?
    Public Property DataIncioPagamento As Date?
    Public Property TaxaJurosMora As Decimal?
    Public Property JurosAtrasoRenegociacao As Byte?
    Public Property MultaAtrasoRenegociacao As Byte?
    Public Property CarenciaJurosMora As Short?
    Public Property CarenciaCorrecao As Short?
    Public Property CodigoTipoVencimentoCorrecao As String
    Public Property CodigoIndexadorCorrecao As String
    Public Property DataIndexadorCorrecao As Date?
    Public Property DataIndexadorJuros As Date?
    Public Property GrupoPlanoIndexador As Short?
    Public Property PercentualAmortizacao As Byte?
    Public Property QtdeParcelas As Short?
    Public Property GrupoParcela As Short?
    Public Property TotalParcelasEmCadaGrupo As Short?

End Class
End Namespace
