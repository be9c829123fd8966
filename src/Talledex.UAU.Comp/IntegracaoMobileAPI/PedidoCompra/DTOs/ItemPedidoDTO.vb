' Carries a shorter set of item fields, each with the same name and type as in
' DetalhesItemPedidoDTO, with no logic.
Namespace IntegracaoMobileAPI.PedidoCompra.DTOs
<System.Runtime.InteropServices.ComVisible(False)>
Public Class ItemPedidoDTO
    Public Property EmpresaItem As Integer
    Public Property ObraItem As String
    Public Property Cod_ped As Integer
    Public Property NumItemPed As Integer
    Public Property CodItem As String
    Public Property DescItem As String
    Public Property UnidItem As String
    Public Property QtdeItem As Double
    Public Property PrecoItem As Double
    ''' <summary>
    ''' ValrTotalItem is stored on its own and never derived, so QtdeItem 2.5 and PrecoItem 10 give
    ''' 25 only if the caller sets it.
    ''' </summary>
    Public Property ValrTotalItem As Double
    Public Property DtEntregaItem As Date
    Public Property ObservacaoItem As String
    Public Property DtSolicitacaoPed As Date
    Public Property UsrSolicitacaoPed As String
    Public Property NomeUsrSolicitacaoPed As String
    Public Property Tipo_ped As Integer
    Public Property DescTipoPed As String
    Public Property contratoItem As Integer
    Public Property DescContratoItem As String
    Public Property EspecificacaoItem As String
End Class
End Namespace
