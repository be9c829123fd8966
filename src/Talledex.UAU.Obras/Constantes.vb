''' <summary>
''' Values of the works part passed to the unit conversion and similar calls.
''' </summary>
Public Module Constantes

    ''' <summary>
    ''' GerConversaoUnid.Converter type for quantities: the value is multiplied by the factor.
    ''' </summary>
    Public Const DOMINIO_UNID_MEDIDA_QTDE_PRODUTO As Byte = 0

End Module
