' Declares four three-member enums, each implicitly numbered 0 to 2 in declaration order, so
' inserting a member shifts the values of those after it.
Namespace UAUApi.Models.Pessoas
    Public Enum EnumTipoPessoa
        Fisica
        Juridica
        Todas
    End Enum

    Public Enum EnumStatusAtivoInativoFiltro
        Ativo
        Inativo
        Ambos
    End Enum

    ''' <summary>
    ''' Same numbering as EnumStatusAtivoInativoFiltro: Ativos 0, Inativos 1, Ambos 2.
    ''' </summary>
    Public Enum EnumStatus
        Ativos
        Inativos
        Ambos
    End Enum

    Public Enum EnumTelefonePessoa
        Nenhum
        OutraPessoa
        PessoaAtual
    End Enum
End Namespace
