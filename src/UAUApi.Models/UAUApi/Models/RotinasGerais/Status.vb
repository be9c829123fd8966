' Generic status filter numbered by position: Ativo 0, Inativo 1, Ambos 2.
Namespace UAUApi.Models.RotinasGerais
    Public Enum Status
        Ativo
        Inativo
        Ambos
    End Enum
End Namespace
