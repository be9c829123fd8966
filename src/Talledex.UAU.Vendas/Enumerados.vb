''' <summary>
''' Enums the campaign and portfolio managers of this library name through Enumerados.
''' </summary>
Public Class Enumerados

    ''' <summary>
    ''' Why a discount campaign changed, given when its history comment is written.
    ''' </summary>
    Public Enum MotivoAlteracaoCampanha
        AlteracaoManual
    End Enum

    ''' <summary>
    ''' Index type of a sale in the receivables fund export; Nenhum, no index, is the unset value 0.
    ''' </summary>
    Public Enum eTipoIndice
        Nenhum = 0
        IGPM = 1
        INCC = 2
    End Enum

End Class
