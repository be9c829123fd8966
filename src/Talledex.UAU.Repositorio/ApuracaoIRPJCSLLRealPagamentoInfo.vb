#Region "Imports"

Imports System
Imports UAU.DAL.Utils
Imports UAUADODB

#End Region

#Region "ApuracaoIRPJCSLLRealPagamentoInfo"

''' <summary>
''' ApuracaoIRPJCSLLRealPagamentoInfo is a strongly-typed container for rows in the ApuracaoIRPJCSLLRealPagamento table.
''' It provides properties to store all columns individually. Some convenience methods are provided too.
''' </summary>
''' <remarks>
''' AutoDual, ClassInterfaceType.AutoDual specifies that the class interface is automatically generated in a dual interface format.
''' This allows both early and late binding access to its members. However, it should not be used if the type may evolve over time,
''' as it can lead to versioning problems.
''' </remarks>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ApuracaoIRPJCSLLRealPagamentoInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Variables"

    ''' <summary>
    ''' _Obra_aicrp stays Nothing until set. The numeric fields stay 0.
    ''' </summary>
    Private _Empresa_aicrp As Short
    Private _Obra_aicrp As String
    Private _NumProc_aicrp As Integer
    Private _NumAicr_aicrp As Integer
    Private _Tipo_aicrp As Byte

#End Region

#Region "Accessors"

    Public Sub New()
        ' Empty
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so a derived setter runs during
    ''' construction. Empresa_aicrp is Short and Tipo_aicrp is Byte, so wider values must be
    ''' converted by the caller, and under Option Strict Off an out-of-range value raises
    ''' OverflowException at the call.
    ''' </summary>
    Public Sub New(ByVal Empresa_aicrp As Short, ByVal Obra_aicrp As String, ByVal NumProc_aicrp As Integer, ByVal NumAicr_aicrp As Integer, ByVal Tipo_aicrp As Byte)
        Me.Empresa_aicrp = Empresa_aicrp
        Me.Obra_aicrp = Obra_aicrp
        Me.NumProc_aicrp = NumProc_aicrp
        Me.NumAicr_aicrp = NumAicr_aicrp
        Me.Tipo_aicrp = Tipo_aicrp
    End Sub


    ''' <summary>
    ''' Empresa_aicrp does not have a description in the database.
    ''' </summary>
    Public Overridable Property Empresa_aicrp() As Short
        Get
            Return _Empresa_aicrp
        End Get
        Set(ByVal value As Short)
            _Empresa_aicrp = value
        End Set
    End Property

    ''' <summary>
    ''' Obra_aicrp does not have a description in the database.
    ''' </summary>
    Public Overridable Property Obra_aicrp() As String
        Get
            Return _Obra_aicrp
        End Get
        Set(ByVal value As String)
            _Obra_aicrp = value
        End Set
    End Property

    ''' <summary>
    ''' NumProc_aicrp does not have a description in the database.
    ''' </summary>
    Public Overridable Property NumProc_aicrp() As Integer
        Get
            Return _NumProc_aicrp
        End Get
        Set(ByVal value As Integer)
            _NumProc_aicrp = value
        End Set
    End Property

    ''' <summary>
    ''' NumAicr_aicrp does not have a description in the database.
    ''' </summary>
    Public Overridable Property NumAicr_aicrp() As Integer
        Get
            Return _NumAicr_aicrp
        End Get
        Set(ByVal value As Integer)
            _NumAicr_aicrp = value
        End Set
    End Property

    ''' <summary>
    ''' Tipo_aicrp does not have a description in the database.
    ''' </summary>
    Public Overridable Property Tipo_aicrp() As Byte
        Get
            Return _Tipo_aicrp
        End Get
        Set(ByVal value As Byte)
            _Tipo_aicrp = value
        End Set
    End Property

#End Region

#Region "Convenience methods"
    ''' <summary>
    ''' Cached per row object and created only when ColumnNames is first called.
    ''' </summary>
    Private _columnNames As _ApuracaoIRPJCSLLRealPagamento.ApuracaoIRPJCSLLRealPagamentoColumnNames

    Public Function ColumnNames() As _ApuracaoIRPJCSLLRealPagamento.ApuracaoIRPJCSLLRealPagamentoColumnNames

        ' The first call builds the instance. Every later call on this object returns the same
        ' one.
        If _columnNames Is Nothing Then _columnNames = New _ApuracaoIRPJCSLLRealPagamento.ApuracaoIRPJCSLLRealPagamentoColumnNames()
        Return _columnNames
    End Function
#End Region

End Class

#End Region
