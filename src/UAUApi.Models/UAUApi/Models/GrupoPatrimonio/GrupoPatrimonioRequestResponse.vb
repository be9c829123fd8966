Namespace UAUApi.Models.GrupoPatrimonio
    ''' <summary>
    ''' The codes of Comp's EnumPermissaoUAU (powers of two, SemValorAtribuido -1), to which the route
    ''' hands the value; the MarcaModelo copy has the same, so a value cast between the two keeps its meaning.
    ''' </summary>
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
        Todos
    End Enum

End Namespace
