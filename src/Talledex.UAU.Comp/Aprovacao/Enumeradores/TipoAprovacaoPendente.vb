' COM-visible pending-approval types: the first five take 0 to 4 in order, then PedidoExtrapolado
' is fixed at 6 and EmissaoPagamento at 9, leaving 5, 7 and 8 unassigned.
Imports System.Runtime.InteropServices

Namespace Aprovacao.Enumeradores
<ComVisible(True)>
Public Enum TipoAprovacaoPendente
    TipoAprovacaoContrato
    TipoAprovacaoPedido
    TipoAprovacaoMedicao
    TipoAprovacaoSimulacao
    TipoAprovacaoPainel
    TipoAprovacaoPedidoExtrapolado = 6
    TipoAprovacaoEmissaoPagamento = 9
End Enum
End Namespace
