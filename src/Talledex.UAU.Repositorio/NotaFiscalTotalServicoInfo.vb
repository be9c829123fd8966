''' <summary>
''' AutoDual generates a COM class interface from the public members in declaration order, so
''' early-bound COM clients depend on that layout; adding, removing or reordering public members
''' changes the interface those clients were built against.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class NotaFiscalTotalServicoInfo
	Inherits Talledex.UAU.DAL.Info

	''' <summary>
	''' Short, so the company value is limited to -32768 to 32767; converting a wider Integer
	''' outside that range into this field or the property raises an overflow instead of wrapping.
	''' Subclasses can write this and every other Protected field directly, which skips any override
	''' of the matching Overridable property.
	''' </summary>
	Protected _Empresa_nfts As Short
	''' <summary>
	''' Integer and Int32 are the same type, so this field and the NumNf_nfts property, declared As
	''' Int32, match exactly; the same holds for the NumCimp fields and their properties.
	''' </summary>
	Protected _NumNf_nfts As Integer
	''' <summary>
	''' Money and rate fields are binary Double values, so decimal amounts are stored approximately;
	''' 0.1 + 0.2 does not compare equal to 0.3, and code comparing totals should round or use a
	''' tolerance first.
	''' </summary>
	Protected _ValTotServ_nfts As Double
	''' <summary>
	''' Nullable although the property that wraps it is Short; an empty value can only be here after
	''' the parameterless constructor or when a subclass writes the protected field directly.
	''' </summary>
	Protected _ISSNota_nfts As Nullable(Of Short)
	''' <summary>
	''' The class stores the ISS percentage, base, rate and value as independent numbers. Nothing
	''' here derives one from another, so a caller must keep them consistent itself.
	''' </summary>
	Protected _PorcBaseCalculoISS_nfts As Double
	Protected _ValBaseCalculoISS_nfts As Double
	''' <summary>
	''' Worked example: with ValBaseCalculoISS_nfts 1000 and PorcISS_nfts 5, ValISS_nfts still holds
	''' whatever was last assigned. Setting the rate later never updates the value field, and the
	''' same holds for the IRRF, PIS, COFINS, CSSL and INSS groups.
	''' </summary>
	Protected _PorcISS_nfts As Double
	''' <summary>
	''' Byte, so this and the other OrigemBaseCalc fields hold 0 to 255; converting a wider value
	''' outside that range into them raises an overflow instead of wrapping.
	''' </summary>
	Protected _OrigemBaseCalcISS_nfts As Byte
	''' <summary>
	''' ValISS_nfts and DeduzirNfISS_nfts are separate fields; nothing in this class subtracts
	''' ValISS from ValTotServ when the flag is True.
	''' </summary>
	Protected _ValISS_nfts As Double
	''' <summary>
	''' Booleans default to False. Through the AutoDual COM interface they cross as VARIANT_BOOL,
	''' where True is -1, so COM clients should test for nonzero rather than for 1.
	''' </summary>
	Protected _DeduzirNfISS_nfts As Boolean
	''' <summary>
	''' The IRRF group repeats the ISS layout: percentage of base, base value, rate, origin byte,
	''' value and flag, in the same order in the fields, the constructor parameters and the
	''' properties.
	''' </summary>
	Protected _PorcBaseCalculoIRRF_nfts As Double
	Protected _ValBaseCalculoIRRF_nfts As Double
	Protected _PorcIRRF_nfts As Double
	Protected _OrigemBaseCalcIRRF_nfts As Byte
	Protected _ValIRRF_nfts As Double
	Protected _DeduzirNfIRRF_nfts As Boolean
	''' <summary>
	''' The PIS group also has the separate debit pair ValBasePisDebito_nfts and ValPisDebito_nfts
	''' further down; the class does not link those two fields to these.
	''' </summary>
	Protected _PorcBaseCalculoPIS_nfts As Double
	Protected _ValBaseCalculoPIS_nfts As Double
	Protected _PorcPIS_nfts As Double
	Protected _OrigemBaseCalcPIS_nfts As Byte
	Protected _ValPIS_nfts As Double
	Protected _DeduzirNfPIS_nfts As Boolean
	''' <summary>
	''' The COFINS group pairs with ValBaseCofinsDebito_nfts and ValCofinsDebito_nfts in the same
	''' way as PIS, with no logic connecting them here.
	''' </summary>
	Protected _PorcBaseCalculoCOFINS_nfts As Double
	Protected _ValBaseCalculoCOFINS_nfts As Double
	Protected _PorcCOFINS_nfts As Double
	Protected _OrigemBaseCalcCOFINS_nfts As Byte
	Protected _ValCOFINS_nfts As Double
	Protected _DeduzirNfCOFINS_nfts As Boolean
	''' <summary>
	''' The CSSL group keeps this spelling in its fields, properties and CodImpostoCSSL_nfts. The
	''' matching NumCimp member uses CSLL, so code that builds member names from a pattern must use
	''' each spelling as it stands.
	''' </summary>
	Protected _PorcBaseCalculoCSSL_nfts As Double
	Protected _ValBaseCalculoCSSL_nfts As Double
	Protected _PorcCSSL_nfts As Double
	Protected _OrigemBaseCalcCSSL_nfts As Byte
	Protected _ValCSSL_nfts As Double
	Protected _DeduzirNfCSSL_nfts As Boolean
	''' <summary>
	''' INSS is the last group with the six-field layout; the members after ValBenSociais_nfts have
	''' no per-tax origin or deduction flag.
	''' </summary>
	Protected _PorcBaseCalculoINSS_nfts As Double
	Protected _ValBaseCalculoINSS_nfts As Double
	Protected _PorcINSS_nfts As Double
	Protected _OrigemBaseCalcINSS_nfts As Byte
	Protected _ValINSS_nfts As Double
	Protected _DeduzirNfINSS_nfts As Boolean
	''' <summary>
	''' Stored as given; no total in this class adds or subtracts this amount.
	''' </summary>
	Protected _ValBenSociais_nfts As Double
	''' <summary>
	''' A plain amount. Whether it reduces ValTotServ_nfts is recorded only as the flag below, and
	''' this class never applies it.
	''' </summary>
	Protected _ValDesconto_nfts As Double
	''' <summary>
	''' A flag only; setting it changes neither ValTotServ_nfts nor ValDesconto_nfts.
	''' </summary>
	Protected _IncideDescTotServ_nfts As Boolean
	''' <summary>
	''' The CodImposto strings start as Nothing after the parameterless constructor and are stored
	''' exactly as passed, with no trimming, padding or length check. Code reading them must handle
	''' Nothing as well as an empty string.
	''' </summary>
	Protected _CodImpostoIRRF_nfts As String
	Protected _CodImpostoPIS_nfts As String
	Protected _CodImpostoCOFINS_nfts As String
	Protected _CodImpostoCSSL_nfts As String
	Protected _CodImpostoINSS_nfts As String
	Protected _CodImpostoISS_nfts As String
	''' <summary>
	''' A separate IRRF amount, not derived from ValBaseCalculoIRRF_nfts or PorcIRRF_nfts by this
	''' class.
	''' </summary>
	Protected _ValParcDeduzirIRRF_nfts As Double
	Protected _ValBasePisDebito_nfts As Double
	Protected _ValPisDebito_nfts As Double
	Protected _ValBaseCofinsDebito_nfts As Double
	Protected _ValCofinsDebito_nfts As Double
	''' <summary>
	''' Retained ISS has its own rate and value, independent of PorcISS_nfts and ValISS_nfts.
	''' Changing one pair leaves the other untouched.
	''' </summary>
	Protected _PorcISSRetido_nfts As Double
	Protected _ValISSRetido_nfts As Double
	''' <summary>
	''' Same pattern as ISSNota: nullable fields behind Int32 properties.
	''' </summary>
	Protected _NumCimpISS_nfts As Nullable(Of Integer)
	Protected _NumCimpIRRF_nfts As Nullable(Of Integer)
	Protected _NumCimpPIS_nfts As Nullable(Of Integer)
	Protected _NumCimpCOFINS_nfts As Nullable(Of Integer)
	''' <summary>
	''' The only NumCimp field spelled CSLL rather than CSSL; its property NumCimpCSLL_nfts keeps
	''' the same spelling.
	''' </summary>
	Protected _NumCimpCSLL_nfts As Nullable(Of Integer)
	Protected _NumCimpINSS_nfts As Nullable(Of Integer)
	''' <summary>
	''' The CBS and IBS members come last in the field list, the constructor parameters and the
	''' properties. Under AutoDual they are also last in the COM interface, and new members belong
	''' after them to keep existing slots in place.
	''' </summary>
	Protected _PorcCBS_nfts As Double
	''' <summary>
	''' The effective rate is stored beside the nominal rate and the reduction percentage; nothing
	''' here computes it from them. With PorcCBS_nfts 10 and PorcentReducaoCBS_nfts 40, this field
	''' still holds only what the caller assigned.
	''' </summary>
	Protected _PorcCBSEfetiva_nfts As Double
	Protected _PorcIBSUF_nfts As Double
	Protected _PorcIBSUFEfetiva_nfts As Double
	Protected _PorcIBSMunicipio_nfts As Double
	Protected _PorcIBSMunicipioEfetiva_nfts As Double
	''' <summary>
	''' One base value is shared by CBS and both IBS parts, unlike the earlier taxes, each of which
	''' has its own base field.
	''' </summary>
	Protected _ValBaseCBSIBS_nfts As Double
	Protected _ValCBS_nfts As Double
	Protected _ValIBSUF_nfts As Double
	Protected _ValIBSMunicipio_nfts As Double
	''' <summary>
	''' Reduction percentages are stored as plain Doubles with no range check, so negative values or
	''' values above 100 are kept unchanged.
	''' </summary>
	Protected _PorcentReducaoCBS_nfts As Double
	Protected _PorcentReducaoIBS_nfts As Double


	''' <summary>
	''' Leaves every field at its type default: numbers 0, Booleans False, the CodImposto strings
	''' Nothing, and the nullable ISSNota and NumCimp fields with no value.
	''' </summary>
	Public Sub New()
	End Sub


	''' <summary>
	''' The parameters are positional and many neighbouring ones share the type Double, so a caller
	''' that swaps two of them still compiles and stores the values under the wrong columns; keep
	''' every call site in step with this order.
	''' </summary>
	Public Sub New(ByVal Empresa_nfts As Short, ByVal NumNf_nfts As Integer, ByVal ValTotServ_nfts As Double, ByVal ISSNota_nfts As Short, ByVal PorcBaseCalculoISS_nfts As Double, ByVal ValBaseCalculoISS_nfts As Double, ByVal PorcISS_nfts As Double, ByVal OrigemBaseCalcISS_nfts As Byte, ByVal ValISS_nfts As Double, ByVal DeduzirNfISS_nfts As Boolean, ByVal PorcBaseCalculoIRRF_nfts As Double, ByVal ValBaseCalculoIRRF_nfts As Double, ByVal PorcIRRF_nfts As Double, ByVal OrigemBaseCalcIRRF_nfts As Byte, ByVal ValIRRF_nfts As Double, ByVal DeduzirNfIRRF_nfts As Boolean, ByVal PorcBaseCalculoPIS_nfts As Double, ByVal ValBaseCalculoPIS_nfts As Double, ByVal PorcPIS_nfts As Double, ByVal OrigemBaseCalcPIS_nfts As Byte, ByVal ValPIS_nfts As Double, ByVal DeduzirNfPIS_nfts As Boolean, ByVal PorcBaseCalculoCOFINS_nfts As Double, ByVal ValBaseCalculoCOFINS_nfts As Double, ByVal PorcCOFINS_nfts As Double, ByVal OrigemBaseCalcCOFINS_nfts As Byte, ByVal ValCOFINS_nfts As Double, ByVal DeduzirNfCOFINS_nfts As Boolean, ByVal PorcBaseCalculoCSSL_nfts As Double, ByVal ValBaseCalculoCSSL_nfts As Double, ByVal PorcCSSL_nfts As Double, ByVal OrigemBaseCalcCSSL_nfts As Byte, ByVal ValCSSL_nfts As Double, ByVal DeduzirNfCSSL_nfts As Boolean, ByVal PorcBaseCalculoINSS_nfts As Double, ByVal ValBaseCalculoINSS_nfts As Double, ByVal PorcINSS_nfts As Double, ByVal OrigemBaseCalcINSS_nfts As Byte, ByVal ValINSS_nfts As Double, ByVal DeduzirNfINSS_nfts As Boolean, ByVal ValBenSociais_nfts As Double, ByVal ValDesconto_nfts As Double, ByVal IncideDescTotServ_nfts As Boolean, ByVal CodImpostoIRRF_nfts As String, ByVal CodImpostoPIS_nfts As String, ByVal CodImpostoCOFINS_nfts As String, ByVal CodImpostoCSSL_nfts As String, ByVal CodImpostoINSS_nfts As String, ByVal CodImpostoISS_nfts As String, ByVal ValParcDeduzirIRRF_nfts As Double, ByVal ValBasePisDebito_nfts As Double, ByVal ValPisDebito_nfts As Double, ByVal ValBaseCofinsDebito_nfts As Double, ByVal ValCofinsDebito_nfts As Double, ByVal PorcISSRetido_nfts As Double, ByVal ValISSRetido_nfts As Double, ByVal NumCimpISS_nfts As Integer, ByVal NumCimpIRRF_nfts As Integer, ByVal NumCimpPIS_nfts As Integer, ByVal NumCimpCOFINS_nfts As Integer, ByVal NumCimpCSLL_nfts As Integer, ByVal NumCimpINSS_nfts As Integer, ByVal PorcCBS_nfts As Double, ByVal PorcCBSEfetiva_nfts As Double, ByVal PorcIBSUF_nfts As Double, ByVal PorcIBSUFEfetiva_nfts As Double, ByVal PorcIBSMunicipio_nfts As Double, ByVal PorcIBSMunicipioEfetiva_nfts As Double, ByVal ValBaseCBSIBS_nfts As Double, ByVal ValCBS_nfts As Double, ByVal ValIBSUF_nfts As Double, ByVal ValIBSMunicipio_nfts As Double, ByVal PorcentReducaoCBS_nfts As Double, ByVal PorcentReducaoIBS_nfts As Double)
		' Assignments go through the Overridable properties rather than the fields, so a subclass
		' override runs here, before the subclass constructor body has set up any state of its
		' own.
		Me.Empresa_nfts = Empresa_nfts
		' Before the first assignment, the implicit MyBase.New() of Talledex.UAU.DAL.Info has
		' already run. The assignments then follow parameter order, so an overridden setter that
		' reads a property assigned later sees that property's default value.
		Me.NumNf_nfts = NumNf_nfts
		Me.ValTotServ_nfts = ValTotServ_nfts
		' ISSNota_nfts and the six NumCimp parameters are plain Short and Integer, so this
		' constructor always leaves those nullable fields holding a value; a caller passing
		' Nothing gets 0, not an empty field.
		Me.ISSNota_nfts = ISSNota_nfts
		' Example of that ordering: an override of ValISS_nfts whose setter reads
		' DeduzirNfISS_nfts sees False, because the flag is assigned two lines after the value.
		Me.PorcBaseCalculoISS_nfts = PorcBaseCalculoISS_nfts
		Me.ValBaseCalculoISS_nfts = ValBaseCalculoISS_nfts
		Me.PorcISS_nfts = PorcISS_nfts
		Me.OrigemBaseCalcISS_nfts = OrigemBaseCalcISS_nfts
		Me.ValISS_nfts = ValISS_nfts
		Me.DeduzirNfISS_nfts = DeduzirNfISS_nfts
		Me.PorcBaseCalculoIRRF_nfts = PorcBaseCalculoIRRF_nfts
		Me.ValBaseCalculoIRRF_nfts = ValBaseCalculoIRRF_nfts
		Me.PorcIRRF_nfts = PorcIRRF_nfts
		Me.OrigemBaseCalcIRRF_nfts = OrigemBaseCalcIRRF_nfts
		Me.ValIRRF_nfts = ValIRRF_nfts
		Me.DeduzirNfIRRF_nfts = DeduzirNfIRRF_nfts
		Me.PorcBaseCalculoPIS_nfts = PorcBaseCalculoPIS_nfts
		Me.ValBaseCalculoPIS_nfts = ValBaseCalculoPIS_nfts
		Me.PorcPIS_nfts = PorcPIS_nfts
		Me.OrigemBaseCalcPIS_nfts = OrigemBaseCalcPIS_nfts
		Me.ValPIS_nfts = ValPIS_nfts
		Me.DeduzirNfPIS_nfts = DeduzirNfPIS_nfts
		Me.PorcBaseCalculoCOFINS_nfts = PorcBaseCalculoCOFINS_nfts
		Me.ValBaseCalculoCOFINS_nfts = ValBaseCalculoCOFINS_nfts
		Me.PorcCOFINS_nfts = PorcCOFINS_nfts
		Me.OrigemBaseCalcCOFINS_nfts = OrigemBaseCalcCOFINS_nfts
		Me.ValCOFINS_nfts = ValCOFINS_nfts
		Me.DeduzirNfCOFINS_nfts = DeduzirNfCOFINS_nfts
		Me.PorcBaseCalculoCSSL_nfts = PorcBaseCalculoCSSL_nfts
		Me.ValBaseCalculoCSSL_nfts = ValBaseCalculoCSSL_nfts
		Me.PorcCSSL_nfts = PorcCSSL_nfts
		Me.OrigemBaseCalcCSSL_nfts = OrigemBaseCalcCSSL_nfts
		Me.ValCSSL_nfts = ValCSSL_nfts
		Me.DeduzirNfCSSL_nfts = DeduzirNfCSSL_nfts
		Me.PorcBaseCalculoINSS_nfts = PorcBaseCalculoINSS_nfts
		Me.ValBaseCalculoINSS_nfts = ValBaseCalculoINSS_nfts
		Me.PorcINSS_nfts = PorcINSS_nfts
		Me.OrigemBaseCalcINSS_nfts = OrigemBaseCalcINSS_nfts
		Me.ValINSS_nfts = ValINSS_nfts
		Me.DeduzirNfINSS_nfts = DeduzirNfINSS_nfts
		Me.ValBenSociais_nfts = ValBenSociais_nfts
		Me.ValDesconto_nfts = ValDesconto_nfts
		Me.IncideDescTotServ_nfts = IncideDescTotServ_nfts
		Me.CodImpostoIRRF_nfts = CodImpostoIRRF_nfts
		Me.CodImpostoPIS_nfts = CodImpostoPIS_nfts
		Me.CodImpostoCOFINS_nfts = CodImpostoCOFINS_nfts
		Me.CodImpostoCSSL_nfts = CodImpostoCSSL_nfts
		Me.CodImpostoINSS_nfts = CodImpostoINSS_nfts
		Me.CodImpostoISS_nfts = CodImpostoISS_nfts
		Me.ValParcDeduzirIRRF_nfts = ValParcDeduzirIRRF_nfts
		Me.ValBasePisDebito_nfts = ValBasePisDebito_nfts
		Me.ValPisDebito_nfts = ValPisDebito_nfts
		Me.ValBaseCofinsDebito_nfts = ValBaseCofinsDebito_nfts
		Me.ValCofinsDebito_nfts = ValCofinsDebito_nfts
		Me.PorcISSRetido_nfts = PorcISSRetido_nfts
		Me.ValISSRetido_nfts = ValISSRetido_nfts
		' Each Integer argument becomes a Nullable(Of Integer) with a value inside the setter, so
		' after this constructor the NumCimp getters never throw.
		Me.NumCimpISS_nfts = NumCimpISS_nfts
		Me.NumCimpIRRF_nfts = NumCimpIRRF_nfts
		Me.NumCimpPIS_nfts = NumCimpPIS_nfts
		Me.NumCimpCOFINS_nfts = NumCimpCOFINS_nfts
		Me.NumCimpCSLL_nfts = NumCimpCSLL_nfts
		Me.NumCimpINSS_nfts = NumCimpINSS_nfts
		Me.PorcCBS_nfts = PorcCBS_nfts
		Me.PorcCBSEfetiva_nfts = PorcCBSEfetiva_nfts
		Me.PorcIBSUF_nfts = PorcIBSUF_nfts
		Me.PorcIBSUFEfetiva_nfts = PorcIBSUFEfetiva_nfts
		Me.PorcIBSMunicipio_nfts = PorcIBSMunicipio_nfts
		Me.PorcIBSMunicipioEfetiva_nfts = PorcIBSMunicipioEfetiva_nfts
		Me.ValBaseCBSIBS_nfts = ValBaseCBSIBS_nfts
		Me.ValCBS_nfts = ValCBS_nfts
		Me.ValIBSUF_nfts = ValIBSUF_nfts
		Me.ValIBSMunicipio_nfts = ValIBSMunicipio_nfts
		Me.PorcentReducaoCBS_nfts = PorcentReducaoCBS_nfts
		' The last assignment. A subclass that overrides any of these setters gets every call
		' before its own constructor body runs.
		Me.PorcentReducaoIBS_nfts = PorcentReducaoIBS_nfts
	End Sub


#Region "Accessors"

	''' <summary>
	''' Every accessor follows the same pattern: the getter returns the Protected field and the
	''' setter stores Value with no validation, event or change tracking. An Overridable override is
	''' the only place to add such behaviour.
	''' </summary>
	Public Overridable Property Empresa_nfts() As Short
		Get
			Return Me._Empresa_nfts
		End Get
		Set(ByVal Value As Short)
			Me._Empresa_nfts = Value
		End Set
	End Property

	''' <summary>
	''' Declared As Int32 while the field is Integer; both are the same type, so no conversion
	''' occurs.
	''' </summary>
	Public Overridable Property NumNf_nfts() As Int32
		Get
			Return Me._NumNf_nfts
		End Get
		Set(ByVal Value As Int32)
			Me._NumNf_nfts = Value
		End Set
	End Property

	Public Overridable Property ValTotServ_nfts() As Double
		Get
			Return Me._ValTotServ_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValTotServ_nfts = Value
		End Set
	End Property

	''' <summary>
	''' The getter converts the nullable field to Short, which throws InvalidOperationException
	''' while the field holds no value. That is the state after the parameterless constructor until
	''' something is assigned, so set it before reading.
	''' </summary>
	Public Overridable Property ISSNota_nfts() As Short
		Get
			' The return is an implicit narrowing conversion from Nullable(Of Short) to Short,
			' which the compiler accepts only with Option Strict Off. Turning Strict on requires
			' an explicit conversion here and in the six NumCimp getters.
			Return Me._ISSNota_nfts
		End Get
		Set(ByVal Value As Short)
			' Always stores a value; nothing in this property puts the field back to empty.
			Me._ISSNota_nfts = Value
		End Set
	End Property

	''' <summary>
	''' This and the other percentage properties take any Double, including negatives, NaN and
	''' infinities, with no rounding.
	''' </summary>
	Public Overridable Property PorcBaseCalculoISS_nfts() As Double
		Get
			Return Me._PorcBaseCalculoISS_nfts
		End Get
		Set(ByVal Value As Double)
			Me._PorcBaseCalculoISS_nfts = Value
		End Set
	End Property

	Public Overridable Property ValBaseCalculoISS_nfts() As Double
		Get
			Return Me._ValBaseCalculoISS_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValBaseCalculoISS_nfts = Value
		End Set
	End Property

	Public Overridable Property PorcISS_nfts() As Double
		Get
			Return Me._PorcISS_nfts
		End Get
		Set(ByVal Value As Double)
			Me._PorcISS_nfts = Value
		End Set
	End Property

	''' <summary>
	''' The Byte setter accepts only 0 to 255; COM clients see this property as an unsigned char in
	''' the dual interface.
	''' </summary>
	Public Overridable Property OrigemBaseCalcISS_nfts() As Byte
		Get
			Return Me._OrigemBaseCalcISS_nfts
		End Get
		Set(ByVal Value As Byte)
			Me._OrigemBaseCalcISS_nfts = Value
		End Set
	End Property

	Public Overridable Property ValISS_nfts() As Double
		Get
			Return Me._ValISS_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValISS_nfts = Value
		End Set
	End Property

	''' <summary>
	''' The flag is stored without any effect on ValISS_nfts or ValTotServ_nfts.
	''' </summary>
	Public Overridable Property DeduzirNfISS_nfts() As Boolean
		Get
			Return Me._DeduzirNfISS_nfts
		End Get
		Set(ByVal Value As Boolean)
			Me._DeduzirNfISS_nfts = Value
		End Set
	End Property

	Public Overridable Property PorcBaseCalculoIRRF_nfts() As Double
		Get
			Return Me._PorcBaseCalculoIRRF_nfts
		End Get
		Set(ByVal Value As Double)
			Me._PorcBaseCalculoIRRF_nfts = Value
		End Set
	End Property

	Public Overridable Property ValBaseCalculoIRRF_nfts() As Double
		Get
			Return Me._ValBaseCalculoIRRF_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValBaseCalculoIRRF_nfts = Value
		End Set
	End Property

	Public Overridable Property PorcIRRF_nfts() As Double
		Get
			Return Me._PorcIRRF_nfts
		End Get
		Set(ByVal Value As Double)
			Me._PorcIRRF_nfts = Value
		End Set
	End Property

	Public Overridable Property OrigemBaseCalcIRRF_nfts() As Byte
		Get
			Return Me._OrigemBaseCalcIRRF_nfts
		End Get
		Set(ByVal Value As Byte)
			Me._OrigemBaseCalcIRRF_nfts = Value
		End Set
	End Property

	Public Overridable Property ValIRRF_nfts() As Double
		Get
			Return Me._ValIRRF_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValIRRF_nfts = Value
		End Set
	End Property

	Public Overridable Property DeduzirNfIRRF_nfts() As Boolean
		Get
			Return Me._DeduzirNfIRRF_nfts
		End Get
		Set(ByVal Value As Boolean)
			Me._DeduzirNfIRRF_nfts = Value
		End Set
	End Property

	Public Overridable Property PorcBaseCalculoPIS_nfts() As Double
		Get
			Return Me._PorcBaseCalculoPIS_nfts
		End Get
		Set(ByVal Value As Double)
			Me._PorcBaseCalculoPIS_nfts = Value
		End Set
	End Property

	Public Overridable Property ValBaseCalculoPIS_nfts() As Double
		Get
			Return Me._ValBaseCalculoPIS_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValBaseCalculoPIS_nfts = Value
		End Set
	End Property

	Public Overridable Property PorcPIS_nfts() As Double
		Get
			Return Me._PorcPIS_nfts
		End Get
		Set(ByVal Value As Double)
			Me._PorcPIS_nfts = Value
		End Set
	End Property

	Public Overridable Property OrigemBaseCalcPIS_nfts() As Byte
		Get
			Return Me._OrigemBaseCalcPIS_nfts
		End Get
		Set(ByVal Value As Byte)
			Me._OrigemBaseCalcPIS_nfts = Value
		End Set
	End Property

	Public Overridable Property ValPIS_nfts() As Double
		Get
			Return Me._ValPIS_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValPIS_nfts = Value
		End Set
	End Property

	Public Overridable Property DeduzirNfPIS_nfts() As Boolean
		Get
			Return Me._DeduzirNfPIS_nfts
		End Get
		Set(ByVal Value As Boolean)
			Me._DeduzirNfPIS_nfts = Value
		End Set
	End Property

	Public Overridable Property PorcBaseCalculoCOFINS_nfts() As Double
		Get
			Return Me._PorcBaseCalculoCOFINS_nfts
		End Get
		Set(ByVal Value As Double)
			Me._PorcBaseCalculoCOFINS_nfts = Value
		End Set
	End Property

	Public Overridable Property ValBaseCalculoCOFINS_nfts() As Double
		Get
			Return Me._ValBaseCalculoCOFINS_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValBaseCalculoCOFINS_nfts = Value
		End Set
	End Property

	Public Overridable Property PorcCOFINS_nfts() As Double
		Get
			Return Me._PorcCOFINS_nfts
		End Get
		Set(ByVal Value As Double)
			Me._PorcCOFINS_nfts = Value
		End Set
	End Property

	Public Overridable Property OrigemBaseCalcCOFINS_nfts() As Byte
		Get
			Return Me._OrigemBaseCalcCOFINS_nfts
		End Get
		Set(ByVal Value As Byte)
			Me._OrigemBaseCalcCOFINS_nfts = Value
		End Set
	End Property

	Public Overridable Property ValCOFINS_nfts() As Double
		Get
			Return Me._ValCOFINS_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValCOFINS_nfts = Value
		End Set
	End Property

	Public Overridable Property DeduzirNfCOFINS_nfts() As Boolean
		Get
			Return Me._DeduzirNfCOFINS_nfts
		End Get
		Set(ByVal Value As Boolean)
			Me._DeduzirNfCOFINS_nfts = Value
		End Set
	End Property

	Public Overridable Property PorcBaseCalculoCSSL_nfts() As Double
		Get
			Return Me._PorcBaseCalculoCSSL_nfts
		End Get
		Set(ByVal Value As Double)
			Me._PorcBaseCalculoCSSL_nfts = Value
		End Set
	End Property

	Public Overridable Property ValBaseCalculoCSSL_nfts() As Double
		Get
			Return Me._ValBaseCalculoCSSL_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValBaseCalculoCSSL_nfts = Value
		End Set
	End Property

	Public Overridable Property PorcCSSL_nfts() As Double
		Get
			Return Me._PorcCSSL_nfts
		End Get
		Set(ByVal Value As Double)
			Me._PorcCSSL_nfts = Value
		End Set
	End Property

	Public Overridable Property OrigemBaseCalcCSSL_nfts() As Byte
		Get
			Return Me._OrigemBaseCalcCSSL_nfts
		End Get
		Set(ByVal Value As Byte)
			Me._OrigemBaseCalcCSSL_nfts = Value
		End Set
	End Property

	Public Overridable Property ValCSSL_nfts() As Double
		Get
			Return Me._ValCSSL_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValCSSL_nfts = Value
		End Set
	End Property

	Public Overridable Property DeduzirNfCSSL_nfts() As Boolean
		Get
			Return Me._DeduzirNfCSSL_nfts
		End Get
		Set(ByVal Value As Boolean)
			Me._DeduzirNfCSSL_nfts = Value
		End Set
	End Property

	Public Overridable Property PorcBaseCalculoINSS_nfts() As Double
		Get
			Return Me._PorcBaseCalculoINSS_nfts
		End Get
		Set(ByVal Value As Double)
			Me._PorcBaseCalculoINSS_nfts = Value
		End Set
	End Property

	Public Overridable Property ValBaseCalculoINSS_nfts() As Double
		Get
			Return Me._ValBaseCalculoINSS_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValBaseCalculoINSS_nfts = Value
		End Set
	End Property

	Public Overridable Property PorcINSS_nfts() As Double
		Get
			Return Me._PorcINSS_nfts
		End Get
		Set(ByVal Value As Double)
			Me._PorcINSS_nfts = Value
		End Set
	End Property

	Public Overridable Property OrigemBaseCalcINSS_nfts() As Byte
		Get
			Return Me._OrigemBaseCalcINSS_nfts
		End Get
		Set(ByVal Value As Byte)
			Me._OrigemBaseCalcINSS_nfts = Value
		End Set
	End Property

	Public Overridable Property ValINSS_nfts() As Double
		Get
			Return Me._ValINSS_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValINSS_nfts = Value
		End Set
	End Property

	Public Overridable Property DeduzirNfINSS_nfts() As Boolean
		Get
			Return Me._DeduzirNfINSS_nfts
		End Get
		Set(ByVal Value As Boolean)
			Me._DeduzirNfINSS_nfts = Value
		End Set
	End Property

	Public Overridable Property ValBenSociais_nfts() As Double
		Get
			Return Me._ValBenSociais_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValBenSociais_nfts = Value
		End Set
	End Property

	Public Overridable Property ValDesconto_nfts() As Double
		Get
			Return Me._ValDesconto_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValDesconto_nfts = Value
		End Set
	End Property

	Public Overridable Property IncideDescTotServ_nfts() As Boolean
		Get
			Return Me._IncideDescTotServ_nfts
		End Get
		Set(ByVal Value As Boolean)
			Me._IncideDescTotServ_nfts = Value
		End Set
	End Property

	''' <summary>
	''' Assigning Nothing stores Nothing; the getter returns it as is, and COM clients receive a
	''' null BSTR.
	''' </summary>
	Public Overridable Property CodImpostoIRRF_nfts() As String
		Get
			Return Me._CodImpostoIRRF_nfts
		End Get
		Set(ByVal Value As String)
			Me._CodImpostoIRRF_nfts = Value
		End Set
	End Property

	Public Overridable Property CodImpostoPIS_nfts() As String
		Get
			Return Me._CodImpostoPIS_nfts
		End Get
		Set(ByVal Value As String)
			Me._CodImpostoPIS_nfts = Value
		End Set
	End Property

	Public Overridable Property CodImpostoCOFINS_nfts() As String
		Get
			Return Me._CodImpostoCOFINS_nfts
		End Get
		Set(ByVal Value As String)
			Me._CodImpostoCOFINS_nfts = Value
		End Set
	End Property

	Public Overridable Property CodImpostoCSSL_nfts() As String
		Get
			Return Me._CodImpostoCSSL_nfts
		End Get
		Set(ByVal Value As String)
			Me._CodImpostoCSSL_nfts = Value
		End Set
	End Property

	Public Overridable Property CodImpostoINSS_nfts() As String
		Get
			Return Me._CodImpostoINSS_nfts
		End Get
		Set(ByVal Value As String)
			Me._CodImpostoINSS_nfts = Value
		End Set
	End Property

	Public Overridable Property CodImpostoISS_nfts() As String
		Get
			Return Me._CodImpostoISS_nfts
		End Get
		Set(ByVal Value As String)
			Me._CodImpostoISS_nfts = Value
		End Set
	End Property

	''' <summary>
	''' A standalone amount; nothing ties it to ValIRRF_nfts in this class.
	''' </summary>
	Public Overridable Property ValParcDeduzirIRRF_nfts() As Double
		Get
			Return Me._ValParcDeduzirIRRF_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValParcDeduzirIRRF_nfts = Value
		End Set
	End Property

	''' <summary>
	''' The debit base and value properties are independent of the PIS base and value pair above
	''' them.
	''' </summary>
	Public Overridable Property ValBasePisDebito_nfts() As Double
		Get
			Return Me._ValBasePisDebito_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValBasePisDebito_nfts = Value
		End Set
	End Property

	Public Overridable Property ValPisDebito_nfts() As Double
		Get
			Return Me._ValPisDebito_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValPisDebito_nfts = Value
		End Set
	End Property

	Public Overridable Property ValBaseCofinsDebito_nfts() As Double
		Get
			Return Me._ValBaseCofinsDebito_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValBaseCofinsDebito_nfts = Value
		End Set
	End Property

	Public Overridable Property ValCofinsDebito_nfts() As Double
		Get
			Return Me._ValCofinsDebito_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValCofinsDebito_nfts = Value
		End Set
	End Property

	''' <summary>
	''' Stored independently of PorcISS_nfts; retained and regular ISS rates can differ freely.
	''' </summary>
	Public Overridable Property PorcISSRetido_nfts() As Double
		Get
			Return Me._PorcISSRetido_nfts
		End Get
		Set(ByVal Value As Double)
			Me._PorcISSRetido_nfts = Value
		End Set
	End Property

	Public Overridable Property ValISSRetido_nfts() As Double
		Get
			Return Me._ValISSRetido_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValISSRetido_nfts = Value
		End Set
	End Property

	''' <summary>
	''' Like ISSNota_nfts, this and the five NumCimp properties below throw on read while their
	''' field is empty, and their setters can only store a value, never clear one.
	''' </summary>
	Public Overridable Property NumCimpISS_nfts() As Int32
		Get
			' The field is empty only after the parameterless constructor; once any value is set,
			' reads succeed.
			Return Me._NumCimpISS_nfts
		End Get
		Set(ByVal Value As Int32)
			Me._NumCimpISS_nfts = Value
		End Set
	End Property

	Public Overridable Property NumCimpIRRF_nfts() As Int32
		Get
			Return Me._NumCimpIRRF_nfts
		End Get
		Set(ByVal Value As Int32)
			Me._NumCimpIRRF_nfts = Value
		End Set
	End Property

	Public Overridable Property NumCimpPIS_nfts() As Int32
		Get
			Return Me._NumCimpPIS_nfts
		End Get
		Set(ByVal Value As Int32)
			Me._NumCimpPIS_nfts = Value
		End Set
	End Property

	Public Overridable Property NumCimpCOFINS_nfts() As Int32
		Get
			Return Me._NumCimpCOFINS_nfts
		End Get
		Set(ByVal Value As Int32)
			Me._NumCimpCOFINS_nfts = Value
		End Set
	End Property

	''' <summary>
	''' The spelling here differs from the CSSL properties; COM clients bind to this name as
	''' written.
	''' </summary>
	Public Overridable Property NumCimpCSLL_nfts() As Int32
		Get
			Return Me._NumCimpCSLL_nfts
		End Get
		Set(ByVal Value As Int32)
			Me._NumCimpCSLL_nfts = Value
		End Set
	End Property

	Public Overridable Property NumCimpINSS_nfts() As Int32
		Get
			Return Me._NumCimpINSS_nfts
		End Get
		Set(ByVal Value As Int32)
			Me._NumCimpINSS_nfts = Value
		End Set
	End Property

	''' <summary>
	''' Plain pass-through like the others; an effective rate is never derived from this one.
	''' </summary>
	Public Overridable Property PorcCBS_nfts() As Double
		Get
			Return Me._PorcCBS_nfts
		End Get
		Set(ByVal Value As Double)
			Me._PorcCBS_nfts = Value
		End Set
	End Property

	Public Overridable Property PorcCBSEfetiva_nfts() As Double
		Get
			Return Me._PorcCBSEfetiva_nfts
		End Get
		Set(ByVal Value As Double)
			Me._PorcCBSEfetiva_nfts = Value
		End Set
	End Property

	Public Overridable Property PorcIBSUF_nfts() As Double
		Get
			Return Me._PorcIBSUF_nfts
		End Get
		Set(ByVal Value As Double)
			Me._PorcIBSUF_nfts = Value
		End Set
	End Property

	Public Overridable Property PorcIBSUFEfetiva_nfts() As Double
		Get
			Return Me._PorcIBSUFEfetiva_nfts
		End Get
		Set(ByVal Value As Double)
			Me._PorcIBSUFEfetiva_nfts = Value
		End Set
	End Property

	Public Overridable Property PorcIBSMunicipio_nfts() As Double
		Get
			Return Me._PorcIBSMunicipio_nfts
		End Get
		Set(ByVal Value As Double)
			Me._PorcIBSMunicipio_nfts = Value
		End Set
	End Property

	Public Overridable Property PorcIBSMunicipioEfetiva_nfts() As Double
		Get
			Return Me._PorcIBSMunicipioEfetiva_nfts
		End Get
		Set(ByVal Value As Double)
			Me._PorcIBSMunicipioEfetiva_nfts = Value
		End Set
	End Property

	''' <summary>
	''' This is the only base among the CBS and IBS members; ValCBS_nfts, ValIBSUF_nfts and
	''' ValIBSMunicipio_nfts are not computed from it here.
	''' </summary>
	Public Overridable Property ValBaseCBSIBS_nfts() As Double
		Get
			Return Me._ValBaseCBSIBS_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValBaseCBSIBS_nfts = Value
		End Set
	End Property

	Public Overridable Property ValCBS_nfts() As Double
		Get
			Return Me._ValCBS_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValCBS_nfts = Value
		End Set
	End Property

	Public Overridable Property ValIBSUF_nfts() As Double
		Get
			Return Me._ValIBSUF_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValIBSUF_nfts = Value
		End Set
	End Property

	Public Overridable Property ValIBSMunicipio_nfts() As Double
		Get
			Return Me._ValIBSMunicipio_nfts
		End Get
		Set(ByVal Value As Double)
			Me._ValIBSMunicipio_nfts = Value
		End Set
	End Property

	''' <summary>
	''' Values are stored exactly as given; nothing here applies them to PorcCBS_nfts.
	''' </summary>
	Public Overridable Property PorcentReducaoCBS_nfts() As Double
		Get
			Return Me._PorcentReducaoCBS_nfts
		End Get
		Set(ByVal Value As Double)
			Me._PorcentReducaoCBS_nfts = Value
		End Set
	End Property

	''' <summary>
	''' The last property. Under AutoDual it occupies the final slot of the class interface before
	''' ColumnNames.
	''' </summary>
	Public Overridable Property PorcentReducaoIBS_nfts() As Double
		Get
			Return Me._PorcentReducaoIBS_nfts
		End Get
		Set(ByVal Value As Double)
			Me._PorcentReducaoIBS_nfts = Value
		End Set
	End Property


#End Region


#Region "InnerClass ColumnNames"
	''' <summary>
	''' Stays Nothing until ColumnNames is first called.
	''' </summary>
	Private WithEvents ccf As _NotaFiscalTotalServico.NotaFiscalTotalServicoColumnNames
	''' <summary>
	''' Creates the helper on the first call and returns that same instance on every later call for
	''' this object; each Info object gets its own.
	''' </summary>
	Public Function ColumnNames() As _NotaFiscalTotalServico.NotaFiscalTotalServicoColumnNames
		' The first call on an object reaches this branch; every later call skips it and returns
		' the stored helper.
		If (ccf Is Nothing) Then
			' Because ccf is declared WithEvents, this assignment attaches any Handles ccf
			' handlers in this class to the new instance.
			ccf = New _NotaFiscalTotalServico.NotaFiscalTotalServicoColumnNames
		End If
		' Callers share this one instance per Info object, so state changed on it through one
		' caller is seen by every other caller of ColumnNames on the same object.
		Return ccf
	End Function
#End Region


End Class
