' Holds five column values, filled either by the constructor with arguments through the
' Overridable properties or set one by one after the empty constructor. ColumnNames lazily builds
' and caches a column-names object that serialization skips.
#Region "Imports Diversos"
Imports System
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
#End Region

''' <summary>
''' AutoDual ties the COM interface layout to the order of the public members.
''' </summary>
<Serializable(), ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class VendaCarteiraVendaInfo
    Inherits Info

#Region "Membros"
    'Columns
    Protected _Id_vcv As Integer
    ''' <summary>
    ''' The fields are Protected, so subclasses can bypass the properties. None is Nullable, so a
    ''' fresh object reads 0 for the numbers and Nothing for Obra_vcv.
    ''' </summary>
    Protected _Idvc_vcv As Integer
    Protected _Empresa_vcv As Short
    Protected _Obra_vcv As String
    Protected _NumVend_vcv As Integer

#End Region

#Region "Construtores"
    ''' <summary>
    ''' Constructor - Initializes a new instance of the VendaCarteiraVendaInfo class.
    ''' </summary>
    Public Sub New()
    End Sub


    ''' <summary>
    ''' Constructor - Initializes a new instance of the VendaCarteiraVendaInfo class.
    ''' </summary>
    Public Sub New(Id_vcv As Integer, Idvc_vcv As Integer, Empresa_vcv As Short, Obra_vcv As String, NumVend_vcv As Integer)
        ' Values are stored through the properties, so setter overrides in a subclass run during
        ' construction, in parameter order.
        Me.Id_vcv = Id_vcv
        Me.Idvc_vcv = Idvc_vcv
        Me.Empresa_vcv = Empresa_vcv
        Me.Obra_vcv = Obra_vcv
        Me.NumVend_vcv = NumVend_vcv

    End Sub
#End Region

#Region "Propriedades"
    Public Overridable Property Id_vcv As Integer
        Get
            Return _Id_vcv
        End Get
        Set(ByVal Value As Integer)
            _Id_vcv = Value
        End Set
    End Property
    Public Overridable Property Idvc_vcv As Integer
        Get
            Return _Idvc_vcv
        End Get
        Set(ByVal Value As Integer)
            _Idvc_vcv = Value
        End Set
    End Property
    Public Overridable Property Empresa_vcv As Short
        Get
            Return _Empresa_vcv
        End Get
        Set(ByVal Value As Short)
            _Empresa_vcv = Value
        End Set
    End Property
    Public Overridable Property Obra_vcv As String
        Get
            Return _Obra_vcv
        End Get
        Set(ByVal Value As String)
            _Obra_vcv = Value
        End Set
    End Property
    Public Overridable Property NumVend_vcv As Integer
        Get
            Return _NumVend_vcv
        End Get
        Set(ByVal Value As Integer)
            _NumVend_vcv = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Because this field is NonSerialized, it is Nothing after deserialization and ColumnNames
    ''' recreates it.
    ''' </summary>
    <NonSerialized()> Private css As _VendaCarteiraVenda.VendaCarteiraVendaColumnNames
    Public Function ColumnNames() As _VendaCarteiraVenda.VendaCarteiraVendaColumnNames
        ' The object is created only on the first call, and later calls return the cached
        ' instance.
        If IsNothing(css) Then
            css = New _VendaCarteiraVenda.VendaCarteiraVendaColumnNames
        End If
        Return css
    End Function
End Class
