Namespace UAUApi.Models.SubGrupoPat
    Public Enum EnumPermissaoUAU
        SemAcesso = 0           ' - Sem acesso 
        Consulta                ' - Consulta 
        Emissao                 ' - Emissão 
        Inclusao                ' - Inclusão 
        Alteracao               ' - Alteração 
        Exclusao                ' - Exclusão 
        Autorizacao_Aprovacao   ' - Autorização/Aprovação 
        SemValorAtribuido       ' - Sem valor atribuído 
    End Enum

    Public Enum ConsultarPor
        Codigo
        Descricao
        CodigoGrupo
        Todos
    End Enum

End Namespace
