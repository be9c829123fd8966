' Holds the figures of one calculated installment as flat, independent properties: two Boolean
' flags, a long run of Double amounts and rates, two dates, four Short numbers and two strings.
' Each public property reads and writes only the private field declared right after it, with no
' computation, validation or event in between. No property reads or changes another, and no
' instance shares state with another, so properties can be set in any order and read at any time.
' Any consistency between related values has to come from whoever fills the object.
Namespace CalculoParcela

    ''' <summary>
    ''' Plain data holder with no validation: each setter stores the value as given, and each getter
    ''' returns it unchanged. Until set, Booleans are False, Doubles are 0, Dates are 1/1/0001
    ''' 00:00:00 and Strings are Nothing. TradutoraDeParcelas fills every property from a calculated
    ''' installment.
    ''' </summary>
    Public Class ParcelaCalculada

        ''' <summary>
        ''' An unset flag reads as False, so a False value here cannot show whether the translator
        ''' ran.
        ''' </summary>
        Public Property blnIndiceData() As Boolean
            Get
                ' The getter only returns the stored field, so reading has no side effects and
                ' repeated reads give the same value until the setter runs again.
                Return _blnIndiceData
            End Get
            Set(ByVal value As Boolean)
                _blnIndiceData = value
            End Set
        End Property
        ''' <summary>
        ''' VB would generate a hidden field with exactly this underscore name for an
        ''' auto-implemented property, so turning any of these properties into the short Property
        ''' form requires deleting its explicit field, or the two names clash.
        ''' </summary>
        Private _blnIndiceData As Boolean
        ''' <summary>
        ''' This flag is independent of blnIndiceData: setting one leaves the other as it was, and
        ''' no member here derives either from any other value.
        ''' </summary>
        Public Property blnPeriodoAniversContr() As Boolean
            Get
                Return _blnPeriodoAniversContr
            End Get
            Set(ByVal value As Boolean)
                _blnPeriodoAniversContr = value
            End Set
        End Property
        Private _blnPeriodoAniversContr As Boolean
        ''' <summary>
        ''' All amounts and rates are Double, so decimal fractions are not exact: 0.1 + 0.2 gives
        ''' 0.30000000000000004. Round before comparing values or adding them for display.
        ''' </summary>
        Public Property dblDistDescAntecipAVP() As Double
            Get
                Return _dblDistDescAntecipAVP
            End Get
            Set(ByVal value As Double)
                ' The setter keeps NaN and infinities as given. NaN makes every equality test
                ' False, even dblDistDescAntecipAVP = dblDistDescAntecipAVP, so use Double.IsNaN
                ' to detect it.
                _dblDistDescAntecipAVP = value
            End Set
        End Property
        Private _dblDistDescAntecipAVP As Double
        ''' <summary>
        ''' No setter updates another property, so storing a new correction value leaves every
        ''' dblValTx rate and every other amount unchanged; any relation between them must be kept
        ''' by the caller.
        ''' </summary>
        Public Property dblValCorrecao() As Double
            Get
                Return _dblValCorrecao
            End Get
            Set(ByVal value As Double)
                _dblValCorrecao = value
            End Set
        End Property
        Private _dblValCorrecao As Double
        Public Property dblValCorrecaoAtr() As Double
            Get
                Return _dblValCorrecaoAtr
            End Get
            Set(ByVal value As Double)
                _dblValCorrecaoAtr = value
            End Set
        End Property
        Private _dblValCorrecaoAtr As Double
        Public Property dblValCorrecaoEmb() As Double
            Get
                Return _dblValCorrecaoEmb
            End Get
            Set(ByVal value As Double)
                _dblValCorrecaoEmb = value
            End Set
        End Property
        Private _dblValCorrecaoEmb As Double
        Public Property dblValCorrecaoNObrig() As Double
            Get
                Return _dblValCorrecaoNObrig
            End Get
            Set(ByVal value As Double)
                _dblValCorrecaoNObrig = value
            End Set
        End Property
        Private _dblValCorrecaoNObrig As Double
        Public Property dblValDescAdiantamento() As Double
            Get
                Return _dblValDescAdiantamento
            End Get
            Set(ByVal value As Double)
                _dblValDescAdiantamento = value
            End Set
        End Property
        Private _dblValDescAdiantamento As Double
        Public Property dblValDescImposto() As Double
            Get
                Return _dblValDescImposto
            End Get
            Set(ByVal value As Double)
                _dblValDescImposto = value
            End Set
        End Property
        Private _dblValDescImposto As Double
        Public Property dblValDescontoCusta() As Double
            Get
                Return _dblValDescontoCusta
            End Get
            Set(ByVal value As Double)
                _dblValDescontoCusta = value
            End Set
        End Property
        Private _dblValDescontoCusta As Double
        ''' <summary>
        ''' Zero and negative values are accepted like any other, so 0 here can mean either an unset
        ''' field or a real zero.
        ''' </summary>
        Public Property dblValIndice() As Double
            Get
                Return _dblValIndice
            End Get
            Set(ByVal value As Double)
                _dblValIndice = value
            End Set
        End Property
        Private _dblValIndice As Double
        Public Property dblValJuroAtraso() As Double
            Get
                Return _dblValJuroAtraso
            End Get
            Set(ByVal value As Double)
                _dblValJuroAtraso = value
            End Set
        End Property
        Private _dblValJuroAtraso As Double
        Public Property dblValJurosAtrResiduo() As Double
            Get
                Return _dblValJurosAtrResiduo
            End Get
            Set(ByVal value As Double)
                _dblValJurosAtrResiduo = value
            End Set
        End Property
        Private _dblValJurosAtrResiduo As Double
        Public Property dblValJurosParcela() As Double
            Get
                Return _dblValJurosParcela
            End Get
            Set(ByVal value As Double)
                _dblValJurosParcela = value
            End Set
        End Property
        Private _dblValJurosParcela As Double
        Public Property dblValJurosReal() As Double
            Get
                Return _dblValJurosReal
            End Get
            Set(ByVal value As Double)
                _dblValJurosReal = value
            End Set
        End Property
        Private _dblValJurosReal As Double
        Public Property dblValMulta() As Double
            Get
                Return _dblValMulta
            End Get
            Set(ByVal value As Double)
                _dblValMulta = value
            End Set
        End Property
        Private _dblValMulta As Double
        Public Property dblValMultaResiduo() As Double
            Get
                Return _dblValMultaResiduo
            End Get
            Set(ByVal value As Double)
                _dblValMultaResiduo = value
            End Set
        End Property
        Private _dblValMultaResiduo As Double
        ''' <summary>
        ''' This value is not computed from the other amounts. Later changes to dblValMulta or
        ''' dblValJuroAtraso do not alter it, and it keeps whatever the caller last stored.
        ''' </summary>
        Public Property dblValorParcela() As Double
            Get
                Return _dblValorParcela
            End Get
            Set(ByVal value As Double)
                _dblValorParcela = value
            End Set
        End Property
        Private _dblValorParcela As Double
        Public Property dblValPrincReal() As Double
            Get
                Return _dblValPrincReal
            End Get
            Set(ByVal value As Double)
                _dblValPrincReal = value
            End Set
        End Property
        Private _dblValPrincReal As Double
        ''' <summary>
        ''' Negative amounts pass through unchanged, because no setter in the class checks sign or
        ''' range.
        ''' </summary>
        Public Property dblValResiduo() As Double
            Get
                Return _dblValResiduo
            End Get
            Set(ByVal value As Double)
                _dblValResiduo = value
            End Set
        End Property
        Private _dblValResiduo As Double
        Public Property dblValTaxaBoleto() As Double
            Get
                Return _dblValTaxaBoleto
            End Get
            Set(ByVal value As Double)
                _dblValTaxaBoleto = value
            End Set
        End Property
        Private _dblValTaxaBoleto As Double
        Public Property dblValTxCorrecao() As Double
            Get
                Return _dblValTxCorrecao
            End Get
            Set(ByVal value As Double)
                _dblValTxCorrecao = value
            End Set
        End Property
        Private _dblValTxCorrecao As Double
        Public Property dblValTxCorrecaoAtr() As Double
            Get
                Return _dblValTxCorrecaoAtr
            End Get
            Set(ByVal value As Double)
                _dblValTxCorrecaoAtr = value
            End Set
        End Property
        Private _dblValTxCorrecaoAtr As Double
        Public Property dblValTxCorrecaoEmb() As Double
            Get
                Return _dblValTxCorrecaoEmb
            End Get
            Set(ByVal value As Double)
                _dblValTxCorrecaoEmb = value
            End Set
        End Property
        Private _dblValTxCorrecaoEmb As Double
        Public Property dblValTxCorrecaoNObrig() As Double
            Get
                Return _dblValTxCorrecaoNObrig
            End Get
            Set(ByVal value As Double)
                _dblValTxCorrecaoNObrig = value
            End Set
        End Property
        Private _dblValTxCorrecaoNObrig As Double
        Public Property dblValTxJuroAtra() As Double
            Get
                Return _dblValTxJuroAtra
            End Get
            Set(ByVal value As Double)
                _dblValTxJuroAtra = value
            End Set
        End Property
        Private _dblValTxJuroAtra As Double
        Public Property dblValTxJuros() As Double
            Get
                Return _dblValTxJuros
            End Get
            Set(ByVal value As Double)
                _dblValTxJuros = value
            End Set
        End Property
        Private _dblValTxJuros As Double
        Public Property dblValTxMulta() As Double
            Get
                Return _dblValTxMulta
            End Get
            Set(ByVal value As Double)
                _dblValTxMulta = value
            End Set
        End Property
        Private _dblValTxMulta As Double
        ''' <summary>
        ''' Date is a value type, so an unset date reads as Date.MinValue, not Nothing. Compare
        ''' against Date.MinValue to detect a date that was never filled.
        ''' </summary>
        Public Property dtmDataCalculo() As Date
            Get
                Return _dtmDataCalculo
            End Get
            Set(ByVal value As Date)
                ' The stored Date keeps its Kind, but Date equality compares only ticks. A Local
                ' and a Utc value holding the same clock reading are therefore equal even though
                ' they mark different instants.
                _dtmDataCalculo = value
            End Set
        End Property
        Private _dtmDataCalculo As Date
        ''' <summary>
        ''' No ordering is enforced between dtmDataVisao and dtmDataCalculo, so either may be
        ''' earlier, equal or unset.
        ''' </summary>
        Public Property dtmDataVisao() As Date
            Get
                Return _dtmDataVisao
            End Get
            Set(ByVal value As Date)
                _dtmDataVisao = value
            End Set
        End Property
        Private _dtmDataVisao As Date
        ''' <summary>
        ''' This is Short despite the lng prefix, so its range is -32768 to 32767.
        ''' TradutoraDeParcelas converts with CShort, which throws on larger source values instead
        ''' of truncating them. The same applies to the three properties below.
        ''' </summary>
        Public Property lngEmpresa() As Short
            Get
                Return _lngEmpresa
            End Get
            Set(ByVal value As Short)
                ' Short arithmetic overflows early. If this holds 32767, lngEmpresa + 1 is the
                ' Integer 32768, and storing that back throws OverflowException under Option
                ' Strict Off. Under Option Strict On it does not compile without an explicit
                ' conversion.
                _lngEmpresa = value
            End Set
        End Property
        Private _lngEmpresa As Short
        Public Property lngNumParcela() As Short
            Get
                Return _lngNumParcela
            End Get
            Set(ByVal value As Short)
                _lngNumParcela = value
            End Set
        End Property
        Private _lngNumParcela As Short
        ''' <summary>
        ''' No check ties lngNumParcela to lngNumParcelaGeral, so any pair of Short values is
        ''' stored, including zeros, negatives and a parcel number above the general one.
        ''' </summary>
        Public Property lngNumParcelaGeral() As Short
            Get
                Return _lngNumParcelaGeral
            End Get
            Set(ByVal value As Short)
                _lngNumParcelaGeral = value
            End Set
        End Property
        Private _lngNumParcelaGeral As Short
        Public Property lngNumVenda() As Short
            Get
                Return _lngNumVenda
            End Get
            Set(ByVal value As Short)
                _lngNumVenda = value
            End Set
        End Property
        Private _lngNumVenda As Short
        ''' <summary>
        ''' Strings default to Nothing, not to an empty string. The translator assigns the source
        ''' string directly, so a Nothing in the source stays Nothing here.
        ''' </summary>
        Public Property strObra() As String
            Get
                Return _strObra
            End Get
            Set(ByVal value As String)
                ' Only the string reference is stored. Because String is immutable, a caller
                ' holding the same reference cannot change the text seen here, but assigning a new
                ' string replaces it.
                _strObra = value
            End Set
        End Property
        Private _strObra As String
        ''' <summary>
        ''' In VB, strTipo = "" is True both for Nothing and for an empty string, while strTipo Is
        ''' Nothing is True only for Nothing. Pick the test that matches the case you need.
        ''' </summary>
        Public Property strTipo() As String
            Get
                Return _strTipo
            End Get
            Set(ByVal value As String)
                _strTipo = value
            End Set
        End Property
        ''' <summary>
        ''' The class overrides neither Equals nor GetHashCode, so two instances holding identical
        ''' values are unequal under Equals and count as distinct keys in a Dictionary or HashSet.
        ''' </summary>
        Private _strTipo As String
    End Class

End Namespace
