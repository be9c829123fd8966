Partial Public Class GerIntegracaoSPC

    ''' <summary>
    ''' Values are explicit, so reordering members never changes their integers.
    ''' </summary>
    Public Enum EnumTipoSistemaSPC
        Integra = 0
        Sophus = 1
    End Enum

    Public Enum EnumTipoPessoaSpcBrasil
        fisica = 0
        juridica = 1
    End Enum

    Public Enum EnumAcaWsSpcBrasil
        inserir = 0
        excluir = 1
    End Enum

End Class
