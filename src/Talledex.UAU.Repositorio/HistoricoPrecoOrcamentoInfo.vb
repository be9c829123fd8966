' Holds one record's values as typed properties over private fields and hands out a column-names
' object created on first use. The eleven-argument constructor fills every field by calling each
' property setter in turn. The empty constructor leaves the fields at their type defaults for
' callers that set properties one at a time. Getters and setters pass values through unchanged, so
' any validation lies with the callers.
Option Explicit On

Imports System
Imports System.Runtime.InteropServices

''' <summary>
''' The AutoDual class interface exposes every public member to COM in declaration order, so moving
''' or renaming members changes that interface.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class HistoricoPrecoOrcamentoInfo
    Inherits Talledex.UAU.DAL.Info

#Region " Membros do TabelaInfo "

    Private _Num_hpo As Integer
    ''' <summary>
    ''' Double fields keep binary floating-point rounding, so an amount such as 0.1 is stored only
    ''' approximately.
    ''' </summary>
    Private _PrecoAnt_hpo As Double
    Private _PrecoPos_hpo As Double
    Private _DataAlt_hpo As DateTime
    Private _Origem_hpo As Byte
    Private _DescrOrigem_hpo As String
    Private _UsrAlt_hpo As String
    ''' <summary>
    ''' Short limits this value to -32768 through 32767; a larger Integer passed in fails in the
    ''' narrowing conversion rather than wrapping around.
    ''' </summary>
    Private _Empresa_hpo As Short
    Private _Obra_hpo As String
    ''' <summary>
    ''' Integer rather than Nullable, so an unset value reads back as zero, not as missing.
    ''' </summary>
    Private _CodOrc_hpo As Integer
    Private _CodIns_hpo As String

#End Region

#Region " Construtores "

    Public Sub New()

        MyBase.New()

    End Sub

    ''' <summary>
    ''' Each argument is stored through its overridable property, so derived overrides run during
    ''' construction; callers pass arguments by position, so this parameter order must stay as it
    ''' is.
    ''' </summary>
    Public Sub New(Num_hpo As Integer, PrecoAnt_hpo As Double, PrecoPos_hpo As Double, DataAlt_hpo As DateTime, Origem_hpo As Byte, DescrOrigem_hpo As String, UsrAlt_hpo As String, Empresa_hpo As Short, Obra_hpo As String, CodOrc_hpo As Integer, CodIns_hpo As String)

        Me.Num_hpo = Num_hpo
        Me.PrecoAnt_hpo = PrecoAnt_hpo
        Me.PrecoPos_hpo = PrecoPos_hpo
        Me.DataAlt_hpo = DataAlt_hpo
        Me.Origem_hpo = Origem_hpo
        Me.DescrOrigem_hpo = DescrOrigem_hpo
        Me.UsrAlt_hpo = UsrAlt_hpo
        Me.Empresa_hpo = Empresa_hpo
        Me.Obra_hpo = Obra_hpo
        Me.CodOrc_hpo = CodOrc_hpo
        Me.CodIns_hpo = CodIns_hpo

    End Sub

#End Region

#Region " Propriedades "

    Public Overridable Property Num_hpo() As Integer

        Get
            Return _Num_hpo
        End Get
        Set(value As Integer)
            _Num_hpo = value
        End Set
    End Property

    Public Overridable Property PrecoAnt_hpo() As Double

        Get
            Return _PrecoAnt_hpo
        End Get
        Set(value As Double)
            _PrecoAnt_hpo = value
        End Set
    End Property

    Public Overridable Property PrecoPos_hpo() As Double

        Get
            Return _PrecoPos_hpo
        End Get
        Set(value As Double)
            _PrecoPos_hpo = value
        End Set
    End Property

    ''' <summary>
    ''' DataAlt_hpo is a plain DateTime, so every instance has a date, the type default until it is
    ''' set.
    ''' </summary>
    Public Overridable Property DataAlt_hpo() As DateTime

        Get
            Return _DataAlt_hpo
        End Get
        Set(value As DateTime)
            _DataAlt_hpo = value
        End Set
    End Property

    Public Overridable Property Origem_hpo() As Byte

        Get
            Return _Origem_hpo
        End Get
        Set(value As Byte)
            _Origem_hpo = value
        End Set
    End Property

    Public Overridable Property DescrOrigem_hpo() As String

        Get
            Return _DescrOrigem_hpo
        End Get
        Set(value As String)
            _DescrOrigem_hpo = value
        End Set
    End Property

    Public Overridable Property UsrAlt_hpo() As String

        Get
            Return _UsrAlt_hpo
        End Get
        Set(value As String)
            _UsrAlt_hpo = value
        End Set
    End Property

    Public Overridable Property Empresa_hpo() As Short

        Get
            Return _Empresa_hpo
        End Get
        Set(value As Short)
            _Empresa_hpo = value
        End Set
    End Property

    Public Overridable Property Obra_hpo() As String

        Get
            Return _Obra_hpo
        End Get
        Set(value As String)
            _Obra_hpo = value
        End Set
    End Property

    Public Overridable Property CodOrc_hpo() As Integer

        Get
            Return _CodOrc_hpo
        End Get
        Set(value As Integer)
            _CodOrc_hpo = value
        End Set
    End Property

    Public Overridable Property CodIns_hpo() As String

        Get
            Return _CodIns_hpo
        End Get
        Set(value As String)
            _CodIns_hpo = value
        End Set
    End Property

#End Region

#Region " Column Names "

    ''' <summary>
    ''' Creates the column-names object once per instance and returns the cached one on every later
    ''' call.
    ''' </summary>
    Public Function ColumnNames() As _HistoricoPrecoOrcamento.HistoricoPrecoOrcamentoColumnNames
        If (_names Is Nothing) Then
            _names = New _HistoricoPrecoOrcamento.HistoricoPrecoOrcamentoColumnNames
        End If
        Return _names
    End Function

    Private _names As _HistoricoPrecoOrcamento.HistoricoPrecoOrcamentoColumnNames

#End Region

End Class
