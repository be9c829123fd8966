' Holds the twenty-four values of one HistoricoJornTrabEmp record on an Info subclass, exposed to
' COM through an automatically generated dual class interface. Values are only stored, never
' validated, combined or cross-checked. Fourteen properties are backed by Nullable fields and
' throw InvalidOperationException on read until assigned: the entry, exit and variation values,
' both duration pairs, the interval type, start and end, the start and end dates and CodEvento.
' The other ten are plain fields that read as defaults when unset. ColumnNames lazily caches one
' companion object per instance.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class HistoricoJornTrabEmpInfo
    Inherits Info

#Region " Construtores "

    ''' <summary>
    ''' Leaves all fourteen Nullable-backed fields empty, so an instance built this way must have
    ''' those properties set before anything reads them.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Every argument is routed through its Overridable setter, so after this constructor all
    ''' twenty-four properties are readable. Parameter order must be matched exactly. For example,
    ''' DurJornadaMin comes after the two variation values rather than next to DurJornadaHor. Most
    ''' integer parameters share the Int32 type, so a misplaced argument compiles and lands in the
    ''' wrong property.
    ''' </summary>
    Public Sub New(Num_HJornTrabEmp As Int64, NumJorn_HJornTrabEmp As Int32, CodEmp_HJornTrabEmp As Int16, Desc_HJornTrabEmp As String, TipoJornada_HJornTrabEmp As Byte, DescTipoJornada_HJornTrabEmp As String, EntraJornada_HJornTrabEmp As Int32, SaidaJornada_HJornTrabEmp As Int32, DurJornadaHor_HJornTrabEmp As Int32, VariacaoEntrada_HJornTrabEmp As Int32, VariacaoSaida_HJornTrabEmp As Int32, DurJornadaMin_HJornTrabEmp As Int32, TipoIntervalo_HJornTrabEmp As Byte, InicioIntervalo_HJornTrabEmp As Int32, TerminoIntervalo_HJornTrabEmp As Int32, DurIntervaloHor_HJornTrabEmp As Int32, DurIntervaloMin_HJornTrabEmp As Int32, DataAlt_HJornTrabEmp As DateTime, UsrAlt_HJornTrabEmp As String, PerHorFlexivel_HJornTrabEmp As Byte, DataInicio_HJornTrabEmp As DateTime, DataTermino_HJornTrabEmp As DateTime, CodEvento_HJornTrabEmp As Int64, Acao_HJornTrabEmp As Byte)

        Me.Num_HJornTrabEmp = Num_HJornTrabEmp
        Me.NumJorn_HJornTrabEmp = NumJorn_HJornTrabEmp
        Me.CodEmp_HJornTrabEmp = CodEmp_HJornTrabEmp
        Me.Desc_HJornTrabEmp = Desc_HJornTrabEmp
        Me.TipoJornada_HJornTrabEmp = TipoJornada_HJornTrabEmp
        Me.DescTipoJornada_HJornTrabEmp = DescTipoJornada_HJornTrabEmp
        Me.EntraJornada_HJornTrabEmp = EntraJornada_HJornTrabEmp
        Me.SaidaJornada_HJornTrabEmp = SaidaJornada_HJornTrabEmp
        Me.DurJornadaHor_HJornTrabEmp = DurJornadaHor_HJornTrabEmp
        Me.VariacaoEntrada_HJornTrabEmp = VariacaoEntrada_HJornTrabEmp
        Me.VariacaoSaida_HJornTrabEmp = VariacaoSaida_HJornTrabEmp
        Me.DurJornadaMin_HJornTrabEmp = DurJornadaMin_HJornTrabEmp
        Me.TipoIntervalo_HJornTrabEmp = TipoIntervalo_HJornTrabEmp
        Me.InicioIntervalo_HJornTrabEmp = InicioIntervalo_HJornTrabEmp
        Me.TerminoIntervalo_HJornTrabEmp = TerminoIntervalo_HJornTrabEmp
        Me.DurIntervaloHor_HJornTrabEmp = DurIntervaloHor_HJornTrabEmp
        Me.DurIntervaloMin_HJornTrabEmp = DurIntervaloMin_HJornTrabEmp
        Me.DataAlt_HJornTrabEmp = DataAlt_HJornTrabEmp
        Me.UsrAlt_HJornTrabEmp = UsrAlt_HJornTrabEmp
        Me.PerHorFlexivel_HJornTrabEmp = PerHorFlexivel_HJornTrabEmp
        Me.DataInicio_HJornTrabEmp = DataInicio_HJornTrabEmp
        Me.DataTermino_HJornTrabEmp = DataTermino_HJornTrabEmp
        Me.CodEvento_HJornTrabEmp = CodEvento_HJornTrabEmp
        Me.Acao_HJornTrabEmp = Acao_HJornTrabEmp

    End Sub


#End Region

#Region " Propriedades "

    ''' <summary>
    ''' Plain Int64, readable as 0 before assignment.
    ''' </summary>
    Private _Num_HJornTrabEmp As Int64
    Public Overridable Property Num_HJornTrabEmp() As Int64
        Get
            Return _Num_HJornTrabEmp
        End Get
        Set(ByVal Value As Int64)
            _Num_HJornTrabEmp = Value
        End Set
    End Property

    Private _NumJorn_HJornTrabEmp As Int32
    Public Overridable Property NumJorn_HJornTrabEmp() As Int32
        Get
            Return _NumJorn_HJornTrabEmp
        End Get
        Set(ByVal Value As Int32)
            _NumJorn_HJornTrabEmp = Value
        End Set
    End Property

    Private _CodEmp_HJornTrabEmp As Int16
    Public Overridable Property CodEmp_HJornTrabEmp() As Int16
        Get
            Return _CodEmp_HJornTrabEmp
        End Get
        Set(ByVal Value As Int16)
            _CodEmp_HJornTrabEmp = Value
        End Set
    End Property

    Private _Desc_HJornTrabEmp As String
    Public Overridable Property Desc_HJornTrabEmp() As String
        Get
            Return _Desc_HJornTrabEmp
        End Get
        Set(ByVal Value As String)
            _Desc_HJornTrabEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain Byte, so it reads 0 when unset. DescTipoJornada_HJornTrabEmp is stored separately, and
    ''' the class does not keep the two in agreement.
    ''' </summary>
    Private _TipoJornada_HJornTrabEmp As Byte
    Public Overridable Property TipoJornada_HJornTrabEmp() As Byte
        Get
            Return _TipoJornada_HJornTrabEmp
        End Get
        Set(ByVal Value As Byte)
            _TipoJornada_HJornTrabEmp = Value
        End Set
    End Property

    Private _DescTipoJornada_HJornTrabEmp As String
    Public Overridable Property DescTipoJornada_HJornTrabEmp() As String
        Get
            Return _DescTipoJornada_HJornTrabEmp
        End Get
        Set(ByVal Value As String)
            _DescTipoJornada_HJornTrabEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' Nullable Int32 exposed as plain Int32. The getter's .Value throws while empty, and the
    ''' setter always stores a present value, so an assigned 0 reads back as 0 rather than as
    ''' missing.
    ''' </summary>
    Private _EntraJornada_HJornTrabEmp As Nullable(Of Int32)
    Public Overridable Property EntraJornada_HJornTrabEmp() As Int32
        Get
            Return _EntraJornada_HJornTrabEmp.Value
        End Get
        Set(ByVal Value As Int32)
            _EntraJornada_HJornTrabEmp = New Nullable(Of Int32)(Value)
        End Set
    End Property

    Private _SaidaJornada_HJornTrabEmp As Nullable(Of Int32)
    Public Overridable Property SaidaJornada_HJornTrabEmp() As Int32
        Get
            Return _SaidaJornada_HJornTrabEmp.Value
        End Get
        Set(ByVal Value As Int32)
            _SaidaJornada_HJornTrabEmp = New Nullable(Of Int32)(Value)
        End Set
    End Property

    ''' <summary>
    ''' Hours and minutes are kept in two separate Nullable Int32 fields. Nothing here combines them
    ''' into one duration or range-checks either part, so storing 8 and 90 keeps 8 and 90 as given.
    ''' </summary>
    Private _DurJornadaHor_HJornTrabEmp As Nullable(Of Int32)
    Public Overridable Property DurJornadaHor_HJornTrabEmp() As Int32
        Get
            Return _DurJornadaHor_HJornTrabEmp.Value
        End Get
        Set(ByVal Value As Int32)
            _DurJornadaHor_HJornTrabEmp = New Nullable(Of Int32)(Value)
        End Set
    End Property

    ''' <summary>
    ''' The entry and exit variation values follow the same Nullable pattern and are stored without
    ''' any relation to the entry and exit values above.
    ''' </summary>
    Private _VariacaoEntrada_HJornTrabEmp As Nullable(Of Int32)
    Public Overridable Property VariacaoEntrada_HJornTrabEmp() As Int32
        Get
            Return _VariacaoEntrada_HJornTrabEmp.Value
        End Get
        Set(ByVal Value As Int32)
            _VariacaoEntrada_HJornTrabEmp = New Nullable(Of Int32)(Value)
        End Set
    End Property

    Private _VariacaoSaida_HJornTrabEmp As Nullable(Of Int32)
    Public Overridable Property VariacaoSaida_HJornTrabEmp() As Int32
        Get
            Return _VariacaoSaida_HJornTrabEmp.Value
        End Get
        Set(ByVal Value As Int32)
            _VariacaoSaida_HJornTrabEmp = New Nullable(Of Int32)(Value)
        End Set
    End Property

    Private _DurJornadaMin_HJornTrabEmp As Nullable(Of Int32)
    Public Overridable Property DurJornadaMin_HJornTrabEmp() As Int32
        Get
            Return _DurJornadaMin_HJornTrabEmp.Value
        End Get
        Set(ByVal Value As Int32)
            _DurJornadaMin_HJornTrabEmp = New Nullable(Of Int32)(Value)
        End Set
    End Property

    ''' <summary>
    ''' Unlike TipoJornada_HJornTrabEmp, this Byte is Nullable-backed, so an unset TipoIntervalo
    ''' throws on read while an unset TipoJornada reads 0.
    ''' </summary>
    Private _TipoIntervalo_HJornTrabEmp As Nullable(Of Byte)
    Public Overridable Property TipoIntervalo_HJornTrabEmp() As Byte
        Get
            Return _TipoIntervalo_HJornTrabEmp.Value
        End Get
        Set(ByVal Value As Byte)
            _TipoIntervalo_HJornTrabEmp = New Nullable(Of Byte)(Value)
        End Set
    End Property

    ''' <summary>
    ''' The interval start and end are stored as given. The class neither orders them nor derives
    ''' the interval duration properties from them.
    ''' </summary>
    Private _InicioIntervalo_HJornTrabEmp As Nullable(Of Int32)
    Public Overridable Property InicioIntervalo_HJornTrabEmp() As Int32
        Get
            Return _InicioIntervalo_HJornTrabEmp.Value
        End Get
        Set(ByVal Value As Int32)
            _InicioIntervalo_HJornTrabEmp = New Nullable(Of Int32)(Value)
        End Set
    End Property

    Private _TerminoIntervalo_HJornTrabEmp As Nullable(Of Int32)
    Public Overridable Property TerminoIntervalo_HJornTrabEmp() As Int32
        Get
            Return _TerminoIntervalo_HJornTrabEmp.Value
        End Get
        Set(ByVal Value As Int32)
            _TerminoIntervalo_HJornTrabEmp = New Nullable(Of Int32)(Value)
        End Set
    End Property

    ''' <summary>
    ''' Interval duration is split into hour and minute parts like the journey duration, and each
    ''' part must be assigned before it can be read.
    ''' </summary>
    Private _DurIntervaloHor_HJornTrabEmp As Nullable(Of Int32)
    Public Overridable Property DurIntervaloHor_HJornTrabEmp() As Int32
        Get
            Return _DurIntervaloHor_HJornTrabEmp.Value
        End Get
        Set(ByVal Value As Int32)
            _DurIntervaloHor_HJornTrabEmp = New Nullable(Of Int32)(Value)
        End Set
    End Property

    Private _DurIntervaloMin_HJornTrabEmp As Nullable(Of Int32)
    Public Overridable Property DurIntervaloMin_HJornTrabEmp() As Int32
        Get
            Return _DurIntervaloMin_HJornTrabEmp.Value
        End Get
        Set(ByVal Value As Int32)
            _DurIntervaloMin_HJornTrabEmp = New Nullable(Of Int32)(Value)
        End Set
    End Property

    ''' <summary>
    ''' Plain DateTime, so an unset change date reads DateTime.MinValue instead of throwing, unlike
    ''' the Nullable-backed start and end dates below.
    ''' </summary>
    Private _DataAlt_HJornTrabEmp As DateTime
    Public Overridable Property DataAlt_HJornTrabEmp() As DateTime
        Get
            Return _DataAlt_HJornTrabEmp
        End Get
        Set(ByVal Value As DateTime)
            _DataAlt_HJornTrabEmp = Value
        End Set
    End Property

    Private _UsrAlt_HJornTrabEmp As String
    Public Overridable Property UsrAlt_HJornTrabEmp() As String
        Get
            Return _UsrAlt_HJornTrabEmp
        End Get
        Set(ByVal Value As String)
            _UsrAlt_HJornTrabEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' Plain Byte stored as given, reading 0 when unset.
    ''' </summary>
    Private _PerHorFlexivel_HJornTrabEmp As Byte
    Public Overridable Property PerHorFlexivel_HJornTrabEmp() As Byte
        Get
            Return _PerHorFlexivel_HJornTrabEmp
        End Get
        Set(ByVal Value As Byte)
            _PerHorFlexivel_HJornTrabEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' Here DataInicio is Nullable-backed, whereas the other history records in this set keep
    ''' DataInicio as a plain DateTime. Reading it before assignment throws.
    ''' </summary>
    Private _DataInicio_HJornTrabEmp As Nullable(Of DateTime)
    Public Overridable Property DataInicio_HJornTrabEmp() As DateTime
        Get
            Return _DataInicio_HJornTrabEmp.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataInicio_HJornTrabEmp = New Nullable(Of DateTime)(Value)
        End Set
    End Property

    ''' <summary>
    ''' The start and end dates are stored independently, and nothing checks that the end date
    ''' follows the start date.
    ''' </summary>
    Private _DataTermino_HJornTrabEmp As Nullable(Of DateTime)
    Public Overridable Property DataTermino_HJornTrabEmp() As DateTime
        Get
            Return _DataTermino_HJornTrabEmp.Value
        End Get
        Set(ByVal Value As DateTime)
            _DataTermino_HJornTrabEmp = New Nullable(Of DateTime)(Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable Int64 with the same read-before-set behaviour as the other Nullable-backed
    ''' properties.
    ''' </summary>
    Private _CodEvento_HJornTrabEmp As Nullable(Of Int64)
    Public Overridable Property CodEvento_HJornTrabEmp() As Int64
        Get
            Return _CodEvento_HJornTrabEmp.Value
        End Get
        Set(ByVal Value As Int64)
            _CodEvento_HJornTrabEmp = New Nullable(Of Int64)(Value)
        End Set
    End Property

    ''' <summary>
    ''' Plain Byte, reading 0 when unset.
    ''' </summary>
    Private _Acao_HJornTrabEmp As Byte
    Public Overridable Property Acao_HJornTrabEmp() As Byte
        Get
            Return _Acao_HJornTrabEmp
        End Get
        Set(ByVal Value As Byte)
            _Acao_HJornTrabEmp = Value
        End Set
    End Property

#End Region

#Region " Column Names "

    ''' <summary>
    ''' Stays Nothing until ColumnNames is first called.
    ''' </summary>
    Private _ColumnNames As _HistoricoJornTrabEmp.HistoricoJornTrabEmpColumnNames

    ''' <summary>
    ''' Creates the companion object on the first call and returns that cached object on every later
    ''' call for this instance.
    ''' </summary>
    Public Function ColumnNames() As _HistoricoJornTrabEmp.HistoricoJornTrabEmpColumnNames

        If _ColumnNames Is Nothing Then
            _ColumnNames = New _HistoricoJornTrabEmp.HistoricoJornTrabEmpColumnNames()
        End If

        Return _ColumnNames

    End Function
#End Region

End Class
