' Carries one transport record of twelve values, each behind an overridable property over a
' protected field, plus a column-names object cached per instance. Five numeric values are held in
' nullable fields but exposed as plain numbers, so those fields are Nothing only until their first
' assignment. The full constructor assigns all twelve through the setters, so after it every
' nullable field holds a value. An instance made with the empty constructor needs those five
' properties set before they are read.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual here too, so the order of the members below fixes the generated COM interface layout.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class NotasFiscaisEntTransporteInfo
    Inherits Info

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Arguments are matched by position; swapping two adjacent String or Double arguments still
    ''' compiles but stores the values in the wrong properties.
    ''' </summary>
    Public Sub New(ByVal Empresa_nfet As Int16, ByVal NumNfe_nfet As Integer, ByVal Frete_nfet As Byte, ByVal Placa_nfet As String, ByVal UfPlaca_nfet As String, ByVal Qtde_nfet As Double, ByVal Especie_nfet As String, ByVal Marca_nfet As String, ByVal Numero_nfet As String, ByVal PesoBruto_nfet As Double, ByVal PesoLiquido_nfet As Double, ByVal CodPes_nfet As Integer)
        Me.Empresa_nfet = Empresa_nfet
        Me.NumNfe_nfet = NumNfe_nfet
        Me.Frete_nfet = Frete_nfet
        Me.Placa_nfet = Placa_nfet
        Me.UfPlaca_nfet = UfPlaca_nfet
        Me.Qtde_nfet = Qtde_nfet
        Me.Especie_nfet = Especie_nfet
        Me.Marca_nfet = Marca_nfet
        Me.Numero_nfet = Numero_nfet
        Me.PesoBruto_nfet = PesoBruto_nfet
        Me.PesoLiquido_nfet = PesoLiquido_nfet
        Me.CodPes_nfet = CodPes_nfet
    End Sub


    ''' <summary>
    ''' Fields are Protected, so a subclass can write them directly and skip any overridden setter.
    ''' </summary>
    Protected _Empresa_nfet As Int16
    Public Overridable Property Empresa_nfet() As Int16
        Get
            Return _Empresa_nfet
        End Get
        Set(ByVal value As Int16)
            _Empresa_nfet = value
        End Set
    End Property

    Protected _NumNfe_nfet As Integer
    Public Overridable Property NumNfe_nfet() As Integer
        Get
            Return _NumNfe_nfet
        End Get
        Set(ByVal value As Integer)
            _NumNfe_nfet = value
        End Set
    End Property

    ''' <summary>
    ''' The field is a nullable Byte behind a plain Byte property, so the setter never stores
    ''' Nothing. Reading the property while the field is still Nothing throws
    ''' InvalidOperationException in the conversion back to Byte.
    ''' </summary>
    Protected _Frete_nfet As Byte?
    Public Overridable Property Frete_nfet() As Byte
        Get
            Return _Frete_nfet
        End Get
        Set(ByVal value As Byte)
            _Frete_nfet = value
        End Set
    End Property

    Protected _Placa_nfet As String
    Public Overridable Property Placa_nfet() As String
        Get
            Return _Placa_nfet
        End Get
        Set(ByVal value As String)
            _Placa_nfet = value
        End Set
    End Property

    Protected _UfPlaca_nfet As String
    Public Overridable Property UfPlaca_nfet() As String
        Get
            Return _UfPlaca_nfet
        End Get
        Set(ByVal value As String)
            _UfPlaca_nfet = value
        End Set
    End Property

    ''' <summary>
    ''' Qtde_nfet, PesoBruto_nfet and PesoLiquido_nfet follow the same nullable pattern with Double;
    ''' once set, 0 is stored as 0, not as Nothing.
    ''' </summary>
    Protected _Qtde_nfet As Double?
    Public Overridable Property Qtde_nfet() As Double
        Get
            Return _Qtde_nfet
        End Get
        Set(ByVal value As Double)
            _Qtde_nfet = value
        End Set
    End Property

    Protected _Especie_nfet As String
    Public Overridable Property Especie_nfet() As String
        Get
            Return _Especie_nfet
        End Get
        Set(ByVal value As String)
            _Especie_nfet = value
        End Set
    End Property

    Protected _Marca_nfet As String
    Public Overridable Property Marca_nfet() As String
        Get
            Return _Marca_nfet
        End Get
        Set(ByVal value As String)
            _Marca_nfet = value
        End Set
    End Property

    Protected _Numero_nfet As String
    Public Overridable Property Numero_nfet() As String
        Get
            Return _Numero_nfet
        End Get
        Set(ByVal value As String)
            _Numero_nfet = value
        End Set
    End Property

    Protected _PesoBruto_nfet As Double?
    Public Overridable Property PesoBruto_nfet() As Double
        Get
            Return _PesoBruto_nfet
        End Get
        Set(ByVal value As Double)
            _PesoBruto_nfet = value
        End Set
    End Property

    Protected _PesoLiquido_nfet As Double?
    Public Overridable Property PesoLiquido_nfet() As Double
        Get
            Return _PesoLiquido_nfet
        End Get
        Set(ByVal value As Double)
            _PesoLiquido_nfet = value
        End Set
    End Property

    ''' <summary>
    ''' CodPes_nfet uses the same nullable pattern with Integer and also needs a value before its
    ''' property is read.
    ''' </summary>
    Protected _CodPes_nfet As Integer?
    Public Overridable Property CodPes_nfet() As Integer
        Get
            Return _CodPes_nfet
        End Get
        Set(ByVal value As Integer)
            _CodPes_nfet = value
        End Set
    End Property


    ''' <summary>
    ''' Built on the first call, then the same object is returned to later calls on this instance.
    ''' </summary>
    Private ccm As _NotasFiscaisEntTransporte.NotasFiscaisEntTransporteColumnNames
    Public Function ColumnNames() As _NotasFiscaisEntTransporte.NotasFiscaisEntTransporteColumnNames
        If ccm Is Nothing Then ccm = New _NotasFiscaisEntTransporte.NotasFiscaisEntTransporteColumnNames
        Return ccm
    End Function

End Class
