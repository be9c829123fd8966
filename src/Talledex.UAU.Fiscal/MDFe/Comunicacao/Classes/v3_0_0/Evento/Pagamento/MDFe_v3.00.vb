' Holds the data of an MDF-e payment-operation event as XML-serializable classes in the
' portalfiscal mdfe namespace. evPagtoOperMDFe sits at the top and holds nProt, an
' evPagtoOperMDFeInfViagens block and an array of evPagtoOperMDFeInfPag entries, and each entry
' can carry an evPagtoOperMDFeInfPagInfBanc block. The classes hold state only; XmlSerializer
' reads and writes them through their public properties. Every data member has a paired Boolean
' ...Specified property: the serializer checks it before writing the member and sets it True when
' it reads the member. A caller must therefore set each value together with its flag, because the
' parameterless constructors clear every flag and New(True) raises all of them at once.
Option Explicit On
Option Strict On

Namespace MDFe.Comunicacao.Classes.v3_0_0.Evento.Pagamento

	''' <summary>
	''' Bank part of one payment entry. It is kept as one text value whose XML tag is chosen at run
	''' time: Items holds the text, and ItemsElementName decides whether it goes out as CNPJIPEF,
	''' PIX, codAgencia or codBanco.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
	 System.SerializableAttribute(), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe")> _
	Public Class evPagtoOperMDFeInfPagInfBanc

#Region "Propriedades Privadas"

		''' <summary>
		''' A single String, so one instance carries exactly one of the four alternative elements,
		''' never two.
		''' </summary>
		Private _Items As String
		Private _ItemsSpecified As Boolean
		Private _ItemsElementName As Enumeradores.ItemsChoiceType
		Private _ItemsElementNameSpecified As Boolean

#End Region

#Region "Construtores"

		''' <summary>
		''' Both flags start False, so an infBanc object built this way has no child content until
		''' ItemsSpecified is set.
		''' </summary>
		Public Sub New()
			MyBase.New()
			Me.ItemsSpecified = False
			Me.ItemsElementNameSpecified = False
		End Sub

		''' <summary>
		''' New(True) marks Items for output, but ItemsElementName must still be assigned, or the
		''' enum's default value picks the tag.
		''' </summary>
		Public Sub New(ByVal specified As Boolean)
			MyBase.New()
			Me.ItemsSpecified = specified
			Me.ItemsElementNameSpecified = specified
		End Sub

#End Region

#Region "Propriedades Públicas"

		''' <summary>
		''' XmlChoiceIdentifier ties the four element names to ItemsElementName: on write the enum
		''' value selects the tag, and on read the serializer stores the tag it found. For example,
		''' Items set to a key and ItemsElementName set to the PIX member produce
		''' &lt;PIX&gt;key&lt;/PIX&gt;.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("CNPJIPEF", GetType(String), Order:=0), _
		 System.Xml.Serialization.XmlElementAttribute("PIX", GetType(String), Order:=0), _
		 System.Xml.Serialization.XmlElementAttribute("codAgencia", GetType(String), Order:=0), _
		 System.Xml.Serialization.XmlElementAttribute("codBanco", GetType(String), Order:=0), _
		 System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")> _
		Public Property Items() As String
			Get
				Return Me._Items
			End Get
			Set(ByVal value As String)
				Me._Items = value
			End Set
		End Property

		''' <summary>
		''' When this is False, Items is left out on write even if it holds text. A read that meets
		''' any of the four elements sets it True.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property ItemsSpecified() As Boolean
			Get
				Return Me._ItemsSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._ItemsSpecified = value
			End Set
		End Property

		''' <summary>
		''' XmlIgnore keeps this from becoming an element of its own; it only names the tag Items
		''' travels under, so the enum members must match the four element names.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property ItemsElementName() As Enumeradores.ItemsChoiceType
			Get
				Return Me._ItemsElementName
			End Get
			Set(ByVal value As Enumeradores.ItemsChoiceType)
				Me._ItemsElementName = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property ItemsElementNameSpecified() As Boolean
			Get
				Return Me._ItemsElementNameSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._ItemsElementNameSpecified = value
			End Set
		End Property

#End Region

	End Class

	''' <summary>
	''' Trip part of the event: qtdViagens and nroViagem, each written only while its Specified flag
	''' is True.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
	 System.SerializableAttribute(), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe")> _
	Public Class evPagtoOperMDFeInfViagens

#Region "Propriedades Privadas"

		''' <summary>
		''' Enum-typed, so once qtdViagensSpecified is True a value is always written, the enum's
		''' default if it was never assigned.
		''' </summary>
		Private _qtdViagens As Enumeradores.evPagtoOperMDFeDescEvento
		Private _qtdViagensSpecified As Boolean
		Private _nroViagem As String
		Private _nroViagemSpecified As Boolean

#End Region

#Region "Construtores"

		Public Sub New()
			MyBase.New()
			Me.qtdViagensSpecified = False
			Me.nroViagemSpecified = False
		End Sub

		''' <summary>
		''' New(True) raises both flags; an unassigned qtdViagens then still serializes its default
		''' value.
		''' </summary>
		Public Sub New(ByVal specified As Boolean)
			MyBase.New()
			Me.qtdViagensSpecified = specified
			Me.nroViagemSpecified = specified
		End Sub

#End Region

#Region "Propriedades Públicas"

		Public Property qtdViagens() As Enumeradores.evPagtoOperMDFeDescEvento
			Get
				Return Me._qtdViagens
			End Get
			Set(ByVal value As Enumeradores.evPagtoOperMDFeDescEvento)
				Me._qtdViagens = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property qtdViagensSpecified() As Boolean
			Get
				Return Me._qtdViagensSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._qtdViagensSpecified = value
			End Set
		End Property

		Public Property nroViagem() As String
			Get
				Return Me._nroViagem
			End Get
			Set(ByVal value As String)
				Me._nroViagem = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property nroViagemSpecified() As Boolean
			Get
				Return Me._nroViagemSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._nroViagemSpecified = value
			End Set
		End Property

#End Region

	End Class

	''' <summary>
	''' One payment entry of the event. Each member is written only while its Specified flag is
	''' True, and the nested comp, infPrazo and infBanc objects apply the same flag rule one level
	''' down.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
	 System.SerializableAttribute(), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe")> _
	Public Class evPagtoOperMDFeInfPag

#Region "Propriedades Privadas"

		Private _xNome As String
		Private _xNomeSpecified As Boolean
		''' <summary>
		''' Holds the document number as text; itemElementName selects which of its three tags it is
		''' written under.
		''' </summary>
		Private _item As String
		Private _itemSpecified As Boolean
		Private _itemElementName As Enumeradores.ItemChoiceType6
		Private _itemElementNameSpecified As Boolean
		Private _comp As evPagtoOperMDFeInfPagComp()
		Private _compSpecified As Boolean
		''' <summary>
		''' vContrato and vAdiant are strings and are written verbatim, so the caller must format
		''' the amounts before assigning them.
		''' </summary>
		Private _vContrato As String
		Private _vContratoSpecified As Boolean
		''' <summary>
		''' Enum-typed: with indPagSpecified True the current enum value is always written,
		''' including the default when it was never set.
		''' </summary>
		Private _indPag As Enumeradores.evPagtoOperMDFeInfPagIndPag
		Private _indPagSpecified As Boolean
		Private _vAdiant As String
		Private _vAdiantSpecified As Boolean
		Private _infPrazo As evPagtoOperMDFeInfPagInfPrazo()
		Private _infPrazoSpecified As Boolean
		Private _infBanc As evPagtoOperMDFeInfPagInfBanc
		Private _infBancSpecified As Boolean

#End Region

#Region "Construtores"

		''' <summary>
		''' All nine flags start False, so an entry built this way writes nothing until the caller
		''' raises the flags member by member.
		''' </summary>
		Public Sub New()
			MyBase.New()
			Me.xNomeSpecified = False
			Me.itemSpecified = False
			Me.itemElementNameSpecified = False
			Me.compSpecified = False
			Me.vContratoSpecified = False
			Me.indPagSpecified = False
			Me.vAdiantSpecified = False
			Me.infPrazoSpecified = False
			Me.infBancSpecified = False
		End Sub

		''' <summary>
		''' With True, itemSpecified is raised as well, so itemElementName must also be set, or item
		''' goes out under the tag of the enum's default value.
		''' </summary>
		Public Sub New(ByVal specified As Boolean)
			MyBase.New()
			Me.xNomeSpecified = specified
			Me.itemSpecified = specified
			Me.itemElementNameSpecified = specified
			Me.compSpecified = specified
			Me.vContratoSpecified = specified
			Me.indPagSpecified = specified
			Me.vAdiantSpecified = specified
			Me.infPrazoSpecified = specified
			Me.infBancSpecified = specified
		End Sub

#End Region

#Region "Propriedades Públicas"

		Public Property xNome() As String
			Get
				Return Me._xNome
			End Get
			Set(ByVal value As String)
				Me._xNome = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property xNomeSpecified() As Boolean
			Get
				Return Me._xNomeSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._xNomeSpecified = value
			End Set
		End Property

		''' <summary>
		''' Only itemSpecified decides whether item is written. itemElementName picks the tag it is
		''' written under.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String)), _
		 System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String)), _
		 System.Xml.Serialization.XmlElementAttribute("idEstrangeiro", GetType(String)), _
		 System.Xml.Serialization.XmlChoiceIdentifierAttribute("itemElementName")> _
		Public Property item() As String
			Get
				Return Me._item
			End Get
			Set(ByVal value As String)
				Me._item = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property itemSpecified() As Boolean
			Get
				Return Me._itemSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._itemSpecified = value
			End Set
		End Property

		''' <summary>
		''' Assign this together with item. On read, the serializer fills it from whichever of CNPJ,
		''' CPF or idEstrangeiro it met.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property itemElementName() As Enumeradores.ItemChoiceType6
			Get
				Return Me._itemElementName
			End Get
			Set(ByVal value As Enumeradores.ItemChoiceType6)
				Me._itemElementName = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property itemElementNameSpecified() As Boolean
			Get
				Return Me._itemElementNameSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._itemElementNameSpecified = value
			End Set
		End Property

		''' <summary>
		''' compSpecified governs the whole array at once, not single entries within it.
		''' </summary>
		Public Property comp() As evPagtoOperMDFeInfPagComp()
			Get
				Return Me._comp
			End Get
			Set(ByVal value As evPagtoOperMDFeInfPagComp())
				Me._comp = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property compSpecified() As Boolean
			Get
				Return Me._compSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._compSpecified = value
			End Set
		End Property

		Public Property vContrato() As String
			Get
				Return Me._vContrato
			End Get
			Set(ByVal value As String)
				Me._vContrato = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property vContratoSpecified() As Boolean
			Get
				Return Me._vContratoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._vContratoSpecified = value
			End Set
		End Property

		Public Property indPag() As Enumeradores.evPagtoOperMDFeInfPagIndPag
			Get
				Return Me._indPag
			End Get
			Set(ByVal value As Enumeradores.evPagtoOperMDFeInfPagIndPag)
				Me._indPag = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property indPagSpecified() As Boolean
			Get
				Return Me._indPagSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._indPagSpecified = value
			End Set
		End Property

		Public Property vAdiant() As String
			Get
				Return Me._vAdiant
			End Get
			Set(ByVal value As String)
				Me._vAdiant = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property vAdiantSpecified() As Boolean
			Get
				Return Me._vAdiantSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._vAdiantSpecified = value
			End Set
		End Property

		Public Property infPrazo() As evPagtoOperMDFeInfPagInfPrazo()
			Get
				Return Me._infPrazo
			End Get
			Set(ByVal value As evPagtoOperMDFeInfPagInfPrazo())
				Me._infPrazo = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property infPrazoSpecified() As Boolean
			Get
				Return Me._infPrazoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._infPrazoSpecified = value
			End Set
		End Property

		''' <summary>
		''' Output needs infBancSpecified here and ItemsSpecified inside the bank object; with only
		''' the outer flag set, the result is an empty &lt;infBanc/&gt; element.
		''' </summary>
		Public Property infBanc() As evPagtoOperMDFeInfPagInfBanc
			Get
				Return Me._infBanc
			End Get
			Set(ByVal value As evPagtoOperMDFeInfPagInfBanc)
				Me._infBanc = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property infBancSpecified() As Boolean
			Get
				Return Me._infBancSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._infBancSpecified = value
			End Set
		End Property

#End Region

	End Class

	''' <summary>
	''' Top of this event's object tree. A caller fills descEvento, nProt, infViagens and infPag,
	''' raises the matching flags, and the nested objects are written inside it under the same flag
	''' rule.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
	 System.SerializableAttribute(), _
	 System.Diagnostics.DebuggerStepThroughAttribute(), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe")> _
	Public Class evPagtoOperMDFe

#Region "Propriedades Privadas"
		''' <summary>
		''' Enum-typed like indPag: with descEventoSpecified True a value is always written, the
		''' enum's default if it was never assigned.
		''' </summary>
		Private _descEvento As Enumeradores.evPagtoOperMDFeDescEvento
		Private _descEventoSpecified As Boolean
		Private _nProt As String
		Private _nProtSpecified As Boolean
		Private _infViagens As evPagtoOperMDFeInfViagens
		Private _infViagensSpecified As Boolean
		''' <summary>
		''' infPagSpecified switches the whole array, and each entry still needs its own member
		''' flags raised before any content appears inside it.
		''' </summary>
		Private _infPag As evPagtoOperMDFeInfPag()
		Private _infPagSpecified As Boolean

#End Region

#Region "Construtores"

		Public Sub New()
			MyBase.New()
			Me.descEventoSpecified = False
			Me.nProtSpecified = False
			Me.infViagensSpecified = False
			Me.infPagSpecified = False
		End Sub

		''' <summary>
		''' New(True) raises only these four top-level flags. The nested trip and payment objects
		''' keep the flags their own constructors gave them.
		''' </summary>
		Public Sub New(ByVal specified As Boolean)
			MyBase.New()
			Me.descEventoSpecified = specified
			Me.nProtSpecified = specified
			Me.infViagensSpecified = specified
			Me.infPagSpecified = specified
		End Sub

#End Region

#Region "Propriedades Públicas"

		Public Property descEvento() As Enumeradores.evPagtoOperMDFeDescEvento
			Get
				Return Me._descEvento
			End Get
			Set(ByVal value As Enumeradores.evPagtoOperMDFeDescEvento)
				Me._descEvento = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property descEventoSpecified() As Boolean
			Get
				Return Me._descEventoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._descEventoSpecified = value
			End Set
		End Property

		Public Property nProt() As String
			Get
				Return Me._nProt
			End Get
			Set(ByVal value As String)
				Me._nProt = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property nProtSpecified() As Boolean
			Get
				Return Me._nProtSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._nProtSpecified = value
			End Set
		End Property

		Public Property infViagens() As evPagtoOperMDFeInfViagens
			Get
				Return Me._infViagens
			End Get
			Set(ByVal value As evPagtoOperMDFeInfViagens)
				Me._infViagens = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property infViagensSpecified() As Boolean
			Get
				Return Me._infViagensSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._infViagensSpecified = value
			End Set
		End Property

		Public Property infPag() As evPagtoOperMDFeInfPag()
			Get
				Return Me._infPag
			End Get
			Set(ByVal value As evPagtoOperMDFeInfPag())
				Me._infPag = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()> _
		Public Property infPagSpecified() As Boolean
			Get
				Return Me._infPagSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._infPagSpecified = value
			End Set
		End Property

#End Region

	End Class

End Namespace
