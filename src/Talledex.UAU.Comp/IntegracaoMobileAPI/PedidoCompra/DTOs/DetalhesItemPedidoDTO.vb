' Carries a flat set of item and order fields as auto-implemented properties with no logic or
' validation, so each value is only what the code filling it assigns.
Namespace IntegracaoMobileAPI.PedidoCompra.DTOs
''' <summary>
''' ComVisible(False) keeps this class out of COM type export even when the assembly itself is
''' COM-visible.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class DetalhesItemPedidoDTO
    Public Property UnidItem As String
    Public Property QtdeItem As Double
    Public Property PrecoItem As Double
    Public Property ValrTotalItem As Double
    Public Property EmpresaItem As Integer
    Public Property ObraItem As String
    Public Property NumItemPed As Integer
    Public Property CodItem As String
    Public Property DescItem As String
    Public Property ObservacaoItem As String
    ''' <summary>
    ''' Date properties that are never assigned hold Date.MinValue, not Nothing, so a consumer
    ''' cannot tell a missing date from that minimum value.
    ''' </summary>
    Public Property DtSolicitacaoPed As Date
    Public Property UsrSolicitacaoPed As String
    Public Property NomeUsrSolicitacaoPed As String
    Public Property ObservacaoPed As String
    Public Property Tipo_ped As Integer
    Public Property DescTipoPed As String
    Public Property Cod_ped As Integer
    Public Property DtInicioServItem As Date
    Public Property contratoItem As Integer
    Public Property DescContratoItem As String
    Public Property DtEntregaItem As Date
    Public Property EspecificacaoItem As String
    Public Property Estagio As Integer
    Public Property Cotacao As Integer
    Public Property PrecoOrc As Double
    Public Property Estoque As Integer
    Public Property QuemAlt As String
    Public Property DataAlt As Date
    Public Property CatItem As String
    Public Property QntEstoque As Double
    Public Property QntComprada As Double
    Public Property QntAprovada As Double
    Public Property UltPreco As Double
    ''' <summary>
    ''' The two decimal-place counts are plain integers that default to 0, and nothing in this class
    ''' applies them to any value.
    ''' </summary>
    Public Property CasasDecimaisPreco As Integer
    Public Property CasasDecimaisQtde As Integer
End Class
End Namespace
