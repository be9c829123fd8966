' Holds six values as a property bag, each field behind an overridable property that reads or
' writes it directly, filled either by the full constructor through those setters or property by
' property after the empty one. One field is nullable behind a plain Byte property, relying on
' Option Strict Off for the implicit conversions, and ColumnNames lazily caches a DAL column-name
' object.
Option Strict Off
Option Explicit On
Imports System
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
''' <summary>
''' AutoDual exposes a COM interface whose layout follows member declaration order.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class UnidadeInfo
    Inherits Info
    Private _Cod_Un As String
    Private _Descricao_Un As String
    Private _AtInat_Un As Byte
    ''' <summary>
    ''' Empty only on an instance built with the empty constructor and never assigned.
    ''' </summary>
    Private _Anexos_Un As Nullable(Of Byte)
    Private _TipoUnidade_Un As Byte
    Private _TipoControle_Un As Byte

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Fills every field through the overridable setters; because Anexos_Un is passed as Byte, that
    ''' field is never left empty here.
    ''' </summary>
    Public Sub New(ByVal Cod_Un As String,
                   ByVal Descricao_Un As String,
                   ByVal AtInat_Un As Byte,
                   ByVal Anexos_Un As Byte,
                   ByVal TipoUnidade_Un As Byte,
                   ByVal TipoControle_Un As Byte)

        Me.Cod_Un = Cod_Un
        Me.Descricao_Un = Descricao_Un
        Me.AtInat_Un = AtInat_Un
        Me.Anexos_Un = Anexos_Un
        Me.TipoUnidade_Un = TipoUnidade_Un
        Me.TipoControle_Un = TipoControle_Un

    End Sub

    Overridable Property Cod_Un() As String
        Get
            Return _Cod_Un
        End Get
        Set(ByVal Value As String)
            _Cod_Un = Value
        End Set
    End Property

    Overridable Property Descricao_Un() As String
        Get
            Return _Descricao_Un
        End Get
        Set(ByVal Value As String)
            _Descricao_Un = Value
        End Set
    End Property

    Overridable Property AtInat_Un() As Byte
        Get
            Return _AtInat_Un
        End Get
        Set(ByVal Value As Byte)
            _AtInat_Un = Value
        End Set
    End Property

    ''' <summary>
    ''' Reading while the nullable field is empty raises InvalidOperationException from the implicit
    ''' conversion to Byte.
    ''' </summary>
    Overridable Property Anexos_Un() As Byte
        Get
            Return _Anexos_Un
        End Get
        Set(ByVal Value As Byte)
            _Anexos_Un = Value
        End Set
    End Property

    Overridable Property TipoUnidade_Un() As Byte
        Get
            Return _TipoUnidade_Un
        End Get
        Set(ByVal Value As Byte)
            _TipoUnidade_Un = Value
        End Set
    End Property

    Overridable Property TipoControle_Un() As Byte
        Get
            Return _TipoControle_Un
        End Get
        Set(ByVal Value As Byte)
            _TipoControle_Un = Value
        End Set
    End Property

    Private cro As _Unidade.UnidadeColumnNames

    ''' <summary>
    ''' Builds the column-name object once per instance and returns the cached object afterwards.
    ''' </summary>
    Public Function ColumnNames() As _Unidade.UnidadeColumnNames
        If cro Is Nothing Then
            cro = New _Unidade.UnidadeColumnNames()
        End If
        Return cro
    End Function

End Class
