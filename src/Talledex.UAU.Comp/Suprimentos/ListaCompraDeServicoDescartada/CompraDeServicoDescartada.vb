' Adds no members, so it has exactly the properties of PedidoDeServicoNaoCotado.
Imports Talledex.UAU.Comp.Suprimentos.ListaPedidoNaoCotado

Namespace Suprimentos.ListaCompraDeServicoDescartada
    Public Class CompraDeServicoDescartada
        Inherits PedidoDeServicoNaoCotado

    End Class
End Namespace
