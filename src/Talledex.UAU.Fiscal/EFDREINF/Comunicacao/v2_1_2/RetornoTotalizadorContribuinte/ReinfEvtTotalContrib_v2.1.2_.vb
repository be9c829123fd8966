' Holds the data that XmlSerializer reads from and writes to XML elements in the namespace named
' on each XmlType attribute. No member does more than store a value in a private field.
' ReinfEvtTotalContribInfoTotalContrib owns five lists of row objects, and each
' ReinfEvtTotalContribInfoTotalContribRTom owns a further list of
' ReinfEvtTotalContribInfoTotalContribRTomInfoCRTom, while ReinfEvtTotalContribIdeRecRetorno wraps
' a TStatus from the imported Tipos namespace. Every element member carries an Order value, so XML
' handled through these types lists child elements in that order. Lists and the TStatus member
' start non-null, so an object can be walked without null checks until a setter assigns Nothing.
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Namespace EFDREINF.Comunicacao.v2_1_2.RetornoTotalizadorContribuinte

	''' <summary>
	''' AnonymousType:=True makes the serializer treat this as the inline type of the element that
	''' uses it rather than as a named schema type. The Namespace value must match the document's
	''' namespace exactly, or the child elements are not bound and the properties keep their
	''' defaults.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_02")>  _
	Public Class ReinfEvtTotalContribIdeContri
		
		''' <summary>
		''' Byte is a value type, so tpInsc is always written, as 0 when it was never set. Reading
		''' text that is not an integer from 0 to 255 makes deserialization throw.
		''' </summary>
		Private tpInscField As Byte
		
		''' <summary>
		''' A Nothing value here makes XmlSerializer omit the nrInsc element on write instead of
		''' writing an empty one.
		''' </summary>
		Private nrInscField As String
		
		''' <summary>
		''' Once one member carries Order, XmlSerializer requires Order on every serialized element
		''' member of the class, so any property added here needs its own Order value.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
		Public Property tpInsc() As Byte
			Get
				Return Me.tpInscField
			End Get
			Set
				Me.tpInscField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
		Public Property nrInsc() As String
			Get
				Return Me.nrInscField
			End Get
			Set
				Me.nrInscField = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Has seven elements in Order 0 to 6, with nrProtEntr before nrRecArqBase.
	''' ReinfEvtTotalInfoRecEv in the evtTotal file uses the opposite order for these two, so code
	''' copied between the two classes must keep each class's own sequence.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_02")>  _
	Public Class ReinfEvtTotalContribInfoRecEv
		
		Private nrProtEntrField As String
		
		Private nrRecArqBaseField As String
		
		''' <summary>
		''' Date is written and read as an xs:dateTime value. An unset field holds Date.MinValue and
		''' is still written, because a value type is never omitted.
		''' </summary>
		Private dhRecepcaoField As Date
		
		Private dhProcessField As Date
		
		''' <summary>
		''' tpEv is kept as a string, so the received text comes back exactly as it was read, with
		''' no numeric parsing.
		''' </summary>
		Private tpEvField As String
		
		Private idEvField As String
		
		''' <summary>
		''' hash is only stored text. Nothing in this class computes or checks it.
		''' </summary>
		Private hashField As String
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
		Public Property nrProtEntr() As String
			Get
				Return Me.nrProtEntrField
			End Get
			Set
				Me.nrProtEntrField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
		Public Property nrRecArqBase() As String
			Get
				Return Me.nrRecArqBaseField
			End Get
			Set
				Me.nrRecArqBaseField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
		Public Property dhRecepcao() As Date
			Get
				Return Me.dhRecepcaoField
			End Get
			Set
				Me.dhRecepcaoField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
		Public Property dhProcess() As Date
			Get
				Return Me.dhProcessField
			End Get
			Set
				Me.dhProcessField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
		Public Property tpEv() As String
			Get
				Return Me.tpEvField
			End Get
			Set
				Me.tpEvField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
		Public Property idEv() As String
			Get
				Return Me.idEvField
			End Get
			Set
				Me.idEvField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
		Public Property hash() As String
			Get
				Return Me.hashField
			End Get
			Set
				Me.hashField = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Only wraps the ideStatus element, whose content is defined by TStatus in the Tipos
	''' namespace.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_02")>  _
	Public Class ReinfEvtTotalContribIdeRecRetorno
		
		''' <summary>
		''' Created at construction, so the ideStatus element is written even when no status was
		''' set. When the element is absent from the input, the empty instance stays in place, so a
		''' Nothing check cannot tell absence apart from presence.
		''' </summary>
		Private ideStatusField As New TStatus()
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
		Public Property ideStatus() As TStatus
			Get
				Return Me.ideStatusField
			End Get
			Set
				Me.ideStatusField = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Sits above the five row types. Each list is written as repeated sibling elements directly
	''' inside this element, with no wrapper, because the lists use XmlElement rather than XmlArray.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_02")>  _
	Public Class ReinfEvtTotalContribInfoTotalContrib
		
		''' <summary>
		''' indExistInfo is a Byte and is always written, defaulting to 0. Nothing here ties its
		''' value to whether the lists below hold any rows.
		''' </summary>
		Private indExistInfoField As Byte
		
		''' <summary>
		''' A Nothing value omits identEscritDCTF on write.
		''' </summary>
		Private identEscritDCTFField As String
		
		''' <summary>
		''' The lists start empty. An element that is absent from the input leaves an empty list
		''' rather than Nothing, and an empty list writes no elements at all.
		''' </summary>
		Private rTomField As New System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRTom)()
		
		Private rPrestField As New System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRPrest)()
		
		Private rRecRepADField As New System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRRecRepAD)()
		
		Private rComlField As New System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRComl)()
		
		Private rCPRBField As New System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRCPRB)()
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
		Public Property indExistInfo() As Byte
			Get
				Return Me.indExistInfoField
			End Get
			Set
				Me.indExistInfoField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
		Public Property identEscritDCTF() As String
			Get
				Return Me.identEscritDCTFField
			End Get
			Set
				Me.identEscritDCTFField = value
			End Set
		End Property
		
		''' <summary>
		''' The element name is given explicitly, so renaming the property does not rename the XML
		''' element. Each list item becomes one RTom element after identEscritDCTF. Assigning
		''' Nothing through the setter makes the getter return Nothing to callers that Add or loop.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("RTom", Order:=2)>  _
		Public Property RTom() As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRTom)
			Get
				Return Me.rTomField
			End Get
			Set
				Me.rTomField = value
			End Set
		End Property
		
		''' <summary>
		''' Each RPrest item is written after all RTom items, because Order 3 comes after Order 2.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("RPrest", Order:=3)>  _
		Public Property RPrest() As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRPrest)
			Get
				Return Me.rPrestField
			End Get
			Set
				Me.rPrestField = value
			End Set
		End Property
		
		''' <summary>
		''' Each RRecRepAD item is written after all RPrest items.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("RRecRepAD", Order:=4)>  _
		Public Property RRecRepAD() As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRRecRepAD)
			Get
				Return Me.rRecRepADField
			End Get
			Set
				Me.rRecRepADField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute("RComl", Order:=5)>  _
		Public Property RComl() As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRComl)
			Get
				Return Me.rComlField
			End Get
			Set
				Me.rComlField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute("RCPRB", Order:=6)>  _
		Public Property RCPRB() As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRCPRB)
			Get
				Return Me.rCPRBField
			End Get
			Set
				Me.rCPRBField = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Has the same three-string shape as the RCPRB and RRecRepAD row types: an element first, then
	''' two vlr elements. The vlr values are strings, so decimal text passes through unchanged, with
	''' no culture conversion, and the caller supplies it already formatted.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_02")>  _
	Public Class ReinfEvtTotalContribInfoTotalContribRComl
		
		''' <summary>
		''' The XML element name comes from the property, CRComl, not from this field's name. XML
		''' names are case-sensitive, so changing the property's case changes which element binds.
		''' </summary>
		Private cRComlField As String
		
		Private vlrCRComlField As String
		
		Private vlrCRComlSuspField As String
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
		Public Property CRComl() As String
			Get
				Return Me.cRComlField
			End Get
			Set
				Me.cRComlField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
		Public Property vlrCRComl() As String
			Get
				Return Me.vlrCRComlField
			End Get
			Set
				Me.vlrCRComlField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
		Public Property vlrCRComlSusp() As String
			Get
				Return Me.vlrCRComlSuspField
			End Get
			Set
				Me.vlrCRComlSuspField = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Is the same shape as ReinfEvtTotalContribInfoTotalContribRComl and differs only in its
	''' element names.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_02")>  _
	Public Class ReinfEvtTotalContribInfoTotalContribRCPRB
		
		Private cRCPRBField As String
		
		Private vlrCRCPRBField As String
		
		Private vlrCRCPRBSuspField As String
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
		Public Property CRCPRB() As String
			Get
				Return Me.cRCPRBField
			End Get
			Set
				Me.cRCPRBField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
		Public Property vlrCRCPRB() As String
			Get
				Return Me.vlrCRCPRBField
			End Get
			Set
				Me.vlrCRCPRBField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
		Public Property vlrCRCPRBSusp() As String
			Get
				Return Me.vlrCRCPRBSuspField
			End Get
			Set
				Me.vlrCRCPRBSuspField = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Is the only row type here that has a Byte member, tpInscTomador, followed by six strings in
	''' Order 0 to 6.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_02")>  _
	Public Class ReinfEvtTotalContribInfoTotalContribRPrest
		
		''' <summary>
		''' tpInscTomador is always written, as 0 when unset, and text outside the Byte range fails
		''' deserialization.
		''' </summary>
		Private tpInscTomadorField As Byte
		
		Private nrInscTomadorField As String
		
		''' <summary>
		''' The five vlrTotal members are plain strings, so no sum or check across them happens in
		''' this class.
		''' </summary>
		Private vlrTotalBaseRetField As String
		
		Private vlrTotalRetPrincField As String
		
		Private vlrTotalRetAdicField As String
		
		Private vlrTotalNRetPrincField As String
		
		Private vlrTotalNRetAdicField As String
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
		Public Property tpInscTomador() As Byte
			Get
				Return Me.tpInscTomadorField
			End Get
			Set
				Me.tpInscTomadorField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
		Public Property nrInscTomador() As String
			Get
				Return Me.nrInscTomadorField
			End Get
			Set
				Me.nrInscTomadorField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
		Public Property vlrTotalBaseRet() As String
			Get
				Return Me.vlrTotalBaseRetField
			End Get
			Set
				Me.vlrTotalBaseRetField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
		Public Property vlrTotalRetPrinc() As String
			Get
				Return Me.vlrTotalRetPrincField
			End Get
			Set
				Me.vlrTotalRetPrincField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
		Public Property vlrTotalRetAdic() As String
			Get
				Return Me.vlrTotalRetAdicField
			End Get
			Set
				Me.vlrTotalRetAdicField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
		Public Property vlrTotalNRetPrinc() As String
			Get
				Return Me.vlrTotalNRetPrincField
			End Get
			Set
				Me.vlrTotalNRetPrincField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
		Public Property vlrTotalNRetAdic() As String
			Get
				Return Me.vlrTotalNRetAdicField
			End Get
			Set
				Me.vlrTotalNRetAdicField = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Is the same shape as the RComl and RCPRB row types, with element names CRRecRepAD,
	''' vlrCRRecRepAD and vlrCRRecRepADSusp.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_02")>  _
	Public Class ReinfEvtTotalContribInfoTotalContribRRecRepAD
		
		Private cRRecRepADField As String
		
		Private vlrCRRecRepADField As String
		
		Private vlrCRRecRepADSuspField As String
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
		Public Property CRRecRepAD() As String
			Get
				Return Me.cRRecRepADField
			End Get
			Set
				Me.cRRecRepADField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
		Public Property vlrCRRecRepAD() As String
			Get
				Return Me.vlrCRRecRepADField
			End Get
			Set
				Me.vlrCRRecRepADField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
		Public Property vlrCRRecRepADSusp() As String
			Get
				Return Me.vlrCRRecRepADSuspField
			End Get
			Set
				Me.vlrCRRecRepADSuspField = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Is the only row type that nests a list: three strings come first, then the repeated
	''' infoCRTom elements.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_02")>  _
	Public Class ReinfEvtTotalContribInfoTotalContribRTom
		
		Private cnpjPrestadorField As String
		
		''' <summary>
		''' The element is written as CNO, from the property name, not in the field's casing.
		''' </summary>
		Private cNOField As String
		
		Private vlrTotalBaseRetField As String
		
		''' <summary>
		''' Starts empty, so an RTom element without infoCRTom children still gives a usable empty
		''' list.
		''' </summary>
		Private infoCRTomField As New System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRTomInfoCRTom)()
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
		Public Property cnpjPrestador() As String
			Get
				Return Me.cnpjPrestadorField
			End Get
			Set
				Me.cnpjPrestadorField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
		Public Property CNO() As String
			Get
				Return Me.cNOField
			End Get
			Set
				Me.cNOField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
		Public Property vlrTotalBaseRet() As String
			Get
				Return Me.vlrTotalBaseRetField
			End Get
			Set
				Me.vlrTotalBaseRetField = value
			End Set
		End Property
		
		''' <summary>
		''' The infoCRTom items are written as repeated sibling elements inside their RTom element,
		''' after vlrTotalBaseRet.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("infoCRTom", Order:=3)>  _
		Public Property infoCRTom() As System.Collections.Generic.List(Of ReinfEvtTotalContribInfoTotalContribRTomInfoCRTom)
			Get
				Return Me.infoCRTomField
			End Get
			Set
				Me.infoCRTomField = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Unlike the other row types, its value properties start with an upper-case V, and they bind
	''' to elements spelled VlrCRTom and VlrCRTomSusp.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v2_01_02")>  _
	Public Class ReinfEvtTotalContribInfoTotalContribRTomInfoCRTom
		
		Private cRTomField As String
		
		Private vlrCRTomField As String
		
		Private vlrCRTomSuspField As String
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
		Public Property CRTom() As String
			Get
				Return Me.cRTomField
			End Get
			Set
				Me.cRTomField = value
			End Set
		End Property
		
		''' <summary>
		''' The element name is VlrCRTom exactly. Lowering the V to match the other vlr members
		''' would stop these elements from binding.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
		Public Property VlrCRTom() As String
			Get
				Return Me.vlrCRTomField
			End Get
			Set
				Me.vlrCRTomField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
		Public Property VlrCRTomSusp() As String
			Get
				Return Me.vlrCRTomSuspField
			End Get
			Set
				Me.vlrCRTomSuspField = value
			End Set
		End Property
	End Class
End Namespace
