' Carries one record of twenty-two values, pairing plain fields with seven Nullable ones that the
' properties expose as ordinary value types. Setters wrap whatever they receive, so a Nullable
' field becomes filled on its first write and cannot be emptied again through this class. Getters
' unwrap with Value and throw InvalidOperationException when a field was never written. The
' twenty-two-argument constructor writes every property, so only objects made with the empty
' constructor can hold empty fields. Column names come from a helper object created the first time
' ColumnNames is called.
Option Explicit On

Imports System
Imports System.Runtime.InteropServices

''' <summary>
''' AutoDual publishes the public members to COM as a dual interface in declaration order, so
''' adding, moving or renaming members changes the layout COM clients bind to.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class HistoricoProceSocialInfo
    Inherits Talledex.UAU.DAL.Info

#Region " Membros do TabelaInfo "

    ''' <summary>
    ''' Num_HProce and Numero_HProce are separate Integer fields, and nothing here links one to the
    ''' other.
    ''' </summary>
    Private _Num_HProce As Integer
    Private _Numero_HProce As Integer
    Private _TipoProc_HProce As String
    Private _NumProc_HProce As String
    ''' <summary>
    ''' Short bounds this value to -32768 through 32767; a wider argument overflows in its
    ''' conversion before it reaches the setter.
    ''' </summary>
    Private _CodEmp_HProce As Short
    Private _Descricao_HProce As String
    Private _Obs_HProce As String
    Private _DataIniValidade_HProce As DateTime
    ''' <summary>
    ''' Like the other Nullable fields below, this one starts empty and reads back only after a
    ''' write.
    ''' </summary>
    Private _DataFimValidade_HProce As Nullable(Of DateTime)
    Private _IdVara_HProce As String
    Private _IndAutoria_HProce As Nullable(Of Byte)
    ''' <summary>
    ''' Plain Boolean, so an unset value reads as False and cannot be told apart from an explicit
    ''' False.
    ''' </summary>
    Private _AtInat_HProce As Boolean
    Private _Anexos_HProce As Nullable(Of Byte)
    Private _IndMateriaProc_HProce As Nullable(Of Byte)
    Private _NacaoVara_HProce As String
    Private _UfVara_HProce As String
    ''' <summary>
    ''' Nullable(Of Integer) lets the field be empty, yet its property returns Integer, so emptiness
    ''' shows up only as an exception on read.
    ''' </summary>
    Private _NumCidVara_HProce As Nullable(Of Integer)
    Private _DataAlt_HProce As DateTime
    Private _UsrAlt_HProce As String
    Private _CodEvento_HProce As Nullable(Of Long)
    Private _DataInicio_HProce As DateTime
    Private _DataTermino_HProce As Nullable(Of DateTime)

#End Region

#Region " Construtores "

    Public Sub New()

        MyBase.New()

    End Sub

    ''' <summary>
    ''' All parameters are plain types, so every Nullable field is filled on return. They are
    ''' matched by position, and swapping two of the same type, such as the Byte or DateTime
    ''' arguments, compiles without complaint.
    ''' </summary>
    Public Sub New(Num_HProce As Integer, Numero_HProce As Integer, TipoProc_HProce As String, NumProc_HProce As String, CodEmp_HProce As Short, Descricao_HProce As String, Obs_HProce As String, DataIniValidade_HProce As DateTime, DataFimValidade_HProce As DateTime, IdVara_HProce As String, IndAutoria_HProce As Byte, AtInat_HProce As Boolean, Anexos_HProce As Byte, IndMateriaProc_HProce As Byte, NacaoVara_HProce As String, UfVara_HProce As String, NumCidVara_HProce As Integer, DataAlt_HProce As DateTime, UsrAlt_HProce As String, CodEvento_HProce As Long, DataInicio_HProce As DateTime, DataTermino_HProce As DateTime)

        Me.Num_HProce = Num_HProce
        Me.Numero_HProce = Numero_HProce
        Me.TipoProc_HProce = TipoProc_HProce
        Me.NumProc_HProce = NumProc_HProce
        Me.CodEmp_HProce = CodEmp_HProce
        Me.Descricao_HProce = Descricao_HProce
        Me.Obs_HProce = Obs_HProce
        Me.DataIniValidade_HProce = DataIniValidade_HProce
        ' Each assignment here goes through an overridable property, so a derived override of
        ' DataFimValidade_HProce or any other property runs during construction.
        Me.DataFimValidade_HProce = DataFimValidade_HProce
        Me.IdVara_HProce = IdVara_HProce
        Me.IndAutoria_HProce = IndAutoria_HProce
        Me.AtInat_HProce = AtInat_HProce
        Me.Anexos_HProce = Anexos_HProce
        Me.IndMateriaProc_HProce = IndMateriaProc_HProce
        Me.NacaoVara_HProce = NacaoVara_HProce
        Me.UfVara_HProce = UfVara_HProce
        Me.NumCidVara_HProce = NumCidVara_HProce
        Me.DataAlt_HProce = DataAlt_HProce
        Me.UsrAlt_HProce = UsrAlt_HProce
        Me.CodEvento_HProce = CodEvento_HProce
        Me.DataInicio_HProce = DataInicio_HProce
        Me.DataTermino_HProce = DataTermino_HProce

    End Sub

#End Region

#Region " Propriedades "

    Public Overridable Property Num_HProce() As Integer

        Get
            Return _Num_HProce
        End Get
        Set(value As Integer)
            _Num_HProce = value
        End Set
    End Property

    Public Overridable Property Numero_HProce() As Integer

        Get
            Return _Numero_HProce
        End Get
        Set(value As Integer)
            _Numero_HProce = value
        End Set
    End Property

    Public Overridable Property TipoProc_HProce() As String

        Get
            Return _TipoProc_HProce
        End Get
        Set(value As String)
            _TipoProc_HProce = value
        End Set
    End Property

    Public Overridable Property NumProc_HProce() As String

        Get
            Return _NumProc_HProce
        End Get
        Set(value As String)
            _NumProc_HProce = value
        End Set
    End Property

    Public Overridable Property CodEmp_HProce() As Short

        Get
            Return _CodEmp_HProce
        End Get
        Set(value As Short)
            _CodEmp_HProce = value
        End Set
    End Property

    Public Overridable Property Descricao_HProce() As String

        Get
            Return _Descricao_HProce
        End Get
        Set(value As String)
            _Descricao_HProce = value
        End Set
    End Property

    Public Overridable Property Obs_HProce() As String

        Get
            Return _Obs_HProce
        End Get
        Set(value As String)
            _Obs_HProce = value
        End Set
    End Property

    Public Overridable Property DataIniValidade_HProce() As DateTime

        Get
            Return _DataIniValidade_HProce
        End Get
        Set(value As DateTime)
            _DataIniValidade_HProce = value
        End Set
    End Property

    Public Overridable Property DataFimValidade_HProce() As DateTime
        Get
            ' Value throws InvalidOperationException if this instance came from the empty
            ' constructor and the property was never set.
            Return _DataFimValidade_HProce.value
        End Get
        Set(value As DateTime)
            ' VB turns Nothing into DateTime's default before calling this setter, so passing
            ' Nothing still marks the field as filled.
            _DataFimValidade_HProce = value
        End Set
    End Property

    Public Overridable Property IdVara_HProce() As String

        Get
            Return _IdVara_HProce
        End Get
        Set(value As String)
            _IdVara_HProce = value
        End Set
    End Property

    Public Overridable Property IndAutoria_HProce() As Byte
        Get
            ' Follows the same unwrap rule: reading before any write throws rather than returning
            ' 0.
            Return _IndAutoria_HProce.value
        End Get
        Set(value As Byte)
            _IndAutoria_HProce = value
        End Set
    End Property

    Public Overridable Property AtInat_HProce() As Boolean

        Get
            Return _AtInat_HProce
        End Get
        Set(value As Boolean)
            _AtInat_HProce = value
        End Set
    End Property

    Public Overridable Property Anexos_HProce() As Byte
        Get
            Return _Anexos_HProce.value
        End Get
        Set(value As Byte)
            ' Accepts 0 to 255, and writing any of them, including 0, leaves the field filled.
            _Anexos_HProce = value
        End Set
    End Property

    Public Overridable Property IndMateriaProc_HProce() As Byte
        Get
            Return _IndMateriaProc_HProce.value
        End Get
        Set(value As Byte)
            _IndMateriaProc_HProce = value
        End Set
    End Property

    Public Overridable Property NacaoVara_HProce() As String

        Get
            Return _NacaoVara_HProce
        End Get
        Set(value As String)
            _NacaoVara_HProce = value
        End Set
    End Property

    Public Overridable Property UfVara_HProce() As String

        Get
            Return _UfVara_HProce
        End Get
        Set(value As String)
            _UfVara_HProce = value
        End Set
    End Property

    Public Overridable Property NumCidVara_HProce() As Integer
        Get
            ' Unwraps the Nullable(Of Integer), so an unset field throws here instead of yielding
            ' 0.
            Return _NumCidVara_HProce.value
        End Get
        Set(value As Integer)
            _NumCidVara_HProce = value
        End Set
    End Property

    Public Overridable Property DataAlt_HProce() As DateTime

        Get
            Return _DataAlt_HProce
        End Get
        Set(value As DateTime)
            _DataAlt_HProce = value
        End Set
    End Property

    Public Overridable Property UsrAlt_HProce() As String

        Get
            Return _UsrAlt_HProce
        End Get
        Set(value As String)
            _UsrAlt_HProce = value
        End Set
    End Property

    Public Overridable Property CodEvento_HProce() As Long
        Get
            ' Long-backed and Nullable: empty until written, then any 64-bit value, including 0,
            ' reads back.
            Return _CodEvento_HProce.value
        End Get
        Set(value As Long)
            _CodEvento_HProce = value
        End Set
    End Property

    Public Overridable Property DataInicio_HProce() As DateTime

        Get
            Return _DataInicio_HProce
        End Get
        Set(value As DateTime)
            _DataInicio_HProce = value
        End Set
    End Property

    Public Overridable Property DataTermino_HProce() As DateTime
        Get
            ' DataTermino_HProce follows the same rule as DataFimValidade_HProce: a read before
            ' any write throws InvalidOperationException.
            Return _DataTermino_HProce.value
        End Get
        Set(value As DateTime)
            _DataTermino_HProce = value
        End Set
    End Property

#End Region

#Region " Column Names "

    ''' <summary>
    ''' Creates the column-names helper on first use and keeps it in _names, so every later call on
    ''' this object returns the same instance.
    ''' </summary>
    Public Function ColumnNames() As _HistoricoProceSocial.HistoricoProceSocialColumnNames
        If (_names Is Nothing) Then
            _names = New _HistoricoProceSocial.HistoricoProceSocialColumnNames
        End If
        Return _names
    End Function

    Private _names As _HistoricoProceSocial.HistoricoProceSocialColumnNames

#End Region

End Class
