' Item type with explicit codes atividade 0, servico 1 and ambos 2, the same as Orcamento's
' enTpItem.
Namespace UAUApi.Models.Obras
    Public Enum enTpItem
        atividade = 0
        servico = 1
        ambos = 2
    End Enum
End Namespace
