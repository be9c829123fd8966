' Holds eight column values for one record, filled through the constructor with arguments or by
' setting the Overridable properties one at a time. PorcTitular_vch is the only Nullable field,
' and its Double property unwraps it on read. ColumnNames returns a lazily created column-names
' object, cached per object and not serialized.
#Region "Imports Diversos"
Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
#End Region

<Serializable(), ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendaClienteHistInfo
    Inherits Info

#Region "Membros"
    'Columns
    Private _Empresa_vch As Short
    ''' <summary>
    ''' These fields are Private, unlike the Protected fields in VendaCarteiraReceberRecebidaInfo
    ''' and VendaCarteiraVendaInfo, so a subclass reaches the values only through the properties.
    ''' </summary>
    Private _Obra_vch As String
    Private _NumVend_vch As Integer
    Private _NumVhist_vch As Integer
    Private _CodPes_vch As Integer
    Private _Tipo_vch As Byte
    ''' <summary>
    ''' This field is empty after the empty constructor. After any set through the Double property,
    ''' including a set with Nothing, it holds a value (0 in that case).
    ''' </summary>
    Private _PorcTitular_vch As Nullable(Of Double)
    Private _EmiteBoleto_vch As Boolean

#End Region

#Region "Construtores"
    ''' <summary>
    ''' Constructor - Initializes a new instance of the VendaClienteHistInfo class.
    ''' </summary>
    Public Sub New()
    End Sub


    ''' <summary>
    ''' Constructor - Initializes a new instance of the VendaClienteHistInfo class.
    ''' </summary>
    Public Sub New(Empresa_vch As Short, Obra_vch As String, NumVend_vch As Integer, NumVhist_vch As Integer, CodPes_vch As Integer, Tipo_vch As Byte, PorcTitular_vch As Double, EmiteBoleto_vch As Boolean)
        ' Each argument passes through its property setter, so overrides run here. PorcTitular_vch
        ' is a plain Double parameter, so this constructor never leaves the Nullable field empty.
        Me.Empresa_vch = Empresa_vch
        Me.Obra_vch = Obra_vch
        Me.NumVend_vch = NumVend_vch
        Me.NumVhist_vch = NumVhist_vch
        Me.CodPes_vch = CodPes_vch
        Me.Tipo_vch = Tipo_vch
        Me.PorcTitular_vch = PorcTitular_vch
        Me.EmiteBoleto_vch = EmiteBoleto_vch

    End Sub
#End Region

#Region "Propriedades"
    Public Overridable Property Empresa_vch As Short
        Get
            Return _Empresa_vch
        End Get
        Set(ByVal Value As Short)
            _Empresa_vch = Value
        End Set
    End Property
    Public Overridable Property Obra_vch As String
        Get
            Return _Obra_vch
        End Get
        Set(ByVal Value As String)
            _Obra_vch = Value
        End Set
    End Property
    Public Overridable Property NumVend_vch As Integer
        Get
            Return _NumVend_vch
        End Get
        Set(ByVal Value As Integer)
            _NumVend_vch = Value
        End Set
    End Property
    Public Overridable Property NumVhist_vch As Integer
        Get
            Return _NumVhist_vch
        End Get
        Set(ByVal Value As Integer)
            _NumVhist_vch = Value
        End Set
    End Property
    Public Overridable Property CodPes_vch As Integer
        Get
            Return _CodPes_vch
        End Get
        Set(ByVal Value As Integer)
            _CodPes_vch = Value
        End Set
    End Property
    Public Overridable Property Tipo_vch As Byte
        Get
            Return _Tipo_vch
        End Get
        Set(ByVal Value As Byte)
            _Tipo_vch = Value
        End Set
    End Property
    Public Overridable Property PorcTitular_vch As Double
        Get
            ' This unwraps the Nullable field, so reading it while it is empty throws
            ' InvalidOperationException.
            Return _PorcTitular_vch
        End Get
        Set(ByVal Value As Double)
            _PorcTitular_vch = Value
        End Set
    End Property
    Public Overridable Property EmiteBoleto_vch As Boolean
        Get
            Return _EmiteBoleto_vch
        End Get
        Set(ByVal Value As Boolean)
            _EmiteBoleto_vch = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The field is not serialized, so it is rebuilt after deserialization.
    ''' </summary>
    <NonSerialized()> Private cst As _VendaClienteHist.VendaClienteHistColumnNames
    Public Function ColumnNames() As _VendaClienteHist.VendaClienteHistColumnNames
        ' The first call creates the instance, and every later call for this object returns the
        ' same one.
        If IsNothing(cst) Then
            cst = New _VendaClienteHist.VendaClienteHistColumnNames
        End If
        Return cst
    End Function
End Class
