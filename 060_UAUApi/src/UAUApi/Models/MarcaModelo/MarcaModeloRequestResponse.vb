Namespace UAUApi.Models.MarcaModelo
    ''' <summary>
    ''' Sequential 0 to 7 with SemValorAtribuido at 7. Unlike Seguranca.EnumPermissaoUAU, these are
    ''' not bit values.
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
