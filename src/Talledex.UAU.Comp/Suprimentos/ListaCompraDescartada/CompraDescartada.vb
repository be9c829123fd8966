' Adds no members, so it has exactly what PedidosNaoCotados provides.
Imports Talledex.UAU.Comp.Suprimentos.ListaPedidoNaoCotado

Namespace Suprimentos.ListaCompraDescartada
    Public Class CompraDescartada
        Inherits PedidosNaoCotados
    End Class
End Namespace
