' Carries one row with Empresa_PlaCIO, Obra_PlaCIO, NumOrca_PlaCIO, Item_PlaCIO, Comp_PlaCIO,
' Ins_PlaCIO, an optional DMT_PlaCIO and NumGe_PlaCIO, which are the members of
' PlanilhaCInsOrcaInfo plus NumGe_PlaCIO. Private fields sit behind Overridable properties that
' only store, and DMT_PlaCIO alone is Nullable(Of Double). The full constructor sets all eight,
' and ColumnNames caches one PlanilhaCInsOrcaGeColumnNames per object.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual exposes members to COM in declaration order, so changing that order changes what
''' early-bound clients bind to.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class PlanilhaCInsOrcaGeInfo
    Inherits Info
#Region " _Empresa_PlaCIO (short) "
    Private _Empresa_PlaCIO As Short
    Public Overridable Property Empresa_PlaCIO() As Short
        Get
            Return _Empresa_PlaCIO
        End Get
        Set(ByVal Value As Short)
            _Empresa_PlaCIO = Value
        End Set
    End Property
#End Region
#Region " _Obra_PlaCIO (string) "
    Private _Obra_PlaCIO As String
    Public Overridable Property Obra_PlaCIO() As String
        Get
            Return _Obra_PlaCIO
        End Get
        Set(ByVal Value As String)
            _Obra_PlaCIO = Value
        End Set
    End Property
#End Region
#Region " _NumOrca_PlaCIO (int) "
    Private _NumOrca_PlaCIO As Integer
    Public Overridable Property NumOrca_PlaCIO() As Integer
        Get
            Return _NumOrca_PlaCIO
        End Get
        Set(ByVal Value As Integer)
            _NumOrca_PlaCIO = Value
        End Set
    End Property
#End Region
#Region " _Item_PlaCIO (string) "
    Private _Item_PlaCIO As String
    Public Overridable Property Item_PlaCIO() As String
        Get
            Return _Item_PlaCIO
        End Get
        Set(ByVal Value As String)
            _Item_PlaCIO = Value
        End Set
    End Property
#End Region
#Region " _Comp_PlaCIO (string) "
    Private _Comp_PlaCIO As String
    Public Overridable Property Comp_PlaCIO() As String
        Get
            Return _Comp_PlaCIO
        End Get
        Set(ByVal Value As String)
            _Comp_PlaCIO = Value
        End Set
    End Property
#End Region
#Region " _Ins_PlaCIO (string) "
    Private _Ins_PlaCIO As String
    Public Overridable Property Ins_PlaCIO() As String
        Get
            Return _Ins_PlaCIO
        End Get
        Set(ByVal Value As String)
            _Ins_PlaCIO = Value
        End Set
    End Property
#End Region
#Region " _DMT_PlaCIO (double) "
    ''' <summary>
    ''' Nullable field: it stays empty on a default-constructed object, so the difference between no
    ''' value and 0 is kept internally.
    ''' </summary>
    Private _DMT_PlaCIO As Double?
    Public Overridable Property DMT_PlaCIO() As Double
        Get
            ' Unwraps with .Value, which throws InvalidOperationException while the field is
            ' empty; after DMT_PlaCIO = 0 it returns 0.
            Return _DMT_PlaCIO.Value
        End Get
        Set(ByVal Value As Double)
            _DMT_PlaCIO = New Double?(Value)
        End Set
    End Property
#End Region
#Region " _NumGe_PlaCIO (long) "
    ''' <summary>
    ''' Long, unlike the Integer NumOrca_PlaCIO, so it accepts values beyond 2147483647.
    ''' </summary>
    Private _NumGe_PlaCIO As Long
    ''' <summary>
    ''' Número do Projeto Executivo
    ''' </summary>    
    Public Overridable Property NumGe_PlaCIO() As Long
        Get
            Return _NumGe_PlaCIO
        End Get
        Set(ByVal Value As Long)
            _NumGe_PlaCIO = Value
        End Set
    End Property
#End Region
#Region " Default Constructor "
    ''' <summary>
    ''' Leaves DMT_PlaCIO empty, so its getter throws until assigned; other members read their type
    ''' defaults.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
#End Region
#Region " Full Constructor "
    ''' <summary>
    ''' Assigns through the properties, so the Nullable DMT_PlaCIO is always filled and derived
    ''' overrides run during construction.
    ''' </summary>
    Public Sub New(ByVal Empresa_PlaCIO As Short, ByVal Obra_PlaCIO As String, ByVal NumOrca_PlaCIO As Integer, ByVal Item_PlaCIO As String, ByVal Comp_PlaCIO As String, ByVal Ins_PlaCIO As String, ByVal DMT_PlaCIO As Double, ByVal NumGe_PlaCIO As Long)
        Me.Empresa_PlaCIO = Empresa_PlaCIO
        Me.Obra_PlaCIO = Obra_PlaCIO
        Me.NumOrca_PlaCIO = NumOrca_PlaCIO
        Me.Item_PlaCIO = Item_PlaCIO
        Me.Comp_PlaCIO = Comp_PlaCIO
        Me.Ins_PlaCIO = Ins_PlaCIO
        Me.DMT_PlaCIO = DMT_PlaCIO
        Me.NumGe_PlaCIO = NumGe_PlaCIO
    End Sub
#End Region
#Region " ColumnNames "
    Public Function ColumnNames() As _PlanilhaCInsOrcaGe.PlanilhaCInsOrcaGeColumnNames
        Static instance As _PlanilhaCInsOrcaGe.PlanilhaCInsOrcaGeColumnNames
        ' Per-object cache via the Static local: created on the first call and reused afterwards.
        If instance Is Nothing Then instance = New _PlanilhaCInsOrcaGe.PlanilhaCInsOrcaGeColumnNames
        Return instance
    End Function
#End Region

End Class
