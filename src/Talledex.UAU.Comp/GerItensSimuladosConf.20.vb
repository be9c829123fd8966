Imports Talledex.UAU
Imports System.Data.SqlClient
Imports Talledex.Utils
Imports Talledex.UAU.Infra.WcfHelpers

Partial Public Class GerItensSimuladosConf
#Region " Types "
    ''' <summary>
    ''' Tipo do reaproveitamento.
    ''' </summary>
    Public Enum enumTipoReaproveitamentoCompra
        ''' <summary>
        ''' Emissão de Ordem Complementar de compra.
        ''' </summary>
        Compra
        ''' <summary>
        ''' Emissão de não cotado ou faturamento.
        ''' </summary>
        NaoCotado
    End Enum
#End Region
End Class

''' <summary>
''' Record for one reused purchase-order item, holding the company, Obra, order number, quotation,
''' and request number and item it belongs to.
''' </summary>
Public Class DadosItemOCReaproveitamento
    Public Property Empresa As Short
    Public Property Obra As String
    Public Property NumeroOC As Integer
    Public Property Cotacao As Integer
    Public Property CodItemOC As String
    Public Property ItemOC As Short
    Public Property NumPedido As Integer
    Public Property ItemPed As Short
    ''' <summary>
    ''' Decimal keeps fractional quantities exact, with no floating-point rounding.
    ''' </summary>
    Public Property QtdeProc As Decimal
    Public Property QtdeCot_Temp As Double
    Public Property Cotacao_Temp As Integer
    Public Property CodInsumo As String
End Class
