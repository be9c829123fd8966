' Holds fourteen column values for one record, the same columns as VendaDescontoImpostoHistInfo
' apart from the suffix and that class's NumVhist_vdih. Values arrive through the constructor with
' arguments, which routes each through its Overridable property, or through property sets after
' the empty constructor. No field is Nullable, so no getter here throws on a fresh object.
' ColumnNames lazily builds a per-object column-names object that is excluded from serialization.
#Region "Imports Diversos"
Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
#End Region

''' <summary>
''' AutoDual makes the COM interface follow the order of the public members, so any change to them
''' alters that interface for COM clients.
''' </summary>
<Serializable(), ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendaDescontoImpostoInfo
    Inherits Info

#Region "Membros"
    'Columns
    Protected _Empresa_vdi As Short
    ''' <summary>
    ''' The fields are Protected, so subclasses can write values directly without going through
    ''' property overrides.
    ''' </summary>
    Protected _Obra_vdi As String
    Protected _NumVend_vdi As Integer
    Protected _TipoParc_vdi As String
    Protected _NumParc_vdi As Integer
    Protected _NumParcGer_vdi As Integer
    Protected _CodDescCon_vdi As String
    Protected _CAP_vdi As String
    ''' <summary>
    ''' ValBase_vdi, PorcImposto_vdi and ValImposto_vdi are independent stores. Nothing here derives
    ''' the tax amount from the base and rate or checks that the three agree.
    ''' </summary>
    Protected _ValBase_vdi As Double
    Protected _PorcImposto_vdi As Double
    Protected _ValImposto_vdi As Double
    Protected _HistLanc_vdi As String
    ''' <summary>
    ''' Num_vdi is a Long field, wider than the Integer numbering fields, and has a matching Long
    ''' property.
    ''' </summary>
    Protected _Num_vdi As Long
    Protected _TipoImposto_vdi As Byte

#End Region

#Region "Construtores"
    ''' <summary>
    ''' Constructor - Initializes a new instance of the VendaDescontoImpostoInfo class.
    ''' </summary>
    Public Sub New()
    End Sub


    ''' <summary>
    ''' Constructor - Initializes a new instance of the VendaDescontoImpostoInfo class.
    ''' </summary>
    Public Sub New(Empresa_vdi As Short, Obra_vdi As String, NumVend_vdi As Integer, TipoParc_vdi As String, NumParc_vdi As Integer, NumParcGer_vdi As Integer, CodDescCon_vdi As String, CAP_vdi As String, ValBase_vdi As Double, PorcImposto_vdi As Double, ValImposto_vdi As Double, HistLanc_vdi As String, Num_vdi As Long, TipoImposto_vdi As Byte)
        ' Arguments are stored through the properties in parameter order, with TipoParc before
        ' NumParc and CAP before ValBase. The Hist class orders these differently, so positional
        ' copies between the two can put values in the wrong fields.
        Me.Empresa_vdi = Empresa_vdi
        Me.Obra_vdi = Obra_vdi
        Me.NumVend_vdi = NumVend_vdi
        Me.TipoParc_vdi = TipoParc_vdi
        Me.NumParc_vdi = NumParc_vdi
        Me.NumParcGer_vdi = NumParcGer_vdi
        Me.CodDescCon_vdi = CodDescCon_vdi
        Me.CAP_vdi = CAP_vdi
        Me.ValBase_vdi = ValBase_vdi
        Me.PorcImposto_vdi = PorcImposto_vdi
        Me.ValImposto_vdi = ValImposto_vdi
        Me.HistLanc_vdi = HistLanc_vdi
        Me.Num_vdi = Num_vdi
        Me.TipoImposto_vdi = TipoImposto_vdi

    End Sub
#End Region

#Region "Propriedades"
    ''' <summary>
    ''' Every property here is an Overridable pass-through with no checks, so any value, including
    ''' Nothing for the strings, is stored as given.
    ''' </summary>
    Public Overridable Property Empresa_vdi As Short
        Get
            Return _Empresa_vdi
        End Get
        Set(ByVal Value As Short)
            _Empresa_vdi = Value
        End Set
    End Property
    Public Overridable Property Obra_vdi As String
        Get
            Return _Obra_vdi
        End Get
        Set(ByVal Value As String)
            _Obra_vdi = Value
        End Set
    End Property
    Public Overridable Property NumVend_vdi As Integer
        Get
            Return _NumVend_vdi
        End Get
        Set(ByVal Value As Integer)
            _NumVend_vdi = Value
        End Set
    End Property
    Public Overridable Property TipoParc_vdi As String
        Get
            Return _TipoParc_vdi
        End Get
        Set(ByVal Value As String)
            _TipoParc_vdi = Value
        End Set
    End Property
    Public Overridable Property NumParc_vdi As Integer
        Get
            Return _NumParc_vdi
        End Get
        Set(ByVal Value As Integer)
            _NumParc_vdi = Value
        End Set
    End Property
    Public Overridable Property NumParcGer_vdi As Integer
        Get
            Return _NumParcGer_vdi
        End Get
        Set(ByVal Value As Integer)
            _NumParcGer_vdi = Value
        End Set
    End Property
    Public Overridable Property CodDescCon_vdi As String
        Get
            Return _CodDescCon_vdi
        End Get
        Set(ByVal Value As String)
            _CodDescCon_vdi = Value
        End Set
    End Property
    Public Overridable Property CAP_vdi As String
        Get
            Return _CAP_vdi
        End Get
        Set(ByVal Value As String)
            _CAP_vdi = Value
        End Set
    End Property
    Public Overridable Property ValBase_vdi As Double
        Get
            Return _ValBase_vdi
        End Get
        Set(ByVal Value As Double)
            _ValBase_vdi = Value
        End Set
    End Property
    Public Overridable Property PorcImposto_vdi As Double
        Get
            Return _PorcImposto_vdi
        End Get
        Set(ByVal Value As Double)
            _PorcImposto_vdi = Value
        End Set
    End Property
    Public Overridable Property ValImposto_vdi As Double
        Get
            Return _ValImposto_vdi
        End Get
        Set(ByVal Value As Double)
            _ValImposto_vdi = Value
        End Set
    End Property
    Public Overridable Property HistLanc_vdi As String
        Get
            Return _HistLanc_vdi
        End Get
        Set(ByVal Value As String)
            _HistLanc_vdi = Value
        End Set
    End Property
    Public Overridable Property Num_vdi As Long
        Get
            Return _Num_vdi
        End Get
        Set(ByVal Value As Long)
            _Num_vdi = Value
        End Set
    End Property
    Public Overridable Property TipoImposto_vdi As Byte
        Get
            Return _TipoImposto_vdi
        End Get
        Set(ByVal Value As Byte)
            _TipoImposto_vdi = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' This field is excluded from serialization, so it is Nothing after deserialization until
    ''' ColumnNames runs.
    ''' </summary>
    <NonSerialized()> Private csw As _VendaDescontoImposto.VendaDescontoImpostoColumnNames
    Public Function ColumnNames() As _VendaDescontoImposto.VendaDescontoImpostoColumnNames
        ' The object is allocated on the first call only, and afterwards the same instance is
        ' returned.
        If IsNothing(csw) Then
            csw = New _VendaDescontoImposto.VendaDescontoImpostoColumnNames
        End If
        Return csw
    End Function
End Class
