' Declares three COM-visible enumerations with explicit integer values for pending-approval cases,
' pending-approval types and order types.
Namespace Aprovacao.Enumeradore

<System.Runtime.InteropServices.ComVisible(True)>
Public Enum CasoAprovacaoPendente
    ''' <summary>
    ''' Numbering starts at 1 here, while the other two enums start at 0.
    ''' </summary>
    Caso1 = 1
	Caso2 = 2
	Caso3 = 3
	Caso4 = 4
    Caso5 = 5
End Enum

<System.Runtime.InteropServices.ComVisible(True)>
Public Enum TipoAprovacaoPendente
    TipoAprovacaoContrato = 0
    TipoAprovacaoPedido = 1
    TipoAprovacaoMedicao = 2
    TipoAprovacaoSimulacao = 3
    TipoAprovacaoPainel = 4
End Enum

<System.Runtime.InteropServices.ComVisible(True)>
Public Enum TipoPedidoCot
    ''' <summary>
    ''' Values are explicit and not in declaration order, so each member's number identifies it, not
    ''' its position; 5 is unused.
    ''' </summary>
    Material = 0
    Adiantamento = 1
    Patrimonio = 3
    ManutençaoPatrimonio = 7
    ContrMaterial = 4
    Emergencial = 6
    Servicos = 2
End Enum

End Namespace
