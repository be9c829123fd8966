' Carries one record of ten values: three Int32 numbers, two Byte codes, two Boolean flags and
' three strings, behind overridable pass-through properties. None of the fields is Nullable, so a
' fresh instance reads as 0, False and Nothing without any getter throwing. The full constructor
' sets all ten through the properties, and ColumnNames lazily builds and caches one
' _MapaDemonstrativoParte column-name object per instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual builds the COM class interface from the public members in order, so changing or
''' reordering them changes what early-bound COM clients see.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class MapaDemonstrativoParteInfo
    Inherits Info
    Protected _CodigoDem_mdemp As Int32
    Protected _Parte_mdemp As Int32
    Protected _NumMppr_mdemp As Int32
    Protected _CapLancContabil_mdemp As String
    Protected _CapEstornoCusto_mdemp As String
    ''' <summary>
    ''' Booleans default to False, so on an instance from the parameterless constructor both
    ''' JurosSobFinanciamento_mdemp and GerarOrcamento_mdemp are off until set.
    ''' </summary>
    Protected _JurosSobFinanciamento_mdemp As Boolean
    ''' <summary>
    ''' TipoDemonstrativo_mdemp and TipoLancamento_mdemp are Byte, holding 0 through 255, with 0 as
    ''' the unset default.
    ''' </summary>
    Protected _TipoDemonstrativo_mdemp As Byte
    Protected _TipoLancamento_mdemp As Byte
    Protected _GerarOrcamento_mdemp As Boolean
    Protected _DescrOrcamento_mdemp As String
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Arguments are stored as given, and nothing ties DescrOrcamento_mdemp to
    ''' GerarOrcamento_mdemp. A description can be stored while the flag is False, and the flag can
    ''' be True with no description.
    ''' </summary>
    Public Sub New(ByVal CodigoDem_mdemp As Int32, ByVal Parte_mdemp As Int32, ByVal NumMppr_mdemp As Int32, ByVal CapLancContabil_mdemp As String, ByVal CapEstornoCusto_mdemp As String, ByVal JurosSobFinanciamento_mdemp As Boolean, ByVal TipoDemonstrativo_mdemp As Byte, ByVal TipoLancamento_mdemp As Byte, ByVal GerarOrcamento_mdemp As Boolean, ByVal DescrOrcamento_mdemp As String)
        MyBase.New()
        ' Assignment goes through the Overridable properties, so a derived class's setter runs
        ' here, before the derived constructor body.
        Me.CodigoDem_mdemp = CodigoDem_mdemp
        Me.Parte_mdemp = Parte_mdemp
        Me.NumMppr_mdemp = NumMppr_mdemp
        Me.CapLancContabil_mdemp = CapLancContabil_mdemp
        Me.CapEstornoCusto_mdemp = CapEstornoCusto_mdemp
        Me.JurosSobFinanciamento_mdemp = JurosSobFinanciamento_mdemp
        Me.TipoDemonstrativo_mdemp = TipoDemonstrativo_mdemp
        Me.TipoLancamento_mdemp = TipoLancamento_mdemp
        Me.GerarOrcamento_mdemp = GerarOrcamento_mdemp
        Me.DescrOrcamento_mdemp = DescrOrcamento_mdemp
    End Sub
    Public Overridable Property CodigoDem_mdemp() As Int32
        Get
            Return _CodigoDem_mdemp
        End Get
        Set(ByVal Value As Int32)
            _CodigoDem_mdemp = Value
        End Set
    End Property
    Public Overridable Property Parte_mdemp() As Int32
        Get
            Return _Parte_mdemp
        End Get
        Set(ByVal Value As Int32)
            _Parte_mdemp = Value
        End Set
    End Property
    Public Overridable Property NumMppr_mdemp() As Int32
        Get
            Return _NumMppr_mdemp
        End Get
        Set(ByVal Value As Int32)
            _NumMppr_mdemp = Value
        End Set
    End Property
    Public Overridable Property CapLancContabil_mdemp() As String
        Get
            Return _CapLancContabil_mdemp
        End Get
        Set(ByVal Value As String)
            _CapLancContabil_mdemp = Value
        End Set
    End Property
    Public Overridable Property CapEstornoCusto_mdemp() As String
        Get
            Return _CapEstornoCusto_mdemp
        End Get
        Set(ByVal Value As String)
            _CapEstornoCusto_mdemp = Value
        End Set
    End Property
    Public Overridable Property JurosSobFinanciamento_mdemp() As Boolean
        Get
            Return _JurosSobFinanciamento_mdemp
        End Get
        Set(ByVal Value As Boolean)
            _JurosSobFinanciamento_mdemp = Value
        End Set
    End Property
    Public Overridable Property TipoDemonstrativo_mdemp() As Byte
        Get
            Return _TipoDemonstrativo_mdemp
        End Get
        Set(ByVal Value As Byte)
            _TipoDemonstrativo_mdemp = Value
        End Set
    End Property
    Public Overridable Property TipoLancamento_mdemp() As Byte
        Get
            Return _TipoLancamento_mdemp
        End Get
        Set(ByVal Value As Byte)
            _TipoLancamento_mdemp = Value
        End Set
    End Property
    Public Overridable Property GerarOrcamento_mdemp() As Boolean
        Get
            Return _GerarOrcamento_mdemp
        End Get
        Set(ByVal Value As Boolean)
            _GerarOrcamento_mdemp = Value
        End Set
    End Property
    Public Overridable Property DescrOrcamento_mdemp() As String
        Get
            Return _DescrOrcamento_mdemp
        End Get
        Set(ByVal Value As String)
            _DescrOrcamento_mdemp = Value
        End Set
    End Property
    Private _columnNames As _MapaDemonstrativoParte.MapaDemonstrativoParteColumnNames
    Public Shadows Function ColumnNames() As _MapaDemonstrativoParte.MapaDemonstrativoParteColumnNames
        ' Built on the first call and reused by later calls on the same instance.
        If _columnNames Is Nothing Then _columnNames = New _MapaDemonstrativoParte.MapaDemonstrativoParteColumnNames
        Return _columnNames
    End Function
End Class
