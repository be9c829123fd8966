#Region "Imports"

Imports System
Imports UAU.DAL.Utils
Imports UAUADODB

#End Region

#Region "ApuracaoIRPJCSLLRealValorInfo"

''' <summary>
''' ApuracaoIRPJCSLLRealValorInfo is a strongly-typed container for rows in the ApuracaoIRPJCSLLRealValor table.
''' It provides properties to store all columns individually. Some convenience methods are provided too.
''' </summary>
''' <remarks>
''' AutoDual, ClassInterfaceType.AutoDual specifies that the class interface is automatically generated in a dual interface format.
''' This allows both early and late binding access to its members. However, it should not be used if the type may evolve over time,
''' as it can lead to versioning problems.
''' </remarks>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ApuracaoIRPJCSLLRealValorInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Variables"

    ''' <summary>
    ''' All fields default to 0 until set, and none is nullable, so a 0 read back cannot tell
    ''' "not loaded" from a real zero.
    ''' </summary>
    Private _Num_aicrv As Integer
    Private _NumAicr_aicrv As Integer
    Private _Empresa_aicrv As Short
    ''' <summary>
    ''' Double holds money as a binary approximation. For example, 0.1 + 0.2 gives
    ''' 0.30000000000000004, so round before comparing or summing into stored totals.
    ''' </summary>
    Private _ValResultado_aicrv As Double
    Private _ValAdicoesIRPJ_aicrv As Double
    Private _ValAdicoesCSLL_aicrv As Double
    Private _ValExclusoesIRPJ_aicrv As Double
    Private _ValExclusoesCSLL_aicrv As Double
    Private _ValCreditoIRRF_aicrv As Double
    Private _ValCreditoCSLL_aicrv As Double

#End Region

#Region "Accessors"

    Public Sub New()
        ' Empty
    End Sub

    ''' <summary>
    ''' Assigns through the Overridable properties, so a derived setter runs before the derived
    ''' constructor body. Seven consecutive Double parameters follow table-column order, and the
    ''' compiler will not catch two of them swapped.
    ''' </summary>
    Public Sub New(ByVal Num_aicrv As Integer, ByVal NumAicr_aicrv As Integer, ByVal Empresa_aicrv As Short, ByVal ValResultado_aicrv As Double, ByVal ValAdicoesIRPJ_aicrv As Double, ByVal ValAdicoesCSLL_aicrv As Double, ByVal ValExclusoesIRPJ_aicrv As Double, ByVal ValExclusoesCSLL_aicrv As Double, ByVal ValCreditoIRRF_aicrv As Double, ByVal ValCreditoCSLL_aicrv As Double)
        Me.Num_aicrv = Num_aicrv
        Me.NumAicr_aicrv = NumAicr_aicrv
        Me.Empresa_aicrv = Empresa_aicrv
        Me.ValResultado_aicrv = ValResultado_aicrv
        Me.ValAdicoesIRPJ_aicrv = ValAdicoesIRPJ_aicrv
        Me.ValAdicoesCSLL_aicrv = ValAdicoesCSLL_aicrv
        Me.ValExclusoesIRPJ_aicrv = ValExclusoesIRPJ_aicrv
        Me.ValExclusoesCSLL_aicrv = ValExclusoesCSLL_aicrv
        Me.ValCreditoIRRF_aicrv = ValCreditoIRRF_aicrv
        Me.ValCreditoCSLL_aicrv = ValCreditoCSLL_aicrv
    End Sub


    ''' <summary>
    ''' Num_aicrv does not have a description in the database.
    ''' </summary>
    Public Overridable Property Num_aicrv() As Integer
        Get
            Return _Num_aicrv
        End Get
        Set(ByVal value As Integer)
            _Num_aicrv = value
        End Set
    End Property

    ''' <summary>
    ''' NumAicr_aicrv does not have a description in the database.
    ''' </summary>
    Public Overridable Property NumAicr_aicrv() As Integer
        Get
            Return _NumAicr_aicrv
        End Get
        Set(ByVal value As Integer)
            _NumAicr_aicrv = value
        End Set
    End Property

    ''' <summary>
    ''' Empresa_aicrv does not have a description in the database.
    ''' </summary>
    Public Overridable Property Empresa_aicrv() As Short
        Get
            Return _Empresa_aicrv
        End Get
        Set(ByVal value As Short)
            _Empresa_aicrv = value
        End Set
    End Property

    ''' <summary>
    ''' ValResultado_aicrv does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValResultado_aicrv() As Double
        Get
            Return _ValResultado_aicrv
        End Get
        Set(ByVal value As Double)
            _ValResultado_aicrv = value
        End Set
    End Property

    ''' <summary>
    ''' ValAdicoesIRPJ_aicrv does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValAdicoesIRPJ_aicrv() As Double
        Get
            Return _ValAdicoesIRPJ_aicrv
        End Get
        Set(ByVal value As Double)
            _ValAdicoesIRPJ_aicrv = value
        End Set
    End Property

    ''' <summary>
    ''' ValAdicoesCSLL_aicrv does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValAdicoesCSLL_aicrv() As Double
        Get
            Return _ValAdicoesCSLL_aicrv
        End Get
        Set(ByVal value As Double)
            _ValAdicoesCSLL_aicrv = value
        End Set
    End Property

    ''' <summary>
    ''' ValExclusoesIRPJ_aicrv does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValExclusoesIRPJ_aicrv() As Double
        Get
            Return _ValExclusoesIRPJ_aicrv
        End Get
        Set(ByVal value As Double)
            _ValExclusoesIRPJ_aicrv = value
        End Set
    End Property

    ''' <summary>
    ''' ValExclusoesCSLL_aicrv does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValExclusoesCSLL_aicrv() As Double
        Get
            Return _ValExclusoesCSLL_aicrv
        End Get
        Set(ByVal value As Double)
            _ValExclusoesCSLL_aicrv = value
        End Set
    End Property

    ''' <summary>
    ''' ValCreditoIRRF_aicrv does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValCreditoIRRF_aicrv() As Double
        Get
            Return _ValCreditoIRRF_aicrv
        End Get
        Set(ByVal value As Double)
            _ValCreditoIRRF_aicrv = value
        End Set
    End Property

    ''' <summary>
    ''' ValCreditoCSLL_aicrv does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValCreditoCSLL_aicrv() As Double
        Get
            Return _ValCreditoCSLL_aicrv
        End Get
        Set(ByVal value As Double)
            _ValCreditoCSLL_aicrv = value
        End Set
    End Property

#End Region

#Region "Convenience methods"
    Private _columnNames As _ApuracaoIRPJCSLLRealValor.ApuracaoIRPJCSLLRealValorColumnNames

    Public Function ColumnNames() As _ApuracaoIRPJCSLLRealValor.ApuracaoIRPJCSLLRealValorColumnNames

        ' Built on the first call and reused for every later call on this object. It is never
        ' shared across objects.
        If _columnNames Is Nothing Then _columnNames = New _ApuracaoIRPJCSLLRealValor.ApuracaoIRPJCSLLRealValorColumnNames()
        Return _columnNames
    End Function
#End Region

End Class

#End Region
