' Stock requisition status, implicitly Enviada 0, Separada 1, Entregue 2.
Namespace IntegracaoMobileAPI.RequisicaoEstoque
Public Enum StatusRequisicaoEstoque
    Enviada
    Separada
    Entregue
End Enum

End Namespace
