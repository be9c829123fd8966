Imports System.ComponentModel
Imports System.Xml
Imports System.Xml.Serialization

Namespace MDFe.Comunicacao.Classes.v3_0_0.TiposGerais

	''' <summary>
	''' Anonymous XmlType, so the serializer treats this as the inline content of an enclosing
	''' element rather than a named schema type. Both sub-objects start as Nothing and are not
	''' created by the constructors, so a caller must assign instances before setting their flags.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
	Public Class TMDFeInfMDFeSeg
		
		Private _infResp As TMDFeInfMDFeSegInfResp
		
		Private _infRespSpecified As Boolean
		
		Private _infSeg As TMDFeInfMDFeSegInfSeg
		
		Private _infSegSpecified As Boolean
		
		Private _nApol As String
		
		Private _nApolSpecified As Boolean
		
		''' <summary>
		''' Zero, one or many strings, each written as its own element; Nothing and an empty array
		''' both produce no nAver elements.
		''' </summary>
		Private _nAver() As String
		
		Private _nAverSpecified As Boolean
		
		''' <summary>
		''' Every flag starts False, so a freshly built instance serializes with no child elements
		''' until a caller opts each member in.
		''' </summary>
		Public Sub New()
			MyBase.New
			Me.infRespSpecified = false
			Me.infSegSpecified = false
			Me.nApolSpecified = false
			Me.nAverSpecified = false
		End Sub
		
		''' <summary>
		''' Sets all flags at once; for example New(True) followed by assigning only nApol still
		''' marks infResp, infSeg and nAver as specified even though they hold Nothing, so the
		''' caller decides which members are actually filled.
		''' </summary>
		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me.infRespSpecified = specified
			Me.infSegSpecified = specified
			Me.nApolSpecified = specified
			Me.nAverSpecified = specified
		End Sub
		
		Public Property infResp() As TMDFeInfMDFeSegInfResp
			Get
				Return Me._infResp
			End Get
			Set
				Me._infResp = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property infRespSpecified() As Boolean
			Get
				Return Me._infRespSpecified
			End Get
			Set
				Me._infRespSpecified = value
			End Set
		End Property
		
		Public Property infSeg() As TMDFeInfMDFeSegInfSeg
			Get
				Return Me._infSeg
			End Get
			Set
				Me._infSeg = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property infSegSpecified() As Boolean
			Get
				Return Me._infSegSpecified
			End Get
			Set
				Me._infSegSpecified = value
			End Set
		End Property
		
		Public Property nApol() As String
			Get
				Return Me._nApol
			End Get
			Set
				Me._nApol = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property nApolSpecified() As Boolean
			Get
				Return Me._nApolSpecified
			End Get
			Set
				Me._nApolSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Without an XmlArray wrapper the array is flattened: nAver = {"A", "B"} is written as two
		''' sibling nAver elements, and reading collects every nAver sibling back into one array.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("nAver")>  _
		Public Property nAver() As String()
			Get
				Return Me._nAver
			End Get
			Set
				Me._nAver = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property nAverSpecified() As Boolean
			Get
				Return Me._nAverSpecified
			End Get
			Set
				Me._nAverSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Anonymous type for the inner responsibility element. Its Item value is written under one of
	''' two element names, picked by ItemElementName.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
	Public Class TMDFeInfMDFeSegInfResp
		
		''' <summary>
		''' An enum is a value type, so an unset respSeg already holds the enum's zero value;
		''' respSegSpecified is the only way to tell "not given" from that first member.
		''' </summary>
		Private _respSeg As Enumeradores.TMDFeInfMDFeSegInfRespRespSeg
		
		Private _respSegSpecified As Boolean
		
		Private _Item As String
		
		Private _ItemSpecified As Boolean
		
		''' <summary>
		''' Choice identifier read by the serializer to pick CNPJ or CPF as the element name for
		''' Item, and filled in on read from whichever name appeared. It must be set to match the
		''' content of Item, since the serializer checks only the enum and not the string.
		''' </summary>
		Private _ItemElementName As Enumeradores.ItemChoiceType1
		
		Private _ItemElementNameSpecified As Boolean
		
		Public Sub New()
			MyBase.New
			Me.respSegSpecified = false
			Me.ItemSpecified = false
			Me.ItemElementNameSpecified = false
		End Sub
		
		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me.respSegSpecified = specified
			Me.ItemSpecified = specified
			Me.ItemElementNameSpecified = specified
		End Sub
		
		Public Property respSeg() As Enumeradores.TMDFeInfMDFeSegInfRespRespSeg
			Get
				Return Me._respSeg
			End Get
			Set
				Me._respSeg = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property respSegSpecified() As Boolean
			Get
				Return Me._respSegSpecified
			End Get
			Set
				Me._respSegSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Two element names share one String property, so the type alone cannot choose between
		''' them; XmlChoiceIdentifier hands that choice to ItemElementName. For example, Item =
		''' "12345678000195" with ItemElementName at the CPF member is written as a CPF element.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String)),  _
		 System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String)),  _
		 System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>  _
		Public Property Item() As String
			Get
				Return Me._Item
			End Get
			Set
				Me._Item = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property ItemSpecified() As Boolean
			Get
				Return Me._ItemSpecified
			End Get
			Set
				Me._ItemSpecified = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property ItemElementName() As Enumeradores.ItemChoiceType1
			Get
				Return Me._ItemElementName
			End Get
			Set
				Me._ItemElementName = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property ItemElementNameSpecified() As Boolean
			Get
				Return Me._ItemElementNameSpecified
			End Get
			Set
				Me._ItemElementNameSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Anonymous type holding a name string and a CNPJ string. Both are stored as given, so length
	''' and digit format are not checked here.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
	Public Class TMDFeInfMDFeSegInfSeg
		
		Private _xSeg As String
		
		Private _xSegSpecified As Boolean
		
		Private _CNPJ As String
		
		Private _CNPJSpecified As Boolean
		
		Public Sub New()
			MyBase.New
			Me.xSegSpecified = false
			Me.CNPJSpecified = false
		End Sub
		
		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me.xSegSpecified = specified
			Me.CNPJSpecified = specified
		End Sub
		
		Public Property xSeg() As String
			Get
				Return Me._xSeg
			End Get
			Set
				Me._xSeg = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property xSegSpecified() As Boolean
			Get
				Return Me._xSegSpecified
			End Get
			Set
				Me._xSegSpecified = value
			End Set
		End Property
		
		Public Property CNPJ() As String
			Get
				Return Me._CNPJ
			End Get
			Set
				Me._CNPJ = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property CNPJSpecified() As Boolean
			Get
				Return Me._CNPJSpecified
			End Get
			Set
				Me._CNPJSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Named XmlType TNFeNF, unlike the anonymous types around it. It holds exactly one child,
	''' whose element name is chosen by the runtime type of Item.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
	Public Class TNFeNF
		
		''' <summary>
		''' Typed Object so it can hold either of the two mapped classes. An instance of any other
		''' type has no element name the serializer can use.
		''' </summary>
		Private _Item As Object
		
		Private _ItemSpecified As Boolean
		
		Public Sub New()
			MyBase.New
			Me.ItemSpecified = false
		End Sub
		
		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me.ItemSpecified = specified
		End Sub
		
		''' <summary>
		''' Here the two element names are bound to different classes, so no choice identifier is
		''' needed. Assigning a TNFeNFInfNF writes infNF and a TNFeNFInfNFe writes infNFe, and
		''' reading creates whichever class matches the element found.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("infNF", GetType(TNFeNFInfNF)),  _
		 System.Xml.Serialization.XmlElementAttribute("infNFe", GetType(TNFeNFInfNFe))>  _
		Public Property Item() As Object
			Get
				Return Me._Item
			End Get
			Set
				Me._Item = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property ItemSpecified() As Boolean
			Get
				Return Me._ItemSpecified
			End Get
			Set
				Me._ItemSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Anonymous type for the infNF branch of TNFeNF, grouping issuer and recipient sub-objects
	''' with identifying and value strings. None of the sub-objects is created by the constructors.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
	Public Class TNFeNFInfNF
		
		Private _emi As TNFeNFInfNFEmi
		
		Private _emiSpecified As Boolean
		
		Private _dest As TNFeNFInfNFDest
		
		Private _destSpecified As Boolean
		
		Private _serie As String
		
		Private _serieSpecified As Boolean
		
		Private _nNF As String
		
		Private _nNFSpecified As Boolean
		
		''' <summary>
		''' Kept as a String, so the serializer writes the text exactly as assigned and does not
		''' apply any date formatting or validation.
		''' </summary>
		Private _dEmi As String
		
		Private _dEmiSpecified As Boolean
		
		''' <summary>
		''' Also a String, so a value such as "1500.00" is written as given; any decimal formatting
		''' or rounding has to be done by the caller before assignment.
		''' </summary>
		Private _vNF As String
		
		Private _vNFSpecified As Boolean
		
		Private _PIN As String
		
		Private _PINSpecified As Boolean
		
		''' <summary>
		''' All seven flags start False. That includes emiSpecified and destSpecified, so even
		''' assigned emi and dest objects are left out until their flags are set.
		''' </summary>
		Public Sub New()
			MyBase.New
			Me.emiSpecified = false
			Me.destSpecified = false
			Me.serieSpecified = false
			Me.nNFSpecified = false
			Me.dEmiSpecified = false
			Me.vNFSpecified = false
			Me.PINSpecified = false
		End Sub
		
		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me.emiSpecified = specified
			Me.destSpecified = specified
			Me.serieSpecified = specified
			Me.nNFSpecified = specified
			Me.dEmiSpecified = specified
			Me.vNFSpecified = specified
			Me.PINSpecified = specified
		End Sub
		
		Public Property emi() As TNFeNFInfNFEmi
			Get
				Return Me._emi
			End Get
			Set
				Me._emi = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property emiSpecified() As Boolean
			Get
				Return Me._emiSpecified
			End Get
			Set
				Me._emiSpecified = value
			End Set
		End Property
		
		Public Property dest() As TNFeNFInfNFDest
			Get
				Return Me._dest
			End Get
			Set
				Me._dest = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property destSpecified() As Boolean
			Get
				Return Me._destSpecified
			End Get
			Set
				Me._destSpecified = value
			End Set
		End Property
		
		Public Property serie() As String
			Get
				Return Me._serie
			End Get
			Set
				Me._serie = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property serieSpecified() As Boolean
			Get
				Return Me._serieSpecified
			End Get
			Set
				Me._serieSpecified = value
			End Set
		End Property
		
		Public Property nNF() As String
			Get
				Return Me._nNF
			End Get
			Set
				Me._nNF = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property nNFSpecified() As Boolean
			Get
				Return Me._nNFSpecified
			End Get
			Set
				Me._nNFSpecified = value
			End Set
		End Property
		
		Public Property dEmi() As String
			Get
				Return Me._dEmi
			End Get
			Set
				Me._dEmi = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property dEmiSpecified() As Boolean
			Get
				Return Me._dEmiSpecified
			End Get
			Set
				Me._dEmiSpecified = value
			End Set
		End Property
		
		Public Property vNF() As String
			Get
				Return Me._vNF
			End Get
			Set
				Me._vNF = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property vNFSpecified() As Boolean
			Get
				Return Me._vNFSpecified
			End Get
			Set
				Me._vNFSpecified = value
			End Set
		End Property
		
		Public Property PIN() As String
			Get
				Return Me._PIN
			End Get
			Set
				Me._PIN = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property PINSpecified() As Boolean
			Get
				Return Me._PINSpecified
			End Get
			Set
				Me._PINSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Anonymous type for the recipient inside infNF. Unlike the issuer type it identifies the
	''' party through a CNPJ-or-CPF choice rather than a fixed CNPJ element.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
	Public Class TNFeNFInfNFDest
		
		Private _Item As String
		
		Private _ItemSpecified As Boolean
		
		''' <summary>
		''' Has no Specified partner and is not touched by either constructor, so it keeps the
		''' enum's zero value until assigned. With ItemSpecified True and no assignment, Item is
		''' written under the name of that zero member.
		''' </summary>
		Private _ItemElementName As Enumeradores.ItemChoiceType4
		
		Private _xNome As String
		
		Private _xNomeSpecified As Boolean
		
		Private _UF As Enumeradores.TUf
		
		Private _UFSpecified As Boolean
		
		Public Sub New()
			MyBase.New
			Me.ItemSpecified = false
			Me.xNomeSpecified = false
			Me.UFSpecified = false
		End Sub
		
		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me.ItemSpecified = specified
			Me.xNomeSpecified = specified
			Me.UFSpecified = specified
		End Sub
		
		''' <summary>
		''' Same CNPJ/CPF choice mechanism as in TMDFeInfMDFeSegInfResp, here driven by the
		''' ItemChoiceType4 enum instead of ItemChoiceType1.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String)),  _
		 System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String)),  _
		 System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>  _
		Public Property Item() As String
			Get
				Return Me._Item
			End Get
			Set
				Me._Item = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property ItemSpecified() As Boolean
			Get
				Return Me._ItemSpecified
			End Get
			Set
				Me._ItemSpecified = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property ItemElementName() As Enumeradores.ItemChoiceType4
			Get
				Return Me._ItemElementName
			End Get
			Set
				Me._ItemElementName = value
			End Set
		End Property
		
		Public Property xNome() As String
			Get
				Return Me._xNome
			End Get
			Set
				Me._xNome = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property xNomeSpecified() As Boolean
			Get
				Return Me._xNomeSpecified
			End Get
			Set
				Me._xNomeSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Value-type enum: without UFSpecified set, the element is omitted even though UF holds
		''' the enum's zero member.
		''' </summary>
		Public Property UF() As Enumeradores.TUf
			Get
				Return Me._UF
			End Get
			Set
				Me._UF = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property UFSpecified() As Boolean
			Get
				Return Me._UFSpecified
			End Get
			Set
				Me._UFSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Anonymous type for the infNFe branch of TNFeNF, which carries only a key string and a PIN
	''' string instead of the full issuer, recipient and value data held by TNFeNFInfNF.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
	Public Class TNFeNFInfNFe
		
		Private _chNFe As String
		
		Private _chNFeSpecified As Boolean
		
		Private _PIN As String
		
		Private _PINSpecified As Boolean
		
		Public Sub New()
			MyBase.New
			Me.chNFeSpecified = false
			Me.PINSpecified = false
		End Sub
		
		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me.chNFeSpecified = specified
			Me.PINSpecified = specified
		End Sub
		
		Public Property chNFe() As String
			Get
				Return Me._chNFe
			End Get
			Set
				Me._chNFe = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property chNFeSpecified() As Boolean
			Get
				Return Me._chNFeSpecified
			End Get
			Set
				Me._chNFeSpecified = value
			End Set
		End Property
		
		Public Property PIN() As String
			Get
				Return Me._PIN
			End Get
			Set
				Me._PIN = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property PINSpecified() As Boolean
			Get
				Return Me._PINSpecified
			End Get
			Set
				Me._PINSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Anonymous type for the issuer inside infNF. It has a fixed CNPJ element, unlike
	''' TNFeNFInfNFDest, which can carry either a CNPJ or a CPF.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
	Public Class TNFeNFInfNFEmi
		
		Private _CNPJ As String
		
		Private _CNPJSpecified As Boolean
		
		Private _xNome As String
		
		Private _xNomeSpecified As Boolean
		
		''' <summary>
		''' Defaults to the enum's zero member like UF in TNFeNFInfNFDest, and is written only while
		''' UFSpecified is True.
		''' </summary>
		Private _UF As Enumeradores.TUf
		
		Private _UFSpecified As Boolean
		
		Public Sub New()
			MyBase.New
			Me.CNPJSpecified = false
			Me.xNomeSpecified = false
			Me.UFSpecified = false
		End Sub
		
		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me.CNPJSpecified = specified
			Me.xNomeSpecified = specified
			Me.UFSpecified = specified
		End Sub
		
		Public Property CNPJ() As String
			Get
				Return Me._CNPJ
			End Get
			Set
				Me._CNPJ = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property CNPJSpecified() As Boolean
			Get
				Return Me._CNPJSpecified
			End Get
			Set
				Me._CNPJSpecified = value
			End Set
		End Property
		
		Public Property xNome() As String
			Get
				Return Me._xNome
			End Get
			Set
				Me._xNome = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property xNomeSpecified() As Boolean
			Get
				Return Me._xNomeSpecified
			End Get
			Set
				Me._xNomeSpecified = value
			End Set
		End Property
		
		Public Property UF() As Enumeradores.TUf
			Get
				Return Me._UF
			End Get
			Set
				Me._UF = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property UFSpecified() As Boolean
			Get
				Return Me._UFSpecified
			End Get
			Set
				Me._UFSpecified = value
			End Set
		End Property
	End Class
	
End Namespace
