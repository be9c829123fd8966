''' <summary>
''' Declares nine read-write properties for a general-parameter record, all ending in _Ipgr: three
''' typed as Byte, two as Boolean, and the rest as String or Integer.
''' </summary>
Public Interface IParametroGeralInfo 'For those who wanna access ParametroGeralInfo properties 
    Property NumCons_Ipgr As Integer
    Property Parametro_Ipgr As String
    Property Tipo_Ipgr As Byte
    Property Descr_Ipgr As String
    Property IntExtCons_Ipgr As Byte
    Property Valor_Ipgr As String
    Property ConsParam_Ipgr As Byte
    Property Restrito_Ipgr As Boolean
    Property MultiSelecao_Ipgr As Boolean
End Interface
