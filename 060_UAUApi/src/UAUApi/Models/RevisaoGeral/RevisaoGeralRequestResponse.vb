Namespace UAUApi.Models.RevisaoGeral

    ''' <summary>
    ''' Sequential 0 to 7, unlike the power-of-two EnumPermissaoUAU in Seguranca.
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
