' Bundles a contract's items, approvals, discounts and attachment count; only aprovacoes starts as
' an empty list, the rest start as Nothing.
Namespace IntegracaoMobileAPI.ContratoMaterialServico.DTOs

  Public Class GetDetalhesContratoDTO
    Public Property itens As List(Of GetItensContratoDTO)
    Public Property aprovacoes As List(Of GetAprovacoesContratoDTO) = New List(Of GetAprovacoesContratoDTO)
    Public Property qntAnexos As Integer
    Public Property descontos As List(Of ConsultarDescontosContratoDTO)
  End Class

End Namespace
