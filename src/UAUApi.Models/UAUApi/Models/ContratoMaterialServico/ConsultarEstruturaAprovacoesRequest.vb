' Describes the context of an approval structure lookup: company, obra, contract, an Integer valor
' and an approval type code. It also carries the simulacao, cotacao, medicao, solicitacao PL and
' pedido numbers, along with insumo, item and order-type fields.
Namespace UAUApi.Models.ContratoMaterialServico
Public Class ConsultarEstruturaAprovacoesRequest
    Public Property empresa As Short
    Public Property obra As String
    Public Property contrato As Integer
    Public Property valor As Integer
    Public Property tipoAprovacao As Integer
    Public Property numeroSimulacao As Integer
    Public Property numeroCotacao As Integer
    Public Property numeroMedicao As Integer
    Public Property numSolicitacaoPL As Integer
    Public Property numeroPedido As Integer
    Public Property insumo As String
    Public Property itemPedido As Integer
    Public Property TipoPedido As Integer
    Public Property NumItemPed As Integer
    Public Property CodItem As String
End Class
End Namespace
