' Defines a plain data model for a proposal record: a single class with only auto-implemented
' properties and no methods or shared state. DataAnnotations Required attributes mark the fields
' that a validator must find present. Nullable types (Integer?, Date?, Double? and others) mark
' values that may legitimately be Nothing.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Proposta
    ''' <summary>
    ''' The Required attributes only take effect when something runs validation over an instance,
    ''' such as Validator.TryValidateObject or framework model binding; setting properties directly
    ''' performs no checks.
    ''' </summary>
    Public Class Proposta
        ''' <summary>
        ''' Being nullable and not Required, this can be Nothing and still pass validation.
        ''' </summary>
        Public Property numProposta As Integer?
        <Required>
        Public Property codigoEmpresa As Short
        <Required>
        Public Property codigoObra As String
        <Required>
        Public Property tipoContrato As Byte
        <Required>
        Public Property dataProposta As Date
        <Required>
        Public Property codigoCliente As Integer
        <Required>
        Public Property codigoVendedor As Integer
        <Required>
        Public Property valorTotalProposta As Double
        Public Property desconto As Double
        Public Property acrescimo As Double
        <Required>
        Public Property periodoValidade As Integer
        <Required>
        Public Property usuarioCadastro As String
        ''' <summary>
        ''' Neither Required nor nullable, so if never assigned it reads as Date.MinValue (January 1
        ''' of year 1) rather than Nothing.
        ''' </summary>
        Public Property dataCadastro As Date
        Public Property codigoHierarquia As Integer?
        Public Property numComissao As Short
        Public Property juros As Double
        Public Property multa As Double
        Public Property jurosContrato As Byte
        Public Property reajusteAnual As Byte
        Public Property gerarResiduo As Byte
        Public Property qtdeDiasCarenciaAtraso As Short
        Public Property numMesRetroagirIdx As Short
        Public Property correcaoAtraso As Byte
        Public Property correcaoProRata As Byte
        Public Property cobrarTaxaBoleto As Byte
        Public Property carenciaAtrasoCorrecao As Short
        Public Property antecipaCorrecao As Byte
        Public Property cobrarJurosRecPosChave As Byte
        Public Property zerarCorrecaoNegativa As Boolean
        Public Property antecipaJurosLinear As Boolean
        Public Property juroAtrasoMensal As Boolean
        Public Property correcaoCrescente As Boolean
        Public Property correcaoAtrasoPerson As Boolean
        Public Property jurosAnual As Byte
        <Required>
        Public Property periodoMesJuros As Short
        Public Property multaFracionada As Boolean
        <Required>
        Public Property periodoMesReajuste As Short
        Public Property anteciparCorrecaoAniverCont As Boolean
        Public Property hitoricoLancamento As String
        Public Property historicoParcRecebidas As String
        Public Property historicoLancJurosCorrecao As String
        Public Property usurAprovouProposta As String
        ''' <summary>
        ''' Unlike dataProposta, these approval, cancellation and confirmation dates are nullable,
        ''' so each can stay Nothing regardless of whether its paired user string is filled.
        ''' </summary>
        Public Property dataAprovouProposta As Date?
        Public Property usrCancelouProposta As String
        Public Property datacancelamentoProposta As Date?
        Public Property usrConfirmouProposta As String
        Public Property dataConfirmacaoProposta As Date?
        <Required>
        Public Property statusAprovacaoProposta As Byte
        <Required>
        Public Property statusProposta As Byte
        Public Property planoIndexador As Byte
        <Required>
        Public Property dataBaseResiduo As Date
        ''' <summary>
        ''' Nothing here differs from 0.0, so readers must check HasValue before using Value, which
        ''' throws when empty.
        ''' </summary>
        Public Property valorProvisaoLongoPrazo As Double?
        Public Property valorProvisaoCurtoPrazo As Double?
        Public Property codVeiculoDivulgacao As Short?
        Public Property numFinalidade As Short?
        Public Property spedPisCofins As Boolean
        Public Property observacao As String
        Public Property procOportunidade As Double?
        Public Property AteHabiteSe As Boolean
        Public Property diaRepasseAluguel As Byte
        Public Property cobrarImposto As Byte
        Public Property cobrarTaxaAdmin As Byte
        Public Property dataIniContrato As Date?
        Public Property dataFimContrato As Date?
        Public Property fianca1 As String
        Public Property fianca2 As String
        Public Property fianca3 As String
        Public Property valorFianca As Double?
        Public Property dataFianca As Date?
        Public Property nomeSeguradora As String
        Public Property numApoliceSeguroIncendio As String
        Public Property valorSeguroIncendio As Double?
        Public Property dataSeguroIncendio As Date?
        Public Property tipoFianca As Byte
        Public Property atividade As Byte
        Public Property numContratoCEF As String
        Public Property numPadraoCobranca As Integer?
        Public Property numServicoFiscal As Integer?
        Public Property tributadoRET As Boolean
        Public Property numTributacaoRET As Short?
        Public Property UtilizarDescontoUltimaParc As Boolean
        ''' <summary>
        ''' These Byte? properties allow Nothing in addition to 0 to 255, so code reading them has
        ''' to treat Nothing separately from 0.
        ''' </summary>
        Public Property TipoContratoRec As Byte?
        Public Property MetodoAmortizacaoRec As Byte?
        Public Property IndicePrecoPreObraRec As Byte?
        Public Property IndicePrecoPosObraRec As Byte?
        Public Property AplicacaoJurosRec As Byte?
        Public Property JurosAnualPercentualRec As Double?
        ''' <summary>
        ''' Also a Byte?, so it follows the same Nothing-versus-0 distinction as the properties
        ''' above it.
        ''' </summary>
        Public Property TermoReserva As Byte?
    End Class

End Namespace
