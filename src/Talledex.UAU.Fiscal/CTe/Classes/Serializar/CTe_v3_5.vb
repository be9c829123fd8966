' Defines the object model that XmlSerializer maps to and from the CTe identification, tax,
' annulment and normal-CTe blocks, all in the same XML namespace. Each class is an anonymous XML
' type, so it is written only as the content of the property that holds it, never as a root.
' Optional parts follow two serializer conventions: a Boolean property named after a member plus
' "Specified" decides whether that member is written, and an enum property named by
' XmlChoiceIdentifier picks the element name of a choice member. Several constructors pre-create
' child objects and lists, and that changes which elements appear in the output.
Namespace CTe.Classes.Serializar
	''' <summary>
	''' Holds the identification group. Every string is written exactly as stored, so formatting
	''' dates, codes and numbers is the caller's job. A string left as Nothing is omitted from the
	''' XML.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
	System.SerializableAttribute(), _
	System.ComponentModel.DesignerCategoryAttribute("code"), _
	System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/cte"), _
	System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class TCTeInfCteIde
		Private cUFField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCodUfIBGE

		Private cCTField As String

		Private cFOPField As String

		Private natOpField As String

		Private modField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TMod

		Private serieField As String

		Private nCTField As String

		''' <summary>
		''' Emission date-time kept as text. The serializer does no date formatting here, so the
		''' string must already be in the form the schema expects.
		''' </summary>
		Private dhEmiField As String

		Private tpImpField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteIdeTpImp

		Private tpEmisField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteIdeTpEmis

		Private cDVField As String

		Private tpAmbField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TAmb

		Private tpCTeField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TFinCTe

		Private procEmiField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TProcEmi

		Private verProcField As String

		Private indGlobalizadoField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteIdeIndGlobalizado

		Private cMunEnvField As String

		Private xMunEnvField As String

		Private uFEnvField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TUfCTe

		Private modalField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TModTransp

		Private tpServField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteIdeTpServ

		Private cMunIniField As String

		Private xMunIniField As String

		Private uFIniField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TUfCTe

		Private cMunFimField As String

		Private xMunFimField As String

		Private uFFimField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TUfCTe

		Private retiraField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteIdeRetira

		Private xDetRetiraField As String

		Private itemField As Object

		Private dhContField As String

		Private xJustField As String

		''' <summary>
		''' Both taker variants are created up front, so callers can fill toma3 or toma4 directly
		''' without a null check. Neither is written until its Specified flag is set.
		''' </summary>
		Public Sub New()
			MyBase.New()
			Me.toma3 = New TCTeInfCteIdeToma03
			Me.toma4 = New TCTeInfCteIdeToma4
			' Both flags start False, so a fresh instance writes neither toma3 nor toma4. The
			' caller sets exactly the flag for the variant it filled. Nothing here stops both
			' being True, and in that case both elements are written.
			Me.toma3Specified = False
			Me.toma4Specified = False
		End Sub

		Public Property cUF() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCodUfIBGE
			Get
				Return Me.cUFField
			End Get
			Set(value As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCodUfIBGE)
				Me.cUFField = value
			End Set
		End Property

		Public Property cCT() As String
			Get
				Return Me.cCTField
			End Get
			Set(value As String)
				Me.cCTField = value
			End Set
		End Property

		''' <summary>
		''' No XmlElement name is given, so the element name is the property name. Renaming CFOP,
		''' UFEnv, UFIni or UFFim changes the XML tag, not just the code.
		''' </summary>
		Public Property CFOP() As String
			Get
				Return Me.cFOPField
			End Get
			Set(value As String)
				Me.cFOPField = value
			End Set
		End Property

		Public Property natOp() As String
			Get
				Return Me.natOpField
			End Get
			Set(value As String)
				Me.natOpField = value
			End Set
		End Property

		''' <summary>
		''' Brackets let the keyword Mod be used as a property name. The serializer still writes the
		''' element as "mod".
		''' </summary>
		Public Property [mod]() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TMod
			Get
				Return Me.modField
			End Get
			Set(value As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TMod)
				Me.modField = value
			End Set
		End Property

		Public Property serie() As String
			Get
				Return Me.serieField
			End Get
			Set(value As String)
				Me.serieField = value
			End Set
		End Property

		Public Property nCT() As String
			Get
				Return Me.nCTField
			End Get
			Set(value As String)
				Me.nCTField = value
			End Set
		End Property

		Public Property dhEmi() As String
			Get
				Return Me.dhEmiField
			End Get
			Set(value As String)
				Me.dhEmiField = value
			End Set
		End Property

		Public Property tpImp() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteIdeTpImp
			Get
				Return Me.tpImpField
			End Get
			Set(value As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteIdeTpImp)
				Me.tpImpField = value
			End Set
		End Property

		Public Property tpEmis() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteIdeTpEmis
			Get
				Return Me.tpEmisField
			End Get
			Set(value As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteIdeTpEmis)
				Me.tpEmisField = value
			End Set
		End Property

		Public Property cDV() As String
			Get
				Return Me.cDVField
			End Get
			Set(value As String)
				Me.cDVField = value
			End Set
		End Property

		Public Property tpAmb() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TAmb
			Get
				Return Me.tpAmbField
			End Get
			Set(value As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TAmb)
				Me.tpAmbField = value
			End Set
		End Property

		Public Property tpCTe() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TFinCTe
			Get
				Return Me.tpCTeField
			End Get
			Set(value As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TFinCTe)
				Me.tpCTeField = value
			End Set
		End Property

		Public Property procEmi() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TProcEmi
			Get
				Return Me.procEmiField
			End Get
			Set(value As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TProcEmi)
				Me.procEmiField = value
			End Set
		End Property

		Public Property verProc() As String
			Get
				Return Me.verProcField
			End Get
			Set(value As String)
				Me.verProcField = value
			End Set
		End Property

		Public Property indGlobalizado() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteIdeIndGlobalizado
			Get
				Return Me.indGlobalizadoField
			End Get
			Set(value As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteIdeIndGlobalizado)
				Me.indGlobalizadoField = value
			End Set
		End Property

		Public Property cMunEnv() As String
			Get
				Return Me.cMunEnvField
			End Get
			Set(value As String)
				Me.cMunEnvField = value
			End Set
		End Property

		Public Property xMunEnv() As String
			Get
				Return Me.xMunEnvField
			End Get
			Set(value As String)
				Me.xMunEnvField = value
			End Set
		End Property

		Public Property UFEnv() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TUfCTe
			Get
				Return Me.uFEnvField
			End Get
			Set(value As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TUfCTe)
				Me.uFEnvField = value
			End Set
		End Property

		Public Property modal() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TModTransp
			Get
				Return Me.modalField
			End Get
			Set(value As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TModTransp)
				Me.modalField = value
			End Set
		End Property

		Public Property tpServ() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteIdeTpServ
			Get
				Return Me.tpServField
			End Get
			Set(value As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteIdeTpServ)
				Me.tpServField = value
			End Set
		End Property

		Public Property cMunIni() As String
			Get
				Return Me.cMunIniField
			End Get
			Set(value As String)
				Me.cMunIniField = value
			End Set
		End Property

		Public Property xMunIni() As String
			Get
				Return Me.xMunIniField
			End Get
			Set(value As String)
				Me.xMunIniField = value
			End Set
		End Property

		Public Property UFIni() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TUfCTe
			Get
				Return Me.uFIniField
			End Get
			Set(value As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TUfCTe)
				Me.uFIniField = value
			End Set
		End Property

		Public Property cMunFim() As String
			Get
				Return Me.cMunFimField
			End Get
			Set(value As String)
				Me.cMunFimField = value
			End Set
		End Property

		Public Property xMunFim() As String
			Get
				Return Me.xMunFimField
			End Get
			Set(value As String)
				Me.xMunFimField = value
			End Set
		End Property

		Public Property UFFim() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TUfCTe
			Get
				Return Me.uFFimField
			End Get
			Set(value As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TUfCTe)
				Me.uFFimField = value
			End Set
		End Property

		Public Property retira() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteIdeRetira
			Get
				Return Me.retiraField
			End Get
			Set(value As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteIdeRetira)
				Me.retiraField = value
			End Set
		End Property

		Public Property xDetRetira() As String
			Get
				Return Me.xDetRetiraField
			End Get
			Set(value As String)
				Me.xDetRetiraField = value
			End Set
		End Property

		''' <summary>
		''' Serialized as element "toma3", taken from the property name. It is written only when
		''' toma3Specified is True, because the serializer pairs a member with a same-named property
		''' ending in "Specified".
		''' </summary>
		Public Property toma3 As TCTeInfCteIdeToma03

		''' <summary>
		''' XmlIgnore keeps the flag itself out of the XML. It only switches the emission of toma3
		''' on or off. Example: toma3Specified = False with toma3.toma set still produces no toma3
		''' element.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property toma3Specified As Boolean

		''' <summary>
		''' Serialized as element "toma4" when toma4Specified is True. Its instance already carries
		''' an empty address object from its own constructor.
		''' </summary>
		Public Property toma4 As TCTeInfCteIdeToma4

		''' <summary>
		''' Controls toma4 the same way toma3Specified controls toma3, and is never written itself.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property toma4Specified As Boolean

		Public Property dhCont() As String
			Get
				Return Me.dhContField
			End Get
			Set(value As String)
				Me.dhContField = value
			End Set
		End Property

		Public Property xJust() As String
			Get
				Return Me.xJustField
			End Get
			Set(value As String)
				Me.xJustField = value
			End Set
		End Property
	End Class
End Namespace

Namespace CTe.Classes.Serializar
	''' <summary>
	''' Wrapper for the first taker form. It carries only the taker indicator, and it appears in the
	''' output only through TCTeInfCteIde.toma3 when toma3Specified is True.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
	System.SerializableAttribute(), _
	System.ComponentModel.DesignerCategoryAttribute("code"), _
	System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/cte"), _
	System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class TCTeInfCteIdeToma03
		Private tomaField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteIdeToma3Toma

		Public Property toma() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteIdeToma3Toma
			Get
				Return Me.tomaField
			End Get
			Set(value As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteIdeToma3Toma)
				Me.tomaField = value
			End Set
		End Property
	End Class
End Namespace

Namespace CTe.Classes.Serializar
	''' <summary>
	''' Second taker form, with full identification and address. The tax id goes through the CpfCnpj
	''' choice member, and the other strings are omitted when Nothing.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
	System.SerializableAttribute(), _
	System.ComponentModel.DesignerCategoryAttribute("code"), _
	System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/cte"), _
	System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class TCTeInfCteIdeToma4
		Private tomaField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteIdeToma4Toma

		Private itemField As String

		Private itemElementNameField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.ItemChoiceTypeCTe

		Private ieField As String

		Private xNomeField As String

		Private xFantField As String

		Private foneField As String

		Private enderTomaField As TEndereco

		Private emailField As String

		''' <summary>
		''' The address is pre-created so enderToma can be filled field by field. The tax id starts
		''' switched off.
		''' </summary>
		Public Sub New()
			MyBase.New()
			' Because the address object is never Nothing by default, an enderToma element is
			' always written for toma4, even if all its fields are empty. Set it to Nothing to
			' drop it.
			Me.enderTomaField = New TEndereco
			' With this flag False, CpfCnpj is not written even if it holds a value. The caller
			' must set it True along with CpfCnpjElementName.
			Me.CpfCnpjSpecified = False
		End Sub

		Public Property toma() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteIdeToma4Toma
			Get
				Return Me.tomaField
			End Get
			Set(value As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteIdeToma4Toma)
				Me.tomaField = value
			End Set
		End Property

		Private _CpfCnpj As String

		''' <summary>
		''' One string that can be written under three element names. The serializer reads
		''' CpfCnpjElementName and writes the element whose name matches that enum value. Example:
		''' CpfCnpj = "123" with the element name set to CPF writes a CPF element containing "123".
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String)), _
		System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String)), _
		System.Xml.Serialization.XmlElementAttribute("idEstrangeiro", GetType(String)), _
		System.Xml.Serialization.XmlChoiceIdentifierAttribute("CpfCnpjElementName")> _
		Public Property CpfCnpj() As String
			Get
				Return Me._CpfCnpj
			End Get
			Set(value As String)
				Me._CpfCnpj = value
			End Set
		End Property

		Private _CpfCnpjSpecified As Boolean

		''' <summary>
		''' Gates CpfCnpj: when False, no CNPJ, CPF or idEstrangeiro element appears. It is ignored
		''' as XML itself.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property CpfCnpjSpecified() As Boolean
			Get
				Return Me._CpfCnpjSpecified
			End Get
			Set(value As Boolean)
				Me._CpfCnpjSpecified = value
			End Set
		End Property

		Private _CpfCnpjElementName As Talledex.UAU.Fiscal.NFe.Classes.Serializar.ItemChoiceTypeCTe

		''' <summary>
		''' Choice selector for CpfCnpj, kept out of the XML by XmlIgnore. On deserialization the
		''' serializer sets it to match the element name it read, so callers can tell CNPJ, CPF and
		''' idEstrangeiro apart.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property CpfCnpjElementName() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.ItemChoiceTypeCTe
			Get
				Return Me._CpfCnpjElementName
			End Get
			Set(value As Talledex.UAU.Fiscal.NFe.Classes.Serializar.ItemChoiceTypeCTe)
				Me._CpfCnpjElementName = value
			End Set
		End Property

		Public Property IE() As String
			Get
				Return Me.ieField
			End Get
			Set(value As String)
				Me.ieField = value
			End Set
		End Property

		Public Property xNome() As String
			Get
				Return Me.xNomeField
			End Get
			Set(value As String)
				Me.xNomeField = value
			End Set
		End Property

		Public Property xFant() As String
			Get
				Return Me.xFantField
			End Get
			Set(value As String)
				Me.xFantField = value
			End Set
		End Property

		Public Property fone() As String
			Get
				Return Me.foneField
			End Get
			Set(value As String)
				Me.foneField = value
			End Set
		End Property

		''' <summary>
		''' Pre-created by the constructor. Setting it to Nothing is the only way to omit the
		''' address element.
		''' </summary>
		Public Property enderToma() As TEndereco
			Get
				Return Me.enderTomaField
			End Get
			Set(value As TEndereco)
				Me.enderTomaField = value
			End Set
		End Property

		Public Property email() As String
			Get
				Return Me.emailField
			End Get
			Set(value As String)
				Me.emailField = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Tax group of the CTe. Both child tax objects are created in the constructor, so both ICMS
	''' and ICMSUFFim elements are written unless the caller sets them to Nothing.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
	System.SerializableAttribute(), _
	System.ComponentModel.DesignerCategoryAttribute("code"), _
	System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/cte"), _
	System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class TCTeInfCteImp
		Private iCMSField As TImp

		''' <summary>
		''' Amount kept as text and written verbatim, so decimal separator and precision come from
		''' whoever sets it.
		''' </summary>
		Private vTotTribField As String

		Private infAdFiscoField As String

		Private iCMSUFFimField As TCTeInfCteImpICMSUFFim

		''' <summary>
		''' Pre-creation means ICMS and ICMSUFFim can be filled without null checks. It also means
		''' ICMSUFFim is emitted, possibly empty, when the caller does nothing with it.
		''' </summary>
		Public Sub New()
			MyBase.New()
			Me.iCMSField = New TImp
			Me.iCMSUFFimField = New TCTeInfCteImpICMSUFFim
		End Sub

		Public Property ICMS() As TImp
			Get
				Return Me.iCMSField
			End Get
			Set(value As TImp)
				Me.iCMSField = value
			End Set
		End Property

		Public Property vTotTrib() As String
			Get
				Return Me.vTotTribField
			End Get
			Set(value As String)
				Me.vTotTribField = value
			End Set
		End Property

		Public Property infAdFisco() As String
			Get
				Return Me.infAdFiscoField
			End Get
			Set(value As String)
				Me.infAdFiscoField = value
			End Set
		End Property

		Public Property ICMSUFFim() As TCTeInfCteImpICMSUFFim
			Get
				Return Me.iCMSUFFimField
			End Get
			Set(value As TCTeInfCteImpICMSUFFim)
				Me.iCMSUFFimField = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Annulment reference: the key of the CTe being annulled and an emission date, both stored as
	''' plain strings and written unchanged.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
	System.SerializableAttribute(), _
	System.ComponentModel.DesignerCategoryAttribute("code"), _
	System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/cte"), _
	System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class TCTeInfCteInfCteAnu
		''' <summary>
		''' Access key of the referenced CTe. It is not checked here for length or content.
		''' </summary>
		Private chCteField As String

		Private dEmiField As String

		Public Property chCte() As String
			Get
				Return Me.chCteField
			End Get
			Set(value As String)
				Me.chCteField = value
			End Set
		End Property

		Public Property dEmi() As String
			Get
				Return Me.dEmiField
			End Get
			Set(value As String)
				Me.dEmiField = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Body of a normal CTe. Every serialized member carries an explicit Order, which fixes the
	''' element sequence to 0 through 8 whatever order the properties are declared in.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
	System.SerializableAttribute(), _
	System.ComponentModel.DesignerCategoryAttribute("code"), _
	System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/cte"), _
	System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class TCTeInfCteInfCTeNorm
		Inherits Object

		Private infCargaField As TCTeInfCteInfCTeNormInfCarga

		Private infDocField As TCTeInfCteInfCTeNormInfDoc

		Private docAntField As List(Of TCTeInfCteInfCTeNormEmiDocAnt)

		Private infModalField As TCTeInfCteInfCTeNormInfModal

		Private veicNovosField As List(Of TCTeInfCteInfCTeNormVeicNovos)

		Private cobrField As TCTeInfCteInfCTeNormCobr

		Private infCteSubField As TCTeInfCteInfCTeNormInfCteSub

		Private infGlobalizadoField As TCTeInfCteInfCTeNormInfGlobalizado

		Private infServVincField As List(Of TCTeInfCteInfCTeNormInfCTeMultimodal)

		''' <summary>
		''' Every child is pre-created, so callers can fill nested members directly. In the output,
		''' reference members are written even when empty. Only infModal is held back by its
		''' Specified flag, and only veicNovos disappears when its list is empty.
		''' </summary>
		Public Sub New()
			MyBase.New()
			Me.infCteSubField = New TCTeInfCteInfCTeNormInfCteSub()
			Me.cobrField = New TCTeInfCteInfCTeNormCobr
			Me.veicNovosField = New List(Of TCTeInfCteInfCTeNormVeicNovos)
			Me.infModalField = New TCTeInfCteInfCTeNormInfModal
			' infModal exists but starts switched off. The caller must set infModalSpecified to
			' True for the modal block to appear.
			Me.infModalSpecified = False
			Me.docAntField = New List(Of TCTeInfCteInfCTeNormEmiDocAnt)
			Me.infDocField = New TCTeInfCteInfCTeNormInfDoc()
			Me.infCargaField = New TCTeInfCteInfCTeNormInfCarga()
			Me.infServVincField = New List(Of TCTeInfCteInfCTeNormInfCTeMultimodal)
			Me.infGlobalizadoField = New TCTeInfCteInfCTeNormInfGlobalizado()
		End Sub

		''' <summary>
		''' XmlSerializer requires Order on all element members once any one has it. A new
		''' serialized property added here needs its own Order value, or building the serializer
		''' fails.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute([Order]:=0)> _
		Public Property infCarga() As TCTeInfCteInfCTeNormInfCarga
			Get
				Return Me.infCargaField
			End Get
			Set(value As TCTeInfCteInfCTeNormInfCarga)
				Me.infCargaField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute([Order]:=1)> _
		Public Property infDoc() As TCTeInfCteInfCTeNormInfDoc
			Get
				Return Me.infDocField
			End Get
			Set(value As TCTeInfCteInfCTeNormInfDoc)
				Me.infDocField = value
			End Set
		End Property

		''' <summary>
		''' The list is wrapped in one docAnt element, and each entry is written as emiDocAnt.
		''' Because the constructor sets an empty list, an empty docAnt element is written unless
		''' the property is set to Nothing.
		''' </summary>
		<System.Xml.Serialization.XmlArrayAttribute([Order]:=2), System.Xml.Serialization.XmlArrayItemAttribute("emiDocAnt", IsNullable:=False)> _
		Public Property docAnt() As List(Of TCTeInfCteInfCTeNormEmiDocAnt)
			Get
				Return Me.docAntField
			End Get
			Set(value As List(Of TCTeInfCteInfCTeNormEmiDocAnt))
				Me.docAntField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute([Order]:=3)> _
		Public Property infModal() As TCTeInfCteInfCTeNormInfModal
			Get
				Return Me.infModalField
			End Get
			Set(value As TCTeInfCteInfCTeNormInfModal)
				Me.infModalField = value
			End Set
		End Property

		''' <summary>
		''' Backing flag for infModalSpecified. Its False default matches the constructor's explicit
		''' reset.
		''' </summary>
		Private _infModalSpecified As Boolean
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property infModalSpecified() As Boolean
			Get
				Return Me._infModalSpecified
			End Get
			Set(value As Boolean)
				Me._infModalSpecified = value
			End Set
		End Property

		''' <summary>
		''' No wrapper element: each list entry becomes its own veicNovos element. An empty list
		''' produces no output at all.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute([Order]:=4)> _
		Public Property veicNovos() As List(Of TCTeInfCteInfCTeNormVeicNovos)
			Get
				Return Me.veicNovosField
			End Get
			Set(value As List(Of TCTeInfCteInfCTeNormVeicNovos))
				Me.veicNovosField = value
			End Set
		End Property

		''' <summary>
		''' Pre-created, so a cobr element is always written unless set to Nothing. The same holds
		''' for infCteSub and infGlobalizado below.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute([Order]:=5)> _
		Public Property cobr() As TCTeInfCteInfCTeNormCobr
			Get
				Return Me.cobrField
			End Get
			Set(value As TCTeInfCteInfCTeNormCobr)
				Me.cobrField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute([Order]:=6)> _
		Public Property infCteSub() As TCTeInfCteInfCTeNormInfCteSub
			Get
				Return Me.infCteSubField
			End Get
			Set(value As TCTeInfCteInfCTeNormInfCteSub)
				Me.infCteSubField = value
			End Set
		End Property

		<System.Xml.Serialization.XmlElementAttribute([Order]:=7)> _
		Public Property infGlobalizado() As TCTeInfCteInfCTeNormInfGlobalizado
			Get
				Return Me.infGlobalizadoField
			End Get
			Set(value As TCTeInfCteInfCTeNormInfGlobalizado)
				Me.infGlobalizadoField = value
			End Set
		End Property

		''' <summary>
		''' Wrapped like docAnt: an infServVinc element containing one infCTeMultimodal element per
		''' entry. The pre-created empty list yields an empty infServVinc element unless it is
		''' replaced with Nothing.
		''' </summary>
		<System.Xml.Serialization.XmlArrayAttribute([Order]:=8), System.Xml.Serialization.XmlArrayItemAttribute("infCTeMultimodal", IsNullable:=False)> _
		Public Property infServVinc() As List(Of TCTeInfCteInfCTeNormInfCTeMultimodal)
			Get
				Return Me.infServVincField
			End Get
			Set(value As List(Of TCTeInfCteInfCTeNormInfCTeMultimodal))
				Me.infServVincField = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Issuer of earlier documents. Its tax id is a CNPJ/CPF choice, and it holds a list of
	''' document groups that starts empty.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
	System.SerializableAttribute(), _
	System.ComponentModel.DesignerCategoryAttribute("code"), _
	System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/cte"), _
	System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class TCTeInfCteInfCTeNormEmiDocAnt
		Private itemField As String

		Private itemElementNameField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.ItemChoiceTypeCTe

		Private ieField As String

		Private ufField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TUfCTe

		Private xNomeField As String

		Private idDocAntField As List(Of TCTeInfCteInfCTeNormEmiDocAntIdDocAnt)

		Public Sub New()
			MyBase.New()
			Me.idDocAntField = New List(Of TCTeInfCteInfCTeNormEmiDocAntIdDocAnt)
		End Sub

		''' <summary>
		''' The element name comes from ItemElementName. Example: Item = "123" with ItemElementName
		''' set to CNPJ writes a CNPJ element containing "123". Only CNPJ and CPF are mapped here,
		''' unlike the three-way choice in the taker class.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String)), _
		System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String)), _
		System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")> _
		Public Property Item() As String
			Get
				Return Me.itemField
			End Get
			Set(value As String)
				Me.itemField = value
			End Set
		End Property

		''' <summary>
		''' Selector for Item, not written itself. The serializer fills it when reading, according
		''' to which element was found.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property ItemElementName() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.ItemChoiceTypeCTe
			Get
				Return Me.itemElementNameField
			End Get
			Set(value As Talledex.UAU.Fiscal.NFe.Classes.Serializar.ItemChoiceTypeCTe)
				Me.itemElementNameField = value
			End Set
		End Property

		Public Property IE() As String
			Get
				Return Me.ieField
			End Get
			Set(value As String)
				Me.ieField = value
			End Set
		End Property

		Public Property UF() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TUfCTe
			Get
				Return Me.ufField
			End Get
			Set(value As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TUfCTe)
				Me.ufField = value
			End Set
		End Property

		Public Property xNome() As String
			Get
				Return Me.xNomeField
			End Get
			Set(value As String)
				Me.xNomeField = value
			End Set
		End Property

		''' <summary>
		''' Repeated element with no wrapper: each list entry becomes one idDocAnt element, and an
		''' empty list writes nothing.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("idDocAnt")> _
		Public Property idDocAnt() As List(Of TCTeInfCteInfCTeNormEmiDocAntIdDocAnt)
			Get
				Return Me.idDocAntField
			End Get
			Set(value As List(Of TCTeInfCteInfCTeNormEmiDocAntIdDocAnt))
				Me.idDocAntField = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Groups earlier documents of two kinds in a single untyped list. The serializer chooses each
	''' element name from the runtime type of the entry.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
	System.SerializableAttribute(), _
	System.ComponentModel.DesignerCategoryAttribute("code"), _
	System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/cte"), _
	System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class TCTeInfCteInfCTeNormEmiDocAntIdDocAnt
		Private itemsField As List(Of Object)

		Public Sub New()
			MyBase.New()
			Me.itemsField = New List(Of Object)
		End Sub

		''' <summary>
		''' An entry of type IdDocAntEle is written as idDocAntEle, and one of type IdDocAntPap as
		''' idDocAntPap. An object of any other type makes serialization throw, because no element
		''' name is mapped for it.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("idDocAntEle", GetType(TCTeInfCteInfCTeNormEmiDocAntIdDocAntIdDocAntEle)), System.Xml.Serialization.XmlElementAttribute("idDocAntPap", GetType(TCTeInfCteInfCTeNormEmiDocAntIdDocAntIdDocAntPap))> _
		Public Property Items() As List(Of Object)
			Get
				Return Me.itemsField
			End Get
			Set(value As List(Of Object))
				Me.itemsField = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Paper-document reference. All values are plain strings written as given, except the document
	''' type, which has its own type.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
	System.SerializableAttribute(), _
	System.ComponentModel.DesignerCategoryAttribute("code"), _
	System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/cte"), _
	System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class TCTeInfCteInfCTeNormEmiDocAntIdDocAntIdDocAntPap
		Private tpDocField As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteInfCTeNormEmiDocAntIdDocAntIdDocAntPapTpDoc

		Private serieField As String

		Private subserField As String

		Private nDocField As String

		Private dEmiField As String

		Public Property tpDoc() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteInfCTeNormEmiDocAntIdDocAntIdDocAntPapTpDoc
			Get
				Return Me.tpDocField
			End Get
			Set(value As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCTeInfCteInfCTeNormEmiDocAntIdDocAntIdDocAntPapTpDoc)
				Me.tpDocField = value
			End Set
		End Property

		Public Property serie() As String
			Get
				Return Me.serieField
			End Get
			Set(value As String)
				Me.serieField = value
			End Set
		End Property

		Public Property subser() As String
			Get
				Return Me.subserField
			End Get
			Set(value As String)
				Me.subserField = value
			End Set
		End Property

		Public Property nDoc() As String
			Get
				Return Me.nDocField
			End Get
			Set(value As String)
				Me.nDocField = value
			End Set
		End Property

		Public Property dEmi() As String
			Get
				Return Me.dEmiField
			End Get
			Set(value As String)
				Me.dEmiField = value
			End Set
		End Property
	End Class

	''' <summary>
	''' Cargo information. The quantity list starts empty, so callers can add infQ entries directly.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
	System.SerializableAttribute(), _
	System.ComponentModel.DesignerCategoryAttribute("code"), _
	System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/cte"), _
	System.Runtime.InteropServices.ComVisibleAttribute(False)> _
	Public Class TCTeInfCteInfCTeNormInfCarga
		''' <summary>
		''' Cargo value kept as text and written unchanged, so its numeric format must already match
		''' the schema.
		''' </summary>
		Private vCargaField As String

		Private proPredField As String

		Private xOutCatField As String

		Private infQField As List(Of TCTeInfCteInfCTeNormInfCargaInfQ)

		Private vCargaAverbField As String

		Public Sub New()
			MyBase.New()
			Me.infQField = New List(Of TCTeInfCteInfCTeNormInfCargaInfQ)
		End Sub

		Public Property vCarga() As String
			Get
				Return Me.vCargaField
			End Get
			Set(value As String)
				Me.vCargaField = value
			End Set
		End Property

		Public Property proPred() As String
			Get
				Return Me.proPredField
			End Get
			Set(value As String)
				Me.proPredField = value
			End Set
		End Property

		Public Property xOutCat() As String
			Get
				Return Me.xOutCatField
			End Get
			Set(value As String)
				Me.xOutCatField = value
			End Set
		End Property

		''' <summary>
		''' Repeated element with no wrapper: each entry is written as its own infQ element, in list
		''' order. An empty list writes nothing.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("infQ")> _
		Public Property infQ() As List(Of TCTeInfCteInfCTeNormInfCargaInfQ)
			Get
				Return Me.infQField
			End Get
			Set(value As List(Of TCTeInfCteInfCTeNormInfCargaInfQ))
				Me.infQField = value
			End Set
		End Property

		''' <summary>
		''' Separate amount string, written after the infQ entries because it is declared after them
		''' and this class sets no explicit Order.
		''' </summary>
		Public Property vCargaAverb() As String
			Get
				Return Me.vCargaAverbField
			End Get
			Set(value As String)
				Me.vCargaAverbField = value
			End Set
		End Property
	End Class

End Namespace
