Namespace UAUApi.Models.GrupoPatrimonio
    ''' <summary>
    ''' Same 0 to 7 numbering as the MarcaModelo copy, so a value cast between the two keeps its
    ''' meaning.
    ''' </summary>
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
        Todos
    End Enum

End Namespace
