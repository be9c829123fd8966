' Carries one row with Empresa_PlaCIo, Obra_PlaCIo, NumOrca_PlaCIo, Item_PlaCIo, Comp_PlaCIo,
' Ins_PlaCIo and an optional DMT_PlaCIo, the same members as PlanilhaCInsOrcaGeInfo without
' NumGe_PlaCIO. Private fields behind Overridable properties only store values, and ColumnNames
' caches one PlanilhaCInsOrcaColumnNames per object.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
''' <summary>
''' Member declaration order defines the AutoDual COM interface layout.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class PlanilhaCInsOrcaInfo
    Inherits Info
#Region " _Empresa_PlaCIo (short) "
    ''' <summary>
    ''' The _PlaCIo suffix differs from PlanilhaCInsOrcaGeInfo's _PlaCIO only in case; Visual Basic
    ''' treats the names alike, but case-sensitive lookups such as a default Type.GetProperty call
    ''' do not.
    ''' </summary>
    Private _Empresa_PlaCIo As Short
    Public Overridable Property Empresa_PlaCIo() As Short
        Get
            Return _Empresa_PlaCIo
        End Get
        Set(ByVal Value As Short)
            _Empresa_PlaCIo = Value
        End Set
    End Property
#End Region
#Region " _Obra_PlaCIo (string) "
    Private _Obra_PlaCIo As String
    Public Overridable Property Obra_PlaCIo() As String
        Get
            Return _Obra_PlaCIo
        End Get
        Set(ByVal Value As String)
            _Obra_PlaCIo = Value
        End Set
    End Property
#End Region
#Region " _NumOrca_PlaCIo (int) "
    Private _NumOrca_PlaCIo As Integer
    Public Overridable Property NumOrca_PlaCIo() As Integer
        Get
            Return _NumOrca_PlaCIo
        End Get
        Set(ByVal Value As Integer)
            _NumOrca_PlaCIo = Value
        End Set
    End Property
#End Region
#Region " _Item_PlaCIo (string) "
    Private _Item_PlaCIo As String
    Public Overridable Property Item_PlaCIo() As String
        Get
            Return _Item_PlaCIo
        End Get
        Set(ByVal Value As String)
            _Item_PlaCIo = Value
        End Set
    End Property
#End Region
#Region " _Comp_PlaCIo (string) "
    Private _Comp_PlaCIo As String
    Public Overridable Property Comp_PlaCIo() As String
        Get
            Return _Comp_PlaCIo
        End Get
        Set(ByVal Value As String)
            _Comp_PlaCIo = Value
        End Set
    End Property
#End Region
#Region " _Ins_PlaCIo (string) "
    Private _Ins_PlaCIo As String
    Public Overridable Property Ins_PlaCIo() As String
        Get
            Return _Ins_PlaCIo
        End Get
        Set(ByVal Value As String)
            _Ins_PlaCIo = Value
        End Set
    End Property
#End Region
#Region " _DMT_PlaCIo (double) "
    ''' <summary>
    ''' Nullable backing field, empty until the setter runs.
    ''' </summary>
    Private _DMT_PlaCIo As Double?
    Public Overridable Property DMT_PlaCIo() As Double
        Get
            ' The getter's .Value throws InvalidOperationException while empty, so DMT_PlaCIo must
            ' be assigned before it is read.
            Return _DMT_PlaCIo.Value
        End Get
        Set(ByVal Value As Double)
            _DMT_PlaCIo = New Double?(Value)
        End Set
    End Property
#End Region
#Region " Default Constructor "
    ''' <summary>
    ''' Leaves DMT_PlaCIo empty; every other member reads its type default.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
#Region " Full Constructor "
    ''' <summary>
    ''' Fills all seven members through their properties, which also sets DMT_PlaCIo so its getter
    ''' no longer throws.
    ''' </summary>
    Public Sub New(ByVal Empresa_PlaCIo As Short, ByVal Obra_PlaCIo As String, ByVal NumOrca_PlaCIo As Integer, ByVal Item_PlaCIo As String, ByVal Comp_PlaCIo As String, ByVal Ins_PlaCIo As String, ByVal DMT_PlaCIo As Double)
        Me.Empresa_PlaCIo = Empresa_PlaCIo
        Me.Obra_PlaCIo = Obra_PlaCIo
        Me.NumOrca_PlaCIo = NumOrca_PlaCIo
        Me.Item_PlaCIo = Item_PlaCIo
        Me.Comp_PlaCIo = Comp_PlaCIo
        Me.Ins_PlaCIo = Ins_PlaCIo
        Me.DMT_PlaCIo = DMT_PlaCIo
    End Sub
#End Region
#Region " ColumnNames "
    Public Function ColumnNames() As _PlanilhaCInsOrca.PlanilhaCInsOrcaColumnNames
        Static instance As _PlanilhaCInsOrca.PlanilhaCInsOrcaColumnNames
        ' Creates the cached instance only on the first call; the Static local keeps it per
        ' object.
        If instance Is Nothing Then instance = New _PlanilhaCInsOrca.PlanilhaCInsOrcaColumnNames
        Return instance
    End Function
#End Region

End Class
