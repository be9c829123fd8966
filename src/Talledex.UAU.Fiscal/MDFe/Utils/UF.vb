Namespace MDFe.Utils

    ''' <summary>
    ''' The value MDFeUtil.ConverteUF gives when the text names no state (it falls to 0).
    ''' </summary>
    Public Enum UF
        NaoDefinido = 0
    End Enum

End Namespace
