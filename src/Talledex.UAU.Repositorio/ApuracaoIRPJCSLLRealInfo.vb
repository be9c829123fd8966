#Region "Imports"

Imports System
Imports UAU.DAL.Utils
Imports UAUADODB

#End Region

#Region "ApuracaoIRPJCSLLRealInfo"

''' <summary>
''' ApuracaoIRPJCSLLRealInfo is a strongly-typed container for rows in the ApuracaoIRPJCSLLReal table.It provides properties to store
''' all columns individually. Some convenience methods are provided too.
''' </summary>
'''<remarks>
''' AutoDual, ClassInterfaceType.AutoDual specifies that the class interface is automatically generated in a dual interface format.
'''This allows both early and late binding access to its members. However, it should not be used if the type may evolve over time,
'''as it can lead to versioning problems.
'''</remarks>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ApuracaoIRPJCSLLRealInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Variables"

    ''' <summary>
    ''' Fields stay at their type defaults until set: 0 for the numeric ones, Nothing for
    ''' UsrCad_aicr, and DateTime.MinValue for MesAnoApuracao_aicr and DataCad_aicr. Code that
    ''' tests for "unset" must compare against these defaults.
    ''' </summary>
    Private _Num_aicr As Integer
    Private _Empresa_aicr As Short
    Private _TipoApur_aicr As Byte
    Private _MesAnoApuracao_aicr As DateTime
    ''' <summary>
    ''' This is one of only three nullable fields in the class; NumCimpIRPJ_aicr and
    ''' NumCimpCSLL_aicr are the others. It starts as Nothing, and once assigned it can never go
    ''' back to Nothing, because the public setter takes a plain Byte.
    ''' </summary>
    Private _Trimestre_aicr As Byte?
    ''' <summary>
    ''' Money is held as Double, so sums are binary approximations. For example, 0.1 + 0.2 gives
    ''' 0.30000000000000004, so compare totals with a tolerance or after rounding, not with "=".
    ''' </summary>
    Private _ValTotResultado_aicr As Double
    Private _ValTotAdicoesIRPJ_aicr As Double
    Private _ValTotAdicoesCSLL_aicr As Double
    Private _ValTotExclusoesIRPJ_aicr As Double
    Private _ValTotExclusoesCSLL_aicr As Double
    Private _ValTotLucroRealIRPJ_aicr As Double
    Private _ValTotLucroRealCSLL_aicr As Double
    Private _ValTotPrejuizoFiscalAnterior_aicr As Double
    Private _ValTotPrejuizoFiscalIRPJ_aicr As Double
    Private _ValTotPrejuizoFiscalCSLL_aicr As Double
    Private _ValTotBaseIRPJ_aicr As Double
    Private _ValIRPJ_aicr As Double
    Private _ValAdicIRPJ_aicr As Double
    Private _ValTotCreditoIRRF_aicr As Double
    Private _ValIRPJpagar_aicr As Double
    Private _ValTotBaseCSLL_aicr As Double
    Private _ValCSLL_aicr As Double
    Private _ValTotCreditoCSLL_aicr As Double
    Private _ValCSLLpagar_aicr As Double
    Private _ValIRPJliquido_aicr As Double
    Private _ValCSLLliquido_aicr As Double
    ''' <summary>
    ''' Like _Trimestre_aicr, these two stay Nothing until assigned and cannot be set back to
    ''' Nothing through their properties.
    ''' </summary>
    Private _NumCimpIRPJ_aicr As Integer?
    Private _NumCimpCSLL_aicr As Integer?
    Private _ValCreditoIRRFProxExercicio_aicrv As Double
    Private _ValCreditoCSLLProxExercicio_aicrv As Double
    Private _UsrCad_aicr As String
    Private _DataCad_aicr As DateTime

#End Region

#Region "Accessors"

    ''' <summary>
    ''' Leaves _Trimestre_aicr, _NumCimpIRPJ_aicr and _NumCimpCSLL_aicr as Nothing. Reading
    ''' Trimestre_aicr, NumCimpIRPJ_aicr or NumCimpCSLL_aicr on such an object throws
    ''' InvalidOperationException until each has been assigned.
    ''' </summary>
    Public Sub New()
        ' Empty
    End Sub

    ''' <summary>
    ''' Every value goes through the Overridable properties, so a derived class's setter runs
    ''' here before the derived constructor body. Trimestre_aicr, NumCimpIRPJ_aicr and
    ''' NumCimpCSLL_aicr always end up holding a value, and a 0 passed in is stored as 0, not as
    ''' absent. Most parameters are adjacent Doubles in table-column order, so two swapped
    ''' arguments still compile and silently land in the wrong columns.
    ''' </summary>
    Public Sub New(ByVal Num_aicr As Integer, ByVal Empresa_aicr As Short, ByVal TipoApur_aicr As Byte, ByVal MesAnoApuracao_aicr As DateTime, ByVal Trimestre_aicr As Byte, ByVal ValTotResultado_aicr As Double, ByVal ValTotAdicoesIRPJ_aicr As Double, ByVal ValTotAdicoesCSLL_aicr As Double, ByVal ValTotExclusoesIRPJ_aicr As Double, ByVal ValTotExclusoesCSLL_aicr As Double, ByVal ValTotLucroRealIRPJ_aicr As Double, ByVal ValTotLucroRealCSLL_aicr As Double, ByVal ValTotPrejuizoFiscalAnterior_aicr As Double, ByVal ValTotPrejuizoFiscalIRPJ_aicr As Double, ByVal ValTotPrejuizoFiscalCSLL_aicr As Double, ByVal ValTotBaseIRPJ_aicr As Double, ByVal ValIRPJ_aicr As Double, ByVal ValAdicIRPJ_aicr As Double, ByVal ValTotCreditoIRRF_aicr As Double, ByVal ValIRPJpagar_aicr As Double, ByVal ValTotBaseCSLL_aicr As Double, ByVal ValCSLL_aicr As Double, ByVal ValTotCreditoCSLL_aicr As Double, ByVal ValCSLLpagar_aicr As Double, ByVal ValIRPJliquido_aicr As Double, ByVal ValCSLLliquido_aicr As Double, ByVal NumCimpIRPJ_aicr As Integer, ByVal NumCimpCSLL_aicr As Integer, ByVal ValCreditoIRRFProxExercicio_aicrv As Double, ByVal ValCreditoCSLLProxExercicio_aicrv As Double, ByVal UsrCad_aicr As String, ByVal DataCad_aicr As DateTime)
        Me.Num_aicr = Num_aicr
        Me.Empresa_aicr = Empresa_aicr
        Me.TipoApur_aicr = TipoApur_aicr
        Me.MesAnoApuracao_aicr = MesAnoApuracao_aicr
        Me.Trimestre_aicr = Trimestre_aicr
        Me.ValTotResultado_aicr = ValTotResultado_aicr
        Me.ValTotAdicoesIRPJ_aicr = ValTotAdicoesIRPJ_aicr
        Me.ValTotAdicoesCSLL_aicr = ValTotAdicoesCSLL_aicr
        Me.ValTotExclusoesIRPJ_aicr = ValTotExclusoesIRPJ_aicr
        Me.ValTotExclusoesCSLL_aicr = ValTotExclusoesCSLL_aicr
        Me.ValTotLucroRealIRPJ_aicr = ValTotLucroRealIRPJ_aicr
        Me.ValTotLucroRealCSLL_aicr = ValTotLucroRealCSLL_aicr
        Me.ValTotPrejuizoFiscalAnterior_aicr = ValTotPrejuizoFiscalAnterior_aicr
        Me.ValTotPrejuizoFiscalIRPJ_aicr = ValTotPrejuizoFiscalIRPJ_aicr
        Me.ValTotPrejuizoFiscalCSLL_aicr = ValTotPrejuizoFiscalCSLL_aicr
        Me.ValTotBaseIRPJ_aicr = ValTotBaseIRPJ_aicr
        Me.ValIRPJ_aicr = ValIRPJ_aicr
        Me.ValAdicIRPJ_aicr = ValAdicIRPJ_aicr
        Me.ValTotCreditoIRRF_aicr = ValTotCreditoIRRF_aicr
        Me.ValIRPJpagar_aicr = ValIRPJpagar_aicr
        Me.ValTotBaseCSLL_aicr = ValTotBaseCSLL_aicr
        Me.ValCSLL_aicr = ValCSLL_aicr
        Me.ValTotCreditoCSLL_aicr = ValTotCreditoCSLL_aicr
        Me.ValCSLLpagar_aicr = ValCSLLpagar_aicr
        Me.ValIRPJliquido_aicr = ValIRPJliquido_aicr
        Me.ValCSLLliquido_aicr = ValCSLLliquido_aicr
        Me.NumCimpIRPJ_aicr = NumCimpIRPJ_aicr
        Me.NumCimpCSLL_aicr = NumCimpCSLL_aicr
        Me.ValCreditoIRRFProxExercicio_aicrv = ValCreditoIRRFProxExercicio_aicrv
        Me.ValCreditoCSLLProxExercicio_aicrv = ValCreditoCSLLProxExercicio_aicrv
        Me.UsrCad_aicr = UsrCad_aicr
        Me.DataCad_aicr = DataCad_aicr
    End Sub

    ''' <summary>
    ''' Num_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property Num_aicr() As Integer
        Get
            Return _Num_aicr
        End Get
        Set(ByVal value As Integer)
            _Num_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' Empresa_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property Empresa_aicr() As Short
        Get
            Return _Empresa_aicr
        End Get
        Set(ByVal value As Short)
            _Empresa_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' TipoApur_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property TipoApur_aicr() As Byte
        Get
            Return _TipoApur_aicr
        End Get
        Set(ByVal value As Byte)
            _TipoApur_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' MesAnoApuracao_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property MesAnoApuracao_aicr() As DateTime
        Get
            Return _MesAnoApuracao_aicr
        End Get
        Set(ByVal value As DateTime)
            _MesAnoApuracao_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' Trimestre_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property Trimestre_aicr() As Byte
        Get
            ' Nullable(Of Byte).Value throws InvalidOperationException while the field is
            ' Nothing. That can only happen after the parameterless constructor, before any
            ' assignment.
            Return _Trimestre_aicr.Value
        End Get
        Set(ByVal value As Byte)
            ' Widens Byte to Byte?, so every value stored here, 0 included, counts as present.
            _Trimestre_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' ValTotResultado_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValTotResultado_aicr() As Double
        Get
            Return _ValTotResultado_aicr
        End Get
        Set(ByVal value As Double)
            _ValTotResultado_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' ValTotAdicoesIRPJ_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValTotAdicoesIRPJ_aicr() As Double
        Get
            Return _ValTotAdicoesIRPJ_aicr
        End Get
        Set(ByVal value As Double)
            _ValTotAdicoesIRPJ_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' ValTotAdicoesCSLL_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValTotAdicoesCSLL_aicr() As Double
        Get
            Return _ValTotAdicoesCSLL_aicr
        End Get
        Set(ByVal value As Double)
            _ValTotAdicoesCSLL_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' ValTotExclusoesIRPJ_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValTotExclusoesIRPJ_aicr() As Double
        Get
            Return _ValTotExclusoesIRPJ_aicr
        End Get
        Set(ByVal value As Double)
            _ValTotExclusoesIRPJ_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' ValTotExclusoesCSLL_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValTotExclusoesCSLL_aicr() As Double
        Get
            Return _ValTotExclusoesCSLL_aicr
        End Get
        Set(ByVal value As Double)
            _ValTotExclusoesCSLL_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' ValTotLucroRealIRPJ_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValTotLucroRealIRPJ_aicr() As Double
        Get
            Return _ValTotLucroRealIRPJ_aicr
        End Get
        Set(ByVal value As Double)
            _ValTotLucroRealIRPJ_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' ValTotLucroRealCSLL_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValTotLucroRealCSLL_aicr() As Double
        Get
            Return _ValTotLucroRealCSLL_aicr
        End Get
        Set(ByVal value As Double)
            _ValTotLucroRealCSLL_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' ValTotPrejuizoFiscalAnterior_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValTotPrejuizoFiscalAnterior_aicr() As Double
        Get
            Return _ValTotPrejuizoFiscalAnterior_aicr
        End Get
        Set(ByVal value As Double)
            _ValTotPrejuizoFiscalAnterior_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' ValTotPrejuizoFiscalIRPJ_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValTotPrejuizoFiscalIRPJ_aicr() As Double
        Get
            Return _ValTotPrejuizoFiscalIRPJ_aicr
        End Get
        Set(ByVal value As Double)
            _ValTotPrejuizoFiscalIRPJ_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' ValTotPrejuizoFiscalCSLL_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValTotPrejuizoFiscalCSLL_aicr() As Double
        Get
            Return _ValTotPrejuizoFiscalCSLL_aicr
        End Get
        Set(ByVal value As Double)
            _ValTotPrejuizoFiscalCSLL_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' ValTotBaseIRPJ_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValTotBaseIRPJ_aicr() As Double
        Get
            Return _ValTotBaseIRPJ_aicr
        End Get
        Set(ByVal value As Double)
            _ValTotBaseIRPJ_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' ValIRPJ_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValIRPJ_aicr() As Double
        Get
            Return _ValIRPJ_aicr
        End Get
        Set(ByVal value As Double)
            _ValIRPJ_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' ValAdicIRPJ_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValAdicIRPJ_aicr() As Double
        Get
            Return _ValAdicIRPJ_aicr
        End Get
        Set(ByVal value As Double)
            _ValAdicIRPJ_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' ValTotCreditoIRRF_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValTotCreditoIRRF_aicr() As Double
        Get
            Return _ValTotCreditoIRRF_aicr
        End Get
        Set(ByVal value As Double)
            _ValTotCreditoIRRF_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' ValIRPJpagar_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValIRPJpagar_aicr() As Double
        Get
            Return _ValIRPJpagar_aicr
        End Get
        Set(ByVal value As Double)
            _ValIRPJpagar_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' ValTotBaseCSLL_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValTotBaseCSLL_aicr() As Double
        Get
            Return _ValTotBaseCSLL_aicr
        End Get
        Set(ByVal value As Double)
            _ValTotBaseCSLL_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' ValCSLL_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValCSLL_aicr() As Double
        Get
            Return _ValCSLL_aicr
        End Get
        Set(ByVal value As Double)
            _ValCSLL_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' ValTotCreditoCSLL_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValTotCreditoCSLL_aicr() As Double
        Get
            Return _ValTotCreditoCSLL_aicr
        End Get
        Set(ByVal value As Double)
            _ValTotCreditoCSLL_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' ValCSLLpagar_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValCSLLpagar_aicr() As Double
        Get
            Return _ValCSLLpagar_aicr
        End Get
        Set(ByVal value As Double)
            _ValCSLLpagar_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' ValIRPJliquido_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValIRPJliquido_aicr() As Double
        Get
            Return _ValIRPJliquido_aicr
        End Get
        Set(ByVal value As Double)
            _ValIRPJliquido_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' ValCSLLliquido_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValCSLLliquido_aicr() As Double
        Get
            Return _ValCSLLliquido_aicr
        End Get
        Set(ByVal value As Double)
            _ValCSLLliquido_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' NumCimpIRPJ_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property NumCimpIRPJ_aicr() As Integer
        Get
            ' Throws InvalidOperationException if nothing was assigned since the parameterless
            ' constructor.
            Return _NumCimpIRPJ_aicr.Value
        End Get
        Set(ByVal value As Integer)
            ' Any Integer, 0 included, is stored as a present value.
            _NumCimpIRPJ_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' NumCimpCSLL_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property NumCimpCSLL_aicr() As Integer
        Get
            ' Throws InvalidOperationException if nothing was assigned since the parameterless
            ' constructor.
            Return _NumCimpCSLL_aicr.Value
        End Get
        Set(ByVal value As Integer)
            ' Any Integer, 0 included, is stored as a present value.
            _NumCimpCSLL_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' ValCreditoIRRFProxExercicio_aicrv does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValCreditoIRRFProxExercicio_aicrv() As Double
        Get
            Return _ValCreditoIRRFProxExercicio_aicrv
        End Get
        Set(ByVal value As Double)
            _ValCreditoIRRFProxExercicio_aicrv = value
        End Set
    End Property

    ''' <summary>
    ''' ValCreditoCSLLProxExercicio_aicrv does not have a description in the database.
    ''' </summary>
    Public Overridable Property ValCreditoCSLLProxExercicio_aicrv() As Double
        Get
            Return _ValCreditoCSLLProxExercicio_aicrv
        End Get
        Set(ByVal value As Double)
            _ValCreditoCSLLProxExercicio_aicrv = value
        End Set
    End Property

    ''' <summary>
    ''' UsrCad_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property UsrCad_aicr() As String
        Get
            Return _UsrCad_aicr
        End Get
        Set(ByVal value As String)
            _UsrCad_aicr = value
        End Set
    End Property

    ''' <summary>
    ''' DataCad_aicr does not have a description in the database.
    ''' </summary>
    Public Overridable Property DataCad_aicr() As DateTime
        Get
            Return _DataCad_aicr
        End Get
        Set(ByVal value As DateTime)
            _DataCad_aicr = value
        End Set
    End Property

#End Region

#Region "Convenience methods"
    ''' <summary>
    ''' The cache is per row object, not shared between instances, and is not filled by either
    ''' constructor.
    ''' </summary>
    Private _columnNames As _ApuracaoIRPJCSLLReal.ApuracaoIRPJCSLLRealColumnNames

    Public Function ColumnNames() As _ApuracaoIRPJCSLLReal.ApuracaoIRPJCSLLRealColumnNames

        ' Built on the first call only. Later calls on the same object return that same
        ' instance, so changes made to it are seen by every later caller of this object.
        If _columnNames Is Nothing Then _columnNames = New _ApuracaoIRPJCSLLReal.ApuracaoIRPJCSLLRealColumnNames()
        Return _columnNames
    End Function
#End Region

End Class

#End Region
