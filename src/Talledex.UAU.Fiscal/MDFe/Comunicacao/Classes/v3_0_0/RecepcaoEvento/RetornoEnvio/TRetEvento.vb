' Models the retEventoMDFe reply: TRetEvento is the root and holds an infEvento block
' (TRetEventoInfEvento), an XML signature and a versao attribute. TRetEventoInfEvento carries
' tpAmb, cOrgao, cStat, xMotivo, chMDFe and the other fields as elements, plus an Id attribute.
' Both classes use XmlSerializer with the Specified convention. A member is written only when its
' Boolean flag is True, and reading sets the flag of each member found. A caller can therefore
' test a flag such as nProtSpecified to tell whether the reply contained that element.
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Certificado

Namespace MDFe.Comunicacao.Classes.v3_0_0.RecepcaoEvento.RetornoEnvio
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe"),  _
	 System.Xml.Serialization.XmlRootAttribute("retEventoMDFe", [Namespace]:="http://www.portalfiscal.inf.br/mdfe", IsNullable:=false)>  _
	Public Class TRetEvento
		
		''' <summary>
		''' Serialized only while infEventoSpecified is True, even when this object is set.
		''' </summary>
		Private _infEvento As TRetEventoInfEvento
		
		Private _infEventoSpecified As Boolean
		
		Private _Signature As SignatureType
		
		Private _SignatureSpecified As Boolean
		
		Private _versao As String
		
		Private _versaoSpecified As Boolean
		
		''' <summary>
		''' All flags start False, equal to New(False), so infEvento, Signature and versao are all
		''' omitted until flagged.
		''' </summary>
		Public Sub New()
			MyBase.New
			Me.infEventoSpecified = false
			Me.SignatureSpecified = false
			Me.versaoSpecified = false
		End Sub
		
		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me.infEventoSpecified = specified
			Me.SignatureSpecified = specified
			Me.versaoSpecified = specified
		End Sub
		
		''' <summary>
		''' Written and read as a child element named infEvento in the portalfiscal namespace
		''' declared on the class.
		''' </summary>
		Public Property infEvento As TRetEventoInfEvento
			Get
				Return Me._infEvento
			End Get
			Set
				Me._infEvento = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property infEventoSpecified As Boolean
			Get
				Return Me._infEventoSpecified
			End Get
			Set
				Me._infEventoSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' The element is placed in the W3C XML Signature namespace instead of the class namespace,
		''' which is where standard signature processing looks for it. This class only holds the
		''' object; no signing or checking happens here.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
		Public Property Signature As SignatureType
			Get
				Return Me._Signature
			End Get
			Set
				Me._Signature = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property SignatureSpecified As Boolean
			Get
				Return Me._SignatureSpecified
			End Get
			Set
				Me._SignatureSpecified = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property versao As String
			Get
				Return Me._versao
			End Get
			Set
				Me._versao = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property versaoSpecified As Boolean
			Get
				Return Me._versaoSpecified
			End Get
			Set
				Me._versaoSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Marked as an anonymous type, so XmlSerializer does not emit it as a named schema type. It
	''' serves as the content of TRetEvento's infEvento element.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
	Public Class TRetEventoInfEvento
		
		''' <summary>
		''' tpAmb and cOrgao are enum value types, so they can never be Nothing. When their flags
		''' are True they are written with whatever value they hold, including the default if
		''' nothing was assigned. Reading text that matches no enum member makes XmlSerializer
		''' throw.
		''' </summary>
		Private _tpAmb As Enumeradores.TAmb
		
		Private _tpAmbSpecified As Boolean
		
		Private _verAplic As String
		
		Private _verAplicSpecified As Boolean
		
		Private _cOrgao As Enumeradores.TCOrgaoIBGE
		
		Private _cOrgaoSpecified As Boolean
		
		''' <summary>
		''' cStat and the other text fields below are plain strings, so every value passes through
		''' as text with no parsing or range check.
		''' </summary>
		Private _cStat As String
		
		Private _cStatSpecified As Boolean
		
		Private _xMotivo As String
		
		Private _xMotivoSpecified As Boolean
		
		Private _chMDFe As String
		
		Private _chMDFeSpecified As Boolean
		
		Private _tpEvento As String
		
		Private _tpEventoSpecified As Boolean
		
		Private _xEvento As String
		
		Private _xEventoSpecified As Boolean
		
		Private _nSeqEvento As String
		
		Private _nSeqEventoSpecified As Boolean
		
		Private _dhRegEvento As String
		
		Private _dhRegEventoSpecified As Boolean
		
		Private _nProt As String
		
		Private _nProtSpecified As Boolean
		
		Private _Id As String
		
		Private _IdSpecified As Boolean
		
		''' <summary>
		''' Clears all twelve flags, the same as New(False). For example, after New() followed by
		''' setting xMotivo, xMotivo is still not written, because xMotivoSpecified stays False.
		''' </summary>
		Public Sub New()
			MyBase.New
			Me.tpAmbSpecified = false
			Me.verAplicSpecified = false
			Me.cOrgaoSpecified = false
			Me.cStatSpecified = false
			Me.xMotivoSpecified = false
			Me.chMDFeSpecified = false
			Me.tpEventoSpecified = false
			Me.xEventoSpecified = false
			Me.nSeqEventoSpecified = false
			Me.dhRegEventoSpecified = false
			Me.nProtSpecified = false
			Me.IdSpecified = false
		End Sub
		
		''' <summary>
		''' New(True) marks every member for output at once. String members still Nothing are then
		''' left out by the serializer, but tpAmb and cOrgao are always written, so assign them
		''' first.
		''' </summary>
		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me.tpAmbSpecified = specified
			Me.verAplicSpecified = specified
			Me.cOrgaoSpecified = specified
			Me.cStatSpecified = specified
			Me.xMotivoSpecified = specified
			Me.chMDFeSpecified = specified
			Me.tpEventoSpecified = specified
			Me.xEventoSpecified = specified
			Me.nSeqEventoSpecified = specified
			Me.dhRegEventoSpecified = specified
			Me.nProtSpecified = specified
			Me.IdSpecified = specified
		End Sub
		
		Public Property tpAmb As Enumeradores.TAmb
			Get
				Return Me._tpAmb
			End Get
			Set
				Me._tpAmb = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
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
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property verAplicSpecified As Boolean
			Get
				Return Me._verAplicSpecified
			End Get
			Set
				Me._verAplicSpecified = value
			End Set
		End Property
		
		Public Property cOrgao As Enumeradores.TCOrgaoIBGE
			Get
				Return Me._cOrgao
			End Get
			Set
				Me._cOrgao = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property cOrgaoSpecified As Boolean
			Get
				Return Me._cOrgaoSpecified
			End Get
			Set
				Me._cOrgaoSpecified = value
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
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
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
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property xMotivoSpecified As Boolean
			Get
				Return Me._xMotivoSpecified
			End Get
			Set
				Me._xMotivoSpecified = value
			End Set
		End Property
		
		Public Property chMDFe As String
			Get
				Return Me._chMDFe
			End Get
			Set
				Me._chMDFe = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property chMDFeSpecified As Boolean
			Get
				Return Me._chMDFeSpecified
			End Get
			Set
				Me._chMDFeSpecified = value
			End Set
		End Property
		
		Public Property tpEvento As String
			Get
				Return Me._tpEvento
			End Get
			Set
				Me._tpEvento = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property tpEventoSpecified As Boolean
			Get
				Return Me._tpEventoSpecified
			End Get
			Set
				Me._tpEventoSpecified = value
			End Set
		End Property
		
		Public Property xEvento As String
			Get
				Return Me._xEvento
			End Get
			Set
				Me._xEvento = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property xEventoSpecified As Boolean
			Get
				Return Me._xEventoSpecified
			End Get
			Set
				Me._xEventoSpecified = value
			End Set
		End Property
		
		Public Property nSeqEvento As String
			Get
				Return Me._nSeqEvento
			End Get
			Set
				Me._nSeqEvento = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property nSeqEventoSpecified As Boolean
			Get
				Return Me._nSeqEventoSpecified
			End Get
			Set
				Me._nSeqEventoSpecified = value
			End Set
		End Property
		
		Public Property dhRegEvento As String
			Get
				Return Me._dhRegEvento
			End Get
			Set
				Me._dhRegEvento = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property dhRegEventoSpecified As Boolean
			Get
				Return Me._dhRegEventoSpecified
			End Get
			Set
				Me._dhRegEventoSpecified = value
			End Set
		End Property
		
		Public Property nProt As String
			Get
				Return Me._nProt
			End Get
			Set
				Me._nProt = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property nProtSpecified As Boolean
			Get
				Return Me._nProtSpecified
			End Get
			Set
				Me._nProtSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' DataType ID maps the attribute to the XML Schema ID type, so its value must be a valid
		''' XML name and unique among the ID values in the document.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
		Public Property Id As String
			Get
				Return Me._Id
			End Get
			Set
				Me._Id = value
			End Set
		End Property
		
		''' <summary>
		''' This flag governs the attribute too: while it is False, the Id attribute is omitted even
		''' when Id holds a value.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property IdSpecified As Boolean
			Get
				Return Me._IdSpecified
			End Get
			Set
				Me._IdSpecified = value
			End Set
		End Property
	End Class
	
End Namespace
