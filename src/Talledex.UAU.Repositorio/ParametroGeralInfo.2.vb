''' <summary>
''' The same fields under the column names, as the callers that fill a ParametroGeralInfo name them;
''' the _Ipgr properties read and write the same values.
''' </summary>
Partial Public Class ParametroGeralInfo

''' <summary>
''' Each property here is a plain pass-through: the getter returns the stored value and the setter
''' keeps whatever it is given, with no checks, so a Nothing string is stored as is.
''' </summary>
Public Property NumCons_pgr() As Int32
    Get
        Return _NumCons_pgr
    End Get
    Set(ByVal Value As Int32)
        _NumCons_pgr = Value
    End Set
End Property

Public Property Parametro_pgr() As String
    Get
        Return _Parametro_pgr
    End Get
    Set(ByVal Value As String)
        _Parametro_pgr = Value
    End Set
End Property

''' <summary>
''' Byte-typed, like IntExtCons_pgr and ConsParam_pgr, so only values from 0 to 255 can be stored.
''' </summary>
Public Property Tipo_pgr() As Byte
    Get
        Return _Tipo_pgr
    End Get
    Set(ByVal Value As Byte)
        _Tipo_pgr = Value
    End Set
End Property

Public Property Descr_pgr() As String
    Get
        Return _Descr_pgr
    End Get
    Set(ByVal Value As String)
        _Descr_pgr = Value
    End Set
End Property

Public Property IntExtCons_pgr() As Byte
    Get
        Return _IntExtCons_pgr
    End Get
    Set(ByVal Value As Byte)
        _IntExtCons_pgr = Value
    End Set
End Property

''' <summary>
''' Unlike its neighbours, this name has no _pgr suffix, so callers must use Valor exactly as
''' written.
''' </summary>
Public Property Valor() As String
    Get
        Return _Valor
    End Get
    Set(ByVal Value As String)
        _Valor = Value
    End Set
End Property

Public Property ConsParam_pgr() As Byte
    Get
        Return _ConsParam_pgr
    End Get
    Set(ByVal Value As Byte)
        _ConsParam_pgr = Value
    End Set
End Property

''' <summary>
''' Boolean, so an unset flag reads False, as MultiSelecao_pgr does.
''' </summary>
Public Property Restrito_pgr() As Boolean
    Get
        Return _Restrito_pgr
    End Get
    Set(ByVal Value As Boolean)
        _Restrito_pgr = Value
    End Set
End Property

Public Property MultiSelecao_pgr() As Boolean
    Get
        Return _MultiSelecao_pgr
    End Get
    Set(ByVal Value As Boolean)
        _MultiSelecao_pgr = Value
    End Set
End Property

End Class
