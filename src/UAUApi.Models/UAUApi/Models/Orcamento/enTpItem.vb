' Item type with explicit codes atividade 0, servico 1 and ambos 2, the same as Obras' enTpItem.
Namespace UAUApi.Models.Orcamento
    Public Enum enTpItem
        atividade = 0
        servico = 1
        ambos = 2
    End Enum
End Namespace
