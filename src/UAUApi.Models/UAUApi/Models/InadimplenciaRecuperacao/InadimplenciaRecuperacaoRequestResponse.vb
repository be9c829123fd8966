' Delinquency recovery enums: recovery status, the outcome of deleting a stage, and a stage status
' filter, each numbered by position from 0.
Namespace UAUApi.Models.InadimplenciaRecuperacao
    Public Enum StatusRecuperacao
        Ativo
        Concluido
        Cancelado
    End Enum

    Public Enum TipoExcluirEtapa
        Excluiu
        HaObs
        HaEtapa
    End Enum

    Public Enum AtivoInativoEtapa
        Ativo
        Inativo
        Todos
    End Enum

End Namespace
