' Stores twelve typed values behind Overridable properties and exposes a column-names object that
' is built once per instance and then reused. A caller either uses the empty constructor and
' assigns properties one at a time, or passes all twelve values to the full constructor, which
' sends each one through its setter. Five backing fields are Nullable, and their getters work only
' after a value has been assigned. The other seven fall back to type defaults: 0 for numbers and
' Nothing for strings.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._NotasFiscaisTransporte
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual makes the runtime generate a dual class interface from the public members, so COM
''' clients can bind early or late. That generated layout follows the members as declared, so
''' adding, removing or reordering public members changes what early-bound COM clients see.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class NotasFiscaisTransporteInfo
    Inherits Info

    ''' <summary>
    ''' Creates a new <see cref="NotasFiscaisTransporteInfo" /> instance.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Creates a new <see cref="NotasFiscaisTransporteInfo" /> instance.
    ''' </summary>
    Public Sub New(ByVal EmpresaNf_nft As Short, ByVal CodPes_nft As Integer, ByVal Frete_nft As Short, ByVal Placa_nft As String, ByVal UfPlaca_nft As String, ByVal Qtde_nft As Double, ByVal Especie_nft As String, ByVal Marca_nft As String, ByVal Numero_nft As String, ByVal PesoBruto_nft As Double, ByVal PesoLiquido_nft As Double, ByVal NumNf_nft As Integer)
        ' Each value goes through its Overridable property rather than straight into the field. A
        ' derived class that overrides a setter therefore has that override run here, before the
        ' derived constructor body.
        Me.EmpresaNf_nft = EmpresaNf_nft
        Me.CodPes_nft = CodPes_nft
        Me.Frete_nft = Frete_nft
        Me.Placa_nft = Placa_nft
        Me.UfPlaca_nft = UfPlaca_nft
        Me.Qtde_nft = Qtde_nft
        Me.Especie_nft = Especie_nft
        Me.Marca_nft = Marca_nft
        Me.Numero_nft = Numero_nft
        Me.PesoBruto_nft = PesoBruto_nft
        Me.PesoLiquido_nft = PesoLiquido_nft
        Me.NumNf_nft = NumNf_nft
    End Sub

    ''' <summary>
    ''' The backing fields are Protected, so derived classes can read and write the storage directly
    ''' and bypass the properties.
    ''' </summary>
    Protected _EmpresaNf_nft As Short

    ''' <summary>
    ''' Campo EmpresaNf_nft.
    ''' </summary>
    Public Overridable Property EmpresaNf_nft() As Short
        Get
            Return _EmpresaNf_nft
        End Get
        Set(ByVal value As Short)
            _EmpresaNf_nft = value
        End Set
    End Property


    ''' <summary>
    ''' Nullable storage has no value until the setter or the full constructor assigns one; the
    ''' parameterless constructor leaves it empty.
    ''' </summary>
    Protected _CodPes_nft As Nullable(Of Integer)

    ''' <summary>
    ''' Campo CodPes_nft.
    ''' </summary>
    Public Overridable Property CodPes_nft() As Integer
        Get
            ' Value throws InvalidOperationException while the field is empty. An instance built
            ' with New() and never given a CodPes_nft throws here instead of returning 0. Derived
            ' code can test _CodPes_nft.HasValue first.
            Return _CodPes_nft.Value
        End Get
        Set(ByVal value As Integer)
            _CodPes_nft = value
        End Set
    End Property


    Protected _Frete_nft As Nullable(Of Short)

    ''' <summary>
    ''' Campo Frete_nft.
    ''' </summary>
    Public Overridable Property Frete_nft() As Short
        Get
            ' Same rule as CodPes_nft: this throws until Frete_nft has been assigned at least
            ' once.
            Return _Frete_nft.Value
        End Get
        Set(ByVal value As Short)
            _Frete_nft = value
        End Set
    End Property


    ''' <summary>
    ''' With New(), this string starts as Nothing; the setter stores whatever it is given, without
    ''' trimming or checks.
    ''' </summary>
    Protected _Placa_nft As String

    ''' <summary>
    ''' Campo Placa_nft.
    ''' </summary>
    Public Overridable Property Placa_nft() As String
        Get
            Return _Placa_nft
        End Get
        Set(ByVal value As String)
            _Placa_nft = value
        End Set
    End Property


    Protected _UfPlaca_nft As String

    ''' <summary>
    ''' Campo UfPlaca_nft.
    ''' </summary>
    Public Overridable Property UfPlaca_nft() As String
        Get
            Return _UfPlaca_nft
        End Get
        Set(ByVal value As String)
            _UfPlaca_nft = value
        End Set
    End Property


    Protected _Qtde_nft As Nullable(Of Double)

    ''' <summary>
    ''' Campo Qtde_nft.
    ''' </summary>
    Public Overridable Property Qtde_nft() As Double
        Get
            ' Qtde_nft is Nullable, so reading it before any assignment throws rather than giving
            ' 0.0.
            Return _Qtde_nft.Value
        End Get
        Set(ByVal value As Double)
            _Qtde_nft = value
        End Set
    End Property


    Protected _Especie_nft As String

    ''' <summary>
    ''' Campo Especie_nft.
    ''' </summary>
    Public Overridable Property Especie_nft() As String
        Get
            Return _Especie_nft
        End Get
        Set(ByVal value As String)
            _Especie_nft = value
        End Set
    End Property


    Protected _Marca_nft As String

    ''' <summary>
    ''' Campo Marca_nft.
    ''' </summary>
    Public Overridable Property Marca_nft() As String
        Get
            Return _Marca_nft
        End Get
        Set(ByVal value As String)
            _Marca_nft = value
        End Set
    End Property


    Protected _Numero_nft As String

    ''' <summary>
    ''' Campo Numero_nft.
    ''' </summary>
    Public Overridable Property Numero_nft() As String
        Get
            Return _Numero_nft
        End Get
        Set(ByVal value As String)
            _Numero_nft = value
        End Set
    End Property


    Protected _PesoBruto_nft As Nullable(Of Double)

    ''' <summary>
    ''' Campo PesoBruto_nft.
    ''' </summary>
    Public Overridable Property PesoBruto_nft() As Double
        Get
            ' PesoBruto_nft and PesoLiquido_nft are stored independently. Nothing here compares
            ' one with the other, and each getter throws until its own value is set.
            Return _PesoBruto_nft.Value
        End Get
        Set(ByVal value As Double)
            _PesoBruto_nft = value
        End Set
    End Property


    Protected _PesoLiquido_nft As Nullable(Of Double)

    ''' <summary>
    ''' Campo PesoLiquido_nft.
    ''' </summary>
    Public Overridable Property PesoLiquido_nft() As Double
        Get
            Return _PesoLiquido_nft.Value
        End Get
        Set(ByVal value As Double)
            _PesoLiquido_nft = value
        End Set
    End Property


    ''' <summary>
    ''' NumNf_nft is a plain Integer, so it reads 0 before any assignment instead of throwing.
    ''' </summary>
    Protected _NumNf_nft As Integer

    ''' <summary>
    ''' Campo NumNf_nft.
    ''' </summary>
    Public Overridable Property NumNf_nft() As Integer
        Get
            Return _NumNf_nft
        End Get
        Set(ByVal value As Integer)
            _NumNf_nft = value
        End Set
    End Property


    ''' <summary>
    ''' Cache for the object that ColumnNames returns; it stays Nothing until the first call.
    ''' </summary>
    <System.Runtime.CompilerServices.SpecialName()> _
    Private ccq As NotasFiscaisTransporteColumnNames

    Public Function ColumnNames() As NotasFiscaisTransporteColumnNames
        ' The object is created on the first call and the same object is returned on every later
        ' call on this instance.
        If ccq Is Nothing Then
            ccq = New NotasFiscaisTransporteColumnNames
        End If
        Return ccq
    End Function
End Class
