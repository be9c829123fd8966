' Numbers the four REINF event groups from 1 to 4, so zero has no name.
Namespace EFDREINF.Enumeradores
    Public Enum EnGrupoEvento
        Tabela = 1
        NaoPeriodicos = 2
        Periodicos = 3
        GrupoQuatro = 4
    End Enum
End Namespace
