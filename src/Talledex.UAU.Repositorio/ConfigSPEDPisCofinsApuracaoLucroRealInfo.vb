' Holds one record of sixteen values: an Integer NumCspc_cspca, thirteen Integer Codigo/Parte
' fields grouped by DRE, IRPJ, CSLL and IRRF, and two trailing Double values. Callers either use
' the empty constructor and set properties one at a time, or pass everything positionally to the
' full constructor, which writes each value through its overridable setter. A column-name helper
' is created on the first ColumnNames call and reused afterwards. The class holds no logic of its
' own, so whatever a caller stores is returned unchanged.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio._ConfigSPEDPisCofinsApuracaoLucroReal

''' <summary>
''' AutoDual exposes a class interface to COM for both early and late binding, so adding, removing
''' or reordering public members changes the layout that early-bound COM clients were built against.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ConfigSPEDPisCofinsApuracaoLucroRealInfo
    Inherits Info

    ''' <summary>
    ''' Leaves every Integer and Double at zero, so a fresh instance reads as all-zero codes and
    ''' values until the caller sets them.
    ''' </summary>
    Sub New()

    End Sub

    ''' <summary>
    ''' The arguments must follow the property order below: the fifteen after the first are Integers
    ''' with no type break until the two Doubles, so a shifted or swapped argument still compiles
    ''' and lands in the wrong property. Because each value is written through an overridable
    ''' property, a derived class's setter override runs here, before that derived class's own
    ''' constructor body.
    ''' </summary>
    Sub New(ByVal NumCspc_cspca As Integer, ByVal CodigoDemResultadoDRE_cspca As Integer, ByVal CodigoDemAdicoesIRPJ_cspca As Integer, ByVal ParteDemAdicoesIRPJ_cspca As Integer, ByVal CodigoDemExclusoesIRPJ_cspca As Integer, ByVal ParteDemExclusoesIRPJ_cspca As Integer, ByVal CodigoDemAdicoesCSLL_cspca As Integer, ByVal ParteDemAdicoesCSLL_cspca As Integer, ByVal CodigoDemExclusoesCSLL_cspca As Integer, ByVal ParteDemExclusoesCSLL_cspca As Integer, ByVal CodigoDemCreditoIRRF_cspca As Integer, ByVal ParteDemCreditoIRRF_cspca As Integer, ByVal CodigoDemCreditoCSLL_cspca As Integer, ByVal ParteDemCreditoCSLL_cspca As Integer, ByVal ValorInicialPrejuizo_cspca As Double, ByVal PorcUtiliizacaoPrejuizoAcumulado_cspca As Double)
        Me.NumCspc_cspca = NumCspc_cspca
        Me.CodigoDemResultadoDRE_cspca = CodigoDemResultadoDRE_cspca
        Me.CodigoDemAdicoesIRPJ_cspca = CodigoDemAdicoesIRPJ_cspca
        Me.ParteDemAdicoesIRPJ_cspca = ParteDemAdicoesIRPJ_cspca
        Me.CodigoDemExclusoesIRPJ_cspca = CodigoDemExclusoesIRPJ_cspca
        Me.ParteDemExclusoesIRPJ_cspca = ParteDemExclusoesIRPJ_cspca
        Me.CodigoDemAdicoesCSLL_cspca = CodigoDemAdicoesCSLL_cspca
        Me.ParteDemAdicoesCSLL_cspca = ParteDemAdicoesCSLL_cspca
        Me.CodigoDemExclusoesCSLL_cspca = CodigoDemExclusoesCSLL_cspca
        Me.ParteDemExclusoesCSLL_cspca = ParteDemExclusoesCSLL_cspca
        Me.CodigoDemCreditoIRRF_cspca = CodigoDemCreditoIRRF_cspca
        Me.ParteDemCreditoIRRF_cspca = ParteDemCreditoIRRF_cspca
        Me.CodigoDemCreditoCSLL_cspca = CodigoDemCreditoCSLL_cspca
        Me.ParteDemCreditoCSLL_cspca = ParteDemCreditoCSLL_cspca
        Me.ValorInicialPrejuizo_cspca = ValorInicialPrejuizo_cspca
        Me.PorcUtiliizacaoPrejuizoAcumulado_cspca = PorcUtiliizacaoPrejuizoAcumulado_cspca
    End Sub

    ''' <summary>
    ''' The only Integer not in a Codigo/Parte pair; the same property name and type also appear on
    ''' ConfigSPEDPisCofinsApuracaoLucroPresumidoInfo.
    ''' </summary>
    Dim _NumCspc_cspca As Integer
    Public overridable Property NumCspc_cspca() As Integer
        Get
            Return _NumCspc_cspca
        End Get
        Set
            _NumCspc_cspca = Value
        End Set
    End Property

    ''' <summary>
    ''' The DRE code is the one Codigo field with no matching Parte field; each of the other six
    ''' Codigo fields is immediately followed by its Parte partner.
    ''' </summary>
    Dim _CodigoDemResultadoDRE_cspca As Integer
    Public overridable Property CodigoDemResultadoDRE_cspca() As Integer
        Get
            Return _CodigoDemResultadoDRE_cspca
        End Get
        Set
            _CodigoDemResultadoDRE_cspca = Value
        End Set
    End Property

    ''' <summary>
    ''' The IRPJ additions and exclusions pairs below mirror the CSLL pairs that follow, with the
    ''' same order of Codigo then Parte and the same Integer types.
    ''' </summary>
    Dim _CodigoDemAdicoesIRPJ_cspca As Integer
    Public overridable Property CodigoDemAdicoesIRPJ_cspca() As Integer
        Get
            Return _CodigoDemAdicoesIRPJ_cspca
        End Get
        Set
            _CodigoDemAdicoesIRPJ_cspca = Value
        End Set
    End Property

    Dim _ParteDemAdicoesIRPJ_cspca As Integer
    Public overridable Property ParteDemAdicoesIRPJ_cspca() As Integer
        Get
            Return _ParteDemAdicoesIRPJ_cspca
        End Get
        Set
            _ParteDemAdicoesIRPJ_cspca = Value
        End Set
    End Property

    Dim _CodigoDemExclusoesIRPJ_cspca As Integer
    Public overridable Property CodigoDemExclusoesIRPJ_cspca() As Integer
        Get
            Return _CodigoDemExclusoesIRPJ_cspca
        End Get
        Set
            _CodigoDemExclusoesIRPJ_cspca = Value
        End Set
    End Property

    Dim _ParteDemExclusoesIRPJ_cspca As Integer
    Public overridable Property ParteDemExclusoesIRPJ_cspca() As Integer
        Get
            Return _ParteDemExclusoesIRPJ_cspca
        End Get
        Set
            _ParteDemExclusoesIRPJ_cspca = Value
        End Set
    End Property

    Dim _CodigoDemAdicoesCSLL_cspca As Integer
    Public overridable Property CodigoDemAdicoesCSLL_cspca() As Integer
        Get
            Return _CodigoDemAdicoesCSLL_cspca
        End Get
        Set
            _CodigoDemAdicoesCSLL_cspca = Value
        End Set
    End Property

    Dim _ParteDemAdicoesCSLL_cspca As Integer
    Public overridable Property ParteDemAdicoesCSLL_cspca() As Integer
        Get
            Return _ParteDemAdicoesCSLL_cspca
        End Get
        Set
            _ParteDemAdicoesCSLL_cspca = Value
        End Set
    End Property

    Dim _CodigoDemExclusoesCSLL_cspca As Integer
    Public overridable Property CodigoDemExclusoesCSLL_cspca() As Integer
        Get
            Return _CodigoDemExclusoesCSLL_cspca
        End Get
        Set
            _CodigoDemExclusoesCSLL_cspca = Value
        End Set
    End Property

    Dim _ParteDemExclusoesCSLL_cspca As Integer
    Public overridable Property ParteDemExclusoesCSLL_cspca() As Integer
        Get
            Return _ParteDemExclusoesCSLL_cspca
        End Get
        Set
            _ParteDemExclusoesCSLL_cspca = Value
        End Set
    End Property

    ''' <summary>
    ''' The credit pairs use IRRF and CSLL: the IRPJ name used in the additions and exclusions pairs
    ''' does not appear here.
    ''' </summary>
    Dim _CodigoDemCreditoIRRF_cspca As Integer
    Public overridable Property CodigoDemCreditoIRRF_cspca() As Integer
        Get
            Return _CodigoDemCreditoIRRF_cspca
        End Get
        Set
            _CodigoDemCreditoIRRF_cspca = Value
        End Set
    End Property

    Dim _ParteDemCreditoIRRF_cspca As Integer
    Public overridable Property ParteDemCreditoIRRF_cspca() As Integer
        Get
            Return _ParteDemCreditoIRRF_cspca
        End Get
        Set
            _ParteDemCreditoIRRF_cspca = Value
        End Set
    End Property

    Dim _CodigoDemCreditoCSLL_cspca As Integer
    Public overridable Property CodigoDemCreditoCSLL_cspca() As Integer
        Get
            Return _CodigoDemCreditoCSLL_cspca
        End Get
        Set
            _CodigoDemCreditoCSLL_cspca = Value
        End Set
    End Property

    Dim _ParteDemCreditoCSLL_cspca As Integer
    Public overridable Property ParteDemCreditoCSLL_cspca() As Integer
        Get
            Return _ParteDemCreditoCSLL_cspca
        End Get
        Set
            _ParteDemCreditoCSLL_cspca = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored exactly as given; the class does not round it, check its sign or relate it to any
    ''' other field.
    ''' </summary>
    Dim _ValorInicialPrejuizo_cspca As Double
    Public overridable Property ValorInicialPrejuizo_cspca() As Double
        Get
            Return _ValorInicialPrejuizo_cspca
        End Get
        Set
            _ValorInicialPrejuizo_cspca = Value
        End Set
    End Property

    ''' <summary>
    ''' No scaling is applied, so a caller that stores 0.3 reads back 0.3 and one that stores 30
    ''' reads back 30; the unit is fixed by whoever writes the value.
    ''' </summary>
    Dim _PorcUtiliizacaoPrejuizoAcumulado_cspca As Double
    Public overridable Property PorcUtiliizacaoPrejuizoAcumulado_cspca() As Double
        Get
            Return _PorcUtiliizacaoPrejuizoAcumulado_cspca
        End Get
        Set
            _PorcUtiliizacaoPrejuizoAcumulado_cspca = Value
        End Set
    End Property

    Private _columnNames As ConfigSPEDPisCofinsApuracaoLucroRealColumnNames
    ''' <summary>
    ''' Built lazily: the first call creates the helper and every later call on this instance
    ''' returns that same object.
    ''' </summary>
    Public Function ColumnNames() As ConfigSPEDPisCofinsApuracaoLucroRealColumnNames
        If _columnNames Is Nothing Then _columnNames = New ConfigSPEDPisCofinsApuracaoLucroRealColumnNames()
        Return _columnNames
    End Function

End Class
