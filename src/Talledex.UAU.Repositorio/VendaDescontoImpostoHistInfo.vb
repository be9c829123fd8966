' Holds fifteen column values for one record: the same fourteen columns as
' VendaDescontoImpostoInfo, suffix aside, plus NumVhist_vdih. Nothing here computes or checks one
' value from another. The constructor with arguments stores each value through its Overridable
' property, or callers may set properties after the empty constructor. No field is Nullable, so a
' fresh object reads 0 for numbers and Nothing for strings, and no getter throws. ColumnNames
' lazily creates a per-object column-names object that serialization skips.
#Region "Imports Diversos"
Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
#End Region

''' <summary>
''' Serializable copies every field except the NonSerialized cache, and AutoDual exposes the public
''' members to COM in declaration order.
''' </summary>
<Serializable(), ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendaDescontoImpostoHistInfo
    Inherits Info

#Region "Membros"
    'Columns
    Protected _Empresa_vdih As Short
    ''' <summary>
    ''' The fields are Protected, so subclasses can write them directly and bypass any property
    ''' overrides.
    ''' </summary>
    Protected _Obra_vdih As String
    Protected _NumVend_vdih As Integer
    Protected _NumParc_vdih As Integer
    Protected _TipoParc_vdih As String
    Protected _NumParcGer_vdih As Integer
    Protected _NumVhist_vdih As Integer
    Protected _CodDescCon_vdih As String
    ''' <summary>
    ''' ValBase_vdih, PorcImposto_vdih and ValImposto_vdih are stored independently. For example,
    ''' with ValBase 1000 and PorcImposto 5 this class still keeps whatever ValImposto it was given,
    ''' because no code here multiplies them.
    ''' </summary>
    Protected _ValBase_vdih As Double
    Protected _PorcImposto_vdih As Double
    Protected _ValImposto_vdih As Double
    Protected _CAP_vdih As String
    Protected _HistLanc_vdih As String
    ''' <summary>
    ''' Num_vdih is a 64-bit Long, unlike the Integer numbering fields, so converting it to Integer
    ''' elsewhere fails for values above 2,147,483,647.
    ''' </summary>
    Protected _Num_vdih As Long
    Protected _TipoImposto_vdih As Byte

#End Region

#Region "Construtores"
    ''' <summary>
    ''' Constructor - Initializes a new instance of the VendaDescontoImpostoHistInfo class.
    ''' </summary>
    Public Sub New()
    End Sub


    ''' <summary>
    ''' Constructor - Initializes a new instance of the VendaDescontoImpostoHistInfo class.
    ''' </summary>
    Public Sub New(Empresa_vdih As Short, Obra_vdih As String, NumVend_vdih As Integer, NumParc_vdih As Integer, TipoParc_vdih As String, NumParcGer_vdih As Integer, NumVhist_vdih As Integer, CodDescCon_vdih As String, ValBase_vdih As Double, PorcImposto_vdih As Double, ValImposto_vdih As Double, CAP_vdih As String, HistLanc_vdih As String, Num_vdih As Long, TipoImposto_vdih As Byte)
        ' In this constructor NumParc comes before TipoParc and CAP comes after ValImposto, which
        ' differs from VendaDescontoImpostoInfo, so pass arguments by name when building one from
        ' the other. Each value goes through its property, so setter overrides run here.
        Me.Empresa_vdih = Empresa_vdih
        Me.Obra_vdih = Obra_vdih
        Me.NumVend_vdih = NumVend_vdih
        Me.NumParc_vdih = NumParc_vdih
        Me.TipoParc_vdih = TipoParc_vdih
        Me.NumParcGer_vdih = NumParcGer_vdih
        Me.NumVhist_vdih = NumVhist_vdih
        Me.CodDescCon_vdih = CodDescCon_vdih
        Me.ValBase_vdih = ValBase_vdih
        Me.PorcImposto_vdih = PorcImposto_vdih
        Me.ValImposto_vdih = ValImposto_vdih
        Me.CAP_vdih = CAP_vdih
        Me.HistLanc_vdih = HistLanc_vdih
        Me.Num_vdih = Num_vdih
        Me.TipoImposto_vdih = TipoImposto_vdih

    End Sub
#End Region

#Region "Propriedades"
    Public Overridable Property Empresa_vdih As Short
        Get
            Return _Empresa_vdih
        End Get
        Set(ByVal Value As Short)
            _Empresa_vdih = Value
        End Set
    End Property
    Public Overridable Property Obra_vdih As String
        Get
            Return _Obra_vdih
        End Get
        Set(ByVal Value As String)
            _Obra_vdih = Value
        End Set
    End Property
    Public Overridable Property NumVend_vdih As Integer
        Get
            Return _NumVend_vdih
        End Get
        Set(ByVal Value As Integer)
            _NumVend_vdih = Value
        End Set
    End Property
    Public Overridable Property NumParc_vdih As Integer
        Get
            Return _NumParc_vdih
        End Get
        Set(ByVal Value As Integer)
            _NumParc_vdih = Value
        End Set
    End Property
    Public Overridable Property TipoParc_vdih As String
        Get
            Return _TipoParc_vdih
        End Get
        Set(ByVal Value As String)
            _TipoParc_vdih = Value
        End Set
    End Property
    Public Overridable Property NumParcGer_vdih As Integer
        Get
            Return _NumParcGer_vdih
        End Get
        Set(ByVal Value As Integer)
            _NumParcGer_vdih = Value
        End Set
    End Property
    Public Overridable Property NumVhist_vdih As Integer
        Get
            Return _NumVhist_vdih
        End Get
        Set(ByVal Value As Integer)
            _NumVhist_vdih = Value
        End Set
    End Property
    Public Overridable Property CodDescCon_vdih As String
        Get
            Return _CodDescCon_vdih
        End Get
        Set(ByVal Value As String)
            _CodDescCon_vdih = Value
        End Set
    End Property
    Public Overridable Property ValBase_vdih As Double
        Get
            Return _ValBase_vdih
        End Get
        Set(ByVal Value As Double)
            _ValBase_vdih = Value
        End Set
    End Property
    Public Overridable Property PorcImposto_vdih As Double
        Get
            Return _PorcImposto_vdih
        End Get
        Set(ByVal Value As Double)
            _PorcImposto_vdih = Value
        End Set
    End Property
    Public Overridable Property ValImposto_vdih As Double
        Get
            Return _ValImposto_vdih
        End Get
        Set(ByVal Value As Double)
            _ValImposto_vdih = Value
        End Set
    End Property
    Public Overridable Property CAP_vdih As String
        Get
            Return _CAP_vdih
        End Get
        Set(ByVal Value As String)
            _CAP_vdih = Value
        End Set
    End Property
    Public Overridable Property HistLanc_vdih As String
        Get
            Return _HistLanc_vdih
        End Get
        Set(ByVal Value As String)
            _HistLanc_vdih = Value
        End Set
    End Property
    ''' <summary>
    ''' The getter and setter are both Long, matching the field, so no conversion happens here.
    ''' </summary>
    Public Overridable Property Num_vdih As Long
        Get
            Return _Num_vdih
        End Get
        Set(ByVal Value As Long)
            _Num_vdih = Value
        End Set
    End Property
    Public Overridable Property TipoImposto_vdih As Byte
        Get
            Return _TipoImposto_vdih
        End Get
        Set(ByVal Value As Byte)
            _TipoImposto_vdih = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' This field is skipped by serialization, and a deserialized copy recreates it on the next
    ''' ColumnNames call.
    ''' </summary>
    <NonSerialized()> Private csv As _VendaDescontoImpostoHist.VendaDescontoImpostoHistColumnNames
    Public Function ColumnNames() As _VendaDescontoImpostoHist.VendaDescontoImpostoHistColumnNames
        ' Only the first call allocates, and later calls return this object's cached instance.
        If IsNothing(csv) Then
            csv = New _VendaDescontoImpostoHist.VendaDescontoImpostoHistColumnNames
        End If
        Return csv
    End Function
End Class
