' Maps the retConsSitMDFe document in the portalfiscal MDF-e namespace to classes that
' XmlSerializer reads and writes. The root class carries the environment, application version,
' status code, reason and state code. It also holds one protMDFe and any number of procEventoMDFe
' entries. Those two nested classes keep their child element as a raw XmlElement, leaving its
' parsing to other code. Each member has an XxxSpecified flag that the serializer sets when the
' item is present and checks before writing it.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Xml
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores

Namespace MDFe.Comunicacao.Classes.v3_0_0.ConsultaSituacao.RetornoConsulta
	'''<remarks/>
	<Serializable(),  _
	 GeneratedCode("xsd", "4.7.2558.0"),  _
	 DebuggerStepThrough(),  _
	 DesignerCategoryAttribute("code"),  _
	 XmlType(Namespace:="http://www.portalfiscal.inf.br/mdfe"),  _
	 XmlRoot("retConsSitMDFe", Namespace:="http://www.portalfiscal.inf.br/mdfe", IsNullable:=false)>  _
	Partial Public Class TRetConsSitMDFe

		''' <summary>
		''' tpAmb and cUF are enums, so when their element is missing they still hold the enum's
		''' default value. Check tpAmbSpecified and cUFSpecified before trusting them.
		''' </summary>
		Private _tpAmb As TAmb
		Private _tpAmbSpecified As Boolean

		Private _verAplic As String
		Private _verAplicSpecified As Boolean

		''' <summary>
		''' cStat is kept as a string, so any comparison against a status code is textual: "100" and
		''' "0100" do not match.
		''' </summary>
		Private _cStat As String
		Private _cStatSpecified As Boolean

		Private _xMotivo As String
		Private _xMotivoSpecified As Boolean

		Private _cUF As TCodUfIBGE
		Private _cUFSpecified As Boolean

		Private _protMDFe As TRetConsSitMDFeProtMDFe
		Private _protMDFeSpecified As Boolean

		Private _procEventoMDFe() As TRetConsSitMDFeProcEventoMDFe
		Private _procEventoMDFeSpecified As Boolean

		Private _versao As String
		Private _versaoSpecified As Boolean

		Public Sub New()
			MyBase.New
			Me.tpAmbSpecified = false
			Me.verAplicSpecified = false
			Me.cStatSpecified = false
			Me.xMotivoSpecified = false
			Me.cUFSpecified = false
			Me.protMDFeSpecified = false
			Me.procEventoMDFeSpecified = false
			Me.versaoSpecified = false
		End Sub

		''' <summary>
		''' New(True) marks all eight members as present at once; New(False) behaves like New().
		''' </summary>
		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me.tpAmbSpecified = specified
			Me.verAplicSpecified = specified
			Me.cStatSpecified = specified
			Me.xMotivoSpecified = specified
			Me.cUFSpecified = specified
			Me.protMDFeSpecified = specified
			Me.procEventoMDFeSpecified = specified
			Me.versaoSpecified = specified
		End Sub

		Public Property tpAmb As TAmb
			Get
				Return Me._tpAmb
			End Get
			Set
				Me._tpAmb = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnore()>
		Public Property tpAmbSpecified As Boolean
			Get
				Return Me._tpAmbSpecified
			End Get
			Set
				Me._tpAmbSpecified = value
			End Set
		End Property

		Public Property verAplic As String
			Get
				Return Me._verAplic
			End Get
			Set
				Me._verAplic = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnore()>
		Public Property verAplicSpecified As Boolean
			Get
				Return Me._verAplicSpecified
			End Get
			Set
				Me._verAplicSpecified = value
			End Set
		End Property

		Public Property cStat As String
			Get
				Return Me._cStat
			End Get
			Set
				Me._cStat = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnore()>
		Public Property cStatSpecified As Boolean
			Get
				Return Me._cStatSpecified
			End Get
			Set
				Me._cStatSpecified = value
			End Set
		End Property

		Public Property xMotivo As String
			Get
				Return Me._xMotivo
			End Get
			Set
				Me._xMotivo = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnore()>
		Public Property xMotivoSpecified As Boolean
			Get
				Return Me._xMotivoSpecified
			End Get
			Set
				Me._xMotivoSpecified = value
			End Set
		End Property

		Public Property cUF As TCodUfIBGE
			Get
				Return Me._cUF
			End Get
			Set
				Me._cUF = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnore()>
		Public Property cUFSpecified As Boolean
			Get
				Return Me._cUFSpecified
			End Get
			Set
				Me._cUFSpecified = value
			End Set
		End Property

		Public Property protMDFe As TRetConsSitMDFeProtMDFe
			Get
				Return Me._protMDFe
			End Get
			Set
				Me._protMDFe = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnore()>
		Public Property protMDFeSpecified As Boolean
			Get
				Return Me._protMDFeSpecified
			End Get
			Set
				Me._protMDFeSpecified = value
			End Set
		End Property

		''' <summary>
		''' XmlElement on the array drops any wrapper element, so each array item maps directly to
		''' one procEventoMDFe element under the root.
		''' </summary>
		<System.Xml.Serialization.XmlElement("procEventoMDFe")>
		Public Property procEventoMDFe As TRetConsSitMDFeProcEventoMDFe()
			Get
				Return Me._procEventoMDFe
			End Get
			Set
				Me._procEventoMDFe = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnore()>
		Public Property procEventoMDFeSpecified As Boolean
			Get
				Return Me._procEventoMDFeSpecified
			End Get
			Set
				Me._procEventoMDFeSpecified = value
			End Set
		End Property

		''' <summary>
		''' The root's version is plain text, not an enum, so any value is accepted when reading.
		''' </summary>
		<System.Xml.Serialization.XmlAttribute()>
		Public Property versao As String
			Get
				Return Me._versao
			End Get
			Set
				Me._versao = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnore()>
		Public Property versaoSpecified As Boolean
			Get
				Return Me._versaoSpecified
			End Get
			Set
				Me._versaoSpecified = value
			End Set
		End Property
	End Class

	'''<remarks/>
	<Serializable(),
	 GeneratedCode("xsd", "4.7.2558.0"),
	 DebuggerStepThrough(),
	 DesignerCategory("code"),
	 XmlType(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/mdfe")>
	Partial Public Class TRetConsSitMDFeProcEventoMDFe

		''' <summary>
		''' XmlAnyElement stores the child of procEventoMDFe unchanged as an XmlElement. It has no
		''' Specified flag, so it is written whenever it is not Nothing.
		''' </summary>
		Private _Any As System.Xml.XmlElement

		''' <summary>
		''' An enum-typed attribute, so a versao value that matches none of the enum's members makes
		''' deserialization fail.
		''' </summary>
		Private _versao As TRetConsSitMDFeProcEventoMDFeVersao
		Private _versaoSpecified As Boolean

		Public Sub New()
			MyBase.New
			Me.versaoSpecified = false
		End Sub

		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me.versaoSpecified = specified
		End Sub

		<System.Xml.Serialization.XmlAnyElement()>
		Public Property Any As System.Xml.XmlElement
			Get
				Return Me._Any
			End Get
			Set
				Me._Any = value
			End Set
		End Property

		<System.Xml.Serialization.XmlAttribute()>
		Public Property versao As TRetConsSitMDFeProcEventoMDFeVersao
			Get
				Return Me._versao
			End Get
			Set
				Me._versao = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnore()>
		Public Property versaoSpecified As Boolean
			Get
				Return Me._versaoSpecified
			End Get
			Set
				Me._versaoSpecified = value
			End Set
		End Property
	End Class

	'''<remarks/>
	<Serializable(),
	 GeneratedCode("xsd", "4.7.2558.0"),
	 DebuggerStepThrough(),
	 DesignerCategory("code"),
	 XmlType(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/mdfe")>
	Partial Public Class TRetConsSitMDFeProtMDFe

		''' <summary>
		''' Holds the child of protMDFe as a raw element, in the same way as the event class, and it
		''' likewise has no flag of its own.
		''' </summary>
		Private _Any As System.Xml.XmlElement

		Private _versao As TRetConsSitMDFeProtMDFeVersao
		Private _versaoSpecified As Boolean

		Public Sub New()
			MyBase.New
			Me.versaoSpecified = false
		End Sub

		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me.versaoSpecified = specified
		End Sub

		<System.Xml.Serialization.XmlAnyElement()>
		Public Property Any As System.Xml.XmlElement
			Get
				Return Me._Any
			End Get
			Set
				Me._Any = value
			End Set
		End Property

		''' <summary>
		''' Uses its own enum type, separate from the event version, so the accepted version values
		''' for the two elements are defined independently.
		''' </summary>
		<System.Xml.Serialization.XmlAttribute()>
		Public Property versao As TRetConsSitMDFeProtMDFeVersao
			Get
				Return Me._versao
			End Get
			Set
				Me._versao = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnore()>
		Public Property versaoSpecified As Boolean
			Get
				Return Me._versaoSpecified
			End Get
			Set
				Me._versaoSpecified = value
			End Set
		End Property
	End Class

End Namespace
