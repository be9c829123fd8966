' Stores six values (a Short pair, two strings and two Bytes) behind Overridable properties and
' lazily hands out a column-names object. Only TipoPgto_ocpd is Nullable, so it alone throws on
' read until a value is assigned; the other getters return type defaults. The full constructor
' assigns every value through the setters, so instances built with it read without errors.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._ObraConfigPgtoDebito
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual makes COM clients see a generated dual interface built from these public members.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ObraConfigPgtoDebitoInfo
    Inherits Info

    ''' <summary>
    ''' Creates a new <see cref="ObraConfigPgtoDebitoInfo" /> instance.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Creates a new <see cref="ObraConfigPgtoDebitoInfo" /> instance.
    ''' </summary>
    Public Sub New(ByVal Empresa_ocpd As Short, ByVal Obra_ocpd As String, ByVal BancoOcp_ocpd As Short, ByVal NumForma_ocpd As Byte, ByVal FormaPgto_ocpd As String, ByVal TipoPgto_ocpd As Byte)
        ' Because assignment goes through the Overridable setters, derived overrides run here.
        Me.Empresa_ocpd = Empresa_ocpd
        Me.Obra_ocpd = Obra_ocpd
        Me.BancoOcp_ocpd = BancoOcp_ocpd
        Me.NumForma_ocpd = NumForma_ocpd
        Me.FormaPgto_ocpd = FormaPgto_ocpd
        Me.TipoPgto_ocpd = TipoPgto_ocpd
    End Sub

    ''' <summary>
    ''' With Private fields, derived classes can use only the properties.
    ''' </summary>
    Private _Empresa_ocpd As Short

    ''' <summary>
    ''' Campo Empresa_ocpd.
    ''' </summary>
    Public Overridable Property Empresa_ocpd() As Short
        Get
            Return _Empresa_ocpd
        End Get
        Set(ByVal value As Short)
            _Empresa_ocpd = value
        End Set
    End Property


    Private _Obra_ocpd As String

    ''' <summary>
    ''' Campo Obra_ocpd.
    ''' </summary>
    Public Overridable Property Obra_ocpd() As String
        Get
            Return _Obra_ocpd
        End Get
        Set(ByVal value As String)
            _Obra_ocpd = value
        End Set
    End Property


    Private _BancoOcp_ocpd As Short

    ''' <summary>
    ''' Campo BancoOcp_ocpd.
    ''' </summary>
    Public Overridable Property BancoOcp_ocpd() As Short
        Get
            Return _BancoOcp_ocpd
        End Get
        Set(ByVal value As Short)
            _BancoOcp_ocpd = value
        End Set
    End Property


    ''' <summary>
    ''' NumForma_ocpd is a Byte holding 0 to 255, and it reads 0 when unset.
    ''' </summary>
    Private _NumForma_ocpd As Byte

    ''' <summary>
    ''' Campo NumForma_ocpd.
    ''' </summary>
    Public Overridable Property NumForma_ocpd() As Byte
        Get
            Return _NumForma_ocpd
        End Get
        Set(ByVal value As Byte)
            _NumForma_ocpd = value
        End Set
    End Property


    Private _FormaPgto_ocpd As String

    ''' <summary>
    ''' Campo FormaPgto_ocpd.
    ''' </summary>
    Public Overridable Property FormaPgto_ocpd() As String
        Get
            Return _FormaPgto_ocpd
        End Get
        Set(ByVal value As String)
            _FormaPgto_ocpd = value
        End Set
    End Property


    ''' <summary>
    ''' Nullable storage: it has no value after New(), unlike the other fields in this class.
    ''' </summary>
    Private _TipoPgto_ocpd As Nullable(Of Byte)

    ''' <summary>
    ''' Campo TipoPgto_ocpd.
    ''' </summary>
    Public Overridable Property TipoPgto_ocpd() As Byte
        Get
            ' Value throws InvalidOperationException until TipoPgto_ocpd has been assigned, and
            ' Private storage keeps derived classes from testing HasValue.
            Return _TipoPgto_ocpd.Value
        End Get
        Set(ByVal value As Byte)
            ' Assigning Nothing through this Byte setter stores 0, so once the field holds a value
            ' it cannot be emptied again through the property.
            _TipoPgto_ocpd = value
        End Set
    End Property


    ''' <summary>
    ''' Holds the column-names object; it is Nothing until ColumnNames is first called.
    ''' </summary>
    <System.Runtime.CompilerServices.SpecialName()> _
    Private ccz As ObraConfigPgtoDebitoColumnNames

    Public Function ColumnNames() As ObraConfigPgtoDebitoColumnNames
        ' Built on demand and then reused, so every call returns the same object.
        If ccz Is Nothing Then
            ccz = New ObraConfigPgtoDebitoColumnNames
        End If
        Return ccz
    End Function
End Class
