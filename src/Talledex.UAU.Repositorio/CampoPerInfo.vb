' Holds an Int16 company number, an Int32 number, three strings and two small integers on a
' Talledex.UAU.DAL.Info subclass exposed to COM through an AutoDual class interface. The class
' only stores values and derives nothing from them. Fields are written by the seven-argument
' constructor or the setters. ColumnNames returns a lazily created object that is cached per
' instance.
Imports System
Imports Talledex.UAU.DAL

<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class CampoPerInfo
    Inherits Talledex.UAU.DAL.Info

    Private _Empresa_cper As Int16
    Private _NumProd_cper As Int32
    Private _Campo_cper As String
    Private _Desc_cper As String
    ''' <summary>
    ''' Int16 holds -32768 to 32767, and nothing here rejects zero or negative values.
    ''' </summary>
    Private _Tamanho_cper As Int16
    ''' <summary>
    ''' Byte holds 0 to 255 only. Converting 256 from an Int32 raises an overflow before the value
    ''' reaches this field.
    ''' </summary>
    Private _Ordem_cper As Byte
    Private _Tipo_cper As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Every argument goes through its Overridable property, so derived setter overrides run during
    ''' construction.
    ''' </summary>
    Public Sub New(ByVal Empresa_cper As Int16, ByVal NumProd_cper As Int32, ByVal Campo_cper As String, ByVal Desc_cper As String, ByVal Tamanho_cper As Int16, ByVal Ordem_cper As Byte, ByVal Tipo_cper As String)
        MyBase.New()
        Me.Empresa_cper = Empresa_cper
        Me.NumProd_cper = NumProd_cper
        Me.Campo_cper = Campo_cper
        Me.Desc_cper = Desc_cper
        Me.Tamanho_cper = Tamanho_cper
        Me.Ordem_cper = Ordem_cper
        Me.Tipo_cper = Tipo_cper
    End Sub

    Public Overridable Property Empresa_cper() As Int16
        Get
            Return _Empresa_cper
        End Get
        Set(ByVal Value As Int16)
            _Empresa_cper = Value
        End Set
    End Property

    Public Overridable Property NumProd_cper() As Int32
        Get
            Return _NumProd_cper
        End Get
        Set(ByVal Value As Int32)
            _NumProd_cper = Value
        End Set
    End Property

    Public Overridable Property Campo_cper() As String
        Get
            Return _Campo_cper
        End Get
        Set(ByVal Value As String)
            _Campo_cper = Value
        End Set
    End Property

    Public Overridable Property Desc_cper() As String
        Get
            Return _Desc_cper
        End Get
        Set(ByVal Value As String)
            _Desc_cper = Value
        End Set
    End Property

    Public Overridable Property Tamanho_cper() As Int16
        Get
            Return _Tamanho_cper
        End Get
        Set(ByVal Value As Int16)
            _Tamanho_cper = Value
        End Set
    End Property

    Public Overridable Property Ordem_cper() As Byte
        Get
            Return _Ordem_cper
        End Get
        Set(ByVal Value As Byte)
            _Ordem_cper = Value
        End Set
    End Property

    Public Overridable Property Tipo_cper() As String
        Get
            Return _Tipo_cper
        End Get
        Set(ByVal Value As String)
            _Tipo_cper = Value
        End Set
    End Property

    Private _columnNames As _CampoPer.CampoPerColumnNames
    Public Function ColumnNames() As _CampoPer.CampoPerColumnNames
        ' The first call creates the object; every later call on the same instance returns it.
        If _columnNames Is Nothing Then _columnNames = New _CampoPer.CampoPerColumnNames
        Return _columnNames
    End Function

End Class
