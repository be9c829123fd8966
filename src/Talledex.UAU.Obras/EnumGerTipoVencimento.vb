''' <summary>
''' Values passed to GerTipoVencimento's business-day calls.
''' </summary>
Public Class EnumGerTipoVencimento

    ''' <summary>
    ''' Holiday set for RetornaDataUtil's bTipo: NAO_UTILIZA (0) uses no company or site holidays,
    ''' only the general ones.
    ''' </summary>
    Public Enum TIPO_VENCIMENTO As Byte
        NAO_UTILIZA = 0
    End Enum

End Class
