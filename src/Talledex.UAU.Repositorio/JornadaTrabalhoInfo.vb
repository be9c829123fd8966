' Holds one work-schedule record as a property bag derived from Info, exposed to COM through an
' AutoDual class interface. Values arrive through the full constructor or the setters. The
' constructor writes through the Overridable properties, so subclass overrides also run during
' construction. Entry, exit, variation, duration and interval values keep a "never set" state,
' while the schedule type, flexible flag, change date and user fall back to type defaults. Every
' field is stored independently: no property computes or checks another. ColumnNames lazily
' returns a column-name object cached per instance.
Option Strict On

Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual ties the COM interface layout to member declaration order. Keep existing members where
''' they are.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class JornadaTrabalhoInfo
Inherits Info
#Region " Campos "

    ''' <summary>
    ''' The schedule number is a plain Integer, so an object built empty reads 0 here rather than
    ''' failing.
    ''' </summary>
    Private _NumJorn_JorTr As Integer
    Private _Desc_JorTr As String
    Private _TipoJornada_JorTr As Byte
    ''' <summary>
    ''' The description is stored apart from TipoJornada_JorTr. Changing the type code leaves this
    ''' text unchanged, so callers keep the two in step.
    ''' </summary>
    Private _DescTipoJornada_JorTr As String
    ''' <summary>
    ''' These fields are Nullable and start empty after the parameterless constructor. Reading one
    ''' before it is set throws InvalidOperationException.
    ''' </summary>
    Private _EntraJornada_JorTr As Nullable(Of Integer)
    Private _SaidaJornada_JorTr As Nullable(Of Integer)
    Private _DurJornadaHor_JorTr As Nullable(Of Integer)
    Private _VariacaoEntrada_JorTr As Nullable(Of Integer)
    Private _VariacaoSaida_JorTr As Nullable(Of Integer)
    ''' <summary>
    ''' Durations are split into separate hour and minute fields, and none is derived from entry and
    ''' exit. Changing SaidaJornada_JorTr leaves both duration fields as they were.
    ''' </summary>
    Private _DurJornadaMin_JorTr As Nullable(Of Integer)
    ''' <summary>
    ''' The interval type is Nullable, while the schedule type is a plain Byte that reads as 0 when
    ''' never set.
    ''' </summary>
    Private _TipoIntervalo_JorTr As Nullable(Of Byte)
    Private _InicioIntervalo_JorTr As Nullable(Of Integer)
    Private _TerminoIntervalo_JorTr As Nullable(Of Integer)
    Private _DurIntervaloHor_JorTr As Nullable(Of Integer)
    ''' <summary>
    ''' The interval start, end and its hour and minute durations are likewise independent of each
    ''' other and of the interval type.
    ''' </summary>
    Private _DurIntervaloMin_JorTr As Nullable(Of Integer)
    ''' <summary>
    ''' Reads as Date.MinValue (1/1/0001) when never assigned, since it is not Nullable.
    ''' </summary>
    Private _DataAlt_JorTr As Date
    ''' <summary>
    ''' The user text reads Nothing until assigned.
    ''' </summary>
    Private _UsrAlt_JorTr As String
    ''' <summary>
    ''' Plain Byte from 0 to 255 that reads 0 when never set, so an unset flag and an explicit 0
    ''' look the same.
    ''' </summary>
    Private _PerHorFlexivel_JorTr As Byte

#End Region 'Campos

#Region " Construtores Simples "

    ''' <summary>
    ''' Leaves all Nullable fields empty, so each of their getters throws until its setter is
    ''' called. Plain fields keep type defaults such as 0 and Date.MinValue.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Every parameter is a plain value, so after this overload every Nullable field has a value.
    ''' The field order matches the per-company constructor without CodEmp and the two dates.
    ''' </summary>
    Public Sub New(NumJorn_JorTr As Integer, Desc_JorTr As String, TipoJornada_JorTr As Byte, DescTipoJornada_JorTr As String, EntraJornada_JorTr As Integer, SaidaJornada_JorTr As Integer, DurJornadaHor_JorTr As Integer, VariacaoEntrada_JorTr As Integer, VariacaoSaida_JorTr As Integer, DurJornadaMin_JorTr As Integer, TipoIntervalo_JorTr As Byte, InicioIntervalo_JorTr As Integer, TerminoIntervalo_JorTr As Integer, DurIntervaloHor_JorTr As Integer, DurIntervaloMin_JorTr As Integer, DataAlt_JorTr As Date, UsrAlt_JorTr As String, PerHorFlexivel_JorTr As Byte)
        ' Assigning through the Overridable properties means a subclass that overrides a setter
        ' sees each value here during construction.
        Me.NumJorn_JorTr = NumJorn_JorTr
        Me.Desc_JorTr = Desc_JorTr
        Me.TipoJornada_JorTr = TipoJornada_JorTr
        Me.DescTipoJornada_JorTr = DescTipoJornada_JorTr
        ' The Integer argument passes through the setter, which wraps it in a Nullable. For
        ' example, an entry of 0 becomes a stored 0 that reads back without throwing.
        Me.EntraJornada_JorTr = EntraJornada_JorTr
        Me.SaidaJornada_JorTr = SaidaJornada_JorTr
        Me.DurJornadaHor_JorTr = DurJornadaHor_JorTr
        Me.VariacaoEntrada_JorTr = VariacaoEntrada_JorTr
        Me.VariacaoSaida_JorTr = VariacaoSaida_JorTr
        Me.DurJornadaMin_JorTr = DurJornadaMin_JorTr
        ' The Byte argument becomes a Nullable(Of Byte) through the setter, so the interval type
        ' also has a value after this overload.
        Me.TipoIntervalo_JorTr = TipoIntervalo_JorTr
        Me.InicioIntervalo_JorTr = InicioIntervalo_JorTr
        Me.TerminoIntervalo_JorTr = TerminoIntervalo_JorTr
        Me.DurIntervaloHor_JorTr = DurIntervaloHor_JorTr
        Me.DurIntervaloMin_JorTr = DurIntervaloMin_JorTr
        ' The date is kept exactly as passed. A passed Date.MinValue then cannot be told apart
        ' from a never-set date.
        Me.DataAlt_JorTr = DataAlt_JorTr
        Me.UsrAlt_JorTr = UsrAlt_JorTr
        Me.PerHorFlexivel_JorTr = PerHorFlexivel_JorTr
    End Sub

#End Region 'Construtores Simples

#Region " Propriedades "

    Public Overridable Property NumJorn_JorTr() As Integer
        Get
            Return _NumJorn_JorTr
        End Get
        Set(ByVal Value As Integer)
            _NumJorn_JorTr = Value
        End Set
    End Property

    Public Overridable Property Desc_JorTr() As String
        Get
            Return _Desc_JorTr
        End Get
        Set(ByVal Value As String)
            _Desc_JorTr = Value
        End Set
    End Property

    Public Overridable Property TipoJornada_JorTr() As Byte
        Get
            Return _TipoJornada_JorTr
        End Get
        Set(ByVal Value As Byte)
            _TipoJornada_JorTr = Value
        End Set
    End Property

    Public Overridable Property DescTipoJornada_JorTr() As String
        Get
            Return _DescTipoJornada_JorTr
        End Get
        Set(ByVal Value As String)
            _DescTipoJornada_JorTr = Value
        End Set
    End Property

    Public Overridable Property EntraJornada_JorTr() As Integer
        Get
            ' Throws InvalidOperationException while the field is empty.
            Return _EntraJornada_JorTr.Value
        End Get
        Set(ByVal Value As Integer)
            ' Every assignment stores a value, including 0. This property cannot restore the empty
            ' state.
            _EntraJornada_JorTr = New Nullable(Of Integer)(Value)
        End Set
    End Property

    Public Overridable Property SaidaJornada_JorTr() As Integer
        Get
            ' Exit time follows the entry time rule: it throws while empty and stores any assigned
            ' value, 0 included.
            Return _SaidaJornada_JorTr.Value
        End Get
        Set(ByVal Value As Integer)
            _SaidaJornada_JorTr = New Nullable(Of Integer)(Value)
        End Set
    End Property

    Public Overridable Property DurJornadaHor_JorTr() As Integer
        Get
            Return _DurJornadaHor_JorTr.Value
        End Get
        Set(ByVal Value As Integer)
            _DurJornadaHor_JorTr = New Nullable(Of Integer)(Value)
        End Set
    End Property

    Public Overridable Property VariacaoEntrada_JorTr() As Integer
        Get
            Return _VariacaoEntrada_JorTr.Value
        End Get
        Set(ByVal Value As Integer)
            _VariacaoEntrada_JorTr = New Nullable(Of Integer)(Value)
        End Set
    End Property

    Public Overridable Property VariacaoSaida_JorTr() As Integer
        Get
            Return _VariacaoSaida_JorTr.Value
        End Get
        Set(ByVal Value As Integer)
            _VariacaoSaida_JorTr = New Nullable(Of Integer)(Value)
        End Set
    End Property

    Public Overridable Property DurJornadaMin_JorTr() As Integer
        Get
            Return _DurJornadaMin_JorTr.Value
        End Get
        Set(ByVal Value As Integer)
            _DurJornadaMin_JorTr = New Nullable(Of Integer)(Value)
        End Set
    End Property

    Public Overridable Property TipoIntervalo_JorTr() As Byte
        Get
            ' Unlike TipoJornada_JorTr, which reads 0 when unset, this getter throws
            ' InvalidOperationException while the interval type is empty.
            Return _TipoIntervalo_JorTr.Value
        End Get
        Set(ByVal Value As Byte)
            _TipoIntervalo_JorTr = New Nullable(Of Byte)(Value)
        End Set
    End Property

    Public Overridable Property InicioIntervalo_JorTr() As Integer
        Get
            Return _InicioIntervalo_JorTr.Value
        End Get
        Set(ByVal Value As Integer)
            _InicioIntervalo_JorTr = New Nullable(Of Integer)(Value)
        End Set
    End Property

    Public Overridable Property TerminoIntervalo_JorTr() As Integer
        Get
            Return _TerminoIntervalo_JorTr.Value
        End Get
        Set(ByVal Value As Integer)
            _TerminoIntervalo_JorTr = New Nullable(Of Integer)(Value)
        End Set
    End Property

    Public Overridable Property DurIntervaloHor_JorTr() As Integer
        Get
            Return _DurIntervaloHor_JorTr.Value
        End Get
        Set(ByVal Value As Integer)
            _DurIntervaloHor_JorTr = New Nullable(Of Integer)(Value)
        End Set
    End Property

    Public Overridable Property DurIntervaloMin_JorTr() As Integer
        Get
            Return _DurIntervaloMin_JorTr.Value
        End Get
        Set(ByVal Value As Integer)
            _DurIntervaloMin_JorTr = New Nullable(Of Integer)(Value)
        End Set
    End Property

    ''' <summary>
    ''' Callers needing to know whether a change date was recorded must compare against
    ''' Date.MinValue, because this field has no empty state.
    ''' </summary>
    Public Overridable Property DataAlt_JorTr() As Date
        Get
            Return _DataAlt_JorTr
        End Get
        Set(ByVal Value As Date)
            _DataAlt_JorTr = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_JorTr() As String
        Get
            Return _UsrAlt_JorTr
        End Get
        Set(ByVal Value As String)
            _UsrAlt_JorTr = Value
        End Set
    End Property

    Public Overridable Property PerHorFlexivel_JorTr() As Byte
        Get
            Return _PerHorFlexivel_JorTr
        End Get
        Set(ByVal Value As Byte)
            _PerHorFlexivel_JorTr = Value
        End Set
    End Property


#End Region 'Propriedades

#Region " Métodos "

    ''' <summary>
    ''' Cache for ColumnNames. It is private and assigned only inside that method, so it is Nothing
    ''' until the first call.
    ''' </summary>
    Private _ColumnNames As _JornadaTrabalho.JornadaTrabalhoColumnNames

    ''' <summary>
    ''' Creates one column-name instance per record on the first call and returns that same instance
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNames() As _JornadaTrabalho.JornadaTrabalhoColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _JornadaTrabalho.JornadaTrabalhoColumnNames()
        End If
        Return _ColumnNames
    End Function

#End Region 'Métodos

End Class
