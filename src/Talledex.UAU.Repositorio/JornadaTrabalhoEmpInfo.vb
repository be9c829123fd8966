' Holds one JornadaTrabalhoEmp record as a COM-visible data object that inherits Info, with one
' private field behind each of its 21 public properties. It can be filled property by property
' after the parameterless constructor, or all at once by the 21-argument constructor, whose
' parameters follow the field order and go through the setters. Thirteen fields are nullable
' internally, yet their properties take and return plain Integer, Byte or Date, so reading one
' that was never assigned throws. Values are stored exactly as given, with no range, ordering or
' consistency checks. ColumnNames returns a column-name object that each instance creates lazily
' and caches.
Option Strict On

Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual has COM build a class interface from the public members, so the properties are
''' reachable both by late-bound name and through the generated interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class JornadaTrabalhoEmpInfo
Inherits Info
#Region " Campos "

    ''' <summary>
    ''' These eight non-nullable fields start at their type defaults (0, Nothing, or Date.MinValue
    ''' for DataAlt) and read back without error even if never set.
    ''' </summary>
    Private _NumJorn_JorTrEmp As Integer
    Private _CodEmp_JorTrEmp As Short
    Private _Desc_JorTrEmp As String
    Private _TipoJornada_JorTrEmp As Byte
    Private _DescTipoJornada_JorTrEmp As String
    ''' <summary>
    ''' From here to DataTermino, except DataAlt, UsrAlt and PerHorFlexivel, each field is Nullable
    ''' so an unassigned value stays distinct from 0; only the full constructor or an explicit
    ''' property set gives it a value.
    ''' </summary>
    Private _EntraJornada_JorTrEmp As Nullable(Of Integer)
    Private _SaidaJornada_JorTrEmp As Nullable(Of Integer)
    ''' <summary>
    ''' Hour and minute durations are separate fields; nothing in this class derives one from the
    ''' other or checks that they agree.
    ''' </summary>
    Private _DurJornadaHor_JorTrEmp As Nullable(Of Integer)
    Private _VariacaoEntrada_JorTrEmp As Nullable(Of Integer)
    Private _VariacaoSaida_JorTrEmp As Nullable(Of Integer)
    Private _DurJornadaMin_JorTrEmp As Nullable(Of Integer)
    ''' <summary>
    ''' The one nullable Byte; it is set with CByte under Option Strict On, so a value such as 256
    ''' fails with OverflowException before reaching the setter.
    ''' </summary>
    Private _TipoIntervalo_JorTrEmp As Nullable(Of Byte)
    Private _InicioIntervalo_JorTrEmp As Nullable(Of Integer)
    Private _TerminoIntervalo_JorTrEmp As Nullable(Of Integer)
    Private _DurIntervaloHor_JorTrEmp As Nullable(Of Integer)
    Private _DurIntervaloMin_JorTrEmp As Nullable(Of Integer)
    ''' <summary>
    ''' Plain Date, unlike DataInicio and DataTermino, so an unset value reads back as Date.MinValue
    ''' instead of throwing.
    ''' </summary>
    Private _DataAlt_JorTrEmp As Date
    Private _UsrAlt_JorTrEmp As String
    Private _PerHorFlexivel_JorTrEmp As Byte
    Private _DataInicio_JorTrEmp As Nullable(Of Date)
    Private _DataTermino_JorTrEmp As Nullable(Of Date)

#End Region 'Campos

#Region " Construtores Simples "

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Every argument is a plain value, so after this constructor all 13 nullable fields hold
    ''' values; assignment goes through the Overridable properties, so a derived class's setter
    ''' overrides run here.
    ''' </summary>
    Public Sub New(NumJorn_JorTrEmp As Integer, CodEmp_JorTrEmp As Short, Desc_JorTrEmp As String, TipoJornada_JorTrEmp As Byte, DescTipoJornada_JorTrEmp As String, EntraJornada_JorTrEmp As Integer, SaidaJornada_JorTrEmp As Integer, DurJornadaHor_JorTrEmp As Integer, VariacaoEntrada_JorTrEmp As Integer, VariacaoSaida_JorTrEmp As Integer, DurJornadaMin_JorTrEmp As Integer, TipoIntervalo_JorTrEmp As Byte, InicioIntervalo_JorTrEmp As Integer, TerminoIntervalo_JorTrEmp As Integer, DurIntervaloHor_JorTrEmp As Integer, DurIntervaloMin_JorTrEmp As Integer, DataAlt_JorTrEmp As Date, UsrAlt_JorTrEmp As String, PerHorFlexivel_JorTrEmp As Byte, DataInicio_JorTrEmp As Date, DataTermino_JorTrEmp As Date)
        Me.NumJorn_JorTrEmp = NumJorn_JorTrEmp
        Me.CodEmp_JorTrEmp = CodEmp_JorTrEmp
        Me.Desc_JorTrEmp = Desc_JorTrEmp
        Me.TipoJornada_JorTrEmp = TipoJornada_JorTrEmp
        Me.DescTipoJornada_JorTrEmp = DescTipoJornada_JorTrEmp
        ' Entry and exit values are stored as given; nothing here requires SaidaJornada to exceed
        ' EntraJornada.
        Me.EntraJornada_JorTrEmp = EntraJornada_JorTrEmp
        Me.SaidaJornada_JorTrEmp = SaidaJornada_JorTrEmp
        Me.DurJornadaHor_JorTrEmp = DurJornadaHor_JorTrEmp
        Me.VariacaoEntrada_JorTrEmp = VariacaoEntrada_JorTrEmp
        Me.VariacaoSaida_JorTrEmp = VariacaoSaida_JorTrEmp
        Me.DurJornadaMin_JorTrEmp = DurJornadaMin_JorTrEmp
        Me.TipoIntervalo_JorTrEmp = TipoIntervalo_JorTrEmp
        Me.InicioIntervalo_JorTrEmp = InicioIntervalo_JorTrEmp
        Me.TerminoIntervalo_JorTrEmp = TerminoIntervalo_JorTrEmp
        Me.DurIntervaloHor_JorTrEmp = DurIntervaloHor_JorTrEmp
        Me.DurIntervaloMin_JorTrEmp = DurIntervaloMin_JorTrEmp
        Me.DataAlt_JorTrEmp = DataAlt_JorTrEmp
        Me.UsrAlt_JorTrEmp = UsrAlt_JorTrEmp
        Me.PerHorFlexivel_JorTrEmp = PerHorFlexivel_JorTrEmp
        ' DataInicio and DataTermino are not compared, so an end date earlier than the start date
        ' is accepted.
        Me.DataInicio_JorTrEmp = DataInicio_JorTrEmp
        Me.DataTermino_JorTrEmp = DataTermino_JorTrEmp
    End Sub

#End Region 'Construtores Simples

#Region " Propriedades "

    Public Overridable Property NumJorn_JorTrEmp() As Integer
        Get
            Return _NumJorn_JorTrEmp
        End Get
        Set(ByVal Value As Integer)
            _NumJorn_JorTrEmp = Value
        End Set
    End Property

    Public Overridable Property CodEmp_JorTrEmp() As Short
        Get
            Return _CodEmp_JorTrEmp
        End Get
        Set(ByVal Value As Short)
            _CodEmp_JorTrEmp = Value
        End Set
    End Property

    Public Overridable Property Desc_JorTrEmp() As String
        Get
            Return _Desc_JorTrEmp
        End Get
        Set(ByVal Value As String)
            _Desc_JorTrEmp = Value
        End Set
    End Property

    Public Overridable Property TipoJornada_JorTrEmp() As Byte
        Get
            Return _TipoJornada_JorTrEmp
        End Get
        Set(ByVal Value As Byte)
            _TipoJornada_JorTrEmp = Value
        End Set
    End Property

    Public Overridable Property DescTipoJornada_JorTrEmp() As String
        Get
            Return _DescTipoJornada_JorTrEmp
        End Get
        Set(ByVal Value As String)
            _DescTipoJornada_JorTrEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' Reading the property calls Nullable.Value, which throws InvalidOperationException when the
    ''' field has no value; every nullable-backed property below behaves the same.
    ''' </summary>
    Public Overridable Property EntraJornada_JorTrEmp() As Integer
        Get
            Return _EntraJornada_JorTrEmp.Value
        End Get
        Set(ByVal Value As Integer)
            ' The setter always wraps the value, so no property call can return the field to
            ' Nothing; the other nullable-backed setters follow this pattern.
            _EntraJornada_JorTrEmp = New Nullable(Of Integer)(Value)
        End Set
    End Property

    Public Overridable Property SaidaJornada_JorTrEmp() As Integer
        Get
            Return _SaidaJornada_JorTrEmp.Value
        End Get
        Set(ByVal Value As Integer)
            _SaidaJornada_JorTrEmp = New Nullable(Of Integer)(Value)
        End Set
    End Property

    Public Overridable Property DurJornadaHor_JorTrEmp() As Integer
        Get
            Return _DurJornadaHor_JorTrEmp.Value
        End Get
        Set(ByVal Value As Integer)
            _DurJornadaHor_JorTrEmp = New Nullable(Of Integer)(Value)
        End Set
    End Property

    Public Overridable Property VariacaoEntrada_JorTrEmp() As Integer
        Get
            Return _VariacaoEntrada_JorTrEmp.Value
        End Get
        Set(ByVal Value As Integer)
            _VariacaoEntrada_JorTrEmp = New Nullable(Of Integer)(Value)
        End Set
    End Property

    Public Overridable Property VariacaoSaida_JorTrEmp() As Integer
        Get
            Return _VariacaoSaida_JorTrEmp.Value
        End Get
        Set(ByVal Value As Integer)
            _VariacaoSaida_JorTrEmp = New Nullable(Of Integer)(Value)
        End Set
    End Property

    Public Overridable Property DurJornadaMin_JorTrEmp() As Integer
        Get
            Return _DurJornadaMin_JorTrEmp.Value
        End Get
        Set(ByVal Value As Integer)
            _DurJornadaMin_JorTrEmp = New Nullable(Of Integer)(Value)
        End Set
    End Property

    ''' <summary>
    ''' Exposed as Byte, so an unset field throws on read instead of returning 0.
    ''' </summary>
    Public Overridable Property TipoIntervalo_JorTrEmp() As Byte
        Get
            Return _TipoIntervalo_JorTrEmp.Value
        End Get
        Set(ByVal Value As Byte)
            _TipoIntervalo_JorTrEmp = New Nullable(Of Byte)(Value)
        End Set
    End Property

    Public Overridable Property InicioIntervalo_JorTrEmp() As Integer
        Get
            Return _InicioIntervalo_JorTrEmp.Value
        End Get
        Set(ByVal Value As Integer)
            _InicioIntervalo_JorTrEmp = New Nullable(Of Integer)(Value)
        End Set
    End Property

    Public Overridable Property TerminoIntervalo_JorTrEmp() As Integer
        Get
            Return _TerminoIntervalo_JorTrEmp.Value
        End Get
        Set(ByVal Value As Integer)
            _TerminoIntervalo_JorTrEmp = New Nullable(Of Integer)(Value)
        End Set
    End Property

    Public Overridable Property DurIntervaloHor_JorTrEmp() As Integer
        Get
            Return _DurIntervaloHor_JorTrEmp.Value
        End Get
        Set(ByVal Value As Integer)
            _DurIntervaloHor_JorTrEmp = New Nullable(Of Integer)(Value)
        End Set
    End Property

    Public Overridable Property DurIntervaloMin_JorTrEmp() As Integer
        Get
            Return _DurIntervaloMin_JorTrEmp.Value
        End Get
        Set(ByVal Value As Integer)
            _DurIntervaloMin_JorTrEmp = New Nullable(Of Integer)(Value)
        End Set
    End Property

    ''' <summary>
    ''' Returns the raw field; it is Date.MinValue until a value has been assigned.
    ''' </summary>
    Public Overridable Property DataAlt_JorTrEmp() As Date
        Get
            Return _DataAlt_JorTrEmp
        End Get
        Set(ByVal Value As Date)
            _DataAlt_JorTrEmp = Value
        End Set
    End Property

    Public Overridable Property UsrAlt_JorTrEmp() As String
        Get
            Return _UsrAlt_JorTrEmp
        End Get
        Set(ByVal Value As String)
            _UsrAlt_JorTrEmp = Value
        End Set
    End Property

    Public Overridable Property PerHorFlexivel_JorTrEmp() As Byte
        Get
            Return _PerHorFlexivel_JorTrEmp
        End Get
        Set(ByVal Value As Byte)
            _PerHorFlexivel_JorTrEmp = Value
        End Set
    End Property

    ''' <summary>
    ''' Throws on read if no start date was ever set, unlike DataAlt, which returns Date.MinValue.
    ''' </summary>
    Public Overridable Property DataInicio_JorTrEmp() As Date
        Get
            Return _DataInicio_JorTrEmp.Value
        End Get
        Set(ByVal Value As Date)
            _DataInicio_JorTrEmp = New Nullable(Of Date)(Value)
        End Set
    End Property

    ''' <summary>
    ''' Same read behaviour as DataInicio; a record with no end date cannot be read through this
    ''' property without an exception.
    ''' </summary>
    Public Overridable Property DataTermino_JorTrEmp() As Date
        Get
            Return _DataTermino_JorTrEmp.Value
        End Get
        Set(ByVal Value As Date)
            _DataTermino_JorTrEmp = New Nullable(Of Date)(Value)
        End Set
    End Property


#End Region 'Propriedades

#Region " Métodos "

    ''' <summary>
    ''' Per-instance cache; neither constructor initialises it.
    ''' </summary>
    Private _ColumnNames As _JornadaTrabalhoEmp.JornadaTrabalhoEmpColumnNames

    ''' <summary>
    ''' Creates the column-name object on the first call and returns that same instance on every
    ''' later call on this record.
    ''' </summary>
    Public Function ColumnNames() As _JornadaTrabalhoEmp.JornadaTrabalhoEmpColumnNames
        If _ColumnNames Is Nothing Then
            _ColumnNames = New _JornadaTrabalhoEmp.JornadaTrabalhoEmpColumnNames()
        End If
        Return _ColumnNames
    End Function

#End Region 'Métodos

End Class
