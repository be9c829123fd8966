#Region "Imports"
Imports System
Imports UAU.DAL.Utils
Imports UAUADODB
#End Region

#Region "ApuracaoIRPJCSLLValorInfo"

''' <summary>
''' ApuracaoIRPJCSLLValorInfo is a strongly-typed container for rows in the ApuracaoIRPJCSLLValor table.
''' It provides properties to store all columns individually. Some convenience methods are provided too.
''' </summary>
<Runtime.InteropServices.ClassInterface(Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ApuracaoIRPJCSLLValorInfo
    Inherits Talledex.UAU.DAL.Info

#Region "Variables"

    ''' <summary>
    ''' Num_aicv does not have a description in the database.
    ''' </summary>
    Protected _Num_aicv As Integer

    ''' <summary>
    ''' NumAic_aicv does not have a description in the database.
    ''' </summary>
    Protected _NumAic_aicv As Integer

    ''' <summary>
    ''' Mes_aicv does not have a description in the database.
    ''' </summary>
    Protected _Mes_aicv As Byte

    ''' <summary>
    ''' ValRecOperacional_aicv does not have a description in the database.
    ''' </summary>
    Protected _ValRecOperacional_aicv As Double

    ''' <summary>
    ''' ValRecFinanceira_aicv does not have a description in the database.
    ''' </summary>
    Protected _ValRecFinanceira_aicv As Double

    ''' <summary>
    ''' PorcBaseIRPJ_aicv does not have a description in the database.
    ''' </summary>
    Protected _PorcBaseIRPJ_aicv As Double

    ''' <summary>
    ''' PorcBaseCSLL_aicv does not have a description in the database.
    ''' </summary>
    Protected _PorcBaseCSLL_aicv As Double

    ''' <summary>
    ''' ValOutrasReceitas_aicv does not have a description in the database.
    ''' </summary>
    Protected _ValOutrasReceitas_aicv As Double

    ''' <summary>
    ''' ValBaseIRPJ_aicv does not have a description in the database.
    ''' </summary>
    Protected _ValBaseIRPJ_aicv As Double

    ''' <summary>
    ''' ValBaseCSLL_aicv does not have a description in the database.
    ''' </summary>
    Protected _ValBaseCSLL_aicv As Double

    ''' <summary>
    ''' ValExclusao_aicv does not have a description in the database.
    ''' </summary>
    Protected _ValExclusao_aicv As Double

    ''' <summary>
    ''' ValEstorno_aicv does not have a description in the database.
    ''' </summary>
    Protected _ValEstorno_aicv As Double

    ''' <summary>
    ''' ValRecOperacionalAcumulada_aicv does not have a description in the database.
    ''' </summary>
    Protected _ValRecOperacionalAcumulada_aicv As Double

    ''' <summary>
    ''' ValLimiteAcumulado_aicv does not have a description in the database.
    ''' </summary>
    Protected _ValLimiteAcumulado_aicv As Double

    ''' <summary>
    ''' ValRecOperacionalNormal_aicv does not have a description in the database.
    ''' </summary>
    Protected _ValRecOperacionalNormal_aicv As Double

    ''' <summary>
    ''' ValRecOperacionalExcedente_aicv does not have a description in the database.
    ''' </summary>
    Protected _ValRecOperacionalExcedente_aicv As Double

    ''' <summary>
    ''' PorcBaseIRPJExcedente_aicv does not have a description in the database.
    ''' </summary>
    Protected _PorcBaseIRPJExcedente_aicv As Double

    ''' <summary>
    ''' PorcBaseCSLLExcedente_aicv does not have a description in the database.
    ''' </summary>
    Protected _PorcBaseCSLLExcedente_aicv As Double

    ''' <summary>
    ''' ValBaseOperacionalNormalIRPJ_aicv does not have a description in the database.
    ''' </summary>
    Protected _ValBaseOperacionalNormalIRPJ_aicv As Double

    ''' <summary>
    ''' ValBaseOperacionalNormalCSLL_aicv does not have a description in the database.
    ''' </summary>
    Protected _ValBaseOperacionalNormalCSLL_aicv As Double

    ''' <summary>
    ''' ValBaseOperacionalExcedenteIRPJ_aicv does not have a description in the database.
    ''' </summary>
    Protected _ValBaseOperacionalExcedenteIRPJ_aicv As Double

    ''' <summary>
    ''' ValBaseOperacionalExcedenteCSLL_aicv does not have a description in the database.
    ''' </summary>
    Protected _ValBaseOperacionalExcedenteCSLL_aicv As Double

#End Region

#Region "Accessors"

    ''' <summary>
    ''' Every field stays 0, Mes_aicv included. None of them is nullable, so a zero cannot be
    ''' told apart from "never loaded".
    ''' </summary>
    Public Sub New()
        ' Empty
    End Sub

    ''' <summary>
    ''' Twenty-two positional parameters, nineteen of them Double, in table-column order.
    ''' Swapping any two Doubles compiles silently, so named arguments are the only compile-time
    ''' guard on order. Each value goes through an Overridable property, so derived setters run
    ''' here.
    ''' </summary>
    Public Sub New(
        ByVal Num_aicv As Integer,
        ByVal NumAic_aicv As Integer,
        ByVal Mes_aicv As Byte,
        ByVal ValRecOperacional_aicv As Double,
        ByVal ValRecFinanceira_aicv As Double,
        ByVal PorcBaseIRPJ_aicv As Double,
        ByVal PorcBaseCSLL_aicv As Double,
        ByVal ValOutrasReceitas_aicv As Double,
        ByVal ValBaseIRPJ_aicv As Double,
        ByVal ValBaseCSLL_aicv As Double,
        ByVal ValExclusao_aicv As Double,
        ByVal ValEstorno_aicv As Double,
        ByVal ValRecOperacionalAcumulada_aicv As Double,
        ByVal ValLimiteAcumulado_aicv As Double,
        ByVal ValRecOperacionalNormal_aicv As Double,
        ByVal ValRecOperacionalExcedente_aicv As Double,
        ByVal PorcBaseIRPJExcedente_aicv As Double,
        ByVal PorcBaseCSLLExcedente_aicv As Double,
        ByVal ValBaseOperacionalNormalIRPJ_aicv As Double,
        ByVal ValBaseOperacionalNormalCSLL_aicv As Double,
        ByVal ValBaseOperacionalExcedenteIRPJ_aicv As Double,
        ByVal ValBaseOperacionalExcedenteCSLL_aicv As Double
        )
        Me.Num_aicv = Num_aicv
        Me.NumAic_aicv = NumAic_aicv
        Me.Mes_aicv = Mes_aicv
        Me.ValRecOperacional_aicv = ValRecOperacional_aicv
        Me.ValRecFinanceira_aicv = ValRecFinanceira_aicv
        Me.PorcBaseIRPJ_aicv = PorcBaseIRPJ_aicv
        Me.PorcBaseCSLL_aicv = PorcBaseCSLL_aicv
        Me.ValOutrasReceitas_aicv = ValOutrasReceitas_aicv
        Me.ValBaseIRPJ_aicv = ValBaseIRPJ_aicv
        Me.ValBaseCSLL_aicv = ValBaseCSLL_aicv
        Me.ValExclusao_aicv = ValExclusao_aicv
        Me.ValEstorno_aicv = ValEstorno_aicv
        Me.ValRecOperacionalAcumulada_aicv = ValRecOperacionalAcumulada_aicv
        Me.ValLimiteAcumulado_aicv = ValLimiteAcumulado_aicv
        Me.ValRecOperacionalNormal_aicv = ValRecOperacionalNormal_aicv
        Me.ValRecOperacionalExcedente_aicv = ValRecOperacionalExcedente_aicv
        Me.PorcBaseIRPJExcedente_aicv = PorcBaseIRPJExcedente_aicv
        Me.PorcBaseCSLLExcedente_aicv = PorcBaseCSLLExcedente_aicv
        Me.ValBaseOperacionalNormalIRPJ_aicv = ValBaseOperacionalNormalIRPJ_aicv
        Me.ValBaseOperacionalNormalCSLL_aicv = ValBaseOperacionalNormalCSLL_aicv
        Me.ValBaseOperacionalExcedenteIRPJ_aicv = ValBaseOperacionalExcedenteIRPJ_aicv
        Me.ValBaseOperacionalExcedenteCSLL_aicv = ValBaseOperacionalExcedenteCSLL_aicv
    End Sub

    ''' <summary>
    ''' The backing fields are Protected. A subclass writing _Num_aicv or any other field
    ''' directly bypasses an override of the matching property.
    ''' </summary>
    Public Overridable Property Num_aicv() As Integer
        Get
            Return _Num_aicv
        End Get
        Set(ByVal Value As Integer)
            _Num_aicv = Value
        End Set
    End Property

    Public Overridable Property NumAic_aicv() As Integer
        Get
            Return _NumAic_aicv
        End Get
        Set(ByVal Value As Integer)
            _NumAic_aicv = Value
        End Set
    End Property

    ''' <summary>
    ''' Any Byte from 0 to 255 is stored unchanged. No month range is enforced here.
    ''' </summary>
    Public Overridable Property Mes_aicv() As Byte
        Get
            Return _Mes_aicv
        End Get
        Set(ByVal Value As Byte)
            _Mes_aicv = Value
        End Set
    End Property

    ''' <summary>
    ''' Double holds money as a binary approximation. For example, 0.1 + 0.2 gives
    ''' 0.30000000000000004, so round before comparing values or adding them into totals.
    ''' </summary>
    Public Overridable Property ValRecOperacional_aicv() As Double
        Get
            Return _ValRecOperacional_aicv
        End Get
        Set(ByVal Value As Double)
            _ValRecOperacional_aicv = Value
        End Set
    End Property

    Public Overridable Property ValRecFinanceira_aicv() As Double
        Get
            Return _ValRecFinanceira_aicv
        End Get
        Set(ByVal Value As Double)
            _ValRecFinanceira_aicv = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored exactly as supplied, with no scaling or rounding here. Callers reading
    ''' PorcBaseIRPJ_aicv must use the same scale as whoever wrote it.
    ''' </summary>
    Public Overridable Property PorcBaseIRPJ_aicv() As Double
        Get
            Return _PorcBaseIRPJ_aicv
        End Get
        Set(ByVal Value As Double)
            _PorcBaseIRPJ_aicv = Value
        End Set
    End Property

    ''' <summary>
    ''' Like PorcBaseIRPJ_aicv, kept as supplied with no scaling or rounding.
    ''' </summary>
    Public Overridable Property PorcBaseCSLL_aicv() As Double
        Get
            Return _PorcBaseCSLL_aicv
        End Get
        Set(ByVal Value As Double)
            _PorcBaseCSLL_aicv = Value
        End Set
    End Property

    Public Overridable Property ValOutrasReceitas_aicv() As Double
        Get
            Return _ValOutrasReceitas_aicv
        End Get
        Set(ByVal Value As Double)
            _ValOutrasReceitas_aicv = Value
        End Set
    End Property

    Public Overridable Property ValBaseIRPJ_aicv() As Double
        Get
            Return _ValBaseIRPJ_aicv
        End Get
        Set(ByVal Value As Double)
            _ValBaseIRPJ_aicv = Value
        End Set
    End Property

    Public Overridable Property ValBaseCSLL_aicv() As Double
        Get
            Return _ValBaseCSLL_aicv
        End Get
        Set(ByVal Value As Double)
            _ValBaseCSLL_aicv = Value
        End Set
    End Property

    Public Overridable Property ValExclusao_aicv() As Double
        Get
            Return _ValExclusao_aicv
        End Get
        Set(ByVal Value As Double)
            _ValExclusao_aicv = Value
        End Set
    End Property

    Public Overridable Property ValEstorno_aicv() As Double
        Get
            Return _ValEstorno_aicv
        End Get
        Set(ByVal Value As Double)
            _ValEstorno_aicv = Value
        End Set
    End Property

    ''' <summary>
    ''' Just a stored value. Nothing in this class recomputes it when ValRecOperacional_aicv
    ''' changes, so keep the two consistent when editing either.
    ''' </summary>
    Public Overridable Property ValRecOperacionalAcumulada_aicv() As Double
        Get
            Return _ValRecOperacionalAcumulada_aicv
        End Get
        Set(ByVal Value As Double)
            _ValRecOperacionalAcumulada_aicv = Value
        End Set
    End Property

    Public Overridable Property ValLimiteAcumulado_aicv() As Double
        Get
            Return _ValLimiteAcumulado_aicv
        End Get
        Set(ByVal Value As Double)
            _ValLimiteAcumulado_aicv = Value
        End Set
    End Property

    ''' <summary>
    ''' ValRecOperacionalNormal_aicv and ValRecOperacionalExcedente_aicv are set independently.
    ''' This class does not make them add up to ValRecOperacional_aicv.
    ''' </summary>
    Public Overridable Property ValRecOperacionalNormal_aicv() As Double
        Get
            Return _ValRecOperacionalNormal_aicv
        End Get
        Set(ByVal Value As Double)
            _ValRecOperacionalNormal_aicv = Value
        End Set
    End Property

    Public Overridable Property ValRecOperacionalExcedente_aicv() As Double
        Get
            Return _ValRecOperacionalExcedente_aicv
        End Get
        Set(ByVal Value As Double)
            _ValRecOperacionalExcedente_aicv = Value
        End Set
    End Property

    ''' <summary>
    ''' Kept as supplied, unscaled, and independent of PorcBaseIRPJ_aicv.
    ''' </summary>
    Public Overridable Property PorcBaseIRPJExcedente_aicv() As Double
        Get
            Return _PorcBaseIRPJExcedente_aicv
        End Get
        Set(ByVal Value As Double)
            _PorcBaseIRPJExcedente_aicv = Value
        End Set
    End Property

    Public Overridable Property PorcBaseCSLLExcedente_aicv() As Double
        Get
            Return _PorcBaseCSLLExcedente_aicv
        End Get
        Set(ByVal Value As Double)
            _PorcBaseCSLLExcedente_aicv = Value
        End Set
    End Property

    ''' <summary>
    ''' A stored value only. Changing PorcBaseIRPJ_aicv or ValRecOperacionalNormal_aicv does not
    ''' update it.
    ''' </summary>
    Public Overridable Property ValBaseOperacionalNormalIRPJ_aicv() As Double
        Get
            Return _ValBaseOperacionalNormalIRPJ_aicv
        End Get
        Set(ByVal Value As Double)
            _ValBaseOperacionalNormalIRPJ_aicv = Value
        End Set
    End Property

    Public Overridable Property ValBaseOperacionalNormalCSLL_aicv() As Double
        Get
            Return _ValBaseOperacionalNormalCSLL_aicv
        End Get
        Set(ByVal Value As Double)
            _ValBaseOperacionalNormalCSLL_aicv = Value
        End Set
    End Property

    Public Overridable Property ValBaseOperacionalExcedenteIRPJ_aicv() As Double
        Get
            Return _ValBaseOperacionalExcedenteIRPJ_aicv
        End Get
        Set(ByVal Value As Double)
            _ValBaseOperacionalExcedenteIRPJ_aicv = Value
        End Set
    End Property

    Public Overridable Property ValBaseOperacionalExcedenteCSLL_aicv() As Double
        Get
            Return _ValBaseOperacionalExcedenteCSLL_aicv
        End Get
        Set(ByVal Value As Double)
            _ValBaseOperacionalExcedenteCSLL_aicv = Value
        End Set
    End Property

#End Region

#Region "Convenience methods"
    Private _columnNames As _ApuracaoIRPJCSLLValor.ApuracaoIRPJCSLLValorColumnNames

    Public Function ColumnNames() As _ApuracaoIRPJCSLLValor.ApuracaoIRPJCSLLValorColumnNames

        ' Created on the first call and returned unchanged afterwards for this row object.
        If _columnNames Is Nothing Then _columnNames = New _ApuracaoIRPJCSLLValor.ApuracaoIRPJCSLLValorColumnNames()
        Return _columnNames
    End Function
#End Region

End Class

#End Region
