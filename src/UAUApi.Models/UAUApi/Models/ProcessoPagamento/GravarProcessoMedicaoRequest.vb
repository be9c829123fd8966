' Request models for recording a payment process from a contract measurement, identified by
' company, contract and measurement number. The top request holds process parameters, an optional
' fiscal document split into service and material parts, installments with their discounts, and
' optional measured items. Validation uses DataAnnotations Required markers, and FluentValidation
' validator classes are named on the top request and on the measured item type.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation.Attributes


Namespace UAUApi.Models.ProcessoPagamento


    ''' <summary>
    ''' The attribute names the FluentValidation class for this request, on top of the Required
    ''' markers on its properties.
    ''' </summary>
    <Validator(GetType(GravarProcessoMedicaoRequestValidation))>
    Public Class GravarProcessoMedicaoRequest

        ''' <summary>
        ''' Required only rejects Nothing, so on a non-nullable Short it accepts any value,
        ''' including 0.
        ''' </summary>
        <Required>
        Public Property Empresa As Short

        <Required>
        Public Property Contrato As Integer

        <Required>
        Public Property Medicao As Integer

        <Required>
        Public Property MesPlanejamento As Date

        Public Property ControlarEstoque As Byte

        Public Property AcompanhaEntrega As Byte

        ''' <summary>
        ''' Nullable, so the delivery forecast may be left out.
        ''' </summary>
        Public Property DataPrevisaoEntrega As Date?

        Public Property HistoricoLancContabilApagar As String

        Public Property HistoricoLancContabilPago As String

        Public Property HistoricoLancContabilDescNormalMed As String

        Public Property CategoriaMovimentacaoFinanceira As String


        <Required>
        Public Property Parametro As ParametroProcesso

        Public Property DocumentoFiscal As DocumentoFiscalMedicao

        ''' <summary>
        ''' Required rejects a missing list but not an empty one.
        ''' </summary>
        <Required>
        Public Property Parcelas As List(Of ParcelaProcessoMedicao)

        ''' <summary>
        ''' Optional; each element's type names its own validator class.
        ''' </summary>
        Public Property Itens As List(Of ItensProcessoMedicao)

    End Class


    ''' <summary>
    ''' Interest, penalty and readjustment settings for the process; the nullable members may be
    ''' omitted.
    ''' </summary>
    Public Class ParametroProcesso

        Public Property CodigoDepartamento As String

        Public Property TaxaJuros As Double

        Public Property TaxaMulta As Double

        Public Property TipoJuros As Byte

        Public Property Retroagir As Int16

        Public Property IndiceReajuste As String

        Public Property DataIncioReajuste As Date?

        Public Property CodigoMunicipio As Int32?

        Public Property VincularDocFiscalTodosProcessos As Boolean?

    End Class

    ''' <summary>
    ''' Fuller installment shape that carries its own fiscal document, barcode and Pix fields.
    ''' </summary>
    Public Class ParcelaProcesso

        <Required>
        Public Property Datavencimento As Date

        <Required>
        Public Property Valor As Double

        Public Property Descontos As List(Of DescontoParcela)

        Public Property DocumentoFiscal As DocumentoFiscal

        Public Property Banco As String

        Public Property Conta As String

        Public Property Convenio As String

        Public Property TipoEmissao As String

        Public Property FormaPagamento As String

        Public Property TipoPagamento As String

        Public Property CodigoDeBarras As String

        Public Property PixCopiaCola As String
        Public Property TXID As String

    End Class

    ''' <summary>
    ''' Installment shape for measurements, without the per-installment fiscal document, barcode and
    ''' Pix fields of ParcelaProcesso.
    ''' </summary>
    Public Class ParcelaProcessoMedicao

        <Required>
        Public Property Datavencimento As Date

        <Required>
        Public Property Valor As Double

        Public Property Descontos As List(Of DescontoParcela)

        Public Property Banco As String

        Public Property Conta As String

        Public Property Convenio As String

        Public Property TipoEmissao As String

        Public Property FormaPagamento As String

        Public Property TipoPagamento As String

    End Class

    ''' <summary>
    ''' A discount applied to an installment, with its own value and due date.
    ''' </summary>
    Public Class DescontoParcela

        Public Property Descricao As String

        <Required>
        Public Property Valor As Double

        <Required>
        Public Property DataVencimento As Date

        Public Property Cap As String

        Public Property HistoricoLancamentoContabil As String

    End Class

    ''' <summary>
    ''' Keeps the service and material fiscal documents apart, each with the Required rules of
    ''' DocumentoFiscal.
    ''' </summary>
    Public Class DocumentoFiscalMedicao

        Public Property DocumentoFiscalServico As DocumentoFiscal
        Public Property DocumentoFiscalMaterial As DocumentoFiscal

    End Class

    Public Class DocumentoFiscal
        Public Property NumeroNota As Integer
        Public Property SerieNota As String
        <Required>
        Public Property EspecieNota As String
        ''' <summary>
        ''' Being nullable, this Required field does reject a missing value, unlike the value-type
        ''' fields marked Required elsewhere.
        ''' </summary>
        <Required>
        Public Property TipoNota As Byte?
        <Required>
        Public Property NFEletronica As Byte?

        Public Property ChaveNFe As String

    End Class

    Public Class ItensProcesso

        <Required>
        Public Property Item As String

        <Required>
        Public Property Quantidade As Double

        <Required>
        Public Property Preco As Double

        Public Property Cap As String

        Public Property CategoriaMovimentacaoFinanceira As String

        <Required>
        Public Property Unidade As String

        ''' <summary>
        ''' A Required list here, whereas VinculoPL on ItensProcessoMedicao is optional.
        ''' </summary>
        <Required>
        Public Property VinculoPL As List(Of VinculoPL)

        Public Property CodJustificativa As Integer
        Public Property Justificativa As String


    End Class

    ''' <summary>
    ''' Measured item, tied to the contract through NumeroItemContrato rather than a free item code.
    ''' </summary>
    <Validator(GetType(ProcessoItensMedicaoRequestValidation))>
    Public Class ItensProcessoMedicao

        <Required>
        Public Property NumeroItemContrato As Integer

        <Required>
        Public Property ItemMedicao As String

        <Required>
        Public Property Quantidade As Double

        <Required>
        Public Property Preco As Double

        Public Property Cap As String

        Public Property CategoriaMovimentacaoFinanceira As String

        Public Property VinculoPL As List(Of VinculoPLMedicao)


    End Class

End Namespace
