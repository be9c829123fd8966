Namespace UAUApi.Models.RevisaoPatrimonio

    ''' <summary>
    ''' Sequential 0 to 7, so SemValorAtribuido is 7, not -1.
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
        CodigoRevisao = 0
        NumeroPatrimonio = 1
        NumeroPatrimonioEDescricaoRevisao = 2
        NumPatrimonioECodRevisaoPat = 3
        NumPatrimonioEDiferenteDeCodRevPat = 4
        ''' <summary>
        ''' Implicitly 5, one past NumPatrimonioEDiferenteDeCodRevPat.
        ''' </summary>
        Todos
    End Enum

    Public Enum ConsultarItensRevisaoPor
        CodigoRevisao = 0
        CodigoItemEcodigoRevisao = 1
    End Enum

End Namespace
