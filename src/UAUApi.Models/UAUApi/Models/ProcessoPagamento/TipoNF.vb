' Invoice kind numbered by position: Estadual 0, Municipal 1.
Namespace UAUApi.Models.ProcessoPagamento

    Public Enum TipoNF
        Estadual
        Municipal
    End Enum

End Namespace
