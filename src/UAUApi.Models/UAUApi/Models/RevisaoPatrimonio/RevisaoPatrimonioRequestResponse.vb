Namespace UAUApi.Models.RevisaoPatrimonio

    ''' <summary>
    ''' The codes of Comp's EnumPermissaoUAU (powers of two, SemValorAtribuido -1), to which the route hands the value.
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
