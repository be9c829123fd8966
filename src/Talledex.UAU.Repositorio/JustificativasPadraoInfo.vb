' Carries five values behind Overridable properties. Anexo_jp is kept in a Nullable(Of Byte) field
' but exposed as a plain Byte. Reading Anexo_jp on an object from the empty constructor before it
' is assigned throws InvalidOperationException. The five-argument constructor always assigns it.
' ColumnNames caches one companion object per instance.
Option Strict Off
Option Explicit On

Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes public members, inherited ones included, as a COM dual interface whose layout
''' follows member order, so reordering members changes what early-bound COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class JustificativasPadraoInfo
    Inherits Info


    Private _Num_jp As Integer

    Private _Descricao_jp As String

    ''' <summary>
    ''' Nothing until Anexo_jp is assigned. Setting it to 0 stores 0 with HasValue True, and the
    ''' property offers no way to clear it back to Nothing.
    ''' </summary>
    Private _Anexo_jp As Nullable(Of Byte)

    ''' <summary>
    ''' When unset this reads back as False, the same as an explicit False.
    ''' </summary>
    Private _AtivoInativo_jp As Boolean

    Private _Tipo_jp As Byte


    Public Sub New()

    End Sub


    ''' <summary>
    ''' Anexo_jp arrives as a plain Byte, so this constructor always leaves _Anexo_jp with a value.
    ''' Assignments go through the Overridable setters.
    ''' </summary>
    Public Sub New(ByVal Num_jp As Integer, ByVal Descricao_jp As String, ByVal Anexo_jp As Byte, ByVal AtivoInativo_jp As Boolean, ByVal Tipo_jp As Byte)
        Me.Num_jp = Num_jp
        Me.Descricao_jp = Descricao_jp
        Me.Anexo_jp = Anexo_jp
        Me.AtivoInativo_jp = AtivoInativo_jp
        Me.Tipo_jp = Tipo_jp
    End Sub


    Public  Overridable Property Num_jp As Integer
        Get
            Return _Num_jp
        End Get
        Set(ByVal Value As Integer)
            _Num_jp = Value
        End Set
    End Property


    Public  Overridable Property Descricao_jp As String
        Get
            Return _Descricao_jp
        End Get
        Set(ByVal Value As String)
            _Descricao_jp = Value
        End Set
    End Property


    Public  Overridable Property Anexo_jp As Byte
        Get
            ' .Value throws InvalidOperationException while _Anexo_jp is still Nothing.
            Return _Anexo_jp.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexo_jp = Value
        End Set
    End Property


    Public  Overridable Property AtivoInativo_jp As Boolean
        Get
            Return _AtivoInativo_jp
        End Get
        Set(ByVal Value As Boolean)
            _AtivoInativo_jp = Value
        End Set
    End Property


    Public  Overridable Property Tipo_jp As Byte
        Get
            Return _Tipo_jp
        End Get
        Set(ByVal Value As Byte)
            _Tipo_jp = Value
        End Set
    End Property


    Private _ColumnNames As _JustificativasPadrao.JustificativasPadraoColumnNames
    ''' <summary>
    ''' Only the first call creates the object; every later call on this instance returns the cached
    ''' one.
    ''' </summary>
    Public Function ColumnNames() As _JustificativasPadrao.JustificativasPadraoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _JustificativasPadrao.JustificativasPadraoColumnNames
        End If
        Return _ColumnNames
    End Function
End Class
