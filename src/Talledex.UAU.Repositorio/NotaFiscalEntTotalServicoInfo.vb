' Holds one record of service-note tax totals as a plain property bag, keyed by the Empresa_nfets
' and NumNfe_nfets values it carries. For most taxes named in the member suffixes it keeps some
' mix of a rate, a base-origin byte, a base percentage and amount, a tax amount, a deduct flag, a
' code string, a number and an XML-difference flag. Values come in through the full positional
' constructor, or one property at a time after the parameterless one, and go out through the
' getters. No member computes, checks, rounds or cross-links any value. The class derives from
' Info and is exposed to COM through an automatically generated dual interface. ColumnNames builds
' one column-names object per instance on first use and then reuses it.
Imports Talledex.UAU.DAL

''' <summary>
''' The NotaFiscalEntTotalServicoInfo type.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class NotaFiscalEntTotalServicoInfo
    Inherits Info


#Region "Construtores"

    ''' <summary>
    ''' COM activation can only use a public parameterless constructor, so COM clients always start
    ''' here. Every field keeps its type default: numbers 0, Booleans False, Strings Nothing. The
    ''' Nullable fields (ISSNota, PorcISS, TipoINSSAdicional and every NumCimp field) start with no
    ''' value. Their getters convert to a non-nullable type, so these properties must be set before
    ''' they are read on an object built this way.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Every property except the column-names cache is filled positionally, in the same order as
    ''' the assignments below. Long runs of adjacent Double, Byte and Boolean parameters mean that
    ''' swapped arguments still compile, and the wrong values are stored without any error. Nothing
    ''' is validated or defaulted: a Nothing code stays Nothing and a zero rate stays zero. A new
    ''' property needs this signature, the assignment list and every call site changed together.
    ''' </summary>
    Public Sub New(ByVal Empresa_nfets As Short, ByVal NumNfe_nfets As Integer, ByVal ISSNota_nfets As Byte, ByVal PorcISS_nfets As Double, ByVal ValTotServ_nfets As Double, ByVal OrigemBaseCalcISS_nfets As Byte, ByVal ValISS_nfets As Double, ByVal DeduzirNfISS_nfets As Boolean, ByVal PorcIRRF_nfets As Double, ByVal OrigemBaseCalcIRRF_nfets As Byte, ByVal ValIRRF_nfets As Double, ByVal DeduzirNfIRRF_nfets As Boolean, ByVal PorcPIS_nfets As Double, ByVal OrigemBaseCalcPIS_nfets As Byte, ByVal ValPIS_nfets As Double, ByVal DeduzirNfPIS_nfets As Boolean, ByVal PorcCOFINS_nfets As Double, ByVal OrigemBaseCalcCOFINS_nfets As Byte, ByVal ValCOFINS_nfets As Double, ByVal DeduzirNfCOFINS_nfets As Boolean, ByVal PorcCSSL_nfets As Double, ByVal OrigemBaseCalcCSSL_nfets As Byte, ByVal ValCSSL_nfets As Double, ByVal DeduzirNfCSSL_nfets As Boolean, ByVal PorcINSS_nfets As Double, ByVal OrigemBaseCalcINSS_nfets As Byte, ByVal ValINSS_nfets As Double, ByVal DeduzirNfINSS_nfets As Boolean, ByVal ValBenSociais_nfets As Double, ByVal CodImpostoIRRF_nfets As String, ByVal CodImpostoPIS_nfets As String, ByVal CodImpostoCOFINS_nfets As String, ByVal CodImpostoCSSL_nfets As String, ByVal CodImpostoINSS_nfets As String, ByVal CodImpostoISS_nfets As String, ByVal PorcBaseCalculoISS_nfets As Double, ByVal ValBaseCalculoISS_nfets As Double, ByVal PorcBaseCalculoIRRF_nfets As Double, ByVal ValBaseCalculoIRRF_nfets As Double, ByVal PorcBaseCalculoPIS_nfets As Double, ByVal ValBaseCalculoPIS_nfets As Double, ByVal PorcBaseCalculoCOFINS_nfets As Double, ByVal ValBaseCalculoCOFINS_nfets As Double, ByVal PorcBaseCalculoCSSL_nfets As Double, ByVal ValBaseCalculoCSSL_nfets As Double, ByVal PorcBaseCalculoINSS_nfets As Double, ByVal ValBaseCalculoINSS_nfets As Double, ByVal ValParcDeduzirIRRF_nfets As Double, ByVal ValBasePisCredito_nfets As Double, ByVal ValPisCredito_nfets As Double, ByVal ValBaseCofinsCredito_nfets As Double, ByVal ValCofinsCredito_nfets As Double, ByVal NumCimpISS_nfets As Integer, ByVal NumCimpIRRF_nfets As Integer, ByVal NumCimpPIS_nfets As Integer, ByVal NumCimpCOFINS_nfets As Integer, ByVal NumCimpCSLL_nfets As Integer, ByVal NumCimpINSS_nfets As Integer, ByVal OrigemBaseCalcINSSAdicional_nfets As Byte, ByVal PorcBaseCalculoINSSAdicional_nfets As Double, ByVal PorcINSSAdicional_nfets As Double, ByVal DeduzirNfINSSAdicional_nfets As Boolean, ByVal TipoINSSAdicional_nfets As Byte, ByVal ValINSSAdicional_nfets As Double, ByVal ValBaseCalculoINSSAdicional_nfets As Double, ByVal ISSPossuiDiferencaXML_nfets As Boolean, ByVal IRRFPossuiDiferencaXML_nfets As Boolean, ByVal PISPossuiDiferencaXML_nfets As Boolean, ByVal COFINSPossuiDiferencaXML_nfets As Boolean, ByVal CSLLPossuiDiferencaXML_nfets As Boolean, ByVal INSSPossuiDiferencaXML_nfets As Boolean, ByVal PorcCBS_nfets As Double, ByVal PorcCBSEfetiva_nfets As Double, ByVal PorcIBSUF_nfets As Double, ByVal PorcIBSUFEfetiva_nfets As Double, ByVal PorcIBSMunicipio_nfets As Double, ByVal PorcIBSMunicipioEfetiva_nfets As Double, ByVal ValBaseCBSIBS_nfets As Double, ByVal ValCBS_nfets As Double, ByVal ValIBSUF_nfets As Double, ByVal ValIBSMunicipio_nfets As Double, ByVal NumCimpCBS_nfets As Integer, ByVal NumCimpIBSUF_nfets As Integer, ByVal NumCimpIBSMun_nfets As Integer, ByVal PorcentReducaoCBS_nfets As Double, ByVal PorcentReducaoIBS_nfets As Double, ByVal CodImpostoCBS_nfets As String, ByVal CodImpostoIBSUF_nfets As String, ByVal CodImpostoIBSMun_nfets As String)
        ' Each line needs Me. because the parameters share the property names; without it the
        ' parameter would be assigned to itself and the field would stay at its default. The
        ' assignment goes through the Overridable property, so a derived class that overrides a
        ' setter has its override run here, before its own constructor body executes.
        Me.Empresa_nfets = Empresa_nfets
        ' Integer argument stored unchanged; zero or negative numbers are accepted, since nothing
        ' here checks them.
        Me.NumNfe_nfets = NumNfe_nfets
        ' The Byte argument is widened into the Nullable field by the setter, so after this
        ' constructor ISSNota_nfets always holds a value, unlike after the parameterless
        ' constructor.
        Me.ISSNota_nfets = ISSNota_nfets
        ' The same widening applies: PorcISS_nfets is the only rate with a Nullable field, and
        ' this constructor always gives it a value.
        Me.PorcISS_nfets = PorcISS_nfets
        ' Stored on its own; neither this constructor nor any property derives a base or tax
        ' amount from it.
        Me.ValTotServ_nfets = ValTotServ_nfets
        Me.OrigemBaseCalcISS_nfets = OrigemBaseCalcISS_nfets
        Me.ValISS_nfets = ValISS_nfets
        Me.DeduzirNfISS_nfets = DeduzirNfISS_nfets
        ' From IRRF through INSS each group arrives in the order rate, base origin, amount, deduct
        ' flag. The additional-INSS group later uses a different order, so positional callers
        ' cannot copy one pattern for both.
        Me.PorcIRRF_nfets = PorcIRRF_nfets
        Me.OrigemBaseCalcIRRF_nfets = OrigemBaseCalcIRRF_nfets
        Me.ValIRRF_nfets = ValIRRF_nfets
        Me.DeduzirNfIRRF_nfets = DeduzirNfIRRF_nfets
        Me.PorcPIS_nfets = PorcPIS_nfets
        Me.OrigemBaseCalcPIS_nfets = OrigemBaseCalcPIS_nfets
        Me.ValPIS_nfets = ValPIS_nfets
        Me.DeduzirNfPIS_nfets = DeduzirNfPIS_nfets
        Me.PorcCOFINS_nfets = PorcCOFINS_nfets
        Me.OrigemBaseCalcCOFINS_nfets = OrigemBaseCalcCOFINS_nfets
        Me.ValCOFINS_nfets = ValCOFINS_nfets
        Me.DeduzirNfCOFINS_nfets = DeduzirNfCOFINS_nfets
        ' This group is spelled CSSL here and in its code and base members, but CSLL at
        ' NumCimpCSLL_nfets and CSLLPossuiDiferencaXML_nfets. Searches and column mappings must
        ' use each spelling exactly as written.
        Me.PorcCSSL_nfets = PorcCSSL_nfets
        Me.OrigemBaseCalcCSSL_nfets = OrigemBaseCalcCSSL_nfets
        Me.ValCSSL_nfets = ValCSSL_nfets
        Me.DeduzirNfCSSL_nfets = DeduzirNfCSSL_nfets
        Me.PorcINSS_nfets = PorcINSS_nfets
        Me.OrigemBaseCalcINSS_nfets = OrigemBaseCalcINSS_nfets
        Me.ValINSS_nfets = ValINSS_nfets
        Me.DeduzirNfINSS_nfets = DeduzirNfINSS_nfets
        ' A lone amount with no matching rate, base, flag or code member in this class.
        Me.ValBenSociais_nfets = ValBenSociais_nfets
        ' The code strings come in the order IRRF, PIS, COFINS, CSSL, INSS and then ISS last,
        ' unlike the rate groups where ISS comes first. Positional callers must follow this exact
        ' sequence.
        Me.CodImpostoIRRF_nfets = CodImpostoIRRF_nfets
        Me.CodImpostoPIS_nfets = CodImpostoPIS_nfets
        Me.CodImpostoCOFINS_nfets = CodImpostoCOFINS_nfets
        Me.CodImpostoCSSL_nfets = CodImpostoCSSL_nfets
        Me.CodImpostoINSS_nfets = CodImpostoINSS_nfets
        Me.CodImpostoISS_nfets = CodImpostoISS_nfets
        ' From here the base percentage and base amount arrive in pairs per tax, in the order ISS,
        ' IRRF, PIS, COFINS, CSSL, INSS. Each pair is stored as given, with no link to
        ' ValTotServ_nfets.
        Me.PorcBaseCalculoISS_nfets = PorcBaseCalculoISS_nfets
        Me.ValBaseCalculoISS_nfets = ValBaseCalculoISS_nfets
        Me.PorcBaseCalculoIRRF_nfets = PorcBaseCalculoIRRF_nfets
        Me.ValBaseCalculoIRRF_nfets = ValBaseCalculoIRRF_nfets
        Me.PorcBaseCalculoPIS_nfets = PorcBaseCalculoPIS_nfets
        Me.ValBaseCalculoPIS_nfets = ValBaseCalculoPIS_nfets
        Me.PorcBaseCalculoCOFINS_nfets = PorcBaseCalculoCOFINS_nfets
        Me.ValBaseCalculoCOFINS_nfets = ValBaseCalculoCOFINS_nfets
        Me.PorcBaseCalculoCSSL_nfets = PorcBaseCalculoCSSL_nfets
        Me.ValBaseCalculoCSSL_nfets = ValBaseCalculoCSSL_nfets
        Me.PorcBaseCalculoINSS_nfets = PorcBaseCalculoINSS_nfets
        Me.ValBaseCalculoINSS_nfets = ValBaseCalculoINSS_nfets
        ' Stored as given; nothing in this class subtracts it from ValIRRF_nfets or from any IRRF
        ' base.
        Me.ValParcDeduzirIRRF_nfets = ValParcDeduzirIRRF_nfets
        ' The PIS and COFINS credit base and amount are kept apart from ValBaseCalculoPIS_nfets,
        ' ValPIS_nfets and their COFINS counterparts. The class never compares or syncs them.
        Me.ValBasePisCredito_nfets = ValBasePisCredito_nfets
        Me.ValPisCredito_nfets = ValPisCredito_nfets
        Me.ValBaseCofinsCredito_nfets = ValBaseCofinsCredito_nfets
        Me.ValCofinsCredito_nfets = ValCofinsCredito_nfets
        ' Each NumCimp argument is a plain Integer widened into a Nullable field, so after this
        ' constructor all nine NumCimp properties hold a value and can be read without error.
        Me.NumCimpISS_nfets = NumCimpISS_nfets
        Me.NumCimpIRRF_nfets = NumCimpIRRF_nfets
        Me.NumCimpPIS_nfets = NumCimpPIS_nfets
        Me.NumCimpCOFINS_nfets = NumCimpCOFINS_nfets
        Me.NumCimpCSLL_nfets = NumCimpCSLL_nfets
        Me.NumCimpINSS_nfets = NumCimpINSS_nfets
        ' The additional-INSS group arrives as origin, base percentage, rate, deduct flag, type,
        ' amount, base amount. This order differs from the rate, origin, amount, flag order used
        ' for IRRF through INSS.
        Me.OrigemBaseCalcINSSAdicional_nfets = OrigemBaseCalcINSSAdicional_nfets
        Me.PorcBaseCalculoINSSAdicional_nfets = PorcBaseCalculoINSSAdicional_nfets
        Me.PorcINSSAdicional_nfets = PorcINSSAdicional_nfets
        Me.DeduzirNfINSSAdicional_nfets = DeduzirNfINSSAdicional_nfets
        ' TipoINSSAdicional_nfets has a Nullable(Of Byte) field, so this assignment is what makes
        ' it safe to read afterwards.
        Me.TipoINSSAdicional_nfets = TipoINSSAdicional_nfets
        Me.ValINSSAdicional_nfets = ValINSSAdicional_nfets
        Me.ValBaseCalculoINSSAdicional_nfets = ValBaseCalculoINSSAdicional_nfets
        ' Six independent XML-difference flags follow in the order ISS, IRRF, PIS, COFINS, CSLL,
        ' INSS. There is no such flag for CBS or either IBS.
        Me.ISSPossuiDiferencaXML_nfets = ISSPossuiDiferencaXML_nfets
        Me.IRRFPossuiDiferencaXML_nfets = IRRFPossuiDiferencaXML_nfets
        Me.PISPossuiDiferencaXML_nfets = PISPossuiDiferencaXML_nfets
        Me.COFINSPossuiDiferencaXML_nfets = COFINSPossuiDiferencaXML_nfets
        Me.CSLLPossuiDiferencaXML_nfets = CSLLPossuiDiferencaXML_nfets
        Me.INSSPossuiDiferencaXML_nfets = INSSPossuiDiferencaXML_nfets
        ' The CBS and IBS group has a nominal and an effective rate for CBS, for the UF and for
        ' the municipio. It has no origin, deduct or XML-difference members.
        Me.PorcCBS_nfets = PorcCBS_nfets
        Me.PorcCBSEfetiva_nfets = PorcCBSEfetiva_nfets
        Me.PorcIBSUF_nfets = PorcIBSUF_nfets
        Me.PorcIBSUFEfetiva_nfets = PorcIBSUFEfetiva_nfets
        Me.PorcIBSMunicipio_nfets = PorcIBSMunicipio_nfets
        Me.PorcIBSMunicipioEfetiva_nfets = PorcIBSMunicipioEfetiva_nfets
        ' One base amount is shared by CBS and both IBS amounts; there is no separate base field
        ' for each of them.
        Me.ValBaseCBSIBS_nfets = ValBaseCBSIBS_nfets
        Me.ValCBS_nfets = ValCBS_nfets
        Me.ValIBSUF_nfets = ValIBSUF_nfets
        Me.ValIBSMunicipio_nfets = ValIBSMunicipio_nfets
        ' These three NumCimp fields are Nullable too, and this constructor always gives them a
        ' value.
        Me.NumCimpCBS_nfets = NumCimpCBS_nfets
        Me.NumCimpIBSUF_nfets = NumCimpIBSUF_nfets
        Me.NumCimpIBSMun_nfets = NumCimpIBSMun_nfets
        ' The reduction percentages are stored next to the effective rates, but nothing here
        ' derives an effective rate from a nominal rate and a reduction. Keeping them consistent
        ' is up to whoever fills the object.
        Me.PorcentReducaoCBS_nfets = PorcentReducaoCBS_nfets
        Me.PorcentReducaoIBS_nfets = PorcentReducaoIBS_nfets
        ' These are the last three positional parameters. The code strings stay Nothing if Nothing
        ' is passed.
        Me.CodImpostoCBS_nfets = CodImpostoCBS_nfets
        Me.CodImpostoIBSUF_nfets = CodImpostoIBSUF_nfets
        Me.CodImpostoIBSMun_nfets = CodImpostoIBSMun_nfets
    End Sub

#End Region

#Region "Propriedades"

    ''' <summary>
    ''' Protected, so derived classes can write it directly and skip any overridden setter. Short
    ''' holds -32768 to 32767, so a caller converting a larger Integer gets an OverflowException
    ''' before the setter runs.
    ''' </summary>
    Protected _Empresa_nfets As Short
	''' <summary>
	''' Empresa_nfets stores the Empresa_nfets property value.
	''' </summary>
	Public Overridable Property Empresa_nfets() As Short
		Get
            Return Me._Empresa_nfets
		End Get
		Set(ByVal value As Short)
            Me._Empresa_nfets = value
		End Set
	End Property

    ''' <summary>
    ''' Plain Integer; after the parameterless constructor it reads 0. A record built that way is
    ''' indistinguishable from one whose number really is 0.
    ''' </summary>
    Protected _NumNfe_nfets As Integer
    ''' <summary>
    ''' NumNfe_nfets stores the NumNfe_nfets property value.
    ''' </summary>
    Public Overridable Property NumNfe_nfets() As Integer
        Get
            Return Me._NumNfe_nfets
        End Get
        Set(ByVal value As Integer)
            Me._NumNfe_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' The field is Nullable(Of Byte) while the property is plain Byte. The getter's implicit
    ''' narrowing conversion compiles only with Option Strict off, and it throws
    ''' InvalidOperationException while the field has no value.
    ''' </summary>
    Protected _ISSNota_nfets As Nullable(Of Byte)
    ''' <summary>
    ''' ISSNota_nfets stores the ISSNota_nfets property value.
    ''' </summary>
    Public Overridable Property ISSNota_nfets() As Byte
        Get
            ' Example: after New(), reading this property throws; after ISSNota_nfets = 1, the
            ' field has value 1 and the getter returns 1.
            Return Me._ISSNota_nfets
        End Get
        Set(ByVal value As Byte)
            ' Widening a Byte to Nullable(Of Byte) always yields a value, so no setter call can
            ' empty the field again. Only code that writes the Protected field directly can.
            Me._ISSNota_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' The only rate field declared Nullable. Every other Porc field is a plain Double that reads 0
    ''' by default, so only this rate can be in the empty state.
    ''' </summary>
    Protected _PorcISS_nfets As Nullable(Of Double)
    ''' <summary>
    ''' PorcISS_nfets stores the PorcISS_nfets property value.
    ''' </summary>
    Public Overridable Property PorcISS_nfets() As Double
        Get
            ' The Nullable(Of Double) to Double conversion throws InvalidOperationException when
            ' the field is empty, just as the ISSNota getter does.
            Return Me._PorcISS_nfets
        End Get
        Set(ByVal value As Double)
            Me._PorcISS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Double with no rounding, so amounts keep whatever binary fraction the caller supplies;
    ''' 0.1 plus 0.2 stored here reads back as 0.30000000000000004.
    ''' </summary>
    Protected _ValTotServ_nfets As Double
    ''' <summary>
    ''' ValTotServ_nfets stores the ValTotServ_nfets property value.
    ''' </summary>
    Public Overridable Property ValTotServ_nfets() As Double
        Get
            Return Me._ValTotServ_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValTotServ_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Byte, so the stored origin is limited to 0 through 255. This class gives no meaning to any
    ''' particular value.
    ''' </summary>
    Protected _OrigemBaseCalcISS_nfets As Byte
    ''' <summary>
    ''' OrigemBaseCalcISS_nfets stores the OrigemBaseCalcISS_nfets property value.
    ''' </summary>
    Public Overridable Property OrigemBaseCalcISS_nfets() As Byte
        Get
            Return Me._OrigemBaseCalcISS_nfets
        End Get
        Set(ByVal value As Byte)
            Me._OrigemBaseCalcISS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given; nothing multiplies PorcISS_nfets by a base to check it. Example: with
    ''' PorcISS 5 and ValBaseCalculoISS 1000, ValISS still reads whatever was last set, 0 after
    ''' New().
    ''' </summary>
    Protected _ValISS_nfets As Double
    ''' <summary>
    ''' ValISS_nfets stores the ValISS_nfets property value.
    ''' </summary>
    Public Overridable Property ValISS_nfets() As Double
        Get
            Return Me._ValISS_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValISS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to False after the parameterless constructor; no member of this class reads it or
    ''' changes any amount based on it.
    ''' </summary>
    Protected _DeduzirNfISS_nfets As Boolean
    ''' <summary>
    ''' DeduzirNfISS_nfets stores the DeduzirNfISS_nfets property value.
    ''' </summary>
    Public Overridable Property DeduzirNfISS_nfets() As Boolean
        Get
            Return Me._DeduzirNfISS_nfets
        End Get
        Set(ByVal value As Boolean)
            Me._DeduzirNfISS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike PorcISS_nfets this field is a plain Double, so it reads 0 by default and never throws
    ''' on read.
    ''' </summary>
    Protected _PorcIRRF_nfets As Double
    ''' <summary>
    ''' PorcIRRF_nfets stores the PorcIRRF_nfets property value.
    ''' </summary>
    Public Overridable Property PorcIRRF_nfets() As Double
        Get
            Return Me._PorcIRRF_nfets
        End Get
        Set(ByVal value As Double)
            Me._PorcIRRF_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Byte range 0 to 255, same as the other origin fields; values are stored without checking.
    ''' </summary>
    Protected _OrigemBaseCalcIRRF_nfets As Byte
    ''' <summary>
    ''' OrigemBaseCalcIRRF_nfets stores the OrigemBaseCalcIRRF_nfets property value.
    ''' </summary>
    Public Overridable Property OrigemBaseCalcIRRF_nfets() As Byte
        Get
            Return Me._OrigemBaseCalcIRRF_nfets
        End Get
        Set(ByVal value As Byte)
            Me._OrigemBaseCalcIRRF_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Independent of ValParcDeduzirIRRF_nfets; setting one never updates the other.
    ''' </summary>
    Protected _ValIRRF_nfets As Double
    ''' <summary>
    ''' ValIRRF_nfets stores the ValIRRF_nfets property value.
    ''' </summary>
    Public Overridable Property ValIRRF_nfets() As Double
        Get
            Return Me._ValIRRF_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValIRRF_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Boolean default False; only the setter or the full constructor changes it.
    ''' </summary>
    Protected _DeduzirNfIRRF_nfets As Boolean
    ''' <summary>
    ''' DeduzirNfIRRF_nfets stores the DeduzirNfIRRF_nfets property value.
    ''' </summary>
    Public Overridable Property DeduzirNfIRRF_nfets() As Boolean
        Get
            Return Me._DeduzirNfIRRF_nfets
        End Get
        Set(ByVal value As Boolean)
            Me._DeduzirNfIRRF_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' PIS rate stored raw; whether it is a fraction or a percentage is not settled by this class.
    ''' </summary>
    Protected _PorcPIS_nfets As Double
    ''' <summary>
    ''' PorcPIS_nfets stores the PorcPIS_nfets property value.
    ''' </summary>
    Public Overridable Property PorcPIS_nfets() As Double
        Get
            Return Me._PorcPIS_nfets
        End Get
        Set(ByVal value As Double)
            Me._PorcPIS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Same Byte range and lack of checks as the other origin fields.
    ''' </summary>
    Protected _OrigemBaseCalcPIS_nfets As Byte
    ''' <summary>
    ''' OrigemBaseCalcPIS_nfets stores the OrigemBaseCalcPIS_nfets property value.
    ''' </summary>
    Public Overridable Property OrigemBaseCalcPIS_nfets() As Byte
        Get
            Return Me._OrigemBaseCalcPIS_nfets
        End Get
        Set(ByVal value As Byte)
            Me._OrigemBaseCalcPIS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Kept apart from ValPisCredito_nfets; a maintainer reading totals must pick the intended one
    ''' explicitly.
    ''' </summary>
    Protected _ValPIS_nfets As Double
    ''' <summary>
    ''' ValPIS_nfets stores the ValPIS_nfets property value.
    ''' </summary>
    Public Overridable Property ValPIS_nfets() As Double
        Get
            Return Me._ValPIS_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValPIS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Default False, with no dependent logic inside this class.
    ''' </summary>
    Protected _DeduzirNfPIS_nfets As Boolean
    ''' <summary>
    ''' DeduzirNfPIS_nfets stores the DeduzirNfPIS_nfets property value.
    ''' </summary>
    Public Overridable Property DeduzirNfPIS_nfets() As Boolean
        Get
            Return Me._DeduzirNfPIS_nfets
        End Get
        Set(ByVal value As Boolean)
            Me._DeduzirNfPIS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Double; the default is 0.
    ''' </summary>
    Protected _PorcCOFINS_nfets As Double
    ''' <summary>
    ''' PorcCOFINS_nfets stores the PorcCOFINS_nfets property value.
    ''' </summary>
    Public Overridable Property PorcCOFINS_nfets() As Double
        Get
            Return Me._PorcCOFINS_nfets
        End Get
        Set(ByVal value As Double)
            Me._PorcCOFINS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Byte origin, 0 to 255, stored unchecked.
    ''' </summary>
    Protected _OrigemBaseCalcCOFINS_nfets As Byte
    ''' <summary>
    ''' OrigemBaseCalcCOFINS_nfets stores the OrigemBaseCalcCOFINS_nfets property value.
    ''' </summary>
    Public Overridable Property OrigemBaseCalcCOFINS_nfets() As Byte
        Get
            Return Me._OrigemBaseCalcCOFINS_nfets
        End Get
        Set(ByVal value As Byte)
            Me._OrigemBaseCalcCOFINS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Kept apart from ValCofinsCredito_nfets, with no syncing between the two.
    ''' </summary>
    Protected _ValCOFINS_nfets As Double
    ''' <summary>
    ''' ValCOFINS_nfets stores the ValCOFINS_nfets property value.
    ''' </summary>
    Public Overridable Property ValCOFINS_nfets() As Double
        Get
            Return Me._ValCOFINS_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValCOFINS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Default False; changing it alters no other property.
    ''' </summary>
    Protected _DeduzirNfCOFINS_nfets As Boolean
    ''' <summary>
    ''' DeduzirNfCOFINS_nfets stores the DeduzirNfCOFINS_nfets property value.
    ''' </summary>
    Public Overridable Property DeduzirNfCOFINS_nfets() As Boolean
        Get
            Return Me._DeduzirNfCOFINS_nfets
        End Get
        Set(ByVal value As Boolean)
            Me._DeduzirNfCOFINS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' CSSL spelling; the matching NumCimp and XML-flag members use CSLL.
    ''' </summary>
    Protected _PorcCSSL_nfets As Double
    ''' <summary>
    ''' PorcCSSL_nfets stores the PorcCSSL_nfets property value.
    ''' </summary>
    Public Overridable Property PorcCSSL_nfets() As Double
        Get
            Return Me._PorcCSSL_nfets
        End Get
        Set(ByVal value As Double)
            Me._PorcCSSL_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Byte origin for the CSSL group, stored unchecked.
    ''' </summary>
    Protected _OrigemBaseCalcCSSL_nfets As Byte
    ''' <summary>
    ''' OrigemBaseCalcCSSL_nfets stores the OrigemBaseCalcCSSL_nfets property value.
    ''' </summary>
    Public Overridable Property OrigemBaseCalcCSSL_nfets() As Byte
        Get
            Return Me._OrigemBaseCalcCSSL_nfets
        End Get
        Set(ByVal value As Byte)
            Me._OrigemBaseCalcCSSL_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Double, default 0, unrelated in code to PorcCSSL_nfets or ValBaseCalculoCSSL_nfets.
    ''' </summary>
    Protected _ValCSSL_nfets As Double
    ''' <summary>
    ''' ValCSSL_nfets stores the ValCSSL_nfets property value.
    ''' </summary>
    Public Overridable Property ValCSSL_nfets() As Double
        Get
            Return Me._ValCSSL_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValCSSL_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Default False; no member reads it.
    ''' </summary>
    Protected _DeduzirNfCSSL_nfets As Boolean
    ''' <summary>
    ''' DeduzirNfCSSL_nfets stores the DeduzirNfCSSL_nfets property value.
    ''' </summary>
    Public Overridable Property DeduzirNfCSSL_nfets() As Boolean
        Get
            Return Me._DeduzirNfCSSL_nfets
        End Get
        Set(ByVal value As Boolean)
            Me._DeduzirNfCSSL_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Double; the separate additional-INSS rate lives in PorcINSSAdicional_nfets.
    ''' </summary>
    Protected _PorcINSS_nfets As Double
    ''' <summary>
    ''' PorcINSS_nfets stores the PorcINSS_nfets property value.
    ''' </summary>
    Public Overridable Property PorcINSS_nfets() As Double
        Get
            Return Me._PorcINSS_nfets
        End Get
        Set(ByVal value As Double)
            Me._PorcINSS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Byte origin, independent of OrigemBaseCalcINSSAdicional_nfets.
    ''' </summary>
    Protected _OrigemBaseCalcINSS_nfets As Byte
    ''' <summary>
    ''' OrigemBaseCalcINSS_nfets stores the OrigemBaseCalcINSS_nfets property value.
    ''' </summary>
    Public Overridable Property OrigemBaseCalcINSS_nfets() As Byte
        Get
            Return Me._OrigemBaseCalcINSS_nfets
        End Get
        Set(ByVal value As Byte)
            Me._OrigemBaseCalcINSS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Independent of ValINSSAdicional_nfets; the class never sums the two.
    ''' </summary>
    Protected _ValINSS_nfets As Double
    ''' <summary>
    ''' ValINSS_nfets stores the ValINSS_nfets property value.
    ''' </summary>
    Public Overridable Property ValINSS_nfets() As Double
        Get
            Return Me._ValINSS_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValINSS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Independent of DeduzirNfINSSAdicional_nfets; each flag is set on its own.
    ''' </summary>
    Protected _DeduzirNfINSS_nfets As Boolean
    ''' <summary>
    ''' DeduzirNfINSS_nfets stores the DeduzirNfINSS_nfets property value.
    ''' </summary>
    Public Overridable Property DeduzirNfINSS_nfets() As Boolean
        Get
            Return Me._DeduzirNfINSS_nfets
        End Get
        Set(ByVal value As Boolean)
            Me._DeduzirNfINSS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Double with no related members, default 0.
    ''' </summary>
    Protected _ValBenSociais_nfets As Double
    ''' <summary>
    ''' ValBenSociais_nfets stores the ValBenSociais_nfets property value.
    ''' </summary>
    Public Overridable Property ValBenSociais_nfets() As Double
        Get
            Return Me._ValBenSociais_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValBenSociais_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' String reference, Nothing after the parameterless constructor. Nothing and an empty string
    ''' stay distinct, so code comparing codes must handle both.
    ''' </summary>
    Protected _CodImpostoIRRF_nfets As String
    ''' <summary>
    ''' CodImpostoIRRF_nfets stores the CodImpostoIRRF_nfets property value.
    ''' </summary>
    Public Overridable Property CodImpostoIRRF_nfets() As String
        Get
            Return Me._CodImpostoIRRF_nfets
        End Get
        Set(ByVal value As String)
            Me._CodImpostoIRRF_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Same String behaviour: Nothing by default and stored exactly as passed, including
    ''' surrounding spaces.
    ''' </summary>
    Protected _CodImpostoPIS_nfets As String
    ''' <summary>
    ''' CodImpostoPIS_nfets stores the CodImpostoPIS_nfets property value.
    ''' </summary>
    Public Overridable Property CodImpostoPIS_nfets() As String
        Get
            Return Me._CodImpostoPIS_nfets
        End Get
        Set(ByVal value As String)
            Me._CodImpostoPIS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as passed, with no trimming or length check.
    ''' </summary>
    Protected _CodImpostoCOFINS_nfets As String
    ''' <summary>
    ''' CodImpostoCOFINS_nfets stores the CodImpostoCOFINS_nfets property value.
    ''' </summary>
    Public Overridable Property CodImpostoCOFINS_nfets() As String
        Get
            Return Me._CodImpostoCOFINS_nfets
        End Get
        Set(ByVal value As String)
            Me._CodImpostoCOFINS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' CSSL spelling, matching PorcCSSL_nfets.
    ''' </summary>
    Protected _CodImpostoCSSL_nfets As String
    ''' <summary>
    ''' CodImpostoCSSL_nfets stores the CodImpostoCSSL_nfets property value.
    ''' </summary>
    Public Overridable Property CodImpostoCSSL_nfets() As String
        Get
            Return Me._CodImpostoCSSL_nfets
        End Get
        Set(ByVal value As String)
            Me._CodImpostoCSSL_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as passed; Nothing by default.
    ''' </summary>
    Protected _CodImpostoINSS_nfets As String
    ''' <summary>
    ''' CodImpostoINSS_nfets stores the CodImpostoINSS_nfets property value.
    ''' </summary>
    Public Overridable Property CodImpostoINSS_nfets() As String
        Get
            Return Me._CodImpostoINSS_nfets
        End Get
        Set(ByVal value As String)
            Me._CodImpostoINSS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Last of the first code block in constructor order, even though ISS is first among the rates.
    ''' </summary>
    Protected _CodImpostoISS_nfets As String
    ''' <summary>
    ''' CodImpostoISS_nfets stores the CodImpostoISS_nfets property value.
    ''' </summary>
    Public Overridable Property CodImpostoISS_nfets() As String
        Get
            Return Me._CodImpostoISS_nfets
        End Get
        Set(ByVal value As String)
            Me._CodImpostoISS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' The percentage of the base is stored on its own. Example: with PorcBaseCalculoISS 50 and
    ''' ValTotServ 1000, ValBaseCalculoISS still reads its own stored value, not 500.
    ''' </summary>
    Protected _PorcBaseCalculoISS_nfets As Double
    ''' <summary>
    ''' PorcBaseCalculoISS_nfets stores the PorcBaseCalculoISS_nfets property value.
    ''' </summary>
    Public Overridable Property PorcBaseCalculoISS_nfets() As Double
        Get
            Return Me._PorcBaseCalculoISS_nfets
        End Get
        Set(ByVal value As Double)
            Me._PorcBaseCalculoISS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Double, default 0, never recomputed from ValTotServ_nfets or PorcBaseCalculoISS_nfets.
    ''' </summary>
    Protected _ValBaseCalculoISS_nfets As Double
    ''' <summary>
    ''' ValBaseCalculoISS_nfets stores the ValBaseCalculoISS_nfets property value.
    ''' </summary>
    Public Overridable Property ValBaseCalculoISS_nfets() As Double
        Get
            Return Me._ValBaseCalculoISS_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValBaseCalculoISS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Stored unchanged, with no range limit, so values above 100 or below 0 are accepted.
    ''' </summary>
    Protected _PorcBaseCalculoIRRF_nfets As Double
    ''' <summary>
    ''' PorcBaseCalculoIRRF_nfets stores the PorcBaseCalculoIRRF_nfets property value.
    ''' </summary>
    Public Overridable Property PorcBaseCalculoIRRF_nfets() As Double
        Get
            Return Me._PorcBaseCalculoIRRF_nfets
        End Get
        Set(ByVal value As Double)
            Me._PorcBaseCalculoIRRF_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Independent amount; it never follows changes to PorcBaseCalculoIRRF_nfets.
    ''' </summary>
    Protected _ValBaseCalculoIRRF_nfets As Double
    ''' <summary>
    ''' ValBaseCalculoIRRF_nfets stores the ValBaseCalculoIRRF_nfets property value.
    ''' </summary>
    Public Overridable Property ValBaseCalculoIRRF_nfets() As Double
        Get
            Return Me._ValBaseCalculoIRRF_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValBaseCalculoIRRF_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Stored unchanged, with no range limit.
    ''' </summary>
    Protected _PorcBaseCalculoPIS_nfets As Double
    ''' <summary>
    ''' PorcBaseCalculoPIS_nfets stores the PorcBaseCalculoPIS_nfets property value.
    ''' </summary>
    Public Overridable Property PorcBaseCalculoPIS_nfets() As Double
        Get
            Return Me._PorcBaseCalculoPIS_nfets
        End Get
        Set(ByVal value As Double)
            Me._PorcBaseCalculoPIS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Kept apart from ValBasePisCredito_nfets.
    ''' </summary>
    Protected _ValBaseCalculoPIS_nfets As Double
    ''' <summary>
    ''' ValBaseCalculoPIS_nfets stores the ValBaseCalculoPIS_nfets property value.
    ''' </summary>
    Public Overridable Property ValBaseCalculoPIS_nfets() As Double
        Get
            Return Me._ValBaseCalculoPIS_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValBaseCalculoPIS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Stored unchanged, with no range limit.
    ''' </summary>
    Protected _PorcBaseCalculoCOFINS_nfets As Double
    ''' <summary>
    ''' PorcBaseCalculoCOFINS_nfets stores the PorcBaseCalculoCOFINS_nfets property value.
    ''' </summary>
    Public Overridable Property PorcBaseCalculoCOFINS_nfets() As Double
        Get
            Return Me._PorcBaseCalculoCOFINS_nfets
        End Get
        Set(ByVal value As Double)
            Me._PorcBaseCalculoCOFINS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Kept apart from ValBaseCofinsCredito_nfets.
    ''' </summary>
    Protected _ValBaseCalculoCOFINS_nfets As Double
    ''' <summary>
    ''' ValBaseCalculoCOFINS_nfets stores the ValBaseCalculoCOFINS_nfets property value.
    ''' </summary>
    Public Overridable Property ValBaseCalculoCOFINS_nfets() As Double
        Get
            Return Me._ValBaseCalculoCOFINS_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValBaseCalculoCOFINS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' CSSL spelling, consistent with the other CSSL rate members.
    ''' </summary>
    Protected _PorcBaseCalculoCSSL_nfets As Double
    ''' <summary>
    ''' PorcBaseCalculoCSSL_nfets stores the PorcBaseCalculoCSSL_nfets property value.
    ''' </summary>
    Public Overridable Property PorcBaseCalculoCSSL_nfets() As Double
        Get
            Return Me._PorcBaseCalculoCSSL_nfets
        End Get
        Set(ByVal value As Double)
            Me._PorcBaseCalculoCSSL_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Independent amount, default 0.
    ''' </summary>
    Protected _ValBaseCalculoCSSL_nfets As Double
    ''' <summary>
    ''' ValBaseCalculoCSSL_nfets stores the ValBaseCalculoCSSL_nfets property value.
    ''' </summary>
    Public Overridable Property ValBaseCalculoCSSL_nfets() As Double
        Get
            Return Me._ValBaseCalculoCSSL_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValBaseCalculoCSSL_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Separate from PorcBaseCalculoINSSAdicional_nfets.
    ''' </summary>
    Protected _PorcBaseCalculoINSS_nfets As Double
    ''' <summary>
    ''' PorcBaseCalculoINSS_nfets stores the PorcBaseCalculoINSS_nfets property value.
    ''' </summary>
    Public Overridable Property PorcBaseCalculoINSS_nfets() As Double
        Get
            Return Me._PorcBaseCalculoINSS_nfets
        End Get
        Set(ByVal value As Double)
            Me._PorcBaseCalculoINSS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Separate from ValBaseCalculoINSSAdicional_nfets.
    ''' </summary>
    Protected _ValBaseCalculoINSS_nfets As Double
    ''' <summary>
    ''' ValBaseCalculoINSS_nfets stores the ValBaseCalculoINSS_nfets property value.
    ''' </summary>
    Public Overridable Property ValBaseCalculoINSS_nfets() As Double
        Get
            Return Me._ValBaseCalculoINSS_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValBaseCalculoINSS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as passed; no member applies it to any IRRF value.
    ''' </summary>
    Protected _ValParcDeduzirIRRF_nfets As Double
    ''' <summary>
    ''' ValParcDeduzirIRRF_nfets stores the ValParcDeduzirIRRF_nfets property value.
    ''' </summary>
    Public Overridable Property ValParcDeduzirIRRF_nfets() As Double
        Get
            Return Me._ValParcDeduzirIRRF_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValParcDeduzirIRRF_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Credit base for PIS, default 0 and independent of the PIS calculation base.
    ''' </summary>
    Protected _ValBasePisCredito_nfets As Double
    ''' <summary>
    ''' ValBasePisCredito_nfets stores the ValBasePisCredito_nfets property value.
    ''' </summary>
    Public Overridable Property ValBasePisCredito_nfets() As Double
        Get
            Return Me._ValBasePisCredito_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValBasePisCredito_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Credit amount for PIS, never derived from ValBasePisCredito_nfets here.
    ''' </summary>
    Protected _ValPisCredito_nfets As Double
    ''' <summary>
    ''' ValPisCredito_nfets stores the ValPisCredito_nfets property value.
    ''' </summary>
    Public Overridable Property ValPisCredito_nfets() As Double
        Get
            Return Me._ValPisCredito_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValPisCredito_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Credit base for COFINS, default 0.
    ''' </summary>
    Protected _ValBaseCofinsCredito_nfets As Double
    ''' <summary>
    ''' ValBaseCofinsCredito_nfets stores the ValBaseCofinsCredito_nfets property value.
    ''' </summary>
    Public Overridable Property ValBaseCofinsCredito_nfets() As Double
        Get
            Return Me._ValBaseCofinsCredito_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValBaseCofinsCredito_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Credit amount for COFINS, never derived from its credit base.
    ''' </summary>
    Protected _ValCofinsCredito_nfets As Double
    ''' <summary>
    ''' ValCofinsCredito_nfets stores the ValCofinsCredito_nfets property value.
    ''' </summary>
    Public Overridable Property ValCofinsCredito_nfets() As Double
        Get
            Return Me._ValCofinsCredito_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValCofinsCredito_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Integer) behind an Integer property. The getter throws InvalidOperationException
    ''' until a value is set, which after the parameterless constructor means until this setter
    ''' runs.
    ''' </summary>
    Protected _NumCimpISS_nfets As Nullable(Of Integer)
    ''' <summary>
    ''' NumCimpISS_nfets stores the NumCimpISS_nfets property value.
    ''' </summary>
    Public Overridable Property NumCimpISS_nfets() As Integer
        Get
            ' Reading converts the Nullable to Integer; an empty field raises rather than
            ' returning 0.
            Return Me._NumCimpISS_nfets
        End Get
        Set(ByVal value As Integer)
            ' Any Integer passed, including 0, leaves the field with a value.
            Me._NumCimpISS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Same Nullable pattern as NumCimpISS_nfets: set before reading.
    ''' </summary>
    Protected _NumCimpIRRF_nfets As Nullable(Of Integer)
    ''' <summary>
    ''' NumCimpIRRF_nfets stores the NumCimpIRRF_nfets property value.
    ''' </summary>
    Public Overridable Property NumCimpIRRF_nfets() As Integer
        Get
            Return Me._NumCimpIRRF_nfets
        End Get
        Set(ByVal value As Integer)
            Me._NumCimpIRRF_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Same Nullable pattern: set before reading.
    ''' </summary>
    Protected _NumCimpPIS_nfets As Nullable(Of Integer)
    ''' <summary>
    ''' NumCimpPIS_nfets stores the NumCimpPIS_nfets property value.
    ''' </summary>
    Public Overridable Property NumCimpPIS_nfets() As Integer
        Get
            Return Me._NumCimpPIS_nfets
        End Get
        Set(ByVal value As Integer)
            Me._NumCimpPIS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Same Nullable pattern: set before reading.
    ''' </summary>
    Protected _NumCimpCOFINS_nfets As Nullable(Of Integer)
    ''' <summary>
    ''' NumCimpCOFINS_nfets stores the NumCimpCOFINS_nfets property value.
    ''' </summary>
    Public Overridable Property NumCimpCOFINS_nfets() As Integer
        Get
            Return Me._NumCimpCOFINS_nfets
        End Get
        Set(ByVal value As Integer)
            Me._NumCimpCOFINS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' CSLL spelling here, while the rate, amount and code members use CSSL.
    ''' </summary>
    Protected _NumCimpCSLL_nfets As Nullable(Of Integer)
    ''' <summary>
    ''' NumCimpCSLL_nfets stores the NumCimpCSLL_nfets property value.
    ''' </summary>
    Public Overridable Property NumCimpCSLL_nfets() As Integer
        Get
            Return Me._NumCimpCSLL_nfets
        End Get
        Set(ByVal value As Integer)
            Me._NumCimpCSLL_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Same Nullable pattern: set before reading.
    ''' </summary>
    Protected _NumCimpINSS_nfets As Nullable(Of Integer)
    ''' <summary>
    ''' NumCimpINSS_nfets stores the NumCimpINSS_nfets property value.
    ''' </summary>
    Public Overridable Property NumCimpINSS_nfets() As Integer
        Get
            Return Me._NumCimpINSS_nfets
        End Get
        Set(ByVal value As Integer)
            Me._NumCimpINSS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Byte origin for the additional INSS, independent of OrigemBaseCalcINSS_nfets.
    ''' </summary>
    Protected _OrigemBaseCalcINSSAdicional_nfets As Byte
    ''' <summary>
    ''' OrigemBaseCalcINSSAdicional_nfets stores the OrigemBaseCalcINSSAdicional_nfets property value.
    ''' </summary>
    Public Overridable Property OrigemBaseCalcINSSAdicional_nfets() As Byte
        Get
            Return Me._OrigemBaseCalcINSSAdicional_nfets
        End Get
        Set(ByVal value As Byte)
            Me._OrigemBaseCalcINSSAdicional_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Percentage of base stored on its own; ValBaseCalculoINSSAdicional_nfets is not derived from
    ''' it.
    ''' </summary>
    Protected _PorcBaseCalculoINSSAdicional_nfets As Double
    ''' <summary>
    ''' PorcBaseCalculoINSSAdicional_nfets stores the PorcBaseCalculoINSSAdicional_nfets property value.
    ''' </summary>
    Public Overridable Property PorcBaseCalculoINSSAdicional_nfets() As Double
        Get
            Return Me._PorcBaseCalculoINSSAdicional_nfets
        End Get
        Set(ByVal value As Double)
            Me._PorcBaseCalculoINSSAdicional_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Additional rate stored raw, independent of PorcINSS_nfets.
    ''' </summary>
    Protected _PorcINSSAdicional_nfets As Double
    ''' <summary>
    ''' PorcINSSAdicional_nfets stores the PorcINSSAdicional_nfets property value.
    ''' </summary>
    Public Overridable Property PorcINSSAdicional_nfets() As Double
        Get
            Return Me._PorcINSSAdicional_nfets
        End Get
        Set(ByVal value As Double)
            Me._PorcINSSAdicional_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Default False, with no dependent logic.
    ''' </summary>
    Protected _DeduzirNfINSSAdicional_nfets As Boolean
    ''' <summary>
    ''' DeduzirNfINSSAdicional_nfets stores the DeduzirNfINSSAdicional_nfets property value.
    ''' </summary>
    Public Overridable Property DeduzirNfINSSAdicional_nfets() As Boolean
        Get
            Return Me._DeduzirNfINSSAdicional_nfets
        End Get
        Set(ByVal value As Boolean)
            Me._DeduzirNfINSSAdicional_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' The only Byte field besides ISSNota declared Nullable. Reading it before any set throws
    ''' InvalidOperationException.
    ''' </summary>
    Protected _TipoINSSAdicional_nfets As Nullable(Of Byte)
    ''' <summary>
    ''' TipoINSSAdicional_nfets stores the TipoINSSAdicional_nfets property value.
    ''' </summary>
    Public Overridable Property TipoINSSAdicional_nfets() As Byte
        Get
            ' The getter converts the Nullable to Byte and fails when no value is held.
            Return Me._TipoINSSAdicional_nfets
        End Get
        Set(ByVal value As Byte)
            ' Setting any Byte, 0 through 255, leaves the field with a value.
            Me._TipoINSSAdicional_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Independent of ValINSS_nfets; totals that need both must add them outside this class.
    ''' </summary>
    Protected _ValINSSAdicional_nfets As Double
    ''' <summary>
    ''' ValINSSAdicional_nfets stores the ValINSSAdicional_nfets property value.
    ''' </summary>
    Public Overridable Property ValINSSAdicional_nfets() As Double
        Get
            Return Me._ValINSSAdicional_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValINSSAdicional_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Not derived from PorcBaseCalculoINSSAdicional_nfets or ValTotServ_nfets.
    ''' </summary>
    Protected _ValBaseCalculoINSSAdicional_nfets As Double
    ''' <summary>
    ''' ValBaseCalculoINSSAdicional_nfets stores the ValBaseCalculoINSSAdicional_nfets property value.
    ''' </summary>
    Public Overridable Property ValBaseCalculoINSSAdicional_nfets() As Double
        Get
            Return Me._ValBaseCalculoINSSAdicional_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValBaseCalculoINSSAdicional_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Default False; nothing in this class compares any XML, and the flag is only what callers
    ''' store.
    ''' </summary>
    Protected _ISSPossuiDiferencaXML_nfets As Boolean
    ''' <summary>
    ''' ISSPossuiDiferencaXML_nfets stores the ISSPossuiDiferencaXML_nfets property value.
    ''' </summary>
    Public Overridable Property ISSPossuiDiferencaXML_nfets() As Boolean
        Get
            Return Me._ISSPossuiDiferencaXML_nfets
        End Get
        Set(ByVal value As Boolean)
            Me._ISSPossuiDiferencaXML_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Default False; set only through the setter or the full constructor.
    ''' </summary>
    Protected _IRRFPossuiDiferencaXML_nfets As Boolean
    ''' <summary>
    ''' IRRFPossuiDiferencaXML_nfets stores the IRRFPossuiDiferencaXML_nfets property value.
    ''' </summary>
    Public Overridable Property IRRFPossuiDiferencaXML_nfets() As Boolean
        Get
            Return Me._IRRFPossuiDiferencaXML_nfets
        End Get
        Set(ByVal value As Boolean)
            Me._IRRFPossuiDiferencaXML_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Default False.
    ''' </summary>
    Protected _PISPossuiDiferencaXML_nfets As Boolean
    ''' <summary>
    ''' PISPossuiDiferencaXML_nfets stores the PISPossuiDiferencaXML_nfets property value.
    ''' </summary>
    Public Overridable Property PISPossuiDiferencaXML_nfets() As Boolean
        Get
            Return Me._PISPossuiDiferencaXML_nfets
        End Get
        Set(ByVal value As Boolean)
            Me._PISPossuiDiferencaXML_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Default False.
    ''' </summary>
    Protected _COFINSPossuiDiferencaXML_nfets As Boolean
    ''' <summary>
    ''' COFINSPossuiDiferencaXML_nfets stores the COFINSPossuiDiferencaXML_nfets property value.
    ''' </summary>
    Public Overridable Property COFINSPossuiDiferencaXML_nfets() As Boolean
        Get
            Return Me._COFINSPossuiDiferencaXML_nfets
        End Get
        Set(ByVal value As Boolean)
            Me._COFINSPossuiDiferencaXML_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' CSLL spelling, as in NumCimpCSLL_nfets.
    ''' </summary>
    Protected _CSLLPossuiDiferencaXML_nfets As Boolean
    ''' <summary>
    ''' CSLLPossuiDiferencaXML_nfets stores the CSLLPossuiDiferencaXML_nfets property value.
    ''' </summary>
    Public Overridable Property CSLLPossuiDiferencaXML_nfets() As Boolean
        Get
            Return Me._CSLLPossuiDiferencaXML_nfets
        End Get
        Set(ByVal value As Boolean)
            Me._CSLLPossuiDiferencaXML_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Default False; the additional INSS has no flag of its own.
    ''' </summary>
    Protected _INSSPossuiDiferencaXML_nfets As Boolean
    ''' <summary>
    ''' INSSPossuiDiferencaXML_nfets stores the INSSPossuiDiferencaXML_nfets property value.
    ''' </summary>
    Public Overridable Property INSSPossuiDiferencaXML_nfets() As Boolean
        Get
            Return Me._INSSPossuiDiferencaXML_nfets
        End Get
        Set(ByVal value As Boolean)
            Me._INSSPossuiDiferencaXML_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Nominal CBS rate; PorcCBSEfetiva_nfets is stored beside it, not computed from it.
    ''' </summary>
    Protected _PorcCBS_nfets As Double
    ''' <summary>
    ''' PorcCBS_nfets stores the PorcCBS_nfets property value.
    ''' </summary>
    Public Overridable Property PorcCBS_nfets() As Double
        Get
            Return Me._PorcCBS_nfets
        End Get
        Set(ByVal value As Double)
            Me._PorcCBS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Effective rate kept independent of PorcCBS_nfets and PorcentReducaoCBS_nfets.
    ''' </summary>
    Protected _PorcCBSEfetiva_nfets As Double
    ''' <summary>
    ''' PorcCBSEfetiva_nfets stores the PorcCBSEfetiva_nfets property value.
    ''' </summary>
    Public Overridable Property PorcCBSEfetiva_nfets() As Double
        Get
            Return Me._PorcCBSEfetiva_nfets
        End Get
        Set(ByVal value As Double)
            Me._PorcCBSEfetiva_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Nominal IBS rate for the UF, plain Double, default 0.
    ''' </summary>
    Protected _PorcIBSUF_nfets As Double
    ''' <summary>
    ''' PorcIBSUF_nfets stores the PorcIBSUF_nfets property value.
    ''' </summary>
    Public Overridable Property PorcIBSUF_nfets() As Double
        Get
            Return Me._PorcIBSUF_nfets
        End Get
        Set(ByVal value As Double)
            Me._PorcIBSUF_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Effective UF rate, not derived from PorcIBSUF_nfets or PorcentReducaoIBS_nfets.
    ''' </summary>
    Protected _PorcIBSUFEfetiva_nfets As Double
    ''' <summary>
    ''' PorcIBSUFEfetiva_nfets stores the PorcIBSUFEfetiva_nfets property value.
    ''' </summary>
    Public Overridable Property PorcIBSUFEfetiva_nfets() As Double
        Get
            Return Me._PorcIBSUFEfetiva_nfets
        End Get
        Set(ByVal value As Double)
            Me._PorcIBSUFEfetiva_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Nominal municipio rate, plain Double, default 0.
    ''' </summary>
    Protected _PorcIBSMunicipio_nfets As Double
    ''' <summary>
    ''' PorcIBSMunicipio_nfets stores the PorcIBSMunicipio_nfets property value.
    ''' </summary>
    Public Overridable Property PorcIBSMunicipio_nfets() As Double
        Get
            Return Me._PorcIBSMunicipio_nfets
        End Get
        Set(ByVal value As Double)
            Me._PorcIBSMunicipio_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Effective municipio rate, stored independently like the other effective rates.
    ''' </summary>
    Protected _PorcIBSMunicipioEfetiva_nfets As Double
    ''' <summary>
    ''' PorcIBSMunicipioEfetiva_nfets stores the PorcIBSMunicipioEfetiva_nfets property value.
    ''' </summary>
    Public Overridable Property PorcIBSMunicipioEfetiva_nfets() As Double
        Get
            Return Me._PorcIBSMunicipioEfetiva_nfets
        End Get
        Set(ByVal value As Double)
            Me._PorcIBSMunicipioEfetiva_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' The one base shared by CBS and both IBS parts; changing it updates none of ValCBS_nfets,
    ''' ValIBSUF_nfets or ValIBSMunicipio_nfets.
    ''' </summary>
    Protected _ValBaseCBSIBS_nfets As Double
    ''' <summary>
    ''' ValBaseCBSIBS_nfets stores the ValBaseCBSIBS_nfets property value.
    ''' </summary>
    Public Overridable Property ValBaseCBSIBS_nfets() As Double
        Get
            Return Me._ValBaseCBSIBS_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValBaseCBSIBS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given; not recomputed from ValBaseCBSIBS_nfets and either CBS rate.
    ''' </summary>
    Protected _ValCBS_nfets As Double
    ''' <summary>
    ''' ValCBS_nfets stores the ValCBS_nfets property value.
    ''' </summary>
    Public Overridable Property ValCBS_nfets() As Double
        Get
            Return Me._ValCBS_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValCBS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given; the UF and municipio IBS amounts are never summed here.
    ''' </summary>
    Protected _ValIBSUF_nfets As Double
    ''' <summary>
    ''' ValIBSUF_nfets stores the ValIBSUF_nfets property value.
    ''' </summary>
    Public Overridable Property ValIBSUF_nfets() As Double
        Get
            Return Me._ValIBSUF_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValIBSUF_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given, default 0.
    ''' </summary>
    Protected _ValIBSMunicipio_nfets As Double
    ''' <summary>
    ''' ValIBSMunicipio_nfets stores the ValIBSMunicipio_nfets property value.
    ''' </summary>
    Public Overridable Property ValIBSMunicipio_nfets() As Double
        Get
            Return Me._ValIBSMunicipio_nfets
        End Get
        Set(ByVal value As Double)
            Me._ValIBSMunicipio_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Nullable(Of Integer) like every NumCimp field, so it must be set before reading.
    ''' </summary>
    Protected _NumCimpCBS_nfets As Nullable(Of Integer)
    ''' <summary>
    ''' NumCimpCBS_nfets stores the NumCimpCBS_nfets property value.
    ''' </summary>
    Public Overridable Property NumCimpCBS_nfets() As Integer
        Get
            Return Me._NumCimpCBS_nfets
        End Get
        Set(ByVal value As Integer)
            Me._NumCimpCBS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Same Nullable pattern: set before reading.
    ''' </summary>
    Protected _NumCimpIBSUF_nfets As Nullable(Of Integer)
    ''' <summary>
    ''' NumCimpIBSUF_nfets stores the NumCimpIBSUF_nfets property value.
    ''' </summary>
    Public Overridable Property NumCimpIBSUF_nfets() As Integer
        Get
            Return Me._NumCimpIBSUF_nfets
        End Get
        Set(ByVal value As Integer)
            Me._NumCimpIBSUF_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Same Nullable pattern: set before reading.
    ''' </summary>
    Protected _NumCimpIBSMun_nfets As Nullable(Of Integer)
    ''' <summary>
    ''' NumCimpIBSMun_nfets stores the NumCimpIBSMun_nfets property value.
    ''' </summary>
    Public Overridable Property NumCimpIBSMun_nfets() As Integer
        Get
            Return Me._NumCimpIBSMun_nfets
        End Get
        Set(ByVal value As Integer)
            Me._NumCimpIBSMun_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' A reduction percentage for CBS alone; nothing applies it to PorcCBS_nfets.
    ''' </summary>
    Protected _PorcentReducaoCBS_nfets As Double
    ''' <summary>
    ''' PorcentReducaoCBS_nfets stores the PorcentReducaoCBS_nfets property value.
    ''' </summary>
    Public Overridable Property PorcentReducaoCBS_nfets() As Double
        Get
            Return Me._PorcentReducaoCBS_nfets
        End Get
        Set(ByVal value As Double)
            Me._PorcentReducaoCBS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' A single reduction percentage for IBS, with no separate UF and municipio values.
    ''' </summary>
    Protected _PorcentReducaoIBS_nfets As Double
    ''' <summary>
    ''' PorcentReducaoIBS_nfets stores the PorcentReducaoIBS_nfets property value.
    ''' </summary>
    Public Overridable Property PorcentReducaoIBS_nfets() As Double
        Get
            Return Me._PorcentReducaoIBS_nfets
        End Get
        Set(ByVal value As Double)
            Me._PorcentReducaoIBS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' String, Nothing by default, stored as passed.
    ''' </summary>
    Protected _CodImpostoCBS_nfets As String
    ''' <summary>
    ''' CodImpostoCBS_nfets stores the CodImpostoCBS_nfets property value.
    ''' </summary>
    Public Overridable Property CodImpostoCBS_nfets() As String
        Get
            Return Me._CodImpostoCBS_nfets
        End Get
        Set(ByVal value As String)
            Me._CodImpostoCBS_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' String, Nothing by default, stored as passed.
    ''' </summary>
    Protected _CodImpostoIBSUF_nfets As String
    ''' <summary>
    ''' CodImpostoIBSUF_nfets stores the CodImpostoIBSUF_nfets property value.
    ''' </summary>
    Public Overridable Property CodImpostoIBSUF_nfets() As String
        Get
            Return Me._CodImpostoIBSUF_nfets
        End Get
        Set(ByVal value As String)
            Me._CodImpostoIBSUF_nfets = value
        End Set
    End Property

    ''' <summary>
    ''' Last member filled by the full constructor; Nothing by default.
    ''' </summary>
    Protected _CodImpostoIBSMun_nfets As String
    ''' <summary>
    ''' CodImpostoIBSMun_nfets stores the CodImpostoIBSMun_nfets property value.
    ''' </summary>
    Public Overridable Property CodImpostoIBSMun_nfets() As String
        Get
            Return Me._CodImpostoIBSMun_nfets
        End Get
        Set(ByVal value As String)
            Me._CodImpostoIBSMun_nfets = value
        End Set
    End Property


#End Region


#Region "Nomes de Colunas"

    ''' <summary>
    ''' Factory method for returning a column names object.
    ''' </summary>
    Public Function [ColumnNames]() As _NotaFiscalEntTotalServico.NotaFiscalEntTotalServicoColumnNames
        ' The first call on an instance finds the cache empty and creates the column-names object.
        If _columnNamesCache Is Nothing Then
            ' Created once per Info instance; a new instance starts with an empty cache.
            _columnNamesCache = New _NotaFiscalEntTotalServico.NotaFiscalEntTotalServicoColumnNames
        End If
        ' Later calls on the same instance return the same reference, so every caller shares one
        ' object.
        Return _columnNamesCache
    End Function

    ''' <summary>
    ''' Private and set only by ColumnNames, so derived classes reach it only through that method;
    ''' neither constructor fills it.
    ''' </summary>
    Private _columnNamesCache As _NotaFiscalEntTotalServico.NotaFiscalEntTotalServicoColumnNames

#End Region


End Class
