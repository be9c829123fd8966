' Holds one set of _bch values, filled by assignment after the parameterless constructor or by the
' sixteen-argument constructor. Four properties keep their values in Nullable fields that start
' empty and throw on read until assigned: TerminoVigencia_bch, QtdeLimiteSaldo_bch, Anexos_bch and
' DataAlt_bch. The rest are auto-properties that read as their type defaults. ColumnNames creates
' and caches one _BancoHoras.BancoHorasColumnNames object on first use.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class BancoHorasInfo
    Inherits Talledex.UAU.DAL.Info


    ''' <summary>
    ''' After this constructor, InicioVigencia_bch reads as Date.MinValue while TerminoVigencia_bch
    ''' throws, so code that compares the two needs both assigned first.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Every argument is assigned, so all four Nullable fields hold values after this call.
    ''' </summary>
    Public Sub New(Codigo_bch As Integer, Descricao_bch As String, InicioVigencia_bch As Date, TerminoVigencia_bch As Date, LimiteHora_bch As Byte, QtdeLimiteSaldo_bch As Double, LancAviso_bch As Boolean, Anexos_bch As Byte, ProvDescSaldoInfo_bch As Short, ProvDescDebitoInfo_bch As Short, ProvDescPagto_bch As Short, ProvDescDesconto_bch As Short, UsrCad_bch As String, DataCad_bch As Date, UsrAlt_bch As String, DataAlt_bch As Date)
        Me.Codigo_bch = Codigo_bch
        Me.Descricao_bch = Descricao_bch
        Me.InicioVigencia_bch = InicioVigencia_bch
        Me.TerminoVigencia_bch = TerminoVigencia_bch
        Me.LimiteHora_bch = LimiteHora_bch
        Me.QtdeLimiteSaldo_bch = QtdeLimiteSaldo_bch
        Me.LancAviso_bch = LancAviso_bch
        Me.Anexos_bch = Anexos_bch
        Me.ProvDescSaldoInfo_bch = ProvDescSaldoInfo_bch
        Me.ProvDescDebitoInfo_bch = ProvDescDebitoInfo_bch
        Me.ProvDescPagto_bch = ProvDescPagto_bch
        Me.ProvDescDesconto_bch = ProvDescDesconto_bch
        Me.UsrCad_bch = UsrCad_bch
        Me.DataCad_bch = DataCad_bch
        Me.UsrAlt_bch = UsrAlt_bch
        Me.DataAlt_bch = DataAlt_bch
    End Sub

    Public Overridable Property Codigo_bch() As Integer

    Public Overridable Property Descricao_bch() As String

    Public Overridable Property InicioVigencia_bch() As Date

    Private _TerminoVigencia_bch As Date?
    ''' <summary>
    ''' Reads throw InvalidOperationException until a value is assigned. The Date-typed setter
    ''' cannot clear the field back to empty.
    ''' </summary>
    Public Overridable Property TerminoVigencia_bch() As Date
        Get
            Return _TerminoVigencia_bch.Value
        End Get
        Set(value As Date)
            _TerminoVigencia_bch = value
        End Set
    End Property

    Public Overridable Property LimiteHora_bch() As Byte

    Private _QtdeLimiteSaldo_bch As Double?
    ''' <summary>
    ''' Stores the Double as given. 0.0 counts as an assigned value, distinct from the empty state
    ''' that makes the getter throw.
    ''' </summary>
    Public Overridable Property QtdeLimiteSaldo_bch() As Double
        Get
            Return _QtdeLimiteSaldo_bch.Value
        End Get
        Set(value As Double)
            _QtdeLimiteSaldo_bch = value
        End Set
    End Property

    Public Overridable Property LancAviso_bch() As Boolean

    Private _Anexos_bch As Byte?
    ''' <summary>
    ''' Follows the same empty-until-set rule as the other Nullable-backed properties.
    ''' </summary>
    Public Overridable Property Anexos_bch() As Byte
        Get
            Return _Anexos_bch.Value
        End Get
        Set(value As Byte)
            _Anexos_bch = value
        End Set
    End Property

    Public Overridable Property ProvDescSaldoInfo_bch() As Short

    Public Overridable Property ProvDescDebitoInfo_bch() As Short

    Public Overridable Property ProvDescPagto_bch() As Short

    Public Overridable Property ProvDescDesconto_bch() As Short

    Public Overridable Property UsrCad_bch() As String

    Public Overridable Property DataCad_bch() As Date

    Public Overridable Property UsrAlt_bch() As String

    Private _DataAlt_bch As Date?
    ''' <summary>
    ''' Nullable-backed like TerminoVigencia_bch, so reading it on an instance where only UsrCad_bch
    ''' and DataCad_bch were set throws.
    ''' </summary>
    Public Overridable Property DataAlt_bch() As Date
        Get
            Return _DataAlt_bch.Value
        End Get
        Set(value As Date)
            _DataAlt_bch = value
        End Set
    End Property

    Private col As _BancoHoras.BancoHorasColumnNames
    ''' <summary>
    ''' The first call builds the column-names object; every later call returns the cached col.
    ''' </summary>
    Public Function ColumnNames() As _BancoHoras.BancoHorasColumnNames
        If col Is Nothing Then
            col = New _BancoHoras.BancoHorasColumnNames
        End If
        Return col
    End Function

End Class
