' Carries ten values in Protected fields, so subclasses can read and write them directly as well
' as through the Overridable properties. A direct field write skips any overridden setter. Every
' field is a non-nullable value type or a String, so no getter can throw: unset numbers read 0,
' the date reads Date.MinValue and the strings read Nothing. The ten-argument constructor assigns
' through the properties, and ColumnNames caches one companion object per instance.
Option Strict Off
Option Explicit On

Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes the public members, inherited ones included, to COM through a dual interface
''' whose layout follows member order, so changing that order alters the interface that early-bound
''' COM clients depend on.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class JustificativaReqCompFatDiretoInfo
    Inherits Info


    ''' <summary>
    ''' Protected, like every field here: a derived class that writes _Num_jrfd directly bypasses
    ''' the Num_jrfd property, including any override of its setter.
    ''' </summary>
    Protected _Num_jrfd As Integer

    Protected _Empresa_jrfd As Short

    Protected _Obra_jrfd As String

    Protected _NumPed_jrfd As Integer

    Protected _NumReq_jrfd As Integer

    ''' <summary>
    ''' A Byte, so it holds only 0 to 255, and it reads 0 when never assigned.
    ''' </summary>
    Protected _TipoJus_jrfd As Byte

    Protected _NumJusPadrao_jrfd As Integer

    Protected _Justificativa_jrfd As String

    ''' <summary>
    ''' Reads back as Date.MinValue when never assigned, because a plain Date cannot be Nothing.
    ''' </summary>
    Protected _DataCad_jrfd As Date

    Protected _UrsCad_jrfd As String


    Public Sub New()

    End Sub


    ''' <summary>
    ''' Parameters shadow the property names, so Me. selects the property. Each value passes through
    ''' an Overridable setter, so a subclass's override runs here, before the subclass's own
    ''' constructor body.
    ''' </summary>
    Public Sub New(ByVal Num_jrfd As Integer, ByVal Empresa_jrfd As Short, ByVal Obra_jrfd As String, ByVal NumPed_jrfd As Integer, ByVal NumReq_jrfd As Integer, ByVal TipoJus_jrfd As Byte, ByVal NumJusPadrao_jrfd As Integer, ByVal Justificativa_jrfd As String, ByVal DataCad_jrfd As System.DateTime, ByVal UrsCad_jrfd As String)
        Me.Num_jrfd = Num_jrfd
        Me.Empresa_jrfd = Empresa_jrfd
        Me.Obra_jrfd = Obra_jrfd
        Me.NumPed_jrfd = NumPed_jrfd
        Me.NumReq_jrfd = NumReq_jrfd
        Me.TipoJus_jrfd = TipoJus_jrfd
        Me.NumJusPadrao_jrfd = NumJusPadrao_jrfd
        Me.Justificativa_jrfd = Justificativa_jrfd
        Me.DataCad_jrfd = DataCad_jrfd
        Me.UrsCad_jrfd = UrsCad_jrfd
    End Sub


    Public  Overridable Property Num_jrfd As Integer
        Get
            Return _Num_jrfd
        End Get
        Set(ByVal Value As Integer)
            _Num_jrfd = Value
        End Set
    End Property


    Public  Overridable Property Empresa_jrfd As Short
        Get
            Return _Empresa_jrfd
        End Get
        Set(ByVal Value As Short)
            _Empresa_jrfd = Value
        End Set
    End Property


    Public  Overridable Property Obra_jrfd As String
        Get
            Return _Obra_jrfd
        End Get
        Set(ByVal Value As String)
            _Obra_jrfd = Value
        End Set
    End Property


    Public  Overridable Property NumPed_jrfd As Integer
        Get
            Return _NumPed_jrfd
        End Get
        Set(ByVal Value As Integer)
            _NumPed_jrfd = Value
        End Set
    End Property


    Public  Overridable Property NumReq_jrfd As Integer
        Get
            Return _NumReq_jrfd
        End Get
        Set(ByVal Value As Integer)
            _NumReq_jrfd = Value
        End Set
    End Property


    Public  Overridable Property TipoJus_jrfd As Byte
        Get
            Return _TipoJus_jrfd
        End Get
        Set(ByVal Value As Byte)
            _TipoJus_jrfd = Value
        End Set
    End Property


    Public  Overridable Property NumJusPadrao_jrfd As Integer
        Get
            Return _NumJusPadrao_jrfd
        End Get
        Set(ByVal Value As Integer)
            _NumJusPadrao_jrfd = Value
        End Set
    End Property


    Public  Overridable Property Justificativa_jrfd As String
        Get
            Return _Justificativa_jrfd
        End Get
        Set(ByVal Value As String)
            _Justificativa_jrfd = Value
        End Set
    End Property


    Public  Overridable Property DataCad_jrfd As Date
        Get
            Return _DataCad_jrfd
        End Get
        Set(ByVal Value As Date)
            _DataCad_jrfd = Value
        End Set
    End Property


    Public  Overridable Property UrsCad_jrfd As String
        Get
            Return _UrsCad_jrfd
        End Get
        Set(ByVal Value As String)
            _UrsCad_jrfd = Value
        End Set
    End Property


    Private _ColumnNames As _JustificativaReqCompFatDireto.JustificativaReqCompFatDiretoColumnNames
    ''' <summary>
    ''' Builds the companion object on the first call only. Later calls on this instance return the
    ''' stored one.
    ''' </summary>
    Public Function ColumnNames() As _JustificativaReqCompFatDireto.JustificativaReqCompFatDiretoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _JustificativaReqCompFatDireto.JustificativaReqCompFatDiretoColumnNames
        End If
        Return _ColumnNames
    End Function
End Class
