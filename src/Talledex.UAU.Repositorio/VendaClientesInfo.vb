' Holds seven column values for one record, set through the constructor with arguments or through
' the Overridable properties. PorcTitular_Cven is stored as Nullable but read and written as
' Double. ColumnNames lazily creates one column-names object per instance and keeps it out of
' serialization.
#Region "Imports Diversos"
Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
#End Region

<Serializable(), ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendaClientesInfo
    Inherits Info

#Region "Membros"
    'Columns
    Private _Empresa_cven As Short
    ''' <summary>
    ''' The fields are Private, so subclasses must go through the properties. VB names are
    ''' case-insensitive, so the mixed casing such as Empresa_cven beside Num_CVen makes no
    ''' difference to callers.
    ''' </summary>
    Private _Num_CVen As Integer
    Private _Obra_CVen As String
    Private _Cliente_CVen As Integer
    Private _Tipo_Cven As Byte
    ''' <summary>
    ''' This field is empty only until the first set. The Double setter and the constructor always
    ''' store a value, with Nothing becoming 0.
    ''' </summary>
    Private _PorcTitular_Cven As Nullable(Of Double)
    Private _EmiteBoleto_CVen As Boolean

#End Region

#Region "Construtores"
    ''' <summary>
    ''' Constructor - Initializes a new instance of the VendaClientesInfo class.
    ''' </summary>
    Public Sub New()
    End Sub


    ''' <summary>
    ''' Constructor - Initializes a new instance of the VendaClientesInfo class.
    ''' </summary>
    Public Sub New(Empresa_cven As Short, Num_CVen As Integer, Obra_CVen As String, Cliente_CVen As Integer, Tipo_Cven As Byte, PorcTitular_Cven As Double, EmiteBoleto_CVen As Boolean)
        ' Values go through the properties, so subclass setter overrides run during construction,
        ' in parameter order.
        Me.Empresa_cven = Empresa_cven
        Me.Num_CVen = Num_CVen
        Me.Obra_CVen = Obra_CVen
        Me.Cliente_CVen = Cliente_CVen
        Me.Tipo_Cven = Tipo_Cven
        Me.PorcTitular_Cven = PorcTitular_Cven
        Me.EmiteBoleto_CVen = EmiteBoleto_CVen

    End Sub
#End Region

#Region "Propriedades"
    Public Overridable Property Empresa_cven As Short
        Get
            Return _Empresa_cven
        End Get
        Set(ByVal Value As Short)
            _Empresa_cven = Value
        End Set
    End Property
    Public Overridable Property Num_CVen As Integer
        Get
            Return _Num_CVen
        End Get
        Set(ByVal Value As Integer)
            _Num_CVen = Value
        End Set
    End Property
    Public Overridable Property Obra_CVen As String
        Get
            Return _Obra_CVen
        End Get
        Set(ByVal Value As String)
            _Obra_CVen = Value
        End Set
    End Property
    Public Overridable Property Cliente_CVen As Integer
        Get
            Return _Cliente_CVen
        End Get
        Set(ByVal Value As Integer)
            _Cliente_CVen = Value
        End Set
    End Property
    Public Overridable Property Tipo_Cven As Byte
        Get
            Return _Tipo_Cven
        End Get
        Set(ByVal Value As Byte)
            _Tipo_Cven = Value
        End Set
    End Property
    Public Overridable Property PorcTitular_Cven As Double
        Get
            ' Converting an empty field to Double throws InvalidOperationException, so read this
            ' only after the constructor with arguments or after a set.
            Return _PorcTitular_Cven
        End Get
        Set(ByVal Value As Double)
            _PorcTitular_Cven = Value
        End Set
    End Property
    Public Overridable Property EmiteBoleto_CVen As Boolean
        Get
            Return _EmiteBoleto_CVen
        End Get
        Set(ByVal Value As Boolean)
            _EmiteBoleto_CVen = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' This is a NonSerialized cache that is rebuilt on demand after deserialization.
    ''' </summary>
    <NonSerialized()> Private csu As _VendaClientes.VendaClientesColumnNames
    Public Function ColumnNames() As _VendaClientes.VendaClientesColumnNames
        ' The object is created on the first ColumnNames call and reused after that.
        If IsNothing(csu) Then
            csu = New _VendaClientes.VendaClientesColumnNames
        End If
        Return csu
    End Function
End Class
