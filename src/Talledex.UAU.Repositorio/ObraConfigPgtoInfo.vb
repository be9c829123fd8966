' Holds six values (two Shorts, three strings and a Date) in Private fields behind Overridable
' properties, and lazily supplies a column-names object. Values come from the full constructor,
' which runs each setter, or from individual assignments after New(). No field is Nullable, so
' unset reads return 0, Nothing or Date.MinValue rather than throwing.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._ObraConfigPgto
Imports System.Runtime.InteropServices

''' <summary>
''' The generated AutoDual interface for COM follows these public members, so changing them changes
''' that interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class ObraConfigPgtoInfo
    Inherits Info

    ''' <summary>
    ''' Creates a new <see cref="ObraConfigPgtoInfo" /> instance.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Creates a new <see cref="ObraConfigPgtoInfo" /> instance.
    ''' </summary>
    Public Sub New(ByVal Empresa_ocp As Short, ByVal Obra_ocp As String, ByVal Banco_ocp As Short, ByVal TipoEmissaoPadrao_ocp As String, ByVal UsrCad_ocp As String, ByVal DataCad_ocp As Date)
        ' All arguments go through the Overridable setters, so derived overrides run during
        ' construction.
        Me.Empresa_ocp = Empresa_ocp
        Me.Obra_ocp = Obra_ocp
        Me.Banco_ocp = Banco_ocp
        Me.TipoEmissaoPadrao_ocp = TipoEmissaoPadrao_ocp
        Me.UsrCad_ocp = UsrCad_ocp
        Me.DataCad_ocp = DataCad_ocp
    End Sub

    ''' <summary>
    ''' Private storage; derived classes reach the values only through the properties.
    ''' </summary>
    Private _Empresa_ocp As Short

    ''' <summary>
    ''' Campo Empresa_ocp.
    ''' </summary>
    Public Overridable Property Empresa_ocp() As Short
        Get
            Return _Empresa_ocp
        End Get
        Set(ByVal value As Short)
            _Empresa_ocp = value
        End Set
    End Property


    Private _Obra_ocp As String

    ''' <summary>
    ''' Campo Obra_ocp.
    ''' </summary>
    Public Overridable Property Obra_ocp() As String
        Get
            Return _Obra_ocp
        End Get
        Set(ByVal value As String)
            _Obra_ocp = value
        End Set
    End Property


    Private _Banco_ocp As Short

    ''' <summary>
    ''' Campo Banco_ocp.
    ''' </summary>
    Public Overridable Property Banco_ocp() As Short
        Get
            Return _Banco_ocp
        End Get
        Set(ByVal value As Short)
            _Banco_ocp = value
        End Set
    End Property


    ''' <summary>
    ''' TipoEmissaoPadrao_ocp is free text, and the setter stores any string, including Nothing.
    ''' </summary>
    Private _TipoEmissaoPadrao_ocp As String

    ''' <summary>
    ''' Campo TipoEmissaoPadrao_ocp.
    ''' </summary>
    Public Overridable Property TipoEmissaoPadrao_ocp() As String
        Get
            Return _TipoEmissaoPadrao_ocp
        End Get
        Set(ByVal value As String)
            _TipoEmissaoPadrao_ocp = value
        End Set
    End Property


    Private _UsrCad_ocp As String

    ''' <summary>
    ''' Campo UsrCad_ocp.
    ''' </summary>
    Public Overridable Property UsrCad_ocp() As String
        Get
            Return _UsrCad_ocp
        End Get
        Set(ByVal value As String)
            _UsrCad_ocp = value
        End Set
    End Property


    ''' <summary>
    ''' DataCad_ocp is not filled in automatically; it holds Date.MinValue until assigned.
    ''' </summary>
    Private _DataCad_ocp As Date

    ''' <summary>
    ''' Campo DataCad_ocp.
    ''' </summary>
    Public Overridable Property DataCad_ocp() As Date
        Get
            Return _DataCad_ocp
        End Get
        Set(ByVal value As Date)
            _DataCad_ocp = value
        End Set
    End Property


    ''' <summary>
    ''' Per-instance cache; it is Nothing until ColumnNames first runs.
    ''' </summary>
    <System.Runtime.CompilerServices.SpecialName()> _
    Private cda As ObraConfigPgtoColumnNames

    Public Function ColumnNames() As ObraConfigPgtoColumnNames
        ' Created on the first call and then returned unchanged on later calls.
        If cda Is Nothing Then
            cda = New ObraConfigPgtoColumnNames
        End If
        Return cda
    End Function
End Class
