' Record actions (Inserir 0 to Cancelar 3) and FVS levels (Servico 0 to Estrutura 2), both
' numbered by position.
Namespace UAUApi.Models.Fvs
    Public Enum AcaoRegistro
        Inserir
        Alterar
        Excluir
        Cancelar
    End Enum

    Public Enum NivelFVS
        Servico
        Unidade
        Estrutura
    End Enum
End Namespace
