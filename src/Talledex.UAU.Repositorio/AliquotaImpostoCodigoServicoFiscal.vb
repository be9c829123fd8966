''' <summary>
''' Holds the tax settings for one fiscal service code: for IRRF, INSS, PIS, COFINS and CSLL a
''' base-calculation percentage, a rate, a deduct-from-invoice flag, a number and a code, plus ISS
''' settings, municipal service data, dependent figures and tax amounts. Every property only reads
''' or writes its own private field, so nothing here computes a tax and any amount comes from
''' whoever sets it. Unlike the Info classes, it derives only from Object and has no ColumnNames
''' cache. Several properties differ in type from their fields, so values are converted on every
''' read and write.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class AliquotaImpostoCodigoServicoFiscal
    Public Sub New()
        MyBase.New()
    End Sub
#Region "  Atributos  "
    ''' <summary>
    ''' A new instance starts with 0 in every numeric field, False in every flag and Nothing in
    ''' every string; no constructor sets other defaults.
    ''' </summary>
    Private _PorcBaseCalculoIRRF_csf As Double
    Private _PorcIRRF_csf As Double
    Private _DeduzirNfIRRF_csf As Boolean
    Private _NumImpIRRF_csf As String
    Private _CodImpostoIRRF_csf As String
    Private _ReterINSSMenorQueMinimo_csf As Boolean
    Private _PorcBaseCalculoINSS_csf As Double
    Private _PorcINSS_csf As Double
    Private _DeduzirNfINSS_csf As Boolean
    Private _NumImpINSS_csf As String
    Private _CodImpostoINSS_csf As String
    Private _PorcBaseCalculoPIS_csf As Double
    Private _PorcPIS_csf As Double
    Private _DeduzirNfPIS_csf As Boolean
    Private _NumImpPIS_csf As String
    Private _CodImpostoPIS_csf As String
    Private _PorcBaseCalculoCOFINS_csf As Double
    Private _PorcCOFINS_csf As Double
    Private _DeduzirNfCOFINS_csf As Boolean
    Private _NumImpCOFINS_csf As String
    Private _CodImpostoCOFINS_csf As String
    Private _PorcBaseCalculoCSLL_csf As Double
    Private _PorcCSLL_csf As Double
    Private _DeduzirNfCSLL_csf As Boolean
    Private _NumImpCSLL_csf As String
    Private _CodImpostoCSLL_csf As String
    ''' <summary>
    ''' The ISS number and code carry no suffix and are exposed as Double, while the ISS base, rate
    ''' and deduct flag use the _csfp suffix further down.
    ''' </summary>
    Private _NumImpISS As String
    Private _CodImpostoISS As String
    ''' <summary>
    ''' Kept separate from _ReterINSSMenorQueMinimo_csf; each has its own property, and setting one
    ''' leaves the other unchanged.
    ''' </summary>
    Private _ReterINSSMenorQueMinimo_csfc As Boolean
    Private _PorcBaseCalculoISS_csfp As Double
    Private _PorcISS_csfp As Double
    Private _DeduzirNfISS_csfp As Boolean
    Private _CodServico_csfp As String
    Private _CodTributacaoMunicipio_csfp As String
    Private _NaturezaOperacao_csfp As String
    Private _RegimeEspecialTributacao_csfp As String
    ''' <summary>
    ''' An Integer behind a Double property; see TotalDependente for how values are converted.
    ''' </summary>
    Private _TotalDependente As Integer
    Private _ValorPorDependente As Double
    Private _ValorImpostoINSS As Double
    Private _ValorImpostoIRRF As Double

#End Region

#Region "  Propriedades  "


    ''' <summary>
    ''' Declared Double over a String field: setting stores the number as text in the current
    ''' culture's format, so 1.5 may be kept as "1,5", and getting parses it back, throwing
    ''' InvalidCastException if the field holds text that is not a number.
    ''' </summary>
    Public Overridable Property CodImpostoISS() As Double
        Get
            Return _CodImpostoISS
        End Get
        Set(ByVal value As Double)
            _CodImpostoISS = value
        End Set
    End Property
    ''' <summary>
    ''' Same text-backed conversion as CodImpostoISS; NumImpIRRF_csf, NumImpINSS_csf and
    ''' NumImpCSLL_csf are exposed as String instead.
    ''' </summary>
    Public Overridable Property NumImpISS() As Double
        Get
            Return _NumImpISS
        End Get
        Set(ByVal value As Double)
            _NumImpISS = value
        End Set
    End Property
    ''' <summary>
    ''' Stored as given; no rate, base percentage or dependent deduction from this class is applied
    ''' to it, and ValorImpostoINSS below behaves the same.
    ''' </summary>
    Public Overridable Property ValorImpostoIRRF() As Double
        Get
            Return _ValorImpostoIRRF
        End Get
        Set(ByVal value As Double)
            _ValorImpostoIRRF = value
        End Set
    End Property
    Public Overridable Property ValorImpostoINSS() As Double
        Get
            Return _ValorImpostoINSS
        End Get
        Set(ByVal value As Double)
            _ValorImpostoINSS = value
        End Set
    End Property
    ''' <summary>
    ''' Kept independently of TotalDependente; the product of the two is not computed anywhere in
    ''' this class.
    ''' </summary>
    Public Overridable Property ValorPorDependente() As Double
        Get
            Return _ValorPorDependente
        End Get
        Set(ByVal value As Double)
            _ValorPorDependente = value
        End Set
    End Property
    ''' <summary>
    ''' Setting narrows the Double into an Integer field, rounding to the nearest whole number with
    ''' ties to even, so 2.5 becomes 2 and 3.5 becomes 4; a value outside the Integer range throws
    ''' OverflowException, and reading widens the stored Integer back to Double.
    ''' </summary>
    Public Overridable Property TotalDependente() As Double
        Get
            Return _TotalDependente
        End Get
        Set(ByVal value As Double)
            _TotalDependente = value
        End Set
    End Property
    ''' <summary>
    ''' No range is enforced on percentages: any Double, negative or above 100, is stored and
    ''' returned unchanged, and the same holds for every Porc property below.
    ''' </summary>
    Public Overridable Property PorcBaseCalculoIRRF_csf() As Double
        Get
            Return _PorcBaseCalculoIRRF_csf
        End Get
        Set(ByVal value As Double)
            _PorcBaseCalculoIRRF_csf = value
        End Set
    End Property
    Public Overridable Property PorcIRRF_csf() As Double
        Get
            Return _PorcIRRF_csf
        End Get
        Set(ByVal value As Double)
            _PorcIRRF_csf = value
        End Set
    End Property
    ''' <summary>
    ''' Only a stored flag; nothing in this class uses it to change a value.
    ''' </summary>
    Public Overridable Property DeduzirNfIRRF_csf() As Boolean
        Get
            Return _DeduzirNfIRRF_csf
        End Get
        Set(ByVal value As Boolean)
            _DeduzirNfIRRF_csf = value
        End Set
    End Property
    Public Overridable Property NumImpIRRF_csf() As String
        Get
            Return _NumImpIRRF_csf
        End Get
        Set(ByVal value As String)
            _NumImpIRRF_csf = value
        End Set
    End Property
    Public Overridable Property CodImpostoIRRF_csf() As String
        Get
            Return _CodImpostoIRRF_csf
        End Get
        Set(ByVal value As String)
            _CodImpostoIRRF_csf = value
        End Set
    End Property
    ''' <summary>
    ''' Independent of ReterINSSMenorQueMinimo_csfc near the end of the class; the two are never
    ''' synchronized.
    ''' </summary>
    Public Overridable Property ReterINSSMenorQueMinimo_csf() As Boolean
        Get
            Return _ReterINSSMenorQueMinimo_csf
        End Get
        Set(ByVal value As Boolean)
            _ReterINSSMenorQueMinimo_csf = value
        End Set
    End Property
    Public Overridable Property PorcBaseCalculoINSS_csf() As Double
        Get
            Return _PorcBaseCalculoINSS_csf
        End Get
        Set(ByVal value As Double)
            _PorcBaseCalculoINSS_csf = value
        End Set
    End Property
    Public Overridable Property PorcINSS_csf() As Double
        Get
            Return _PorcINSS_csf
        End Get
        Set(ByVal value As Double)
            _PorcINSS_csf = value
        End Set
    End Property
    Public Overridable Property DeduzirNfINSS_csf() As Boolean
        Get
            Return _DeduzirNfINSS_csf
        End Get
        Set(ByVal value As Boolean)
            _DeduzirNfINSS_csf = value
        End Set
    End Property
    Public Overridable Property NumImpINSS_csf() As String
        Get
            Return _NumImpINSS_csf
        End Get
        Set(ByVal value As String)
            _NumImpINSS_csf = value
        End Set
    End Property
    Public Overridable Property CodImpostoINSS_csf() As String
        Get
            Return _CodImpostoINSS_csf
        End Get
        Set(ByVal value As String)
            _CodImpostoINSS_csf = value
        End Set
    End Property
    Public Overridable Property PorcBaseCalculoPIS_csf() As Double
        Get
            Return _PorcBaseCalculoPIS_csf
        End Get
        Set(ByVal value As Double)
            _PorcBaseCalculoPIS_csf = value
        End Set
    End Property
    Public Overridable Property PorcPIS_csf() As Double
        Get
            Return _PorcPIS_csf
        End Get
        Set(ByVal value As Double)
            _PorcPIS_csf = value
        End Set
    End Property
    Public Overridable Property DeduzirNfPIS_csf() As Boolean
        Get
            Return _DeduzirNfPIS_csf
        End Get
        Set(ByVal value As Boolean)
            _DeduzirNfPIS_csf = value
        End Set
    End Property
    ''' <summary>
    ''' Integer property over a String field: setting 12 stores "12", and getting parses the text
    ''' back, so text that cannot be read as a number throws InvalidCastException; NumImpCOFINS_csf
    ''' works the same way.
    ''' </summary>
    Public Overridable Property NumImpPIS_csf() As Integer
        Get
            Return _NumImpPIS_csf
        End Get
        Set(ByVal value As Integer)
            _NumImpPIS_csf = value
        End Set
    End Property
    Public Overridable Property CodImpostoPIS_csf() As String
        Get
            Return _CodImpostoPIS_csf
        End Get
        Set(ByVal value As String)
            _CodImpostoPIS_csf = value
        End Set
    End Property

#Region "  porcentagem  "
    ''' <summary>
    ''' The COFINS group mirrors the IRRF, INSS and PIS groups: base percentage, rate, deduct flag,
    ''' number and code.
    ''' </summary>
    Public Overridable Property PorcBaseCalculoCOFINS_csf() As Double
        Get
            Return _PorcBaseCalculoCOFINS_csf
        End Get
        Set(ByVal value As Double)
            _PorcBaseCalculoCOFINS_csf = value
        End Set
    End Property
    Public Overridable Property PorcCOFINS_csf() As Double
        Get
            Return _PorcCOFINS_csf
        End Get
        Set(ByVal value As Double)
            _PorcCOFINS_csf = value
        End Set
    End Property
    Public Overridable Property DeduzirNfCOFINS_csf() As Boolean
        Get
            Return _DeduzirNfCOFINS_csf
        End Get
        Set(ByVal value As Boolean)
            _DeduzirNfCOFINS_csf = value
        End Set
    End Property
    ''' <summary>
    ''' Converted between Integer and String on each access, as described for NumImpPIS_csf.
    ''' </summary>
    Public Overridable Property NumImpCOFINS_csf() As Integer
        Get
            Return _NumImpCOFINS_csf
        End Get
        Set(ByVal value As Integer)
            _NumImpCOFINS_csf = value
        End Set
    End Property
    Public Overridable Property CodImpostoCOFINS_csf() As String
        Get
            Return _CodImpostoCOFINS_csf
        End Get
        Set(ByVal value As String)
            _CodImpostoCOFINS_csf = value
        End Set
    End Property
    Public Overridable Property PorcBaseCalculoCSLL_csf() As Double
        Get
            Return _PorcBaseCalculoCSLL_csf
        End Get
        Set(ByVal value As Double)
            _PorcBaseCalculoCSLL_csf = value
        End Set
    End Property
    Public Overridable Property PorcCSLL_csf() As Double
        Get
            Return _PorcCSLL_csf
        End Get
        Set(ByVal value As Double)
            _PorcCSLL_csf = value
        End Set
    End Property
    Public Overridable Property DeduzirNfCSLL_csf() As Boolean
        Get
            Return _DeduzirNfCSLL_csf
        End Get
        Set(ByVal value As Boolean)
            _DeduzirNfCSLL_csf = value
        End Set
    End Property
    ''' <summary>
    ''' String here, unlike the PIS and COFINS numbers, so any text, including Nothing, is stored
    ''' and returned without conversion.
    ''' </summary>
    Public Overridable Property NumImpCSLL_csf() As String
        Get
            Return _NumImpCSLL_csf
        End Get
        Set(ByVal value As String)
            _NumImpCSLL_csf = value
        End Set
    End Property
    Public Overridable Property CodImpostoCSLL_csf() As String
        Get
            Return _CodImpostoCSLL_csf
        End Get
        Set(ByVal value As String)
            _CodImpostoCSLL_csf = value
        End Set
    End Property
    ''' <summary>
    ''' ISS base, rate and flag carry the _csfp suffix and are plain Double and Boolean fields,
    ''' unlike the text-backed ISS number and code.
    ''' </summary>
    Public Overridable Property PorcBaseCalculoISS_csfp() As Double
        Get
            Return _PorcBaseCalculoISS_csfp
        End Get
        Set(ByVal value As Double)
            _PorcBaseCalculoISS_csfp = value
        End Set
    End Property
    Public Overridable Property PorcISS_csfp() As Double
        Get
            Return _PorcISS_csfp
        End Get
        Set(ByVal value As Double)
            _PorcISS_csfp = value
        End Set
    End Property
    Public Overridable Property DeduzirNfISS_csfp() As Boolean
        Get
            Return _DeduzirNfISS_csfp
        End Get
        Set(ByVal value As Boolean)
            _DeduzirNfISS_csfp = value
        End Set
    End Property
    Public Overridable Property CodServico_csfp() As String
        Get
            Return _CodServico_csfp
        End Get
        Set(ByVal value As String)
            _CodServico_csfp = value
        End Set
    End Property
    ''' <summary>
    ''' CodTributacaoMunicipio_csfp, NaturezaOperacao_csfp and RegimeEspecialTributacao_csfp accept
    ''' any text, Nothing included; no format or length is checked before storing.
    ''' </summary>
    Public Overridable Property CodTributacaoMunicipio_csfp() As String
        Get
            Return _CodTributacaoMunicipio_csfp
        End Get
        Set(ByVal value As String)
            _CodTributacaoMunicipio_csfp = value
        End Set
    End Property
    Public Overridable Property NaturezaOperacao_csfp() As String
        Get
            Return _NaturezaOperacao_csfp
        End Get
        Set(ByVal value As String)
            _NaturezaOperacao_csfp = value
        End Set
    End Property
    Public Overridable Property RegimeEspecialTributacao_csfp() As String
        Get
            Return _RegimeEspecialTributacao_csfp
        End Get
        Set(ByVal value As String)
            _RegimeEspecialTributacao_csfp = value
        End Set
    End Property
    ''' <summary>
    ''' Stored separately from ReterINSSMenorQueMinimo_csf; reading this one never reflects a value
    ''' set on the other.
    ''' </summary>
    Public Overridable Property ReterINSSMenorQueMinimo_csfc() As Boolean
        Get
            Return _ReterINSSMenorQueMinimo_csfc
        End Get
        Set(ByVal value As Boolean)
            _ReterINSSMenorQueMinimo_csfc = value
        End Set
    End Property

#End Region


#End Region


End Class
