Namespace UAUApi.Models.GrupoRelacionamento
    ''' <summary>
    ''' Explicit 0 to 2, the same numbering as EnumAtInatDivulg in Prospect.
    ''' </summary>
    Public Enum EnumAtInatGrupoRelacionamento
        Ativo = 0              ' - Ativo 
        Inativo = 1            ' - Inativo 
        Todos = 2              ' - Todos
    End Enum
End Namespace
