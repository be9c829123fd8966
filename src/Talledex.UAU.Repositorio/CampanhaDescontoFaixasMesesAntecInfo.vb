' Stores seven values (two Long keys, two Int32 month bounds, a Byte and a Double) on a
' Talledex.UAU.DAL.Info subclass and computes nothing from them. An instance is filled either by
' the seven-argument constructor or by setting properties one at a time after the parameterless
' one. Both routes end in the same private fields. ColumnNames supplies a per-instance
' column-names object that is created lazily and kept for the life of the instance.
Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members, so their set and
''' order define that interface's layout. Adding, removing or reordering properties changes it for
''' early-bound COM callers.
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CampanhaDescontoFaixasMesesAntecInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Num_cdfm As Long
    Private _NumCd_cdfm As Int32
    Private _NumCdf_cdfm As Long
    Private _TipoDesconto_cdfm As Byte
    ''' <summary>
    ''' MesInicio_cdfm and MesFinal_cdfm are stored as given. Nothing here checks that the start is
    ''' not greater than the end, so a pair like 12 and 3 is kept unchanged.
    ''' </summary>
    Private _MesInicio_cdfm As Int32
    Private _MesFinal_cdfm As Int32
    Private _Valor_cdfm As Double

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Each argument is assigned through its Overridable property, not its field. A derived class
    ''' that overrides a setter therefore has that override run here, before its own constructor
    ''' body.
    ''' </summary>
    Public Sub New(ByVal Num_cdfm As Long, ByVal NumCd_cdfm As Int32, ByVal NumCdf_cdfm As Long, ByVal TipoDesconto_cdfm As Byte, ByVal MesInicio_cdfm As Int32, ByVal MesFinal_cdfm As Int32, ByVal Valor_cdfm As Double)
        MyBase.New()
        Me.Num_cdfm = Num_cdfm
        Me.NumCd_cdfm = NumCd_cdfm
        Me.NumCdf_cdfm = NumCdf_cdfm
        Me.TipoDesconto_cdfm = TipoDesconto_cdfm
        Me.MesInicio_cdfm = MesInicio_cdfm
        Me.MesFinal_cdfm = MesFinal_cdfm
        Me.Valor_cdfm = Valor_cdfm
    End Sub

    Public Overridable Property Num_cdfm() As Long
        Get
            Return _Num_cdfm
        End Get
        Set(ByVal Value As Long)
            _Num_cdfm = Value
        End Set
    End Property

    Public Overridable Property NumCd_cdfm() As Int32
        Get
            Return _NumCd_cdfm
        End Get
        Set(ByVal Value As Int32)
            _NumCd_cdfm = Value
        End Set
    End Property

    Public Overridable Property NumCdf_cdfm() As Long
        Get
            Return _NumCdf_cdfm
        End Get
        Set(ByVal Value As Long)
            _NumCdf_cdfm = Value
        End Set
    End Property

    Public Overridable Property TipoDesconto_cdfm() As Byte
        Get
            Return _TipoDesconto_cdfm
        End Get
        Set(ByVal Value As Byte)
            _TipoDesconto_cdfm = Value
        End Set
    End Property

    Public Overridable Property MesInicio_cdfm() As Int32
        Get
            Return _MesInicio_cdfm
        End Get
        Set(ByVal Value As Int32)
            _MesInicio_cdfm = Value
        End Set
    End Property

    Public Overridable Property MesFinal_cdfm() As Int32
        Get
            Return _MesFinal_cdfm
        End Get
        Set(ByVal Value As Int32)
            _MesFinal_cdfm = Value
        End Set
    End Property

    Public Overridable Property Valor_cdfm() As Double
        Get
            Return _Valor_cdfm
        End Get
        Set(ByVal Value As Double)
            _Valor_cdfm = Value
        End Set
    End Property

    Private _columnNames As _CampanhaDescontoFaixasMesesAntec.CampanhaDescontoFaixasMesesAntecColumnNames
    Public Function ColumnNames() As _CampanhaDescontoFaixasMesesAntec.CampanhaDescontoFaixasMesesAntecColumnNames
        ' The object is built on the first call and cached in _columnNames. Every later call on
        ' the same instance returns that same object, and an instance whose ColumnNames is never
        ' called never builds one.
        If _columnNames Is Nothing Then _columnNames = New _CampanhaDescontoFaixasMesesAntec.CampanhaDescontoFaixasMesesAntecColumnNames
        Return _columnNames
    End Function

End Class
