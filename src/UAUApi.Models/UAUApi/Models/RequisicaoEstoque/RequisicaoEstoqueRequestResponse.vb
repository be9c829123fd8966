' Requisition status (Enviada 0 to Entregue 2) and item output status (NSeparado 0, Separada 1),
' numbered by position.
Namespace UAUApi.Models.RequisicaoEstoque
    Public Enum StatusRequisicao
        Enviada
        Separada
        Entregue
    End Enum

    Public Enum StatusSaidaItem
        NSeparado
        Separada
    End Enum
End Namespace
