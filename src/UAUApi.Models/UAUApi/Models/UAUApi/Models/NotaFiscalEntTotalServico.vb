' Holds the service totals and per-tax withholding figures for one incoming invoice as a plain
' property bag with no behavior: every property is an auto-implemented getter and setter, none is
' computed from another, and an unset instance reads zero, False or Nothing.
Namespace UAUApi.Models.UAUApi.Models
Public Class NotaFiscalEntTotalServico
    ''' <summary>
    ''' Short limits the company number to -32768 through 32767, and both this and the invoice
    ''' number default to zero until assigned.
    ''' </summary>
    Public Property Empresa() As Short
    Public Property NumeroNotaFiscalEletronica() As Integer
    ''' <summary>
    ''' Byte codes here and below accept only 0 through 255, so no negative code can be stored; what
    ''' each code value means is not defined in this class.
    ''' </summary>
    Public Property ISSNota() As Byte
    ''' <summary>
    ''' Each tax group pairs a percentage, a base origin code, an amount and a deduct flag, and
    ''' nothing here checks that the amount matches the percentage applied to the base.
    ''' </summary>
    Public Property PorcentagemISS() As Double
    ''' <summary>
    ''' Amounts are Double, so decimal fractions such as 0.1 are stored approximately and sums of
    ''' many values can drift slightly.
    ''' </summary>
    Public Property ValorTotalServico() As Double
    Public Property OrigemBaseCalculocISS() As Byte
    Public Property ValorISS() As Double
    Public Property DeduzirNotaFiscalISS() As Boolean
    Public Property PorcentagemIRRF() As Double
    Public Property OrigemBaseCalculoIRRF() As Byte
    Public Property ValorIRRF() As Double
    Public Property DeduzirNotaFiscalIRRF() As Boolean
    Public Property PorcentagemIRPJ() As Double
    Public Property OrigemBaseCalculoIRPJ() As Byte
    Public Property ValorIRPJ() As Double
    Public Property DeduzirNotaFiscalIRPJ() As Boolean
    Public Property PorcentagemPIS() As Double
    Public Property OrigemBaseCalculoPIS() As Byte
    Public Property ValorPIS() As Double
    Public Property DeduzirNotaFiscalPIS() As Boolean
    Public Property PorcentagemCOFINS() As Double
    Public Property OrigemBaseCalculoCOFINS() As Byte
    Public Property ValorCOFINS() As Double
    Public Property DeduzirNotaFiscalCOFINS() As Boolean
    Public Property PorcentagemCSSL() As Double
    Public Property OrigemBaseCalculoCSSL() As Byte
    Public Property ValorCSSL() As Double
    Public Property DeduzirNotaFiscalCSSL() As Boolean
    Public Property PorcentagemINSS() As Double
    Public Property OrigemBaseCalcINSS_nfets() As Byte
    Public Property ValorINSS() As Double
    Public Property DeduzirNotaFiscalINSS() As Boolean
    Public Property ValorBenSociais() As Double
    ''' <summary>
    ''' Tax code strings read Nothing rather than an empty string when never set, so callers should
    ''' check for Nothing before use.
    ''' </summary>
    Public Property CodigoImpostoIRRF() As String
    Public Property CodigoImpostoIRPJ() As String
    Public Property CodigoImpostoPIS() As String
    Public Property CodigoImpostoCOFINS() As String
    Public Property CodigoImpostoCSSL() As String
    Public Property CodigoImpostoINSS() As String
    Public Property CodigoImpostoISS() As String
    Public Property PorcentagemBaseCalculoISS() As Double
    Public Property ValorBaseCalculoISS() As Double
    Public Property PorcentagemBaseCalculoIRRF() As Double
    Public Property ValorBaseCalculoIRRF() As Double
    Public Property PorcentagemBaseCalculoIRPJ() As Double
    Public Property ValorBaseCalculoIRPJ() As Double
    Public Property PorcentagemBaseCalculoPIS() As Double
    Public Property ValorBaseCalculoPIS() As Double
    Public Property PorcentagemBaseCalculoCOFINS() As Double
    Public Property ValorBaseCalculoCOFINS() As Double
    Public Property PorcentagemBaseCalculoCSSL() As Double
    Public Property ValorBaseCalculoCSSL() As Double
    Public Property PorcentagemBaseCalculoINSS() As Double
    Public Property ValorBaseCalculoINSS() As Double
    Public Property ValorParcelaDeduzirIRRF() As Double
    Public Property ValorBasePisCredito() As Double
    Public Property ValorPisCredito() As Double
    Public Property ValorBaseCofinsCredito() As Double
    Public Property ValorCofinsCredito() As Double
    ''' <summary>
    ''' These Integer numbers are stored with no link to the matching tax code strings, so each pair
    ''' must be set together by whoever fills the object.
    ''' </summary>
    Public Property NumeroCimpISS() As Integer
    Public Property NumeroCimpIRRF() As Integer
    Public Property NumeroCimpIRPJ() As Integer
    Public Property NumeroCimpPIS() As Integer
    Public Property NumeroCimpCOFINS() As Integer
    Public Property NumeroCimpCSLL() As Integer
    Public Property NumeroCimpINSS() As Integer
    ''' <summary>
    ''' The additional INSS group repeats the percentage, origin, flag and amount pattern and adds a
    ''' TipoINSSAdicional Byte code.
    ''' </summary>
    Public Property OrigemBaseCalculoINSSAdicional() As Byte
    Public Property PorcentagemBaseCalculoINSSAdicional() As Double
    Public Property PorcentagemINSSAdicional() As Double
    Public Property DeduzirNotaFiscalINSSAdicional() As Boolean
    Public Property TipoINSSAdicional() As Byte
    Public Property ValorINSSAdicional() As Double
    Public Property ValorBaseCalculoINSSAdicional() As Double
End Class
End Namespace
