' Pairs one DetalhesItemPedidoDTO with a list of PermissaoUsuarioDTO entries so both travel in one
' object.
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Validator.DTOs

Namespace IntegracaoMobileAPI.PedidoCompra.DTOs
    Public Class DetalhesItemPedidoEPermissoesDTO

        Public Property item As DetalhesItemPedidoDTO
        Public Property permissoes As List(Of PermissaoUsuarioDTO)

    End Class
End Namespace
