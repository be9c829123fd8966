' Holds one installment record: key fields (Empresa, Obra, Numero), amounts, dates, interest and
' readjustment settings, deposit and reconciliation state, and cost-charge options. Two layers can
' check it: DataAnnotations Required marks on properties and the FluentValidation validator type
' named on the class. No property computes or depends on another, so any consistency between
' fields is enforced outside this class.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes

Namespace UAUApi.Models.Shopping.Parcelas
    ''' <summary>
    ''' FluentValidation's attribute-based factory reads this attribute to create
    ''' ParcelaShoppingRequestValidation for the type; the rules it applies live in that class, not
    ''' here.
    ''' </summary>
    <Validator(GetType(Global.UAUApi.Models.Shopping.Parcelas.ParcelaShoppingRequestValidation))>
    Public Class ParcelaShoppingRequest
        Implements IDisposable
        Private disposed As Boolean = False

        ''' <summary>
        ''' Releases nothing; it only tells the garbage collector to skip finalization, so wrapping
        ''' the object in a Using block has no other effect.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            GC.SuppressFinalize(Me)
        End Sub

#Region "Atributos"

        ''' <summary>
        ''' Required fails only on Nothing, so on a non-nullable value type such as Short it always
        ''' passes; an unset Empresa stays 0 and this attribute accepts it.
        ''' </summary>
        <Required()>
        Public Property Empresa As Short

        ''' <summary>
        ''' For strings, Required rejects Nothing, an empty string and whitespace-only text, e.g. ""
        ''' or "   ".
        ''' </summary>
        <Required()>
        Public Property Obra As String

        <Required()>
        Public Property Numero As Integer

        ''' <summary>
        ''' Nullable, unlike Numero, so the installment number may be left as Nothing.
        ''' </summary>
        Public Property NumeroParcela As Integer?

        <Required()>
        Public Property TipoParcela As String

        Public Property NumeroParcelaGeral As Integer?

        ''' <summary>
        ''' Because the type is Date?, Required does reject a request with no due date, unlike the
        ''' Integer and Decimal fields marked the same way.
        ''' </summary>
        <Required()>
        Public Property DataVencimento As Date?

        ''' <summary>
        ''' Non-nullable enum, so Required cannot fail here; an unset value holds 0 whether or not
        ''' SimNao defines a member for it.
        ''' </summary>
        <Required()>
        Public Property ParcelaRecebida As Global.UAUApi.Models.Venda.EnumeradoresVenda.SimNao

        <Required()>
        Public Property ValorPrincipal As Decimal

        Public Property ValorJurosContrato As Decimal

        Public Property ValorCorrecao As Decimal

        Public Property ValorMulta As Decimal

        Public Property ValorCorrecaoAtraso As Decimal

        Public Property ValorJurosAtraso As Decimal

        Public Property ValorDesconto As Decimal

        Public Property ValorAcrescimo As Decimal

        ''' <summary>
        ''' Optional, and nothing in this class ties it to ParcelaRecebida.
        ''' </summary>
        Public Property DataRecebimento As Date?

        ''' <summary>
        ''' Double, unlike the Decimal amounts, so rate values follow binary floating-point
        ''' rounding.
        ''' </summary>
        <Required()>
        Public Property TaxaPrimeiroJuros As Double

        <Required()>
        Public Property FrequenciaVencimento As String

        <Required()>
        Public Property IndiceReajuste As String

        <Required()>
        Public Property Amortizacao As Global.UAUApi.Models.Venda.EnumeradoresVenda.TipoDeAmortizacao

        <Required()>
        Public Property BeginEndPrice As Global.UAUApi.Models.Venda.EnumeradoresVenda.ReferenciaDeAmortizacao

        <Required()>
        Public Property DataInicioReajuste As Date?

        <Required()>
        Public Property DataInicioPrimeiroJuros As Date?

        <Required()>
        Public Property TotalParcelasDoGrupoInformado As Integer

        <Required()>
        Public Property DataPrimeiraParcelaGrupo As Date?

        <Required()>
        Public Property GrupoPlanoIndexador As Integer

        <Required()>
        Public Property CobrarJurosPrimeiroPeriodo As Global.UAUApi.Models.Venda.EnumeradoresVenda.SimNao

        Public Property DataCalculoReajuste As Date?

        <Required()>
        Public Property PadraoCobranca As Integer

        Public Property ValorRecebimento As Decimal

        Public Property BancoDeposito As Short

        Public Property ContaDeposito As String

        Public Property Depositado As Global.UAUApi.Models.Venda.EnumeradoresVenda.SimNao

        Public Property DataDeposito As Date?

        Public Property Conciliado As Global.UAUApi.Models.Venda.EnumeradoresVenda.SimNao

        Public Property DataConciliacao As Date?

        <Required()>
        Public Property ValorResiduo As Decimal

        Public Property DataInicioSegundoJuros As Date?

        <Required()>
        Public Property TaxaSegundoJuros As Double

        <Required()>
        Public Property CobrarCorrecaoCusta As Global.UAUApi.Models.Venda.EnumeradoresVenda.SimNao

        <Required()>
        Public Property CobrarImpostoCusta As Global.UAUApi.Models.Venda.EnumeradoresVenda.SimNao

        <Required()>
        Public Property CobrarJurosAtrasoCusta As Global.UAUApi.Models.Venda.EnumeradoresVenda.SimNao

        <Required()>
        Public Property CobrarMultaCusta As Global.UAUApi.Models.Venda.EnumeradoresVenda.SimNao

        <Required()>
        Public Property CobrarTaxaAdministracaoCusta As Global.UAUApi.Models.Venda.EnumeradoresVenda.SimNao

        Public Property TipoDaCusta As Integer

        Public Property ObservacaoCusta As String

        Public Property OrigemCusta As Global.UAUApi.Models.Venda.EnumeradoresVenda.OrigemCusta

        <Required()>
        Public Property RepassarValorLocadorCusta As Global.UAUApi.Models.Venda.EnumeradoresVenda.SimNao

        <Required()>
        Public Property DiasCarenciaMultaJurosAtraso As Integer

        <Required()>
        Public Property DiasCarenciaCorrecaoAtraso As Integer

        <Required()>
        Public Property CobrarJurosProRata As Global.UAUApi.Models.Venda.EnumeradoresVenda.SimNao

        <Required()>
        Public Property TipoSeguro As Global.UAUApi.Models.Venda.EnumeradoresVenda.TipoDeSeguro

        <Required()>
        Public Property CobrarJurosProRataPrimeiroMes As Global.UAUApi.Models.Venda.EnumeradoresVenda.SimNao

        Public Property ValorDescontoCondicional As Decimal

        <Required()>
        Public Property DataInicioPeriodoAluguel As Date?

        Public Property HistoricoPadraoDeposito As String

        ''' <summary>
        ''' Nullable Integer, so Nothing here stays distinct from an explicit 0.
        ''' </summary>
        Public Property MeioPreferencialDeRecebimento As Integer?

#End Region

    End Class

End Namespace
