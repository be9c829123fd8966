' Carries one instalment of an intermediated sale as it arrives at the API: its numbering, due and
' interest dates, amounts, index and interest options, and any receipts already recorded. Two
' validation layers apply. DataAnnotations Required attributes with Portuguese messages mark the
' mandatory properties, and the class-level attribute selects a FluentValidation validator.
Imports FluentValidation.Attributes
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Venda.Intermediacao

    ''' <summary>
    ''' FluentValidation's attribute-based validator factory reads this attribute to create
    ''' ParcelaRequestValidation for this type, so those rules run in addition to the Required
    ''' attributes below.
    ''' </summary>
    <Validator(GetType(ParcelaRequestValidation))>
    Public Class ParcelaRequest

        ''' <summary>
        ''' Each ErrorMessage is the Portuguese text reported to the caller when that property's
        ''' Required check fails.
        ''' </summary>
        <Required(ErrorMessage:="O número da parcela não foi informado")>
        Public Property Numero As Integer
        <Required(ErrorMessage:="O número geral da parcela não foi informado")>
        Public Property NumeroGeral As Integer
        <Required(ErrorMessage:="O tipo de parcela não foi informado")>
        Public Property Tipo As String
        <Required(ErrorMessage:="A data de início de juros não foi informada")>
        Public Property DataVencimento As Date
        <Required(ErrorMessage:="O valor principal não foi informado")>
        Public Property ValorPrincipal As Decimal
        <Required(ErrorMessage:="O índice de reajuste da parcela não foi informado")>
        Public Property IndiceReajuste As String
        <Required(ErrorMessage:="O percentual de juros não foi informado")>
        Public Property Juros As Decimal
        <Required(ErrorMessage:="A data de início de juros não foi informada")>
        Public Property DataInicioJuros As Date
        ''' <summary>
        ''' Nullable and without Required, so a second interest start date may be omitted. It pairs
        ''' with PercentualSegundoJuros, which is also optional.
        ''' </summary>
        Public Property DataInicioSegundoJuros As Nullable(Of Date)
        <Required(ErrorMessage:="A data de início do plano indexador não foi informada")>
        Public Property DataInicioPlanoIdx As Date
        <Required(ErrorMessage:="A data de início de reajuste não foi informada")>
        Public Property DataInicioReajuste As Date
        <Required(ErrorMessage:="A data de prorrogação não foi informada")>
        Public Property DataProrrogacao As Date
        <Required(ErrorMessage:="A frequência não foi informada")>
        Public Property Frequencia As String
        <Required(ErrorMessage:="A amortização da parcela não foi informada")>
        Public Property Amortizacao As Byte
        <Required(ErrorMessage:="Begin/End da parcela não foi informado")>
        Public Property BeginEnd As Byte
        <Required(ErrorMessage:="O código do plano indexador não foi informado")>
        Public Property PlanoIdx As Integer
        <Required(ErrorMessage:="Não foi informado se irá cobrar juros caso a parcela esteja no mesmo mês/dia da data de início de juros")>
        Public Property JurosComJuros As Boolean
        ''' <summary>
        ''' Second interest percentage. Nullable and not required, so it is Nothing when no second
        ''' interest applies.
        ''' </summary>
        Public Property PercentualSegundoJuros As Nullable(Of Decimal)
        <Required(ErrorMessage:="Não foi informado se irá ter carência na cobrança por atraso")>
        Public Property CarenciaAtraso As Integer
        <Required(ErrorMessage:="Não foi informado se irá ter carência na cobrança de correção por atraso")>
        Public Property CarenciaAtrasoCorrecao As Integer
        <Required(ErrorMessage:="O número do grupo ao qual a parcela pertence não foi informado")>
        Public Property NumeroDoGrupoDaParcela As Integer
        <Required(ErrorMessage:="O total de parcelas do grupo não foi informado")>
        Public Property TotalParcelasDoGrupo As Integer
        <Required(ErrorMessage:="Não foi informado se irá cobrar juros no primeiro período")>
        Public Property CobrarJurosPrimeiroPeriodo As Boolean
        <Required(ErrorMessage:="Não foi informado se irá cobrar juros pró-rata")>
        Public Property CobrarJurosProRata As Boolean
        <Required(ErrorMessage:="Não foi informado se irá cobrar juros pró-rata no primeiro mês")>
        Public Property CobrarJurosProRataPrimeiroMes As Boolean
        <Required(ErrorMessage:="Não foi informado se irá cobrar taxa administrativa")>
        Public Property CobrarTaxaAdministrativa As Boolean
        <Required(ErrorMessage:="O indicador se a parcela foi recebida não foi preenchido.")>
        Public Property Recebida As Boolean
        ''' <summary>
        ''' Receipts already recorded for this instalment. The list has no Required attribute, so it
        ''' can be Nothing and code reading it must handle that before iterating.
        ''' </summary>
        Public Property Recebimentos As List(Of RecebimentoRequest)
        ''' <summary>
        ''' Optional code of the client to be billed. It stays Nothing when the request does not
        ''' send one.
        ''' </summary>
        Public Property ClienteCobranca As Nullable(Of Integer)
        <Required(ErrorMessage:="Não foi informado o meio de recebimento preferencial")>
        Public Property MeioRecebimentoPreferencial As Integer
        <Required(ErrorMessage:="A data da primeira parcela do grupo não foi informada")>
        Public Property DataPrimeiraParcelaGrupo As Date

    End Class
End Namespace
