' Holds approved and total counts for an approval structure together with its entries.
Namespace IntegracaoMobileAPI.ContratoMaterialServico.DTOs


  Public Class EstruturaDeAprovacoes
    Public Property QtdEstruturaAprovada As Integer
    Public Property QtdEstrutura As Integer
    Public Property EstruturaAprovacoes As List(Of GetEstruturaAprovacoesDTO)
  End Class
End Namespace
