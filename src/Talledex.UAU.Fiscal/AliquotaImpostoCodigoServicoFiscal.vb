' Stores the tax settings for one service code as a property bag that COM callers can create and
' fill. There is no explicit constructor, so the generated parameterless constructor runs the
' field initializers, which set base percentages to 100 and deduction flags to True. Each property
' reads and writes only its own field, so properties can be set in any order and none affects
' another. Only four kinds of property convert between types: the dependent count, the PIS and
' COFINS numbers, and the six TipoImposto codes. Those conversions can round or throw; every other
' property returns exactly what was last stored. Nothing in the class validates ranges or computes
' tax amounts.
Imports System.Runtime.InteropServices
Imports UAU.DAL
Imports UAU.Comp
''' <summary>
''' Settings for one service code. For each tax it holds a base percentage, a rate, a flag for
''' deducting from the invoice and two identifying codes. It also holds accounts and entry
''' descriptions for nine taxes. AutoDual publishes every public member to COM, so renaming,
''' reordering or retyping a property alters the interface seen by early-bound COM callers.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class AliquotaImpostoCodigoServicoFiscal

    'Campos----------------------------------------------------------------------------------------------
#Region "Campos"

    ''' <summary>
    ''' The ISS codes sit here without a suffix, while the ISS base, rate and deduction flag are the
    ''' _csfp fields below.
    ''' </summary>
    Private _CodImpostoISS As String

    ''' <summary>
    ''' The ISS number is a String with no initializer, so NumCimpISS returns Nothing until set. It
    ''' is passed through unchanged, unlike the Integer-typed PIS and COFINS numbers.
    ''' </summary>
    Private _NumCimpISS As String

    ''' <summary>
    ''' Base percentages start at 100 and deduction flags at True. The rates have no initializer and
    ''' start at 0, so a new instance has a full base but a zero rate for each tax.
    ''' </summary>
    Private _PorcBaseCalculoIRRF_csf As Double = 100
    ''' <summary>
    ''' The IRRF rate has no range check and is stored as given; nothing links it to the base
    ''' percentage above it.
    ''' </summary>
    Private _PorcIRRF_csf As Double
    ''' <summary>
    ''' A fresh instance reports IRRF as deducted, so a caller that wants no deduction must set
    ''' DeduzirNfIRRF_csf to False explicitly.
    ''' </summary>
    Private _DeduzirNfIRRF_csf As Boolean = True
    ''' <summary>
    ''' Both IRRF codes are Strings that start as Nothing and are kept exactly as written, with no
    ''' trimming or format check.
    ''' </summary>
    Private _NumCimpIRRF_csf As String
    Private _CodImpostoIRRF_csf As String

    ''' <summary>
    ''' There are two independent withholding-below-minimum flags: this one and
    ''' _ReterINSSMenorQueMinimo_csfc further down. Both default to False, and setting one never
    ''' changes the other.
    ''' </summary>
    Private _ReterINSSMenorQueMinimo_csf As Boolean = False
    ''' <summary>
    ''' INSS has the same three defaults as IRRF: base 100, rate 0 and deduction True.
    ''' </summary>
    Private _PorcBaseCalculoINSS_csf As Double = 100
    Private _PorcINSS_csf As Double
    Private _DeduzirNfINSS_csf As Boolean = True
    ''' <summary>
    ''' The INSS number stays a String, so text such as leading zeros survives, unlike the PIS and
    ''' COFINS numbers.
    ''' </summary>
    Private _NumCimpINSS_csf As String
    Private _CodImpostoINSS_csf As String

    ''' <summary>
    ''' PIS starts with base 100, rate 0 and deduction True, like the other taxes.
    ''' </summary>
    Private _PorcBaseCalculoPIS_csf As Double = 100
    Private _PorcPIS_csf As Double
    Private _DeduzirNfPIS_csf As Boolean = True
    ''' <summary>
    ''' The PIS number can only be written through an Integer, so a code such as "007" cannot be
    ''' kept: writing 7 stores "7".
    ''' </summary>
    Private _NumCimpPIS_csf As String
    Private _CodImpostoPIS_csf As String


    ''' <summary>
    ''' COFINS follows the same defaults: full base, zero rate and deduction on.
    ''' </summary>
    Private _PorcBaseCalculoCOFINS_csf As Double = 100
    Private _PorcCOFINS_csf As Double
    Private _DeduzirNfCOFINS_csf As Boolean = True
    ''' <summary>
    ''' The COFINS number has the same Integer route as PIS. For example, writing -3 stores "-3" and
    ''' reads back as -3.
    ''' </summary>
    Private _NumCimpCOFINS_csf As String
    Private _CodImpostoCOFINS_csf As String


    ''' <summary>
    ''' CSLL starts with base 100, rate 0 and deduction True.
    ''' </summary>
    Private _PorcBaseCalculoCSLL_csf As Double = 100
    Private _PorcCSLL_csf As Double
    Private _DeduzirNfCSLL_csf As Boolean = True
    ''' <summary>
    ''' The CSLL number is a plain String like the IRRF and INSS numbers, so any text, empty text
    ''' included, is stored as given.
    ''' </summary>
    Private _NumCimpCSLL_csf As String
    Private _CodImpostoCSLL_csf As String

    ''' <summary>
    ''' This is independent of _ReterINSSMenorQueMinimo_csf despite the shared name stem. It is
    ''' exposed as ReterINSSMenorQueMinimo_csfc.
    ''' </summary>
    Private _ReterINSSMenorQueMinimo_csfc As Boolean = False
    Private _PorcBaseCalculoISS_csfp As Double = 100
    Private _PorcISS_csfp As Double
    Private _DeduzirNfISS_csfp As Boolean = True
    ''' <summary>
    ''' Service, municipal taxation, operation nature and special regime codes exist only for ISS in
    ''' this class. They start as Nothing.
    ''' </summary>
    Private _CodServico_csfp As String
    Private _CodTributacaoMunicipio_csfp As String
    Private _NaturezaOperacao_csfp As String
    Private _RegimeEspecialTributacao_csfp As String
    Private _CarregarCeidaObra_csfp As Boolean

    ''' <summary>
    ''' Stored as Integer but set through a Double property, so any fraction is rounded on the way
    ''' in.
    ''' </summary>
    Private _TotalDependente As Integer
    ''' <summary>
    ''' The amount per dependent is a Double kept without rounding, unlike the dependent count
    ''' stored beside it.
    ''' </summary>
    Private _ValorPorDependente As Double

    ''' <summary>
    ''' These three amounts start at 0 and are independent: setting one never changes another or any
    ''' rate.
    ''' </summary>
    Private _ValorImpostoINSS As Double
    Private _ValorImpostoIRRF As Double
    Private _ValorDeducaoIRRF As Double

    ''' <summary>
    ''' Both codes are Strings that start as Nothing and are stored unchanged.
    ''' </summary>
    Private _CodigoTtsr_csf As String
    Private _CodigoTnrr_csf As String
    ''' <summary>
    ''' The additional INSS follows the same defaults as the main taxes: base 100, deduction True
    ''' and rate 0. TipoINSSAdicional starts at 0.
    ''' </summary>
    Private _PorcBaseCalculoINSSAdicional_csf As Double = 100
    ''' <summary>
    ''' The additional INSS rate is stored as given; negative values or values over 100 are not
    ''' rejected.
    ''' </summary>
    Private _PorcINSSAdicional_csf As Double
    Private _DeduzirNfINSSAdicional_csf As Boolean = True
    ''' <summary>
    ''' The additional INSS type is a plain Integer, so any Int32 value is accepted. The TipoImposto
    ''' fields below are instead limited to Byte.
    ''' </summary>
    Private _TipoINSSAdicional_csf As Integer

    ''' <summary>
    ''' Each of the nine taxes gets one field in every group below: CAP, historico, CAPSERVICO,
    ''' CAPDESCSERVICO, CAPReceitaVenda and HistLancReceitaVenda. Adding a tax means adding a field
    ''' and a property in each group. All these strings start as Nothing rather than empty, so
    ''' readers must handle Nothing.
    ''' </summary>
    Private _ISS_CAP As String
    Private _IRRF_CAP As String
    Private _PIS_CAP As String
    Private _COFINS_CAP As String
    Private _CSLL_CAP As String
    Private _INSS_CAP As String
    Private _CBS_CAP As String
    Private _IBSUF_CAP As String
    Private _IBSMun_CAP As String
    ''' <summary>
    ''' The description for a tax is independent of its account, so filling ISS_CAP leaves
    ''' ISS_historico as Nothing.
    ''' </summary>
    Private _ISS_historico As String
    Private _IRRF_historico As String
    Private _PIS_historico As String
    Private _COFINS_historico As String
    Private _CSLL_historico As String
    Private _INSS_historico As String
    Private _CBS_historico As String
    Private _IBSUF_historico As String
    Private _IBSMun_historico As String

    ''' <summary>
    ''' Only ISS has a city field; it is 0 until assigned.
    ''' </summary>
    Private _ISS_CidadeImposto As Integer
    ''' <summary>
    ''' The service account group follows the same nine-tax order as the CAP group. Each entry
    ''' starts as Nothing.
    ''' </summary>
    Private _ISS_CAPSERVICO As String
    Private _IRRF_CAPSERVICO As String
    Private _PIS_CAPSERVICO As String
    Private _COFINS_CAPSERVICO As String
    Private _CSLL_CAPSERVICO As String
    Private _INSS_CAPSERVICO As String
    Private _CBS_CAPSERVICO As String
    Private _IBSUF_CAPSERVICO As String
    Private _IBSMun_CAPSERVICO As String

    ''' <summary>
    ''' The service discount accounts form a separate group from the service accounts; setting one
    ''' never fills the other.
    ''' </summary>
    Private _ISS_CAPDESCSERVICO As String
    Private _IRRF_CAPDESCSERVICO As String
    Private _PIS_CAPDESCSERVICO As String
    Private _COFINS_CAPDESCSERVICO As String
    Private _CSLL_CAPDESCSERVICO As String
    Private _INSS_CAPDESCSERVICO As String
    Private _CBS_CAPDESCSERVICO As String
    Private _IBSUF_CAPDESCSERVICO As String
    Private _IBSMun_CAPDESCSERVICO As String

    ''' <summary>
    ''' These are kept as Byte, so only 0 to 255 fit. The public properties convert to and from
    ''' String.
    ''' </summary>
    Private _TipoImposto_PIS As Byte
    ''' <summary>
    ''' Only six taxes have a type field: PIS, COFINS, CSLL, CBS, IBSUF and IBSMun. ISS, IRRF and
    ''' INSS have none here.
    ''' </summary>
    Private _TipoImposto_COFINS As Byte
    Private _TipoImposto_CSLL As Byte
    Private _TipoImposto_CBS As Byte
    Private _TipoImposto_IBSUF As Byte
    Private _TipoImposto_IBSMun As Byte

    'Receita de venda
    Private _IRRF_CAPReceitaVenda As String
    ''' <summary>
    ''' The sales revenue groups list IRRF first and move ISS to sixth place. The other groups start
    ''' with ISS, so field order cannot be used to pair a tax across groups.
    ''' </summary>
    Private _INSS_CAPReceitaVenda As String
    Private _PIS_CAPReceitaVenda As String
    Private _COFINS_CAPReceitaVenda As String
    Private _CSLL_CAPReceitaVenda As String
    Private _ISS_CAPReceitaVenda As String
    Private _CBS_CAPReceitaVenda As String
    Private _IBSUF_CAPReceitaVenda As String
    Private _IBSMun_CAPReceitaVenda As String

    ''' <summary>
    ''' The sales revenue descriptions use the same IRRF-first order as the sales revenue accounts
    ''' just above.
    ''' </summary>
    Private _IRRF_HistLancReceitaVenda As String
    Private _INSS_HistLancReceitaVenda As String
    Private _PIS_HistLancReceitaVenda As String
    Private _COFINS_HistLancReceitaVenda As String
    Private _CSLL_HistLancReceitaVenda As String
    Private _ISS_HistLancReceitaVenda As String
    Private _CBS_HistLancReceitaVenda As String
    Private _IBSUF_HistLancReceitaVenda As String
    Private _IBSMun_HistLancReceitaVenda As String

    ''' <summary>
    ''' A single IBS reduction serves both the state and the municipal IBS codes, while CBS has its
    ''' own. Both start at 0 until assigned.
    ''' </summary>
    Private _PorcentReducaoCBS_csf As Double
    Private _PorcentReducaoiBS_csf As Double

    ''' <summary>
    ''' The CBS codes are plain Strings like the IRRF codes, not Integer-converted like the PIS and
    ''' COFINS numbers.
    ''' </summary>
    Private _NumCimpCBS_csf As String
    Private _CodImpostoCBS_csf As String

    ''' <summary>
    ''' The state IBS codes start as Nothing and are stored as given.
    ''' </summary>
    Private _NumCimpIBSUF_csf As String
    Private _CodImpostoIBSUF_csf As String

    ''' <summary>
    ''' The municipal IBS codes are kept apart from the state ones, but both share the single IBS
    ''' reduction above.
    ''' </summary>
    Private _NumCimpIBSMun_csf As String
    Private _CodImpostoIBSMun_csf As String

    ''' <summary>
    ''' This is an Integer that stays 0 until assigned.
    ''' </summary>
    Private _NumClassTrib_csf As Integer

#End Region


    ' PROPRIEDADES
    ' ----------------------------------------------------------------------------------------------

#Region "Propriedades"

    ''' <summary>
    ''' Result values such as this one sit beside the settings. Nothing in this class computes them,
    ''' so they keep whatever was last assigned, or 0.
    ''' </summary>
    Public Overridable Property ValorDeducaoIRRF() As Double
        Get
            ' The getter returns exactly the Double last stored; no rounding to currency precision
            ' happens here.
            Return _ValorDeducaoIRRF
        End Get
        Set(ByVal Value As Double)
            _ValorDeducaoIRRF = Value
        End Set
    End Property

    ''' <summary>
    ''' The ISS codes are Overridable, so a subclass can change what callers see without touching
    ''' the field.
    ''' </summary>
    Public Overridable Property CodImpostoISS() As String
        Get
            Return _CodImpostoISS
        End Get
        Set(ByVal Value As String)
            _CodImpostoISS = Value
        End Set
    End Property

    ''' <summary>
    ''' The number is returned as the stored String; an unset value is Nothing, not empty text.
    ''' </summary>
    Public Overridable Property NumCimpISS() As String
        Get
            Return _NumCimpISS
        End Get
        Set(ByVal Value As String)
            _NumCimpISS = Value
        End Set
    End Property

    ''' <summary>
    ''' The IRRF amount is independent of PorcIRRF_csf and the IRRF base; changing the rate does not
    ''' update it.
    ''' </summary>
    Public Overridable Property ValorImpostoIRRF() As Double
        Get
            Return _ValorImpostoIRRF
        End Get
        Set(ByVal Value As Double)
            _ValorImpostoIRRF = Value
        End Set
    End Property

    ''' <summary>
    ''' The INSS amount is stored apart from the INSS rate and base and is never refreshed from
    ''' them.
    ''' </summary>
    Public Overridable Property ValorImpostoINSS() As Double
        Get
            Return _ValorImpostoINSS
        End Get
        Set(ByVal Value As Double)
            _ValorImpostoINSS = Value
        End Set
    End Property

    ''' <summary>
    ''' The per-dependent amount and TotalDependente are stored separately; no combined dependent
    ''' value is derived here.
    ''' </summary>
    Public Overridable Property ValorPorDependente() As Double
        Get
            Return _ValorPorDependente
        End Get
        Set(ByVal Value As Double)
            _ValorPorDependente = Value
        End Set
    End Property
    ''' <summary>
    ''' This is exposed as Double but stored as Integer. CInt rounds half to even, so 2.5 is kept as
    ''' 2, 3.5 as 4 and 2.7 as 3. A value outside the Int32 range throws OverflowException in the
    ''' setter. The getter only widens, so fractions never come back.
    ''' </summary>
    Public Overridable Property TotalDependente() As Double
        Get
            Return _TotalDependente
        End Get
        Set(ByVal Value As Double)
            ' Negative values also round half to even, so -1.5 is kept as -2 and -0.5 as 0. NaN
            ' throws OverflowException, and the earlier count stays in place because the
            ' assignment never happens.
            _TotalDependente = CInt(Value)
        End Set
    End Property

#Region "IRRF"

    ''' <summary>
    ''' This starts at 100, not 0, so leaving it unset keeps the whole amount as the IRRF base.
    ''' </summary>
    Public Overridable Property PorcBaseCalculoIRRF_csf() As Double
        Get
            Return _PorcBaseCalculoIRRF_csf
        End Get
        Set(ByVal Value As Double)
            ' Any Double is accepted, including 0, negatives and values above 100; nothing clamps
            ' the base.
            _PorcBaseCalculoIRRF_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' The rate is independent of the base percentage, and a new instance reads 0 here.
    ''' </summary>
    Public Overridable Property PorcIRRF_csf() As Double
        Get
            Return _PorcIRRF_csf
        End Get
        Set(ByVal Value As Double)
            ' The rate is stored without checks, so NaN or infinity would be kept and returned as
            ' is.
            _PorcIRRF_csf = Value
        End Set
    End Property

    Public Overridable Property DeduzirNfIRRF_csf() As Boolean
        Get
            ' The getter returns True on a fresh instance because of the field initializer.
            Return _DeduzirNfIRRF_csf
        End Get
        Set(ByVal Value As Boolean)
            _DeduzirNfIRRF_csf = Value
        End Set
    End Property

    Public Overridable Property NumCimpIRRF_csf() As String
        Get
            ' The getter returns Nothing until a number has been written.
            Return _NumCimpIRRF_csf
        End Get
        Set(ByVal Value As String)
            _NumCimpIRRF_csf = Value
        End Set
    End Property

    Public Overridable Property CodImpostoIRRF_csf() As String
        Get
            ' The IRRF code is returned exactly as written, including surrounding spaces.
            Return _CodImpostoIRRF_csf
        End Get
        Set(ByVal Value As String)
            _CodImpostoIRRF_csf = Value
        End Set
    End Property


#End Region

#Region "INSS"
    Public Overridable Property ReterINSSMenorQueMinimo_csf() As Boolean
        Get
            Return _ReterINSSMenorQueMinimo_csf
        End Get
        Set(ByVal Value As Boolean)
            _ReterINSSMenorQueMinimo_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' The INSS base starts at 100 and accepts any Double, including 0, which the class does not
    ''' reject.
    ''' </summary>
    Public Overridable Property PorcBaseCalculoINSS_csf() As Double
        Get
            Return _PorcBaseCalculoINSS_csf
        End Get
        Set(ByVal Value As Double)
            _PorcBaseCalculoINSS_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' The INSS rate reads 0 until set and is not bounded.
    ''' </summary>
    Public Overridable Property PorcINSS_csf() As Double
        Get
            Return _PorcINSS_csf
        End Get
        Set(ByVal Value As Double)
            _PorcINSS_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' The INSS deduction flag reads True on a fresh instance.
    ''' </summary>
    Public Overridable Property DeduzirNfINSS_csf() As Boolean
        Get
            Return _DeduzirNfINSS_csf
        End Get
        Set(ByVal Value As Boolean)
            _DeduzirNfINSS_csf = Value
        End Set
    End Property

    Public Overridable Property NumCimpINSS_csf() As String
        Get
            ' The INSS number is returned unchanged, or as Nothing if never set.
            Return _NumCimpINSS_csf
        End Get
        Set(ByVal Value As String)
            _NumCimpINSS_csf = Value
        End Set
    End Property

    Public Overridable Property CodImpostoINSS_csf() As String
        Get
            ' The INSS code is a separate String from the INSS number; the two are never
            ' cross-checked.
            Return _CodImpostoINSS_csf
        End Get
        Set(ByVal Value As String)
            _CodImpostoINSS_csf = Value
        End Set
    End Property

#End Region

#Region "Adicional de INSS"

    Public Overridable Property PorcBaseCalculoINSSAdicional_csf() As Double
        Get
            Return _PorcBaseCalculoINSSAdicional_csf
        End Get
        Set(ByVal Value As Double)
            ' Like the main INSS base, this accepts any Double with no clamp.
            _PorcBaseCalculoINSSAdicional_csf = Value
        End Set
    End Property

    Public Overridable Property PorcINSSAdicional_csf() As Double
        Get
            ' The additional INSS rate is independent of PorcINSS_csf; setting one leaves the
            ' other unchanged.
            Return _PorcINSSAdicional_csf
        End Get
        Set(ByVal Value As Double)
            _PorcINSSAdicional_csf = Value
        End Set
    End Property

    Public Overridable Property DeduzirNfINSSAdicional_csf() As Boolean
        Get
            ' The additional INSS deduction flag starts True, independent of DeduzirNfINSS_csf.
            Return _DeduzirNfINSSAdicional_csf
        End Get
        Set(ByVal Value As Boolean)
            _DeduzirNfINSSAdicional_csf = Value
        End Set
    End Property

    Public Overridable Property TipoINSSAdicional_csf() As Integer
        Get
            Return _TipoINSSAdicional_csf
        End Get
        Set(ByVal Value As Integer)
            ' Any Integer is stored, negatives included; no list of allowed types is checked.
            _TipoINSSAdicional_csf = Value
        End Set
    End Property

#End Region

#Region "PIS"

    Public Overridable Property PorcBaseCalculoPIS_csf() As Double
        Get
            Return _PorcBaseCalculoPIS_csf
        End Get
        Set(ByVal Value As Double)
            ' The PIS base accepts any Double and starts at 100.
            _PorcBaseCalculoPIS_csf = Value
        End Set
    End Property

    Public Overridable Property PorcPIS_csf() As Double
        Get
            ' The PIS rate reads 0 until set.
            Return _PorcPIS_csf
        End Get
        Set(ByVal Value As Double)
            _PorcPIS_csf = Value
        End Set
    End Property

    Public Overridable Property DeduzirNfPIS_csf() As Boolean
        Get
            ' The PIS deduction flag reads True unless a caller sets it to False.
            Return _DeduzirNfPIS_csf
        End Get
        Set(ByVal Value As Boolean)
            _DeduzirNfPIS_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' Unlike the IRRF, INSS and CSLL codes, this one is published as Integer over a String field.
    ''' The field is written only from an Integer, so it holds either Nothing, which reads as 0, or
    ''' digits that round-trip unchanged, e.g. 42 becomes "42" and then 42 again.
    ''' </summary>
    Public Overridable Property NumCimpPIS_csf() As Integer
        Get
            ' An unset number and a stored 0 both read as 0, so a caller cannot tell them apart
            ' through this property.
            Return CInt(_NumCimpPIS_csf)
        End Get
        Set(ByVal Value As Integer)
            ' Writing 0 stores "0" rather than Nothing, but it reads back the same as an unset
            ' value.
            _NumCimpPIS_csf = CStr(Value)
        End Set
    End Property

    Public Overridable Property CodImpostoPIS_csf() As String
        Get
            ' The PIS code stays a String, unlike the Integer-typed PIS number beside it.
            Return _CodImpostoPIS_csf
        End Get
        Set(ByVal Value As String)
            _CodImpostoPIS_csf = Value
        End Set
    End Property

#End Region


#Region "COFINS"

    Public Overridable Property PorcBaseCalculoCOFINS_csf() As Double
        Get
            Return _PorcBaseCalculoCOFINS_csf
        End Get
        Set(ByVal Value As Double)
            ' The COFINS base accepts any Double; a new instance reads 100.
            _PorcBaseCalculoCOFINS_csf = Value
        End Set
    End Property

    Public Overridable Property PorcCOFINS_csf() As Double
        Get
            ' The COFINS rate starts at 0 and is stored as given.
            Return _PorcCOFINS_csf
        End Get
        Set(ByVal Value As Double)
            _PorcCOFINS_csf = Value
        End Set
    End Property

    Public Overridable Property DeduzirNfCOFINS_csf() As Boolean
        Get
            ' The COFINS deduction flag defaults to True.
            Return _DeduzirNfCOFINS_csf
        End Get
        Set(ByVal Value As Boolean)
            _DeduzirNfCOFINS_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' This uses the same Integer-over-String conversion as NumCimpPIS_csf: Nothing reads as 0, and
    ''' any stored value came from an Integer.
    ''' </summary>
    Public Overridable Property NumCimpCOFINS_csf() As Integer
        Get
            ' An unset COFINS number reads 0, the same as a stored 0.
            Return CInt(_NumCimpCOFINS_csf)
        End Get
        Set(ByVal Value As Integer)
            ' The setter always writes text, so after any assignment the field is never Nothing
            ' again.
            _NumCimpCOFINS_csf = CStr(Value)
        End Set
    End Property

    Public Overridable Property CodImpostoCOFINS_csf() As String
        Get
            ' The COFINS code is kept as a String and passed through unchanged.
            Return _CodImpostoCOFINS_csf
        End Get
        Set(ByVal Value As String)
            _CodImpostoCOFINS_csf = Value
        End Set
    End Property

#End Region

#Region "CSLL"

    Public Overridable Property PorcBaseCalculoCSLL_csf() As Double
        Get
            Return _PorcBaseCalculoCSLL_csf
        End Get
        Set(ByVal Value As Double)
            ' The CSLL base starts at 100 and is not range-checked.
            _PorcBaseCalculoCSLL_csf = Value
        End Set
    End Property

    Public Overridable Property PorcCSLL_csf() As Double
        Get
            ' The CSLL rate reads 0 until set.
            Return _PorcCSLL_csf
        End Get
        Set(ByVal Value As Double)
            _PorcCSLL_csf = Value
        End Set
    End Property

    Public Overridable Property DeduzirNfCSLL_csf() As Boolean
        Get
            ' The CSLL deduction flag is True on a fresh instance.
            Return _DeduzirNfCSLL_csf
        End Get
        Set(ByVal Value As Boolean)
            _DeduzirNfCSLL_csf = Value
        End Set
    End Property

    Public Overridable Property NumCimpCSLL_csf() As String
        Get
            ' The CSLL number is returned as stored text, so "007" comes back as "007".
            Return _NumCimpCSLL_csf
        End Get
        Set(ByVal Value As String)
            _NumCimpCSLL_csf = Value
        End Set
    End Property

    Public Overridable Property CodImpostoCSLL_csf() As String
        Get
            ' The CSLL code is independent of the CSLL number.
            Return _CodImpostoCSLL_csf
        End Get
        Set(ByVal Value As String)
            _CodImpostoCSLL_csf = Value
        End Set
    End Property


#End Region

#Region "CBS"

    ''' <summary>
    ''' CBS and the two IBS parts have only codes here. This class holds no rate or base percentage
    ''' for them, only the reduction percentages in the Reforma Tributária region.
    ''' </summary>
    Public Overridable Property NumCimpCBS_csf() As String
        Get
            Return _NumCimpCBS_csf
        End Get
        Set(ByVal Value As String)
            ' The CBS number is stored as given; Nothing, empty and whitespace stay distinct.
            _NumCimpCBS_csf = Value
        End Set
    End Property

    Public Overridable Property CodImpostoCBS_csf() As String
        Get
            ' The CBS code is kept apart from the IBS codes; nothing copies one to another.
            Return _CodImpostoCBS_csf
        End Get
        Set(ByVal Value As String)
            _CodImpostoCBS_csf = Value
        End Set
    End Property


#End Region

#Region "IBS Estadual"

    Public Overridable Property NumCimpIBSUF_csf() As String
        Get
            ' The state IBS number starts as Nothing and is returned unchanged.
            Return _NumCimpIBSUF_csf
        End Get
        Set(ByVal Value As String)
            _NumCimpIBSUF_csf = Value
        End Set
    End Property

    Public Overridable Property CodImpostoIBSUF_csf() As String
        Get
            ' The state IBS code is independent of the municipal one below.
            Return _CodImpostoIBSUF_csf
        End Get
        Set(ByVal Value As String)
            _CodImpostoIBSUF_csf = Value
        End Set
    End Property

#End Region

#Region "IBS Municipal"

    Public Overridable Property NumCimpIBSMun_csf() As String
        Get
            ' The municipal IBS number starts as Nothing and is never derived from the state
            ' value.
            Return _NumCimpIBSMun_csf
        End Get
        Set(ByVal Value As String)
            _NumCimpIBSMun_csf = Value
        End Set
    End Property

    Public Overridable Property CodImpostoIBSMun_csf() As String
        Get
            ' The municipal IBS code is stored exactly as written.
            Return _CodImpostoIBSMun_csf
        End Get
        Set(ByVal Value As String)
            _CodImpostoIBSMun_csf = Value
        End Set
    End Property

#End Region

#Region "ISS"
    ''' <summary>
    ''' The ISS settings use the _csfp suffix rather than _csf. They start with base 100 and
    ''' deduction True, like the other taxes.
    ''' </summary>
    Public Overridable Property PorcBaseCalculoISS_csfp() As Double
        Get
            Return _PorcBaseCalculoISS_csfp
        End Get
        Set(ByVal Value As Double)
            ' The ISS base accepts any Double, and a new instance reads 100.
            _PorcBaseCalculoISS_csfp = Value
        End Set
    End Property

    Public Overridable Property PorcISS_csfp() As Double
        Get
            ' The ISS rate reads 0 until set, like the other taxes.
            Return _PorcISS_csfp
        End Get
        Set(ByVal Value As Double)
            _PorcISS_csfp = Value
        End Set
    End Property

    Public Overridable Property DeduzirNfISS_csfp() As Boolean
        Get
            ' The ISS deduction flag reads True on a fresh instance.
            Return _DeduzirNfISS_csfp
        End Get
        Set(ByVal Value As Boolean)
            _DeduzirNfISS_csfp = Value
        End Set
    End Property

    Public Overridable Property CodServico_csfp() As String
        Get
            ' The service code is a String kept exactly as written, with no format check.
            Return _CodServico_csfp
        End Get
        Set(ByVal Value As String)
            _CodServico_csfp = Value
        End Set
    End Property

    Public Overridable Property CodTributacaoMunicipio_csfp() As String
        Get
            ' The municipal taxation code starts as Nothing and is stored unchanged.
            Return _CodTributacaoMunicipio_csfp
        End Get
        Set(ByVal Value As String)
            _CodTributacaoMunicipio_csfp = Value
        End Set
    End Property

    ''' <summary>
    ''' This has no initializer, so it is False until set.
    ''' </summary>
    Public Overridable Property CarregarCeidaObra_csfp() As Boolean
        Get
            Return _CarregarCeidaObra_csfp
        End Get
        Set(ByVal Value As Boolean)
            _CarregarCeidaObra_csfp = Value
        End Set
    End Property

    Public Overridable Property NaturezaOperacao_csfp() As String
        Get
            ' The nature of operation is a free String, so any text is accepted.
            Return _NaturezaOperacao_csfp
        End Get
        Set(ByVal Value As String)
            _NaturezaOperacao_csfp = Value
        End Set
    End Property

    Public Overridable Property RegimeEspecialTributacao_csfp() As String
        Get
            ' The special regime is a String, not a number, so no conversion or range check
            ' applies.
            Return _RegimeEspecialTributacao_csfp
        End Get
        Set(ByVal Value As String)
            _RegimeEspecialTributacao_csfp = Value
        End Set
    End Property


#End Region


    ''' <summary>
    ''' This is separate from ReterINSSMenorQueMinimo_csf; nothing here keeps the two in step.
    ''' </summary>
    Public Overridable Property ReterINSSMenorQueMinimo_csfc() As Boolean
        Get
            Return _ReterINSSMenorQueMinimo_csfc
        End Get
        Set(ByVal Value As Boolean)
            _ReterINSSMenorQueMinimo_csfc = Value
        End Set
    End Property

    ''' <summary>
    ''' From here on the properties are not Overridable, unlike those above, so a subclass cannot
    ''' replace them.
    ''' </summary>
    Public Property CodigoTtsr_csf() As String
        Get
            Return _CodigoTtsr_csf
        End Get
        Set(ByVal Value As String)
            ' The value is passed through unchanged and reads Nothing until set.
            _CodigoTtsr_csf = Value
        End Set
    End Property

    Public Property CodigoTnrr_csf() As String
        Get
            ' This code is independent of CodigoTtsr_csf.
            Return _CodigoTnrr_csf
        End Get
        Set(ByVal Value As String)
            _CodigoTnrr_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' Like every account and description property that follows, this passes the String through
    ''' untouched, so Nothing, empty and whitespace are kept as distinct values.
    ''' </summary>
    Public Property ISS_CAP() As String
        Get
            Return _ISS_CAP
        End Get
        Set(ByVal Value As String)
            _ISS_CAP = Value
        End Set
    End Property

    ''' <summary>
    ''' The IRRF account starts as Nothing.
    ''' </summary>
    Public Property IRRF_CAP() As String
        Get
            Return _IRRF_CAP
        End Get
        Set(ByVal Value As String)
            _IRRF_CAP = Value
        End Set
    End Property

    ''' <summary>
    ''' The PIS account is independent of the PIS service and sales revenue accounts.
    ''' </summary>
    Public Property PIS_CAP() As String
        Get
            Return _PIS_CAP
        End Get
        Set(ByVal Value As String)
            _PIS_CAP = Value
        End Set
    End Property

    ''' <summary>
    ''' The COFINS account starts as Nothing and is stored as given.
    ''' </summary>
    Public Property COFINS_CAP() As String
        Get
            Return _COFINS_CAP
        End Get
        Set(ByVal Value As String)
            _COFINS_CAP = Value
        End Set
    End Property

    ''' <summary>
    ''' The CSLL account is returned exactly as written.
    ''' </summary>
    Public Property CSLL_CAP() As String
        Get
            Return _CSLL_CAP
        End Get
        Set(ByVal Value As String)
            _CSLL_CAP = Value
        End Set
    End Property

    ''' <summary>
    ''' The INSS account is independent of the additional INSS settings.
    ''' </summary>
    Public Property INSS_CAP() As String
        Get
            Return _INSS_CAP
        End Get
        Set(ByVal Value As String)
            _INSS_CAP = Value
        End Set
    End Property

    ''' <summary>
    ''' The CBS account starts as Nothing.
    ''' </summary>
    Public Property CBS_CAP() As String
        Get
            Return _CBS_CAP
        End Get
        Set(ByVal Value As String)
            _CBS_CAP = Value
        End Set
    End Property

    ''' <summary>
    ''' The state IBS account is separate from the municipal one.
    ''' </summary>
    Public Property IBSUF_CAP() As String
        Get
            Return _IBSUF_CAP
        End Get
        Set(ByVal Value As String)
            _IBSUF_CAP = Value
        End Set
    End Property

    ''' <summary>
    ''' The municipal IBS account is stored unchanged.
    ''' </summary>
    Public Property IBSMun_CAP() As String
        Get
            Return _IBSMun_CAP
        End Get
        Set(ByVal Value As String)
            _IBSMun_CAP = Value
        End Set
    End Property

    ''' <summary>
    ''' The ISS description starts as Nothing, not empty text.
    ''' </summary>
    Public Property ISS_historico() As String
        Get
            Return _ISS_historico
        End Get
        Set(ByVal Value As String)
            _ISS_historico = Value
        End Set
    End Property

    ''' <summary>
    ''' The IRRF description is independent of IRRF_CAP.
    ''' </summary>
    Public Property IRRF_historico() As String
        Get
            Return _IRRF_historico
        End Get
        Set(ByVal Value As String)
            _IRRF_historico = Value
        End Set
    End Property

    ''' <summary>
    ''' The PIS description is returned as stored.
    ''' </summary>
    Public Property PIS_historico() As String
        Get
            Return _PIS_historico
        End Get
        Set(ByVal Value As String)
            _PIS_historico = Value
        End Set
    End Property

    ''' <summary>
    ''' The COFINS description starts as Nothing.
    ''' </summary>
    Public Property COFINS_historico() As String
        Get
            Return _COFINS_historico
        End Get
        Set(ByVal Value As String)
            _COFINS_historico = Value
        End Set
    End Property

    ''' <summary>
    ''' The CSLL description is passed through unchanged.
    ''' </summary>
    Public Property CSLL_historico() As String
        Get
            Return _CSLL_historico
        End Get
        Set(ByVal Value As String)
            _CSLL_historico = Value
        End Set
    End Property

    ''' <summary>
    ''' The INSS description is independent of the INSS account.
    ''' </summary>
    Public Property INSS_historico() As String
        Get
            Return _INSS_historico
        End Get
        Set(ByVal Value As String)
            _INSS_historico = Value
        End Set
    End Property

    ''' <summary>
    ''' The CBS description starts as Nothing.
    ''' </summary>
    Public Property CBS_historico() As String
        Get
            Return _CBS_historico
        End Get
        Set(ByVal Value As String)
            _CBS_historico = Value
        End Set
    End Property

    ''' <summary>
    ''' The state IBS description is stored as given.
    ''' </summary>
    Public Property IBSUF_historico() As String
        Get
            Return _IBSUF_historico
        End Get
        Set(ByVal Value As String)
            _IBSUF_historico = Value
        End Set
    End Property

    ''' <summary>
    ''' The municipal IBS description is returned unchanged.
    ''' </summary>
    Public Property IBSMun_historico() As String
        Get
            Return _IBSMun_historico
        End Get
        Set(ByVal Value As String)
            _IBSMun_historico = Value
        End Set
    End Property

    ''' <summary>
    ''' Any Integer is stored as the ISS city, negatives included; no lookup or check is made here.
    ''' </summary>
    Public Property ISS_CidadeImposto() As Integer
        Get
            Return _ISS_CidadeImposto
        End Get
        Set(ByVal Value As Integer)
            _ISS_CidadeImposto = Value
        End Set
    End Property

    ''' <summary>
    ''' The ISS service account starts as Nothing and is independent of ISS_CAP.
    ''' </summary>
    Public Property ISS_CAPSERVICO() As String
        Get
            Return _ISS_CAPSERVICO
        End Get
        Set(ByVal Value As String)
            _ISS_CAPSERVICO = Value
        End Set
    End Property

    ''' <summary>
    ''' The IRRF service account is stored as given.
    ''' </summary>
    Public Property IRRF_CAPSERVICO() As String
        Get
            Return _IRRF_CAPSERVICO
        End Get
        Set(ByVal Value As String)
            _IRRF_CAPSERVICO = Value
        End Set
    End Property

    ''' <summary>
    ''' The PIS service account is returned unchanged.
    ''' </summary>
    Public Property PIS_CAPSERVICO() As String
        Get
            Return _PIS_CAPSERVICO
        End Get
        Set(ByVal Value As String)
            _PIS_CAPSERVICO = Value
        End Set
    End Property

    ''' <summary>
    ''' The COFINS service account starts as Nothing.
    ''' </summary>
    Public Property COFINS_CAPSERVICO() As String
        Get
            Return _COFINS_CAPSERVICO
        End Get
        Set(ByVal Value As String)
            _COFINS_CAPSERVICO = Value
        End Set
    End Property

    ''' <summary>
    ''' The CSLL service account is passed through untouched.
    ''' </summary>
    Public Property CSLL_CAPSERVICO() As String
        Get
            Return _CSLL_CAPSERVICO
        End Get
        Set(ByVal Value As String)
            _CSLL_CAPSERVICO = Value
        End Set
    End Property

    ''' <summary>
    ''' The INSS service account is independent of INSS_CAP.
    ''' </summary>
    Public Property INSS_CAPSERVICO() As String
        Get
            Return _INSS_CAPSERVICO
        End Get
        Set(ByVal Value As String)
            _INSS_CAPSERVICO = Value
        End Set
    End Property

    ''' <summary>
    ''' The CBS service account starts as Nothing.
    ''' </summary>
    Public Property CBS_CAPSERVICO() As String
        Get
            Return _CBS_CAPSERVICO
        End Get
        Set(ByVal Value As String)
            _CBS_CAPSERVICO = Value
        End Set
    End Property

    ''' <summary>
    ''' The state IBS service account is stored as given.
    ''' </summary>
    Public Property IBSUF_CAPSERVICO() As String
        Get
            Return _IBSUF_CAPSERVICO
        End Get
        Set(ByVal Value As String)
            _IBSUF_CAPSERVICO = Value
        End Set
    End Property

    ''' <summary>
    ''' The municipal IBS service account is returned unchanged.
    ''' </summary>
    Public Property IBSMun_CAPSERVICO() As String
        Get
            Return _IBSMun_CAPSERVICO
        End Get
        Set(ByVal Value As String)
            _IBSMun_CAPSERVICO = Value
        End Set
    End Property

    ''' <summary>
    ''' The ISS service discount account is separate from ISS_CAPSERVICO.
    ''' </summary>
    Public Property ISS_CAPDESCSERVICO() As String
        Get
            Return _ISS_CAPDESCSERVICO
        End Get
        Set(ByVal Value As String)
            _ISS_CAPDESCSERVICO = Value
        End Set
    End Property

    ''' <summary>
    ''' The IRRF service discount account starts as Nothing.
    ''' </summary>
    Public Property IRRF_CAPDESCSERVICO() As String
        Get
            Return _IRRF_CAPDESCSERVICO
        End Get
        Set(ByVal Value As String)
            _IRRF_CAPDESCSERVICO = Value
        End Set
    End Property

    ''' <summary>
    ''' The PIS service discount account is stored as given.
    ''' </summary>
    Public Property PIS_CAPDESCSERVICO() As String
        Get
            Return _PIS_CAPDESCSERVICO
        End Get
        Set(ByVal Value As String)
            _PIS_CAPDESCSERVICO = Value
        End Set
    End Property

    ''' <summary>
    ''' The COFINS service discount account is returned unchanged.
    ''' </summary>
    Public Property COFINS_CAPDESCSERVICO() As String
        Get
            Return _COFINS_CAPDESCSERVICO
        End Get
        Set(ByVal Value As String)
            _COFINS_CAPDESCSERVICO = Value
        End Set
    End Property

    ''' <summary>
    ''' The CSLL service discount account starts as Nothing.
    ''' </summary>
    Public Property CSLL_CAPDESCSERVICO() As String
        Get
            Return _CSLL_CAPDESCSERVICO
        End Get
        Set(ByVal Value As String)
            _CSLL_CAPDESCSERVICO = Value
        End Set
    End Property

    ''' <summary>
    ''' The INSS service discount account is passed through untouched.
    ''' </summary>
    Public Property INSS_CAPDESCSERVICO() As String
        Get
            Return _INSS_CAPDESCSERVICO
        End Get
        Set(ByVal Value As String)
            _INSS_CAPDESCSERVICO = Value
        End Set
    End Property

    ''' <summary>
    ''' The CBS service discount account is stored as given.
    ''' </summary>
    Public Property CBS_CAPDESCSERVICO() As String
        Get
            Return _CBS_CAPDESCSERVICO
        End Get
        Set(ByVal Value As String)
            _CBS_CAPDESCSERVICO = Value
        End Set
    End Property

    ''' <summary>
    ''' The state IBS service discount account starts as Nothing.
    ''' </summary>
    Public Property IBSUF_CAPDESCSERVICO() As String
        Get
            Return _IBSUF_CAPDESCSERVICO
        End Get
        Set(ByVal Value As String)
            _IBSUF_CAPDESCSERVICO = Value
        End Set
    End Property

    ''' <summary>
    ''' The municipal IBS service discount account is returned unchanged.
    ''' </summary>
    Public Property IBSMun_CAPDESCSERVICO() As String
        Get
            Return _IBSMun_CAPDESCSERVICO
        End Get
        Set(ByVal Value As String)
            _IBSMun_CAPDESCSERVICO = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposed as String over a Byte field. The setter goes through CByte, so "3" stores 3. Text
    ''' above 255 or below 0 throws OverflowException, and empty or non-numeric text throws
    ''' InvalidCastException. An unset value reads back as "0", never as empty.
    ''' </summary>
    Public Property TipoImposto_PIS() As String
        Get
            ' CStr of a Byte gives plain digits without padding, so writing "07" reads back as
            ' "7".
            Return CStr(_TipoImposto_PIS)
        End Get
        Set(ByVal Value As String)
            ' If the conversion throws, the assignment never happens, so the earlier PIS type
            ' stays in the field.
            _TipoImposto_PIS = CByte(Value)
        End Set
    End Property

    ''' <summary>
    ''' This uses the same String-over-Byte conversion and 0 to 255 range as TipoImposto_PIS.
    ''' </summary>
    Public Property TipoImposto_COFINS() As String
        Get
            Return CStr(_TipoImposto_COFINS)
        End Get
        Set(ByVal Value As String)
            ' A failed conversion leaves the earlier COFINS type unchanged, as with PIS.
            _TipoImposto_COFINS = CByte(Value)
        End Set
    End Property

    Public Property TipoImposto_CSLL() As String
        Get
            Return CStr(_TipoImposto_CSLL)
        End Get
        Set(ByVal Value As String)
            ' The CSLL type has the same 0 to 255 limit; "300" throws OverflowException and stores
            ' nothing.
            _TipoImposto_CSLL = CByte(Value)
        End Set
    End Property

    ''' <summary>
    ''' This uses the same String-over-Byte conversion as TipoImposto_PIS; CBS and both IBS parts
    ''' keep their own independent type values.
    ''' </summary>
    Public Property TipoImposto_CBS() As String
        Get
            Return CStr(_TipoImposto_CBS)
        End Get
        Set(ByVal Value As String)
            _TipoImposto_CBS = CByte(Value)
        End Set
    End Property
    Public Property TipoImposto_IBSUF() As String
        Get
            Return CStr(_TipoImposto_IBSUF)
        End Get
        Set(ByVal Value As String)
            ' The state IBS type is held as a Byte, so an unset value reads "0".
            _TipoImposto_IBSUF = CByte(Value)
        End Set
    End Property
    Public Property TipoImposto_IBSMun() As String
        Get
            Return CStr(_TipoImposto_IBSMun)
        End Get
        Set(ByVal Value As String)
            ' The municipal IBS type uses the same Byte conversion and is independent of the state
            ' IBS type.
            _TipoImposto_IBSMun = CByte(Value)
        End Set
    End Property

#Region "Propriedades Receita de venda"

    Public Property IRRF_CAPReceitaVenda() As String
        Get
            Return _IRRF_CAPReceitaVenda
        End Get
        Set(ByVal Value As String)
            ' The IRRF sales revenue account starts as Nothing and is independent of IRRF_CAP.
            _IRRF_CAPReceitaVenda = Value
        End Set
    End Property

    Public Property INSS_CAPReceitaVenda() As String
        Get
            Return _INSS_CAPReceitaVenda
        End Get
        Set(ByVal Value As String)
            ' The INSS sales revenue account is stored as given.
            _INSS_CAPReceitaVenda = Value
        End Set
    End Property

    Public Property PIS_CAPReceitaVenda() As String
        Get
            Return _PIS_CAPReceitaVenda
        End Get
        Set(ByVal Value As String)
            ' The PIS sales revenue account is returned unchanged.
            _PIS_CAPReceitaVenda = Value
        End Set
    End Property

    Public Property COFINS_CAPReceitaVenda() As String
        Get
            Return _COFINS_CAPReceitaVenda
        End Get
        Set(ByVal Value As String)
            ' The COFINS sales revenue account starts as Nothing.
            _COFINS_CAPReceitaVenda = Value
        End Set
    End Property

    Public Property CSLL_CAPReceitaVenda() As String
        Get
            Return _CSLL_CAPReceitaVenda
        End Get
        Set(ByVal Value As String)
            ' The CSLL sales revenue account is passed through untouched.
            _CSLL_CAPReceitaVenda = Value
        End Set
    End Property

    Public Property ISS_CAPReceitaVenda() As String
        Get
            Return _ISS_CAPReceitaVenda
        End Get
        Set(ByVal Value As String)
            ' The ISS sales revenue account is separate from ISS_CAP and ISS_CAPSERVICO.
            _ISS_CAPReceitaVenda = Value
        End Set
    End Property

    Public Property CBS_CAPReceitaVenda() As String
        Get
            Return _CBS_CAPReceitaVenda
        End Get
        Set(ByVal Value As String)
            ' The CBS sales revenue account starts as Nothing.
            _CBS_CAPReceitaVenda = Value
        End Set
    End Property
    Public Property IBSUF_CAPReceitaVenda() As String
        Get
            Return _IBSUF_CAPReceitaVenda
        End Get
        Set(ByVal Value As String)
            ' The state IBS sales revenue account is stored as given.
            _IBSUF_CAPReceitaVenda = Value
        End Set
    End Property
    Public Property IBSMun_CAPReceitaVenda() As String
        Get
            Return _IBSMun_CAPReceitaVenda
        End Get
        Set(ByVal Value As String)
            ' The municipal IBS sales revenue account is returned unchanged.
            _IBSMun_CAPReceitaVenda = Value
        End Set
    End Property

    Public Property IRRF_HistLancReceitaVenda() As String
        Get
            Return _IRRF_HistLancReceitaVenda
        End Get
        Set(ByVal Value As String)
            ' The IRRF sales revenue description is independent of IRRF_historico.
            _IRRF_HistLancReceitaVenda = Value
        End Set
    End Property

    Public Property INSS_HistLancReceitaVenda() As String
        Get
            Return _INSS_HistLancReceitaVenda
        End Get
        Set(ByVal Value As String)
            ' The INSS sales revenue description starts as Nothing.
            _INSS_HistLancReceitaVenda = Value
        End Set
    End Property

    Public Property PIS_HistLancReceitaVenda() As String
        Get
            Return _PIS_HistLancReceitaVenda
        End Get
        Set(ByVal Value As String)
            ' The PIS sales revenue description is stored as given.
            _PIS_HistLancReceitaVenda = Value
        End Set
    End Property

    Public Property COFINS_HistLancReceitaVenda() As String
        Get
            Return _COFINS_HistLancReceitaVenda
        End Get
        Set(ByVal Value As String)
            ' The COFINS sales revenue description is returned unchanged.
            _COFINS_HistLancReceitaVenda = Value
        End Set
    End Property

    Public Property CSLL_HistLancReceitaVenda() As String
        Get
            Return _CSLL_HistLancReceitaVenda
        End Get
        Set(ByVal Value As String)
            ' The CSLL sales revenue description starts as Nothing.
            _CSLL_HistLancReceitaVenda = Value
        End Set
    End Property

    Public Property ISS_HistLancReceitaVenda() As String
        Get
            Return _ISS_HistLancReceitaVenda
        End Get
        Set(ByVal Value As String)
            ' The ISS sales revenue description is separate from ISS_historico.
            _ISS_HistLancReceitaVenda = Value
        End Set
    End Property

    Public Property CBS_HistLancReceitaVenda() As String
        Get
            Return _CBS_HistLancReceitaVenda
        End Get
        Set(ByVal Value As String)
            ' The CBS sales revenue description is passed through untouched.
            _CBS_HistLancReceitaVenda = Value
        End Set
    End Property

    Public Property IBSUF_HistLancReceitaVenda() As String
        Get
            Return _IBSUF_HistLancReceitaVenda
        End Get
        Set(ByVal Value As String)
            ' The state IBS sales revenue description is stored as given.
            _IBSUF_HistLancReceitaVenda = Value
        End Set
    End Property

    Public Property IBSMun_HistLancReceitaVenda() As String
        Get
            Return _IBSMun_HistLancReceitaVenda
        End Get
        Set(ByVal Value As String)
            ' The municipal IBS sales revenue description starts as Nothing.
            _IBSMun_HistLancReceitaVenda = Value
        End Set
    End Property

#End Region


#Region " Reforma Tributária "

    ''' <summary>
    ''' The CBS reduction accepts any Double, including negatives or values above 100, and is
    ''' independent of the IBS reduction.
    ''' </summary>
    Public Overridable Property PorcentReducaoCBS_csf() As Double
        Get
            Return _PorcentReducaoCBS_csf
        End Get
        Set(ByVal Value As Double)
            _PorcentReducaoCBS_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' Backed by _PorcentReducaoiBS_csf. VB names ignore case, so the lowercase i refers to the
    ''' field declared above. This single value covers both the state and the municipal IBS codes.
    ''' </summary>
    Public Overridable Property PorcentReducaoIBS_csf() As Double
        Get
            Return _PorcentReducaoiBS_csf
        End Get
        Set(ByVal Value As Double)
            ' Writing this one value changes what both IBS parts share; there is no separate state
            ' or municipal reduction to set.
            _PorcentReducaoiBS_csf = Value
        End Set
    End Property

    ''' <summary>
    ''' The tax classification is an Integer, unlike the String CBS and IBS codes, so a code such as
    ''' "010" can only be held as 10.
    ''' </summary>
    Public Overridable Property NumClassTrib_csf() As Integer
        Get
            Return _NumClassTrib_csf
        End Get
        Set(ByVal Value As Integer)
            _NumClassTrib_csf = Value
        End Set
    End Property

#End Region

#End Region

End Class
