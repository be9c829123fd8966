' Describes one installment of a payment process, with dates, amounts, payment channel data and
' confirmation fields; lists of it arrive through ManutencaoParcelas.listaNovasParcelas. Every
' property carries Required, so when DataAnnotations validation runs, how strict each one is
' depends on its type, as noted below.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.ProcessoPagamento
Public Class Parcelas
    ''' <summary>
    ''' Required only rejects Nothing, so on non-nullable value types such as this Integer, the
    ''' Double amounts and the Byte flags it never fails; an unset field keeps its default, for
    ''' example 0.
    ''' </summary>
    <Required>
    Public Property Numero As Integer
    <Required>
    Public Property DataVencimento As DateTime
    <Required>
    Public Property DataPagamento As DateTime
    <Required>
    Public Property Valor As Double
    <Required>
    Public Property Provisionado As Byte
    <Required>
    Public Property ValorTotalDocumentoFiscal As Double
    <Required>
    Public Property Status As Integer
    ''' <summary>
    ''' For String properties Required rejects Nothing, an empty string and whitespace-only text by
    ''' default, so every text field here must be filled in to pass.
    ''' </summary>
    <Required>
    Public Property FormaPagamento As String
    <Required>
    Public Property Prioridade As Byte
    <Required>
    Public Property UsuarioConfirmouData As String
    <Required>
    Public Property UsuarioConfirmouValor As String
    <Required>
    Public Property UsuarioConfirmouQuantidade As String
    <Required>
    Public Property UsuarioConfirmouEmissao As String
    <Required>
    Public Property ConfirmarDVQ As String
    <Required>
    Public Property ConfirmarEmissao As Byte
    <Required>
    Public Property TipoEmissao As String
    <Required>
    Public Property Nominal As String
    <Required>
    Public Property Acrescimo As Double
    <Required>
    Public Property Desconto As Double
    <Required>
    Public Property DocumentoFiscalEntregue As Byte
    ''' <summary>
    ''' Although the type is Nullable, a value of Nothing fails Required; the same holds for every
    ''' Nullable(Of ...) property below, such as CodigoCedente and NovoBeneficiario.
    ''' </summary>
    <Required>
    Public Property DataConferenciaDataProcesso As Nullable(Of DateTime)
    <Required>
    Public Property DataConferenciaValor As Nullable(Of DateTime)
    <Required>
    Public Property DataConferenciaQuantidade As Nullable(Of DateTime)
    <Required>
    Public Property CodigoDeBarras As String
    <Required>
    Public Property PixCopiaCola As String
    <Required>
    Public Property TXID As String
    <Required>
    Public Property AgenciaCedente As String
    <Required>
    Public Property CodigoCedente As Nullable(Of Integer)
    <Required>
    Public Property TipoPagamento As Nullable(Of Byte)
    <Required>
    Public Property GrupoParcelas As String
    <Required>
    Public Property NumeroDocumentofiscal As String
    <Required>
    Public Property ObservacaoPagamento As String
    <Required>
    Public Property ObservacaoEntrega As String
    <Required>
    Public Property DataDocumentoFiscal As Nullable(Of DateTime)
    <Required>
    Public Property DataEnvioAoBanco As Nullable(Of DateTime)
    <Required>
    Public Property NossoNumero As String
    <Required>
    Public Property ObraFiscal As String
    <Required>
    Public Property EnderecoEntrega As String
    <Required>
    Public Property EnderecoPagamento As String
    <Required>
    Public Property NumeroRegistro As Nullable(Of Short)
    <Required>
    Public Property HistoricoLancamentoContabil As String
    <Required>
    Public Property CategoriaMovimentacaoFinanceira As String
    <Required>
    Public Property HistoricoLancamentoContabilPago As String
    <Required>
    Public Property Convenio As String
    <Required>
    Public Property DataAprovacaoEmissao As Nullable(Of DateTime)
    <Required>
    Public Property UsuarioAprovouEmissao As String
    <Required>
    Public Property DataInicioReajuste As Nullable(Of DateTime)
    <Required>
    Public Property IndiceReajuste As String
    ''' <summary>
    ''' As a Boolean it always passes Required; an omitted value reads as False.
    ''' </summary>
    <Required>
    Public Property EnviadoComoRiscoSacado As Boolean
    ''' <summary>
    ''' Banco is a Short, so Required never fails; Conta below is text and must be non-blank.
    ''' </summary>
    <Required>
    Public Property Banco As Short
    <Required>
    Public Property Conta As String
    <Required>
    Public Property NovoBeneficiario As Nullable(Of Integer)
End Class
End Namespace
