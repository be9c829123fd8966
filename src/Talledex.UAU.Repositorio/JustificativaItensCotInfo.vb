' Carries twelve values behind Overridable properties. Three of them, Empresa_jus, NumPedido_jus
' and ItemPed_jus, are kept in Nullable fields but exposed as plain Short or Integer. Their
' getters read .Value, so reading one of them on an object built with the empty constructor,
' before its setter has run, throws InvalidOperationException. The twelve-argument constructor
' assigns all three, so objects built with it can be read freely. ColumnNames caches one companion
' object per instance.
Option Strict Off
Option Explicit On

Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes this class's public members, inherited ones included, as a COM dual interface
''' whose layout follows member order, so reordering or adding members changes what early-bound COM
''' clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class JustificativaItensCotInfo
    Inherits Info


    Private _Num_jus As Integer

    ''' <summary>
    ''' Stays Nothing until Empresa_jus is assigned. The setter wraps the Short, so after
    ''' Empresa_jus = 3, HasValue is True and the getter returns 3. The property gives no way to
    ''' store Nothing here again.
    ''' </summary>
    Private _Empresa_jus As Nullable(Of Short)

    Private _Obra_jus As String

    Private _Insumo_jus As String

    ''' <summary>
    ''' Same rule as _Empresa_jus: Nothing until NumPedido_jus is set. Setting 0 stores a real 0
    ''' with HasValue True, not an empty value.
    ''' </summary>
    Private _NumPedido_jus As Nullable(Of Integer)

    Private _ItemPed_jus As Nullable(Of Short)

    ''' <summary>
    ''' When unset, this reads back as False, so an unset flag cannot be told apart from an explicit
    ''' False.
    ''' </summary>
    Private _TipoItem_jus As Boolean

    Private _Justificativa_jus As String

    Private _Tipo_jus As Byte

    ''' <summary>
    ''' Not Nullable, unlike the three fields above: when unset it reads back as Date.MinValue and
    ''' never throws.
    ''' </summary>
    Private _DataCad_jus As Date

    Private _UsrCad_jus As String

    Private _NumJustificativaPadrao_jus As Integer


    Public Sub New()

    End Sub


    ''' <summary>
    ''' The parameters are plain Short and Integer, so this constructor always leaves the three
    ''' Nullable fields holding a value. For example, passing 0 for NumPedido_jus stores 0 with
    ''' HasValue True. Assignments go through the Overridable setters, so derived overrides run
    ''' here.
    ''' </summary>
    Public Sub New(ByVal Num_jus As Integer, ByVal Empresa_jus As Short, ByVal Obra_jus As String, ByVal Insumo_jus As String, ByVal NumPedido_jus As Integer, ByVal ItemPed_jus As Short, ByVal TipoItem_jus As Boolean, ByVal Justificativa_jus As String, ByVal Tipo_jus As Byte, ByVal DataCad_jus As System.DateTime, ByVal UsrCad_jus As String, ByVal NumJustificativaPadrao_jus As Integer)
        Me.Num_jus = Num_jus
        Me.Empresa_jus = Empresa_jus
        Me.Obra_jus = Obra_jus
        Me.Insumo_jus = Insumo_jus
        Me.NumPedido_jus = NumPedido_jus
        Me.ItemPed_jus = ItemPed_jus
        Me.TipoItem_jus = TipoItem_jus
        Me.Justificativa_jus = Justificativa_jus
        Me.Tipo_jus = Tipo_jus
        Me.DataCad_jus = DataCad_jus
        Me.UsrCad_jus = UsrCad_jus
        Me.NumJustificativaPadrao_jus = NumJustificativaPadrao_jus
    End Sub


    Public  Overridable Property Num_jus As Integer
        Get
            Return _Num_jus
        End Get
        Set(ByVal Value As Integer)
            _Num_jus = Value
        End Set
    End Property


    Public  Overridable Property Empresa_jus As Short
        Get
            ' .Value throws InvalidOperationException while _Empresa_jus is Nothing, which is the
            ' state after the empty constructor and before any assignment.
            Return _Empresa_jus.Value
        End Get
        Set(ByVal Value As Short)
            _Empresa_jus = Value
        End Set
    End Property


    Public  Overridable Property Obra_jus As String
        Get
            Return _Obra_jus
        End Get
        Set(ByVal Value As String)
            _Obra_jus = Value
        End Set
    End Property


    Public  Overridable Property Insumo_jus As String
        Get
            Return _Insumo_jus
        End Get
        Set(ByVal Value As String)
            _Insumo_jus = Value
        End Set
    End Property


    Public  Overridable Property NumPedido_jus As Integer
        Get
            ' Throws InvalidOperationException if NumPedido_jus is read before it has been
            ' assigned, because _NumPedido_jus has no value yet.
            Return _NumPedido_jus.Value
        End Get
        Set(ByVal Value As Integer)
            _NumPedido_jus = Value
        End Set
    End Property


    Public  Overridable Property ItemPed_jus As Short
        Get
            ' Throws InvalidOperationException if ItemPed_jus is read before it has been assigned.
            Return _ItemPed_jus.Value
        End Get
        Set(ByVal Value As Short)
            _ItemPed_jus = Value
        End Set
    End Property


    Public  Overridable Property TipoItem_jus As Boolean
        Get
            Return _TipoItem_jus
        End Get
        Set(ByVal Value As Boolean)
            _TipoItem_jus = Value
        End Set
    End Property


    Public  Overridable Property Justificativa_jus As String
        Get
            Return _Justificativa_jus
        End Get
        Set(ByVal Value As String)
            _Justificativa_jus = Value
        End Set
    End Property


    Public  Overridable Property Tipo_jus As Byte
        Get
            Return _Tipo_jus
        End Get
        Set(ByVal Value As Byte)
            _Tipo_jus = Value
        End Set
    End Property


    Public  Overridable Property DataCad_jus As Date
        Get
            Return _DataCad_jus
        End Get
        Set(ByVal Value As Date)
            _DataCad_jus = Value
        End Set
    End Property


    Public  Overridable Property UsrCad_jus As String
        Get
            Return _UsrCad_jus
        End Get
        Set(ByVal Value As String)
            _UsrCad_jus = Value
        End Set
    End Property


    Public  Overridable Property NumJustificativaPadrao_jus As Integer
        Get
            Return _NumJustificativaPadrao_jus
        End Get
        Set(ByVal Value As Integer)
            _NumJustificativaPadrao_jus = Value
        End Set
    End Property


    Private _ColumnNames As _JustificativaItensCot.JustificativaItensCotColumnNames
    ''' <summary>
    ''' Created on the first call and kept in _ColumnNames, so every later call on this instance
    ''' returns the same object.
    ''' </summary>
    Public Function ColumnNames() As _JustificativaItensCot.JustificativaItensCotColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _JustificativaItensCot.JustificativaItensCotColumnNames
        End If
        Return _ColumnNames
    End Function
End Class
