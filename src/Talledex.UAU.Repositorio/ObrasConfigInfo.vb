' Holds one _ObrasConfig record as a property bag that inherits Talledex.UAU.DAL.Info, with
' Overridable properties over protected fields. ColumnNames lazily builds and caches an
' _ObrasConfig.ObrasConfigColumnNames instance for column mapping.
Imports System.Runtime.InteropServices
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ObrasConfigInfo
    Inherits Talledex.UAU.DAL.Info

    'constructors
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Parameters without ByVal are still passed by value, since that is the default in Visual
    ''' Basic.
    ''' </summary>
    Public Sub New(ByVal Num_ocf As Integer, Empresa_ocf As Int16, Obra_ocf As String, AlterarParcialContAprov_ocf As Boolean)
        Me.Num_ocf = Num_ocf
        Me.Empresa_ocf = Empresa_ocf
        Me.Obra_ocf = Obra_ocf
        Me.AlterarParcialContAprov_ocf = AlterarParcialContAprov_ocf
    End Sub

    'properties
    Overridable Property Num_ocf() As Integer
        Get
            Return _Num_ocf
        End Get
        Set(ByVal Value As Integer)
            _Num_ocf = Value
        End Set
    End Property

    Overridable Property Empresa_ocf() As Int16
        Get
            Return _Empresa_ocf
        End Get
        Set(ByVal Value As Int16)
            _Empresa_ocf = Value
        End Set
    End Property

    Overridable Property Obra_ocf() As String
        Get
            Return _Obra_ocf
        End Get
        Set(ByVal Value As String)
            _Obra_ocf = Value
        End Set
    End Property

    Overridable Property AlterarParcialContAprov_ocf() As Boolean
        Get
            Return _AlterarParcialContAprov_ocf
        End Get
        Set(ByVal Value As Boolean)
            _AlterarParcialContAprov_ocf = Value
        End Set
    End Property

    'add ObrasConfigColumnNames
    Dim cdl As _ObrasConfig.ObrasConfigColumnNames

    'method - return columns names that mapping object and database
    Function ColumnNames() As _ObrasConfig.ObrasConfigColumnNames
        ' Created on first call and cached in cdl, so repeated calls share one instance.
        If cdl Is Nothing Then cdl = New _ObrasConfig.ObrasConfigColumnNames
        Return cdl
    End Function

    ''' <summary>
    ''' These fields are Protected, so a subclass can write them directly and skip any overridden
    ''' setter.
    ''' </summary>
    Protected _Num_ocf As Integer        'classDB.int32'
    Protected _Empresa_ocf As Int16        'classDB.int16'
    Protected _Obra_ocf As String        'classDB.string'
    Protected _AlterarParcialContAprov_ocf As Boolean        'classDB.boolean'


End Class
