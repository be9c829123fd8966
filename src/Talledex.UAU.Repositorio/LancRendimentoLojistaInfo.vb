' Carries thirteen values in private fields behind Overridable properties. ValLojista_lrj,
' ValAferido_lrj, DataAprov_lrj and Anexos_lrj are backed by Nullable fields but exposed as plain
' Double, Date or Byte, and their getters read .Value. On an object built with the empty
' constructor, each of these throws InvalidOperationException until it is assigned. The
' thirteen-argument constructor assigns every one of them. ColumnNames caches one companion object
' per instance.
Option Strict Off
Option Explicit On

Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes this class's public members, inherited ones included, to COM as a dual
''' interface laid out in member order, so reordering members changes what early-bound COM clients
''' see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class LancRendimentoLojistaInfo
    Inherits Info


    Private _Obra_lrj As String

    Private _Empresa_lrj As Short

    Private _NumVend_lrj As Integer

    ''' <summary>
    ''' Plain Date, so it reads Date.MinValue when unset, unlike _DataAprov_lrj, which has no value
    ''' at all until assigned.
    ''' </summary>
    Private _DataLanc_lrj As Date

    ''' <summary>
    ''' Nothing until ValLojista_lrj is set. The setter wraps the Double, so assigning 0 gives
    ''' HasValue True with the value 0.
    ''' </summary>
    Private _ValLojista_lrj As Nullable(Of Double)

    ''' <summary>
    ''' Kept separately from _ValLojista_lrj. Nothing here compares or derives one value from the
    ''' other.
    ''' </summary>
    Private _ValAferido_lrj As Nullable(Of Double)

    ''' <summary>
    ''' A Byte that reads 0 when never assigned, so an unset status cannot be told apart from an
    ''' explicit 0.
    ''' </summary>
    Private _Status_lrj As Byte

    Private _UsrAprov_lrj As String

    ''' <summary>
    ''' The only Nullable date among the three dates in this class. Reading DataAprov_lrj throws
    ''' InvalidOperationException until a date is stored here.
    ''' </summary>
    Private _DataAprov_lrj As Nullable(Of Date)

    Private _ObsAbono_lrj As String

    Private _UsrCad_lrj As String

    Private _DataCad_lrj As Date

    ''' <summary>
    ''' Nothing until Anexos_lrj is assigned; afterwards it holds the Byte value, from 0 to 255.
    ''' </summary>
    Private _Anexos_lrj As Nullable(Of Byte)


    Public Sub New()

    End Sub


    ''' <summary>
    ''' DataAprov_lrj is a plain Date parameter, so this constructor can never leave _DataAprov_lrj
    ''' empty. Passing Date.MinValue, for example, stores that date with HasValue True. The same
    ''' holds for the other three Nullable fields.
    ''' </summary>
    Public Sub New(ByVal Obra_lrj As String, ByVal Empresa_lrj As Short, ByVal NumVend_lrj As Integer, ByVal DataLanc_lrj As Date, ByVal ValLojista_lrj As Double, ByVal ValAferido_lrj As Double, ByVal Status_lrj As Byte, ByVal UsrAprov_lrj As String, ByVal DataAprov_lrj As Date, ByVal ObsAbono_lrj As String, ByVal UsrCad_lrj As String, ByVal DataCad_lrj As Date, ByVal Anexos_lrj As Byte)
        Me.Obra_lrj = Obra_lrj
        Me.Empresa_lrj = Empresa_lrj
        Me.NumVend_lrj = NumVend_lrj
        Me.DataLanc_lrj = DataLanc_lrj
        Me.ValLojista_lrj = ValLojista_lrj
        Me.ValAferido_lrj = ValAferido_lrj
        Me.Status_lrj = Status_lrj
        Me.UsrAprov_lrj = UsrAprov_lrj
        Me.DataAprov_lrj = DataAprov_lrj
        Me.ObsAbono_lrj = ObsAbono_lrj
        Me.UsrCad_lrj = UsrCad_lrj
        Me.DataCad_lrj = DataCad_lrj
        Me.Anexos_lrj = Anexos_lrj
    End Sub


    Public  Overridable Property Obra_lrj As String
        Get
            Return _Obra_lrj
        End Get
        Set(ByVal Value As String)
            _Obra_lrj = Value
        End Set
    End Property


    Public  Overridable Property Empresa_lrj As Short
        Get
            Return _Empresa_lrj
        End Get
        Set(ByVal Value As Short)
            _Empresa_lrj = Value
        End Set
    End Property


    Public  Overridable Property NumVend_lrj As Integer
        Get
            Return _NumVend_lrj
        End Get
        Set(ByVal Value As Integer)
            _NumVend_lrj = Value
        End Set
    End Property


    Public  Overridable Property DataLanc_lrj As Date
        Get
            Return _DataLanc_lrj
        End Get
        Set(ByVal Value As Date)
            _DataLanc_lrj = Value
        End Set
    End Property


    Public  Overridable Property ValLojista_lrj As Double
        Get
            ' Throws InvalidOperationException while _ValLojista_lrj has no value.
            Return _ValLojista_lrj.Value
        End Get
        Set(ByVal Value As Double)
            _ValLojista_lrj = Value
        End Set
    End Property


    Public  Overridable Property ValAferido_lrj As Double
        Get
            ' Throws InvalidOperationException if ValAferido_lrj is read before it has been
            ' assigned.
            Return _ValAferido_lrj.Value
        End Get
        Set(ByVal Value As Double)
            _ValAferido_lrj = Value
        End Set
    End Property


    Public  Overridable Property Status_lrj As Byte
        Get
            Return _Status_lrj
        End Get
        Set(ByVal Value As Byte)
            _Status_lrj = Value
        End Set
    End Property


    Public  Overridable Property UsrAprov_lrj As String
        Get
            Return _UsrAprov_lrj
        End Get
        Set(ByVal Value As String)
            _UsrAprov_lrj = Value
        End Set
    End Property


    Public  Overridable Property DataAprov_lrj As Date
        Get
            ' .Value throws InvalidOperationException while _DataAprov_lrj is Nothing, which is
            ' its state after the empty constructor.
            Return _DataAprov_lrj.Value
        End Get
        Set(ByVal Value As Date)
            _DataAprov_lrj = Value
        End Set
    End Property


    Public  Overridable Property ObsAbono_lrj As String
        Get
            Return _ObsAbono_lrj
        End Get
        Set(ByVal Value As String)
            _ObsAbono_lrj = Value
        End Set
    End Property


    Public  Overridable Property UsrCad_lrj As String
        Get
            Return _UsrCad_lrj
        End Get
        Set(ByVal Value As String)
            _UsrCad_lrj = Value
        End Set
    End Property


    Public  Overridable Property DataCad_lrj As Date
        Get
            Return _DataCad_lrj
        End Get
        Set(ByVal Value As Date)
            _DataCad_lrj = Value
        End Set
    End Property


    Public  Overridable Property Anexos_lrj As Byte
        Get
            ' Throws InvalidOperationException while _Anexos_lrj is Nothing.
            Return _Anexos_lrj.Value
        End Get
        Set(ByVal Value As Byte)
            _Anexos_lrj = Value
        End Set
    End Property


    Private _ColumnNames As _LancRendimentoLojista.LancRendimentoLojistaColumnNames
    ''' <summary>
    ''' The first call creates and stores the object; every later call on this instance returns it
    ''' unchanged.
    ''' </summary>
    Public Function ColumnNames() As _LancRendimentoLojista.LancRendimentoLojistaColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _LancRendimentoLojista.LancRendimentoLojistaColumnNames
        End If
        Return _ColumnNames
    End Function
End Class
