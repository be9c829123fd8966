Namespace UAUApi.Models.RevisaoGeral

    ''' <summary>
    ''' The codes of Comp's EnumPermissaoUAU (powers of two), to which the route hands the value, as in Seguranca.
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

    ''' <summary>
    ''' These values are explicit but match the three-member ConsultarPor enums elsewhere.
    ''' </summary>
    Public Enum ConsultarPor
        Codigo = 0
        Descricao = 1
        Todos = 2
    End Enum

    Public Enum ConsultarItensRevisaoPor
        CodigoRevisao = 0
        CodigoItemEcodigoRevisao = 1
    End Enum

End Namespace
