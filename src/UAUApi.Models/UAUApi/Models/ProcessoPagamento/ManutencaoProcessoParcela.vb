' Holds the installment part of a process maintenance request and is carried in
' ManutencaoProcessoRequest.Parcela. Only Numero is marked required; every other field is a
' nullable value type or a string, so each can arrive as Nothing. The attached FluentValidation
' validator checks it.
Imports System.ComponentModel.DataAnnotations
Imports FluentValidation
Imports FluentValidation.Attributes
Namespace UAUApi.Models.ProcessoPagamento
    <Validator(GetType(ManutencaoProcessoParcelaValidation))>
    Public Class ManutencaoProcessoParcela
        <Required>
        Public Property Numero As Integer
        ''' <summary>
        ''' As Byte?, Prioridade and Provisionado accept only 0 through 255 when given.
        ''' </summary>
        Public Property Prioridade As Byte?
        Public Property Provisionado As Byte?
        Public Property TipoEmissao As String
        Public Property DataVencimento As Date?
        Public Property DataProrrogacao As Date?
        Public Property FormaPagamento As String
        Public Property TipoPagamento As String
        Public Property Nominal As String
        Public Property CodigoDeBarras As String
        Public Property ObservacaoPagamento As String
        Public Property ObservacaoEntrega As String
        Public Property ObraFiscal As String
        Public Property HistoricoLancContabil As String
        Public Property CategoriaMovFinanceira As String
        Public Property HistoricoLancContabilPago As String
        ''' <summary>
        ''' Banco is a numeric code, while Conta and Convenio are strings, so leading zeros in those
        ''' two are kept.
        ''' </summary>
        Public Property Banco As Short?
        Public Property Conta As String
        Public Property Convenio As String
        Public Property DataInicioReajuste As Date?
        Public Property IndiceReajuste As String

        Public Property NovoBeneficiario As Integer?
        Public Property PixCopiaCola As String
    End Class

End Namespace
