' Holds one set of tax rate percentages, base, tax and deduction amounts, and a dependent count,
' as plain read-write properties over private fields, with no calculation or validation, so
' callers must compute any derived value and keep the values consistent.
Imports System.Runtime.InteropServices
Imports UAU.Comp
''' <summary>
''' AutoDual makes COM build a dual interface from the public members, so early-bound COM clients
''' depend on member order and signatures, and reordering or changing properties can break them.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class AliquotasCodigoServicoPF

    ''' <summary>
    ''' An explicit public parameterless constructor lets COM clients create instances, and every
    ''' field starts at zero or False.
    ''' </summary>
    Sub New()

    End Sub

    'Campos----------------------------------------------------------------------------------------------
    Private _PorcAliquotaBase As Double = 0
    Private _PorcAliquota As Double = 0
    ''' <summary>
    ''' Backs the ValorBaseImposto property, whose name differs from this field.
    ''' </summary>
    Private _ValorBaseCalculoImposto As Double = 0
    Private _ValorImposto As Double = 0
    Private _ValorDeducao As Double = 0
    Private _DeduzirValorNF As Boolean = False
    ''' <summary>
    ''' Stored separately from ValorDeducaoDependente, and nothing here multiplies or links the two.
    ''' </summary>
    Private _TotalDependente As Integer = 0
    Private _ValorDeducaoDependente As Double = 0

    'Propriedades-----------------------------------------------------------------------------------------
    Public Overridable Property PorcAliquotaBase() As Double
        Get
            Return _PorcAliquotaBase
        End Get
        Set(ByVal Value As Double)
            _PorcAliquotaBase = Value
        End Set
    End Property

    Public Overridable Property ValorImposto() As Double
        Get
            Return _ValorImposto
        End Get
        Set(ByVal Value As Double)
            _ValorImposto = Value
        End Set
    End Property

    Public Overridable Property ValorDeducaoDependente() As Double
        Get
            Return _ValorDeducaoDependente
        End Get
        Set(ByVal Value As Double)
            _ValorDeducaoDependente = Value
        End Set
    End Property

    Public Overridable Property TotalDependente() As Integer
        Get
            Return _TotalDependente
        End Get
        Set(ByVal Value As Integer)
            _TotalDependente = Value
        End Set
    End Property

    Public Overridable Property PorcAliquota() As Double
        Get
            Return _PorcAliquota
        End Get
        Set(ByVal Value As Double)
            _PorcAliquota = Value
        End Set
    End Property

    Public Overridable Property ValorBaseImposto() As Double
        Get
            Return _ValorBaseCalculoImposto
        End Get
        Set(ByVal Value As Double)
            _ValorBaseCalculoImposto = Value
        End Set
    End Property

    Public Overridable Property ValorDeducao() As Double
        Get
            Return _ValorDeducao
        End Get
        Set(ByVal Value As Double)
            _ValorDeducao = Value
        End Set
    End Property

    Public Overridable Property DeduzirValorNF() As Boolean
        Get
            Return _DeduzirValorNF
        End Get
        Set(ByVal Value As Boolean)
            _DeduzirValorNF = Value
        End Set
    End Property

End Class
