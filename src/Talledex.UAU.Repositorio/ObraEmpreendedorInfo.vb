' Holds the values of one ObraEmpreendedor record in a mutable object built on the DAL Info base
' class. There are two ways to fill it. The parameterless constructor leaves every field at its
' type default, and callers then set properties one by one. The nine-argument constructor fills
' all fields at once through the overridable property setters. ColumnNames hands out one
' column-names object per instance; it is created on the first request and reused afterwards.
#Region " ObraEmpreendedorInfo "
''' <summary>
''' AutoDual makes COM generate a dual class interface, so COM clients can bind to the public
''' properties and ColumnNames both early and late. Adding, removing or reordering public members
''' changes that interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ObraEmpreendedorInfo
    Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' Stays Nothing until ColumnNames is first called, and only that method assigns it.
    ''' </summary>
    Private _columnNames As _ObraEmpreendedor.ObraEmpreendedorColumnNames

#Region " Construtores "
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Each argument goes through its Overridable property rather than the backing field, so a
    ''' subclass setter override already runs during construction. After this call
    ''' EmpresaCalcReceita_obe holds a value and can be read safely.
    ''' </summary>
    Public Sub New(ByVal Empresa_obe As Int16, ByVal Obra_obe As String, ByVal CodPes_obe As Int32, ByVal UsrCad_obe As String, ByVal DataCad_obe As DateTime, ByVal PorcObra_obe As Double, ByVal ParticipaSecuritizacao_obe As Boolean, ByVal ParticipaCalcReceita_obe As Boolean, ByVal EmpresaCalcReceita_obe As Int16)
        Me.Empresa_obe = Empresa_obe
        Me.Obra_obe = Obra_obe
        Me.CodPes_obe = CodPes_obe
        Me.UsrCad_obe = UsrCad_obe
        Me.DataCad_obe = DataCad_obe
        Me.PorcObra_obe = PorcObra_obe
        Me.ParticipaSecuritizacao_obe = ParticipaSecuritizacao_obe
        Me.ParticipaCalcReceita_obe = ParticipaCalcReceita_obe
        Me.EmpresaCalcReceita_obe = EmpresaCalcReceita_obe
    End Sub
#End Region

#Region " Propriedades "
    Private _Empresa_obe As Int16
    Public Overridable Property Empresa_obe() As Int16
        Get
            Return _Empresa_obe
        End Get
        Set(ByVal Value As Int16)
            _Empresa_obe = Value
        End Set
    End Property
    Private _Obra_obe As String
    Public Overridable Property Obra_obe() As String
        Get
            Return _Obra_obe
        End Get
        Set(ByVal Value As String)
            _Obra_obe = Value
        End Set
    End Property
    Private _CodPes_obe As Int32
    Public Overridable Property CodPes_obe() As Int32
        Get
            Return _CodPes_obe
        End Get
        Set(ByVal Value As Int32)
            _CodPes_obe = Value
        End Set
    End Property
    Private _UsrCad_obe As String
    Public Overridable Property UsrCad_obe() As String
        Get
            Return _UsrCad_obe
        End Get
        Set(ByVal Value As String)
            _UsrCad_obe = Value
        End Set
    End Property
    Private _DataCad_obe As DateTime
    Public Overridable Property DataCad_obe() As DateTime
        Get
            Return _DataCad_obe
        End Get
        Set(ByVal Value As DateTime)
            _DataCad_obe = Value
        End Set
    End Property
    Private _PorcObra_obe As Double
    Public Overridable Property PorcObra_obe() As Double
        Get
            Return _PorcObra_obe
        End Get
        Set(ByVal Value As Double)
            _PorcObra_obe = Value
        End Set
    End Property
    Private _ParticipaSecuritizacao_obe As Boolean
    Public Overridable Property ParticipaSecuritizacao_obe() As Boolean
        Get
            Return _ParticipaSecuritizacao_obe
        End Get
        Set(ByVal Value As Boolean)
            _ParticipaSecuritizacao_obe = Value
        End Set
    End Property
    Private _ParticipaCalcReceita_obe As Boolean
    Public Overridable Property ParticipaCalcReceita_obe() As Boolean
        Get
            Return _ParticipaCalcReceita_obe
        End Get
        Set(ByVal Value As Boolean)
            _ParticipaCalcReceita_obe = Value
        End Set
    End Property
    ''' <summary>
    ''' Has no value after the parameterless constructor. Reading EmpresaCalcReceita_obe before any
    ''' assignment fails with InvalidOperationException when the empty Nullable is narrowed to
    ''' Int16. The setter always stores a value, so the property cannot return the field to empty.
    ''' </summary>
    Private _EmpresaCalcReceita_obe As Nullable(Of Int16)
    Public Overridable Property EmpresaCalcReceita_obe() As Int16
        Get
            Return _EmpresaCalcReceita_obe
        End Get
        Set(ByVal Value As Int16)
            _EmpresaCalcReceita_obe = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The first call creates the column-names object and keeps it in _columnNames; every later
    ''' call on this instance returns that same object instead of building a new one.
    ''' </summary>
    Public Function ColumnNames() As _ObraEmpreendedor.ObraEmpreendedorColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New _ObraEmpreendedor.ObraEmpreendedorColumnNames
        End If
        Return _columnNames
    End Function

End Class
#End Region
