' Commission control states, numbered by position from NAO_LIBERADA 0 to BLOQUEADA 4.
Namespace UAUApi.Models.Comissao
    Public Enum StatusControleComissao
        NAO_LIBERADA
        LIBERADA
        PAGA
        CANCELADA
        BLOQUEADA
    End Enum
End Namespace
