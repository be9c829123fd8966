' Declares three enums numbered 0 to 2; this EnumStatusAtivoInativoFiltro matches the Pessoas one
' member for member.
Namespace UAUApi.Models.Reserva
    Public Enum TipoCAP
        Geral
        AcrescimoDesconto
        Todos
    End Enum

    Public Enum EnumParamObra
        Obra
        Adm
        Avulso
    End Enum

    Public Enum EnumStatusAtivoInativoFiltro
        Ativo
        Inativo
        Ambos
    End Enum

End Namespace
