' Carries six values in private fields behind Overridable get/set properties, filled either one by
' one after the empty constructor or all at once by the six-argument constructor, which routes
' each value through the property setters rather than the fields. ColumnNames builds one companion
' object on first use and keeps it for the life of the instance. No field is Nullable, so every
' getter returns at once and none can throw.
Option Strict Off
Option Explicit On

Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes COM generate a dual interface from this class's public members, inherited ones
''' included, laid out in declaration order, so inserting, removing or reordering members changes
''' the interface that early-bound COM clients were built against.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class JustificativaAprovacaoInfo
    Inherits Info


    Private _Num_JusAp As Integer

    Private _NumJustificativaPadrao_JusAp As Integer

    Private _UsuarioCad_JusAp As String

    Private _Justificativa_JusAP As String

    ''' <summary>
    ''' If the empty constructor is used and nothing assigns this Date, it reads back as
    ''' Date.MinValue rather than Nothing, so an unset date cannot be told apart from that minimum
    ''' date.
    ''' </summary>
    Private _DataCad_JustAp As Date

    Private _TipoJus_JusAP As Byte


    Public Sub New()

    End Sub


    ''' <summary>
    ''' Each parameter has the same name as a property, so the Me. prefix is what makes the left
    ''' side the property. Assigning through the Overridable setters means a derived class's
    ''' override of a setter runs during this constructor, before the derived class's own
    ''' constructor body.
    ''' </summary>
    Public Sub New(ByVal Num_JusAp As Integer, ByVal NumJustificativaPadrao_JusAp As Integer, ByVal UsuarioCad_JusAp As String, ByVal Justificativa_JusAP As String, ByVal DataCad_JustAp As System.DateTime, ByVal TipoJus_JusAP As Byte)
        Me.Num_JusAp = Num_JusAp
        Me.NumJustificativaPadrao_JusAp = NumJustificativaPadrao_JusAp
        Me.UsuarioCad_JusAp = UsuarioCad_JusAp
        Me.Justificativa_JusAP = Justificativa_JusAP
        Me.DataCad_JustAp = DataCad_JustAp
        Me.TipoJus_JusAP = TipoJus_JusAP
    End Sub


    Public  Overridable Property Num_JusAp As Integer
        Get
            Return _Num_JusAp
        End Get
        Set(ByVal Value As Integer)
            _Num_JusAp = Value
        End Set
    End Property


    Public  Overridable Property NumJustificativaPadrao_JusAp As Integer
        Get
            Return _NumJustificativaPadrao_JusAp
        End Get
        Set(ByVal Value As Integer)
            _NumJustificativaPadrao_JusAp = Value
        End Set
    End Property


    Public  Overridable Property UsuarioCad_JusAp As String
        Get
            Return _UsuarioCad_JusAp
        End Get
        Set(ByVal Value As String)
            _UsuarioCad_JusAp = Value
        End Set
    End Property


    Public  Overridable Property Justificativa_JusAP As String
        Get
            Return _Justificativa_JusAP
        End Get
        Set(ByVal Value As String)
            _Justificativa_JusAP = Value
        End Set
    End Property


    Public  Overridable Property DataCad_JustAp As Date
        Get
            Return _DataCad_JustAp
        End Get
        Set(ByVal Value As Date)
            _DataCad_JustAp = Value
        End Set
    End Property


    Public  Overridable Property TipoJus_JusAP As Byte
        Get
            Return _TipoJus_JusAP
        End Get
        Set(ByVal Value As Byte)
            _TipoJus_JusAP = Value
        End Set
    End Property


    Private _ColumnNames As _JustificativaAprovacao.JustificativaAprovacaoColumnNames
    ''' <summary>
    ''' On the first call the field is Nothing, so one object is created and stored. Every later
    ''' call on the same instance returns that same object, so each instance allocates it at most
    ''' once.
    ''' </summary>
    Public Function ColumnNames() As _JustificativaAprovacao.JustificativaAprovacaoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _JustificativaAprovacao.JustificativaAprovacaoColumnNames
        End If
        Return _ColumnNames
    End Function
End Class
