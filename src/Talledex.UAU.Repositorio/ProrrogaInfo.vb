' Carries one record's values as fields exposed through overridable properties, and the properties
' do no checks. The parameterless constructor only runs the Info base constructor. The full
' constructor chains to it and then assigns each argument through its property, so overriding
' setters apply. Both date properties are typed Date, but their fields are Nullable(Of Date), so
' each getter converts the stored value. ColumnNames creates its column-names object once per
' instance and reuses it.
Imports System
Imports Talledex.UAU.DAL
Imports UAU39DB
Imports UAU39DB.Data
Imports System.Runtime.InteropServices


<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class ProrrogaInfo
    Inherits Info

#Region " Construtores "

    Public Sub New()
        MyBase.New()
    End Sub 'New

    ''' <summary>
    ''' Arguments are positional and several Short parameters sit next to each other, so swapping
    ''' them still compiles but stores the values in the wrong properties.
    ''' </summary>
    Public Sub New(ByVal Empresa_pro As Short, ByVal NumProc_Pro As Int32, ByVal NumParc_Pro As Short, ByVal Obra_Pro As String, ByVal NumProrrog_Pro As Short, ByVal Data_Pro As Date, ByVal Usr_Pro As String, ByVal DataCad_Pro As Date)
        Me.New()
        Me.Empresa_pro = Empresa_pro
        Me.NumProc_Pro = NumProc_Pro
        Me.NumParc_Pro = NumParc_Pro
        Me.Obra_Pro = Obra_Pro
        Me.NumProrrog_Pro = NumProrrog_Pro
        Me.Data_Pro = Data_Pro
        Me.Usr_Pro = Usr_Pro
        Me.DataCad_Pro = DataCad_Pro
    End Sub 'New

#End Region

#Region "Propriedades"
    Public Overridable Property Empresa_pro() As Short
        Get
            Return _Empresa_pro
        End Get
        Set(ByVal Value As Short)
            _Empresa_pro = Value
        End Set
    End Property
    Public Overridable Property NumProc_Pro() As Int32
        Get
            Return _NumProc_Pro
        End Get
        Set(ByVal Value As Int32)
            _NumProc_Pro = Value
        End Set
    End Property
    Public Overridable Property NumParc_Pro() As Short
        Get
            Return _NumParc_Pro
        End Get
        Set(ByVal Value As Short)
            _NumParc_Pro = Value
        End Set
    End Property
    Public Overridable Property Obra_Pro() As String
        Get
            Return _Obra_Pro
        End Get
        Set(ByVal Value As String)
            _Obra_Pro = Value
        End Set
    End Property
    Public Overridable Property NumProrrog_Pro() As Short
        Get
            Return _NumProrrog_Pro
        End Get
        Set(ByVal Value As Short)
            _NumProrrog_Pro = Value
        End Set
    End Property
    Public Overridable Property Data_Pro() As Date
        Get
            ' This return converts Nullable(Of Date) to Date. On an object built with the
            ' parameterless constructor and never assigned, the field has no value and the
            ' conversion raises InvalidOperationException.
            Return _Data_Pro
        End Get
        Set(ByVal Value As Date)
            ' The Date argument widens to a Nullable that always has a value, so once the field is
            ' set through this property it can't go back to having none.
            _Data_Pro = Value
        End Set
    End Property
    Public Overridable Property Usr_Pro() As String
        Get
            Return _Usr_Pro
        End Get
        Set(ByVal Value As String)
            _Usr_Pro = Value
        End Set
    End Property
    Public Overridable Property DataCad_Pro() As Date
        Get
            ' Same conversion as Data_Pro: reading before any assignment raises
            ' InvalidOperationException.
            Return _DataCad_Pro
        End Get
        Set(ByVal Value As Date)
            _DataCad_Pro = Value
        End Set
    End Property


#End Region

#Region " Public Methods "

    Private _Empresa_pro As Short
    Private _NumProc_Pro As Int32
    Private _NumParc_Pro As Short
    Private _Obra_Pro As String
    Private _NumProrrog_Pro As Short
    Private _Data_Pro As Nullable(Of Date)
    Private _Usr_Pro As String
    Private _DataCad_Pro As Nullable(Of Date)
    Private _ColumnNames As _Prorroga.ProrrogaColumnNames

    ''' <summary>
    ''' Returns the same lazily created instance on every call for this object.
    ''' </summary>
    Public Function ColumnNames() As _Prorroga.ProrrogaColumnNames
        If _ColumnNames Is Nothing Then _ColumnNames = New _Prorroga.ProrrogaColumnNames
        Return _ColumnNames
    End Function

#End Region

End Class
