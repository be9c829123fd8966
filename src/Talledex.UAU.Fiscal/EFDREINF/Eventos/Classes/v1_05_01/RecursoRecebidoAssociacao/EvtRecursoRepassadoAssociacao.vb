' Defines the object model that XmlSerializer turns into and reads back from the XML of two
' EFD-Reinf association events, one for resources received and one for resources passed on. The
' objects form a tree: the root Reinf holds the event, the event holds event identification and
' contributor data, the contributor holds an establishment, and the establishment holds a list of
' resource entries, each of which can hold its own list of details. Almost every value has a
' Boolean partner ending in Specified that is hidden from the XML with XmlIgnore. XmlSerializer
' writes a value only when its partner is True and sets the partner to True when it reads the
' element. Every constructor leaves all partners False, so callers must set each value together
' with its flag or the element is silently left out.
Namespace EFDREINF.Eventos.Classes.v1_05_01.RecursoRecebidoAssociacao
	''' <summary>
	''' Establishment node of the received-resources event: its registration type and number, then
	''' the resource entries received at that establishment.
	''' </summary>
	<System.SerializableAttribute()> _
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> _
	<System.ComponentModel.DesignerCategoryAttribute("code")> _
	Public Class ReinfEvtAssocDespRecIdeContriIdeEstab
		
		''' <summary>
		''' Byte limits the registration type to 0 through 255; it is written as plain decimal text,
		''' so a value of 1 appears as "1".
		''' </summary>
		Private _tpInscEstab As Byte
		
		Private _tpInscEstabSpecified As Boolean
		
		Private _nrInscEstab As String
		
		Private _nrInscEstabSpecified As Boolean
		
		''' <summary>
		''' Stays Nothing until a caller assigns a list, because the constructor only clears flags;
		''' if it is Nothing or empty, no recursosRec element is written.
		''' </summary>
		Private _recursosRec As System.Collections.Generic.List(Of ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRec)
		
		Private _recursosRecSpecified As Boolean
		
		''' <summary>
		''' All three flags start False, so a new instance serializes with no child elements at all,
		''' even after tpInscEstab or nrInscEstab is assigned, until the matching flag is set.
		''' </summary>
		Public Sub New()
			MyBase.New
			Me.tpInscEstabSpecified = false
			Me.nrInscEstabSpecified = false
			Me.recursosRecSpecified = false
		End Sub
		
		Public Property tpInscEstab() As Byte
			Get
				Return Me._tpInscEstab
			End Get
			Set
				Me._tpInscEstab = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property tpInscEstabSpecified() As Boolean
			Get
				Return Me._tpInscEstabSpecified
			End Get
			Set
				Me._tpInscEstabSpecified = value
			End Set
		End Property
		
		Public Property nrInscEstab() As String
			Get
				Return Me._nrInscEstab
			End Get
			Set
				Me._nrInscEstab = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property nrInscEstabSpecified() As Boolean
			Get
				Return Me._nrInscEstabSpecified
			End Get
			Set
				Me._nrInscEstabSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' XmlElement on a List makes each item a repeated sibling element named recursosRec
		''' directly under the establishment, with no wrapper element around the group.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("recursosRec")>  _
		Public Property recursosRec() As System.Collections.Generic.List(Of ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRec)
			Get
				Return Me._recursosRec
			End Get
			Set
				Me._recursosRec = value
			End Set
		End Property
		
		''' <summary>
		''' Gates the whole recursosRec group, so a filled list is still left out while this stays
		''' False.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property recursosRecSpecified() As Boolean
			Get
				Return Me._recursosRecSpecified
			End Get
			Set
				Me._recursosRecSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' One received-resource entry: the source CNPJ, the totals received, withheld and not
	''' withheld, an optional legal process and suspension code, an analysis code, and a list of
	''' detail lines.
	''' </summary>
	<System.SerializableAttribute()>  _
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")>  _
	<System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRec
		
		Private _cnpjOrigRecurso As String
		
		Private _cnpjOrigRecursoSpecified As Boolean
		
		''' <summary>
		''' The monetary totals here are Strings, so they are written exactly as given, with no
		''' rounding, decimal-separator handling or numeric checks; the caller must already have
		''' formatted them as the schema expects.
		''' </summary>
		Private _vlrTotalRec As String
		
		Private _vlrTotalRecSpecified As Boolean
		
		Private _vlrTotalRet As String
		
		Private _vlrTotalRetSpecified As Boolean
		
		Private _vlrTotalNRet As String
		
		Private _vlrTotalNRetSpecified As Boolean
		
		''' <summary>
		''' Process type is a Byte, and like every value type here it has no Nothing state, so only
		''' tpProcRetSpecified decides whether the element appears.
		''' </summary>
		Private _tpProcRet As Byte
		
		Private _tpProcRetSpecified As Boolean
		
		Private _nrProcRet As String
		
		Private _nrProcRetSpecified As Boolean
		
		''' <summary>
		''' Being a ULong, the suspension code keeps no leading zeros: a code the caller holds as
		''' "0042" is stored as 42 and written as "42".
		''' </summary>
		Private _codSusp As ULong
		
		Private _codSuspSpecified As Boolean
		
		Private _codAnaCont As String
		
		Private _codAnaContSpecified As Boolean
		
		''' <summary>
		''' Each item becomes a repeated infoRecurso element, in list order, with no wrapper
		''' element.
		''' </summary>
		Private _infoRecurso As System.Collections.Generic.List(Of ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRecInfoRecurso)
		
		Private _infoRecursoSpecified As Boolean
		
		''' <summary>
		''' Every one of the nine flags starts False, so an entry created and filled without setting
		''' flags serializes as an empty recursosRec element.
		''' </summary>
		Public Sub New()
			MyBase.New
			Me.cnpjOrigRecursoSpecified = false
			Me.vlrTotalRecSpecified = false
			Me.vlrTotalRetSpecified = false
			Me.vlrTotalNRetSpecified = false
			Me.tpProcRetSpecified = false
			Me.nrProcRetSpecified = false
			Me.codSuspSpecified = false
			Me.codAnaContSpecified = false
			Me.infoRecursoSpecified = false
		End Sub
		
		Public Property cnpjOrigRecurso() As String
			Get
				Return Me._cnpjOrigRecurso
			End Get
			Set
				Me._cnpjOrigRecurso = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property cnpjOrigRecursoSpecified() As Boolean
			Get
				Return Me._cnpjOrigRecursoSpecified
			End Get
			Set
				Me._cnpjOrigRecursoSpecified = value
			End Set
		End Property
		
		Public Property vlrTotalRec() As String
			Get
				Return Me._vlrTotalRec
			End Get
			Set
				Me._vlrTotalRec = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property vlrTotalRecSpecified() As Boolean
			Get
				Return Me._vlrTotalRecSpecified
			End Get
			Set
				Me._vlrTotalRecSpecified = value
			End Set
		End Property
		
		Public Property vlrTotalRet() As String
			Get
				Return Me._vlrTotalRet
			End Get
			Set
				Me._vlrTotalRet = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property vlrTotalRetSpecified() As Boolean
			Get
				Return Me._vlrTotalRetSpecified
			End Get
			Set
				Me._vlrTotalRetSpecified = value
			End Set
		End Property
		
		Public Property vlrTotalNRet() As String
			Get
				Return Me._vlrTotalNRet
			End Get
			Set
				Me._vlrTotalNRet = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property vlrTotalNRetSpecified() As Boolean
			Get
				Return Me._vlrTotalNRetSpecified
			End Get
			Set
				Me._vlrTotalNRetSpecified = value
			End Set
		End Property
		
		Public Property tpProcRet() As Byte
			Get
				Return Me._tpProcRet
			End Get
			Set
				Me._tpProcRet = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property tpProcRetSpecified() As Boolean
			Get
				Return Me._tpProcRetSpecified
			End Get
			Set
				Me._tpProcRetSpecified = value
			End Set
		End Property
		
		Public Property nrProcRet() As String
			Get
				Return Me._nrProcRet
			End Get
			Set
				Me._nrProcRet = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property nrProcRetSpecified() As Boolean
			Get
				Return Me._nrProcRetSpecified
			End Get
			Set
				Me._nrProcRetSpecified = value
			End Set
		End Property
		
		Public Property codSusp() As ULong
			Get
				Return Me._codSusp
			End Get
			Set
				Me._codSusp = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property codSuspSpecified() As Boolean
			Get
				Return Me._codSuspSpecified
			End Get
			Set
				Me._codSuspSpecified = value
			End Set
		End Property
		
		Public Property codAnaCont() As String
			Get
				Return Me._codAnaCont
			End Get
			Set
				Me._codAnaCont = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property codAnaContSpecified() As Boolean
			Get
				Return Me._codAnaContSpecified
			End Get
			Set
				Me._codAnaContSpecified = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlElementAttribute("infoRecurso")>  _
		Public Property infoRecurso() As System.Collections.Generic.List(Of ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRecInfoRecurso)
			Get
				Return Me._infoRecurso
			End Get
			Set
				Me._infoRecurso = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property infoRecursoSpecified() As Boolean
			Get
				Return Me._infoRecursoSpecified
			End Get
			Set
				Me._infoRecursoSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Detail line inside a received-resource entry: the transfer type and the gross, withheld and
	''' not-withheld amounts, all kept as preformatted strings.
	''' </summary>
	<System.SerializableAttribute()>  _
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")>  _
	<System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class ReinfEvtAssocDespRecIdeContriIdeEstabRecursosRecInfoRecurso
		
		Private _tpRepasse As String
		
		Private _tpRepasseSpecified As Boolean
		
		Private _vlrBruto As String
		
		Private _vlrBrutoSpecified As Boolean
		
		Private _vlrRetApur As String
		
		Private _vlrRetApurSpecified As Boolean
		
		Private _vlrNRet As String
		
		Private _vlrNRetSpecified As Boolean
		
		''' <summary>
		''' Clears the four flags, so each field needs both its value and its Specified flag before
		''' it shows up in the output.
		''' </summary>
		Public Sub New()
			MyBase.New
			Me.tpRepasseSpecified = false
			Me.vlrBrutoSpecified = false
			Me.vlrRetApurSpecified = false
			Me.vlrNRetSpecified = false
		End Sub
		
		Public Property tpRepasse() As String
			Get
				Return Me._tpRepasse
			End Get
			Set
				Me._tpRepasse = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property tpRepasseSpecified() As Boolean
			Get
				Return Me._tpRepasseSpecified
			End Get
			Set
				Me._tpRepasseSpecified = value
			End Set
		End Property
		
		Public Property vlrBruto() As String
			Get
				Return Me._vlrBruto
			End Get
			Set
				Me._vlrBruto = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property vlrBrutoSpecified() As Boolean
			Get
				Return Me._vlrBrutoSpecified
			End Get
			Set
				Me._vlrBrutoSpecified = value
			End Set
		End Property
		
		Public Property vlrRetApur() As String
			Get
				Return Me._vlrRetApur
			End Get
			Set
				Me._vlrRetApur = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property vlrRetApurSpecified() As Boolean
			Get
				Return Me._vlrRetApurSpecified
			End Get
			Set
				Me._vlrRetApurSpecified = value
			End Set
		End Property
		
		Public Property vlrNRet() As String
			Get
				Return Me._vlrNRet
			End Get
			Set
				Me._vlrNRet = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property vlrNRetSpecified() As Boolean
			Get
				Return Me._vlrNRetSpecified
			End Get
			Set
				Me._vlrNRetSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Event identification block for the received-resources event: rectification indicator,
	''' receipt number, reporting period, environment and issuing process data.
	''' </summary>
	<System.SerializableAttribute()>  _
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")>  _
	<System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class ReinfEvtAssocDespRecIdeEvento
		
		''' <summary>
		''' Byte indicator, written as decimal text only when indRetifSpecified is True.
		''' </summary>
		Private _indRetif As Byte
		
		Private _indRetifSpecified As Boolean
		
		''' <summary>
		''' The receipt number is simply a String paired with a flag; nothing here links it to
		''' indRetif, so any rule tying the two must be enforced by the caller.
		''' </summary>
		Private _nrRecibo As String
		
		Private _nrReciboSpecified As Boolean
		
		''' <summary>
		''' No DataType attribute narrows this Date, so XmlSerializer writes it in full xs:dateTime
		''' form with date and time parts rather than as a year and month only.
		''' </summary>
		Private _perApur As Date
		
		Private _perApurSpecified As Boolean
		
		''' <summary>
		''' Environment code as a Byte; with tpAmbSpecified False the element is omitted even though
		''' the field still holds 0.
		''' </summary>
		Private _tpAmb As Byte
		
		Private _tpAmbSpecified As Boolean
		
		Private _procEmi As Byte
		
		Private _procEmiSpecified As Boolean
		
		Private _verProc As String
		
		Private _verProcSpecified As Boolean
		
		''' <summary>
		''' Six flags, all False, so none of the identification fields is written until its flag is
		''' set.
		''' </summary>
		Public Sub New()
			MyBase.New
			Me.indRetifSpecified = false
			Me.nrReciboSpecified = false
			Me.perApurSpecified = false
			Me.tpAmbSpecified = false
			Me.procEmiSpecified = false
			Me.verProcSpecified = false
		End Sub
		
		Public Property indRetif() As Byte
			Get
				Return Me._indRetif
			End Get
			Set
				Me._indRetif = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property indRetifSpecified() As Boolean
			Get
				Return Me._indRetifSpecified
			End Get
			Set
				Me._indRetifSpecified = value
			End Set
		End Property
		
		Public Property nrRecibo() As String
			Get
				Return Me._nrRecibo
			End Get
			Set
				Me._nrRecibo = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property nrReciboSpecified() As Boolean
			Get
				Return Me._nrReciboSpecified
			End Get
			Set
				Me._nrReciboSpecified = value
			End Set
		End Property
		
		Public Property perApur() As Date
			Get
				Return Me._perApur
			End Get
			Set
				Me._perApur = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property perApurSpecified() As Boolean
			Get
				Return Me._perApurSpecified
			End Get
			Set
				Me._perApurSpecified = value
			End Set
		End Property
		
		Public Property tpAmb() As Byte
			Get
				Return Me._tpAmb
			End Get
			Set
				Me._tpAmb = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property tpAmbSpecified() As Boolean
			Get
				Return Me._tpAmbSpecified
			End Get
			Set
				Me._tpAmbSpecified = value
			End Set
		End Property
		
		Public Property procEmi() As Byte
			Get
				Return Me._procEmi
			End Get
			Set
				Me._procEmi = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property procEmiSpecified() As Boolean
			Get
				Return Me._procEmiSpecified
			End Get
			Set
				Me._procEmiSpecified = value
			End Set
		End Property
		
		Public Property verProc() As String
			Get
				Return Me._verProc
			End Get
			Set
				Me._verProc = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property verProcSpecified() As Boolean
			Get
				Return Me._verProcSpecified
			End Get
			Set
				Me._verProcSpecified = value
			End Set
		End Property
	End Class
	
End Namespace

Namespace EFDREINF.Eventos.Classes.v1_05_01.RecursoRepassadoAssociacao
	
	''' <summary>
	''' XML root of the passed-on resources event; XmlRoot fixes the root element name to Reinf in
	''' the evtRecursoRepassadoAssociacao namespace, and IsNullable False means a Nothing root is
	''' not written as an xsi:nil element.
	''' </summary>
	<System.SerializableAttribute(), _
	 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
	 System.ComponentModel.DesignerCategoryAttribute("code"), _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRecursoRepassadoAssociacao/v1_05_01"), _
	 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRecursoRepassadoAssociacao/v1_05_01", IsNullable:=false)> _
	Public Class Reinf
		
		Private _evtAssocDespRep As ReinfEvtAssocDespRep
		
		''' <summary>
		''' Digital signature placed after the event element, typed from the project's certificate
		''' namespace.
		''' </summary>
		Private _Signature As Global.Talledex.UAU.Fiscal.Certificado.SignatureType
		
		Private _evtRecursoRepassadoAssociacaoSpecified As Boolean
		
		''' <summary>
		''' The event object is created here, so evtAssocDespRep is never Nothing on a new root,
		''' while Signature stays Nothing and, being a reference left unset, is simply not written.
		''' </summary>
		Public Sub New()
			MyBase.New
			Me._evtAssocDespRep = New ReinfEvtAssocDespRep
			Me.evtRecursoRepassadoAssociacaoSpecified = false
		End Sub
		
		Public Property evtAssocDespRep() As ReinfEvtAssocDespRep
			Get
				Return Me._evtAssocDespRep
			End Get
			Set
				Me._evtAssocDespRep = value
			End Set
		End Property
		
		''' <summary>
		''' Puts the Signature element in the W3C XML-DSig namespace rather than the event
		''' namespace, which is where readers of XML signatures look for it.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
		Public Property Signature() As Global.Talledex.UAU.Fiscal.Certificado.SignatureType
			Get
				Return Me._Signature
			End Get
			Set
				Me._Signature = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property evtRecursoRepassadoAssociacaoSpecified() As Boolean
			Get
				Return Me._evtRecursoRepassadoAssociacaoSpecified
			End Get
			Set
				Me._evtRecursoRepassadoAssociacaoSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' The passed-on resources event itself: event identification, contributor data and the id
	''' attribute.
	''' </summary>
	<System.SerializableAttribute()>  _
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")>  _
	<System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class ReinfEvtAssocDespRep
		
		''' <summary>
		''' Event identification uses the shared TIdeEventoRecibo type from the Tipos namespace
		''' instead of a class declared next to this one.
		''' </summary>
		Private _ideEvento As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeEventoRecibo
		
		Private _ideEventoSpecified As Boolean
		
		Private _ideContri As ReinfEvtAssocDespRepIdeContri
		
		Private _ideContriSpecified As Boolean
		
		Private _id As String
		
		Private _idSpecified As Boolean
		
		''' <summary>
		''' Neither ideEvento nor ideContri is created here, so both stay Nothing until assigned,
		''' and each is written only when its flag is True as well.
		''' </summary>
		Public Sub New()
			MyBase.New
			Me.ideEventoSpecified = false
			Me.ideContriSpecified = false
			Me.idSpecified = false
		End Sub
		
		Public Property ideEvento() As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeEventoRecibo
			Get
				Return Me._ideEvento
			End Get
			Set
				Me._ideEvento = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property ideEventoSpecified() As Boolean
			Get
				Return Me._ideEventoSpecified
			End Get
			Set
				Me._ideEventoSpecified = value
			End Set
		End Property
		
		Public Property ideContri() As ReinfEvtAssocDespRepIdeContri
			Get
				Return Me._ideContri
			End Get
			Set
				Me._ideContri = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property ideContriSpecified() As Boolean
			Get
				Return Me._ideContriSpecified
			End Get
			Set
				Me._ideContriSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Serialized as an attribute of the event element, not as a child element, and typed as
		''' xs:ID; it appears only while idSpecified is True.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
		Public Property id() As String
			Get
				Return Me._id
			End Get
			Set
				Me._id = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property idSpecified() As Boolean
			Get
				Return Me._idSpecified
			End Get
			Set
				Me._idSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Contributor block of the passed-on event: registration type and number plus a single
	''' establishment.
	''' </summary>
	<System.SerializableAttribute()>  _
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")>  _
	<System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class ReinfEvtAssocDespRepIdeContri
		
		''' <summary>
		''' Registration type is a UInteger here, wider than the Byte used for the establishment
		''' type in the received event, so the two classes cannot share values without a conversion.
		''' </summary>
		Private _tpInsc As UInteger
		
		Private _tpInscSpecified As Boolean
		
		Private _nrInsc As String
		
		Private _nrInscSpecified As Boolean
		
		Private _ideEstab As ReinfEvtAssocDespRepIdeContriIdeEstab
		
		Private _ideEstabSpecified As Boolean
		
		''' <summary>
		''' ideEstabSpecified is not set here, but as a Boolean field it already starts False, so
		''' ideEstab is still left out until a caller sets the flag.
		''' </summary>
		Public Sub New()
			MyBase.New
			Me.tpInscSpecified = false
			Me.nrInscSpecified = false
		End Sub
		
		Public Property tpInsc() As UInteger
			Get
				Return Me._tpInsc
			End Get
			Set
				Me._tpInsc = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property tpInscSpecified() As Boolean
			Get
				Return Me._tpInscSpecified
			End Get
			Set
				Me._tpInscSpecified = value
			End Set
		End Property
		
		Public Property nrInsc() As String
			Get
				Return Me._nrInsc
			End Get
			Set
				Me._nrInsc = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property nrInscSpecified() As Boolean
			Get
				Return Me._nrInscSpecified
			End Get
			Set
				Me._nrInscSpecified = value
			End Set
		End Property
		
		Public Property ideEstab() As ReinfEvtAssocDespRepIdeContriIdeEstab
			Get
				Return Me._ideEstab
			End Get
			Set
				Me._ideEstab = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property ideEstabSpecified() As Boolean
			Get
				Return Me._ideEstabSpecified
			End Get
			Set
				Me._ideEstabSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Establishment node of the passed-on event, holding its registration data and the list of
	''' resources passed on.
	''' </summary>
	<System.SerializableAttribute()>  _
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")>  _
	<System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class ReinfEvtAssocDespRepIdeContriIdeEstab
		
		''' <summary>
		''' UInteger rather than the Byte used by ReinfEvtAssocDespRecIdeContriIdeEstab, so code
		''' that fills both events must convert between the two types.
		''' </summary>
		Private _tpInscEstab As UInteger
		
		Private _tpInscEstabSpecified As Boolean
		
		Private _nrInscEstab As String
		
		Private _nrInscEstabSpecified As Boolean
		
		''' <summary>
		''' Starts as Nothing, because the constructor does not create the list.
		''' </summary>
		Private _recursosRep As System.Collections.Generic.List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRep)
		
		Private _recursosRepSpecified As Boolean
		
		''' <summary>
		''' Only two flags are cleared here; recursosRepSpecified starts False anyway as an unset
		''' Boolean, so by default nothing is written for this establishment.
		''' </summary>
		Public Sub New()
			MyBase.New
			Me.tpInscEstabSpecified = false
			Me.nrInscEstabSpecified = false
		End Sub
		
		Public Property tpInscEstab() As UInteger
			Get
				Return Me._tpInscEstab
			End Get
			Set
				Me._tpInscEstab = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property tpInscEstabSpecified() As Boolean
			Get
				Return Me._tpInscEstabSpecified
			End Get
			Set
				Me._tpInscEstabSpecified = value
			End Set
		End Property
		
		Public Property nrInscEstab() As String
			Get
				Return Me._nrInscEstab
			End Get
			Set
				Me._nrInscEstab = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property nrInscEstabSpecified() As Boolean
			Get
				Return Me._nrInscEstabSpecified
			End Get
			Set
				Me._nrInscEstabSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Each item becomes a repeated recursosRep element with no wrapper, and the group is
		''' written only when recursosRepSpecified is True.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("recursosRep")>  _
		Public Property recursosRep() As System.Collections.Generic.List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRep)
			Get
				Return Me._recursosRep
			End Get
			Set
				Me._recursosRep = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property recursosRepSpecified() As Boolean
			Get
				Return Me._recursosRepSpecified
			End Get
			Set
				Me._recursosRepSpecified = value
			End Set
		End Property
	End Class
	
End Namespace
