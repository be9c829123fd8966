' Carries one record of fifteen values, and most of its non-string fields are Nullable, so an
' unset value is Nothing rather than zero or DateTime.MinValue. The properties expose those fields
' as non-nullable types: setters wrap the value, and getters unwrap it with .Value. Reading a
' nullable-backed property therefore throws InvalidOperationException until something has assigned
' it. The full constructor sets every property and leaves no field as Nothing, while the
' parameterless one leaves the seven nullable fields empty. ColumnNames returns a per-instance,
' lazily built _Manutencao column-name object.
Imports Talledex.UAU.DAL
Imports System
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ManutencaoInfo
    Inherits Info
    ''' <summary>
    ''' Num_Mnt and NumPat_Mnt are the only non-string fields that are not Nullable, so on a fresh
    ''' instance they read as 0 instead of throwing.
    ''' </summary>
    Private _Num_Mnt As Int32
    Private _NumPat_Mnt As Int32
    Private _Empresa_Mnt As Int16?
    Private _Obra_Mnt As String
    Private _CodLoc_Mnt As Int32?
    Private _UsrAprov_Mnt As String
    Private _DataAprov_mnt As DateTime?
    Private _UsrReceb_Mnt As String
    Private _DataReceb_Mnt As DateTime?
    Private _ObsReceb_Mnt As String
    Private _UsrCad_Mnt As String
    Private _DataCad_Mnt As DateTime?
    Private _Status_Mnt As Byte?
    Private _Obs_Mnt As String
    Private _Tipo_mnt As Byte?
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' The parameters are plain non-nullable types, so a caller cannot leave the nullable-backed
    ''' values unset through this constructor. A VB Nothing passed for a DateTime arrives as
    ''' DateTime.MinValue, and for a number as 0, and is then stored as a real value.
    ''' </summary>
    Public Sub New(ByVal Num_Mnt As Int32, ByVal NumPat_Mnt As Int32, ByVal Empresa_Mnt As Int16, ByVal Obra_Mnt As String, ByVal CodLoc_Mnt As Int32, ByVal UsrAprov_Mnt As String, ByVal DataAprov_mnt As DateTime, ByVal UsrReceb_Mnt As String,
                   ByVal DataReceb_Mnt As DateTime, ByVal ObsReceb_Mnt As String, ByVal UsrCad_Mnt As String, ByVal DataCad_Mnt As DateTime, ByVal Status_Mnt As Byte, ByVal Obs_Mnt As String, ByVal Tipo_mnt As Byte)
        MyBase.New()
        ' Assignment goes through the Overridable properties, so a derived class's setter runs
        ' during this constructor, before the derived constructor body.
        Me.Num_Mnt = Num_Mnt
        Me.NumPat_Mnt = NumPat_Mnt
        Me.Empresa_Mnt = Empresa_Mnt
        Me.Obra_Mnt = Obra_Mnt
        Me.CodLoc_Mnt = CodLoc_Mnt
        Me.UsrAprov_Mnt = UsrAprov_Mnt
        Me.DataAprov_mnt = DataAprov_mnt
        Me.UsrReceb_Mnt = UsrReceb_Mnt
        Me.DataReceb_Mnt = DataReceb_Mnt
        Me.ObsReceb_Mnt = ObsReceb_Mnt
        Me.UsrCad_Mnt = UsrCad_Mnt
        Me.DataCad_Mnt = DataCad_Mnt
        Me.Status_Mnt = Status_Mnt
        Me.Obs_Mnt = Obs_Mnt
        Me.Tipo_mnt = Tipo_mnt
    End Sub
    Public Overridable Property Num_Mnt() As Int32
        Get
            Return _Num_Mnt
        End Get
        Set(ByVal Value As Int32)
            _Num_Mnt = Value
        End Set
    End Property
    Public Overridable Property NumPat_Mnt() As Int32
        Get
            Return _NumPat_Mnt
        End Get
        Set(ByVal Value As Int32)
            _NumPat_Mnt = Value
        End Set
    End Property
    Public Overridable Property Empresa_Mnt() As Int16
        Get
            ' Throws InvalidOperationException while _Empresa_Mnt is still Nothing, for example on
            ' an instance built with the parameterless constructor whose Empresa_Mnt was never
            ' set.
            Return _Empresa_Mnt.Value
        End Get
        Set(ByVal Value As Int16)
            ' The Int16 widens implicitly to Int16?, so after any assignment, including 0, the
            ' getter no longer throws.
            _Empresa_Mnt = Value
        End Set
    End Property
    Public Overridable Property Obra_Mnt() As String
        Get
            Return _Obra_Mnt
        End Get
        Set(ByVal Value As String)
            _Obra_Mnt = Value
        End Set
    End Property
    Public Overridable Property CodLoc_Mnt() As Int32
        Get
            Return _CodLoc_Mnt.Value
        End Get
        Set(ByVal Value As Int32)
            _CodLoc_Mnt = Value
        End Set
    End Property
    Public Overridable Property UsrAprov_Mnt() As String
        Get
            Return _UsrAprov_Mnt
        End Get
        Set(ByVal Value As String)
            _UsrAprov_Mnt = Value
        End Set
    End Property
    Public Overridable Property DataAprov_mnt() As DateTime
        Get
            ' Follows the same rule as Empresa_Mnt: reading before DataAprov_mnt has been set
            ' throws instead of returning a default date.
            Return _DataAprov_mnt.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataAprov_mnt = Value
        End Set
    End Property
    Public Overridable Property UsrReceb_Mnt() As String
        Get
            Return _UsrReceb_Mnt
        End Get
        Set(ByVal Value As String)
            _UsrReceb_Mnt = Value
        End Set
    End Property
    Public Overridable Property DataReceb_Mnt() As DateTime
        Get
            Return _DataReceb_Mnt.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataReceb_Mnt = Value
        End Set
    End Property
    Public Overridable Property ObsReceb_Mnt() As String
        Get
            Return _ObsReceb_Mnt
        End Get
        Set(ByVal Value As String)
            _ObsReceb_Mnt = Value
        End Set
    End Property
    Public Overridable Property UsrCad_Mnt() As String
        Get
            Return _UsrCad_Mnt
        End Get
        Set(ByVal Value As String)
            _UsrCad_Mnt = Value
        End Set
    End Property
    Public Overridable Property DataCad_Mnt() As DateTime
        Get
            Return _DataCad_Mnt.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_Mnt = Value
        End Set
    End Property
    Public Overridable Property Status_Mnt() As Byte
        Get
            ' Status_Mnt and Tipo_mnt follow the same rule. Because the setters take Byte, these
            ' properties cannot store Nothing again once a value is set.
            Return _Status_Mnt.Value
        End Get
        Set(ByVal Value As Byte)
            _Status_Mnt = Value
        End Set
    End Property
    Public Overridable Property Obs_Mnt() As String
        Get
            Return _Obs_Mnt
        End Get
        Set(ByVal Value As String)
            _Obs_Mnt = Value
        End Set
    End Property
    Public Overridable Property Tipo_mnt() As Byte
        Get
            Return _Tipo_mnt.Value
        End Get
        Set(ByVal Value As Byte)
            _Tipo_mnt = Value
        End Set
    End Property
    Private _columnNames As _Manutencao.ManutencaoColumnNames
    Public Shadows Function ColumnNames() As _Manutencao.ManutencaoColumnNames
        ' Built on the first call and cached, so later calls on the same instance return the same
        ' object.
        If _columnNames Is Nothing Then _columnNames = New _Manutencao.ManutencaoColumnNames
        Return _columnNames
    End Function
End Class
