' Holds one record's values, five of them in Nullable fields that the properties expose as plain
' Integer, Short, Double and DateTime. Every setter wraps its value and makes the field filled.
' Every Nullable-backed getter unwraps with Value, which throws InvalidOperationException on a
' field never written. The nine-argument constructor writes all properties, so only objects built
' with the empty constructor can hold unfilled fields. ColumnNames supplies a column-names helper
' created once per instance.
Option Explicit On

Imports System
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class HistoricoProcessoInfo
    Inherits Talledex.UAU.DAL.Info

#Region " Membros do TabelaInfo "

    Private _Empresa_Hpro As Short
    Private _Obra_Hpro As String
    Private _Codigo_Hpro As Integer
    ''' <summary>
    ''' The five Nullable fields from here through _DtAtividade_Hpro start empty and cannot be
    ''' emptied again by any setter, because each setter takes a plain value.
    ''' </summary>
    Private _NumOc_Hpro As Nullable(Of Integer)
    Private _NumProc_Hpro As Nullable(Of Integer)
    Private _NumParc_Hpro As Nullable(Of Short)
    ''' <summary>
    ''' Double stores amounts with binary rounding, so a value like 0.1 reads back only
    ''' approximately.
    ''' </summary>
    Private _Preco_Hpro As Nullable(Of Double)
    Private _DtAtividade_Hpro As Nullable(Of DateTime)
    Private _Usuario_Hpro As String

#End Region

#Region " Construtores "

    Public Sub New()

        MyBase.New()

    End Sub

    ''' <summary>
    ''' All parameters are plain value types or strings, so on return every Nullable field is filled
    ''' and each getter succeeds.
    ''' </summary>
    Public Sub New(Empresa_Hpro As Short, Obra_Hpro As String, Codigo_Hpro As Integer, NumOc_Hpro As Integer, NumProc_Hpro As Integer, NumParc_Hpro As Short, Preco_Hpro As Double, DtAtividade_Hpro As DateTime, Usuario_Hpro As String)

        Me.Empresa_Hpro = Empresa_Hpro
        Me.Obra_Hpro = Obra_Hpro
        Me.Codigo_Hpro = Codigo_Hpro
        Me.NumOc_Hpro = NumOc_Hpro
        Me.NumProc_Hpro = NumProc_Hpro
        Me.NumParc_Hpro = NumParc_Hpro
        Me.Preco_Hpro = Preco_Hpro
        Me.DtAtividade_Hpro = DtAtividade_Hpro
        Me.Usuario_Hpro = Usuario_Hpro

    End Sub

#End Region

#Region " Propriedades "

    Public Overridable Property Empresa_Hpro() As Short

        Get
            Return _Empresa_Hpro
        End Get
        Set(value As Short)
            _Empresa_Hpro = value
        End Set
    End Property

    Public Overridable Property Obra_Hpro() As String

        Get
            Return _Obra_Hpro
        End Get
        Set(value As String)
            _Obra_Hpro = value
        End Set
    End Property

    Public Overridable Property Codigo_Hpro() As Integer

        Get
            Return _Codigo_Hpro
        End Get
        Set(value As Integer)
            _Codigo_Hpro = value
        End Set
    End Property

    Public Overridable Property NumOc_Hpro() As Integer
        Get
            ' Unwraps with Value; on an object from the empty constructor this throws until
            ' NumOc_Hpro is set.
            Return _NumOc_Hpro.Value
        End Get
        Set(value As Integer)
            _NumOc_Hpro = value
        End Set
    End Property

    Public Overridable Property NumProc_Hpro() As Integer
        Get
            Return _NumProc_Hpro.Value
        End Get
        Set(value As Integer)
            _NumProc_Hpro = value
        End Set
    End Property

    Public Overridable Property NumParc_Hpro() As Short
        Get
            Return _NumParc_Hpro.Value
        End Get
        Set(value As Short)
            ' Short-typed, so values beyond 32767 overflow in the conversion before the setter
            ' runs.
            _NumParc_Hpro = value
        End Set
    End Property

    Public Overridable Property Preco_Hpro() As Double
        Get
            Return _Preco_Hpro.Value
        End Get
        Set(value As Double)
            _Preco_Hpro = value
        End Set
    End Property

    Public Overridable Property DtAtividade_Hpro() As DateTime
        Get
            Return _DtAtividade_Hpro.Value
        End Get
        Set(value As DateTime)
            ' Passing Nothing stores DateTime's default, which still counts as filled, so the
            ' getter above then succeeds.
            _DtAtividade_Hpro = value
        End Set
    End Property

    Public Overridable Property Usuario_Hpro() As String

        Get
            Return _Usuario_Hpro
        End Get
        Set(value As String)
            _Usuario_Hpro = value
        End Set
    End Property

#End Region

#Region " Column Names "

    ''' <summary>
    ''' Builds the column-names object on the first call and returns the cached _names on every
    ''' later one.
    ''' </summary>
    Public Function ColumnNames() As _HistoricoProcesso.HistoricoProcessoColumnNames
        If (_names Is Nothing) Then
            _names = New _HistoricoProcesso.HistoricoProcessoColumnNames
        End If
        Return _names
    End Function

    Private _names As _HistoricoProcesso.HistoricoProcessoColumnNames

#End Region

End Class
