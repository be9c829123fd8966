Namespace UAUApi.Models.SubGrupoPat
    Public Enum EnumPermissaoUAU
        SemAcesso = 1           ' - Sem acesso 
        Consulta = 2            ' - Consulta 
        Emissao = 4             ' - Emissão 
        Inclusao = 8            ' - Inclusão 
        Alteracao = 16          ' - Alteração 
        Exclusao = 32           ' - Exclusão 
        Autorizacao_Aprovacao = 64 ' - Autorização/Aprovação 
        SemValorAtribuido = -1  ' - Sem valor atribuído 
    End Enum

    Public Enum ConsultarPor
        Codigo
        Descricao
        CodigoGrupo
        Todos
    End Enum

End Namespace
