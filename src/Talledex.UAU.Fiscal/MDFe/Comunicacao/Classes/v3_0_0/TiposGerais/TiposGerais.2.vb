' Holds the data classes that XmlSerializer maps to and from elements of the mdfe XML namespace: a
' technical-contact block carrying a base64 hash, a transport unit, a cargo unit, and the seal
' entries each unit can carry. A transport unit holds an array of cargo units, and both unit kinds
' hold arrays of their own seal entries, so serializing one transport unit writes cargo-unit and
' seal elements nested below it. Every value property is paired with an XmlIgnore'd ...Specified
' flag that XmlSerializer reads to decide whether the element is written, and sets to True when it
' reads that element back. The constructors only set these flags: the parameterless one clears all
' of them, so a new object serializes with none of its elements, while New(True) turns them all on
' at once.
Namespace MDFe.Comunicacao.Classes.v3_0_0.TiposGerais
#Region "Classes auxiliares de serialização"
	
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
    Partial Public Class TRespTec
		
		''' <summary>
		''' Value for the CNPJ element; XmlSerializer writes it only while _CNPJSpecified is True,
		''' so assigning a string here alone does not put it in the output.
		''' </summary>
		Private _CNPJ As String
		
		''' <summary>
		''' Paired with CNPJ by the ...Specified naming rule; after deserialization it is True only
		''' if a CNPJ element was present, which lets callers tell an absent element from an empty
		''' one.
		''' </summary>
		Private _CNPJSpecified As Boolean
		
		Private _xContato As String
		
		Private _xContatoSpecified As Boolean
		
		Private _email As String
		
		Private _emailSpecified As Boolean
		
		Private _fone As String
		
		Private _foneSpecified As Boolean
		
		Private _idCSRT As String
		
		Private _idCSRTSpecified As Boolean
		
		''' <summary>
		''' Raw bytes, not text: the base64Binary data type on hashCSRT makes XmlSerializer encode
		''' them as base64 when writing and decode that text back into bytes when reading, so
		''' callers assign the bytes themselves.
		''' </summary>
		Private _hashCSRT() As Byte
		
		Private _hashCSRTSpecified As Boolean
		
		Public Sub New()
			MyBase.New
			' With every flag False, setting CNPJ, email or any other value has no effect on the
			' XML until the matching ...Specified property is also set to True.
			Me._CNPJSpecified = false
			Me._xContatoSpecified = false
			Me._emailSpecified = false
			Me._foneSpecified = false
			Me._idCSRTSpecified = false
			Me._hashCSRTSpecified = false
		End Sub
		
		''' <summary>
		''' Applies one value to all six flags, e.g. New(True) marks CNPJ, xContato, email, fone,
		''' idCSRT and hashCSRT for output in a single call, whatever their values are at that
		''' point.
		''' </summary>
		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me._CNPJSpecified = specified
			Me._xContatoSpecified = specified
			Me._emailSpecified = specified
			Me._foneSpecified = specified
			Me._idCSRTSpecified = specified
			Me._hashCSRTSpecified = specified
		End Sub
		
		'''<remarks/>
		Public Property CNPJ() As String
			Get
				Return Me._CNPJ
			End Get
			Set
				Me._CNPJ = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property CNPJSpecified() As Boolean
			Get
				' XmlIgnore on this property keeps the flag itself out of the XML; its only role
				' is to steer whether CNPJ is written.
				Return Me._CNPJSpecified
			End Get
			Set
				Me._CNPJSpecified = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property xContato() As String
			Get
				Return Me._xContato
			End Get
			Set
				Me._xContato = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property xContatoSpecified() As Boolean
			Get
				Return Me._xContatoSpecified
			End Get
			Set
				Me._xContatoSpecified = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property email() As String
			Get
				Return Me._email
			End Get
			Set
				Me._email = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property emailSpecified() As Boolean
			Get
				Return Me._emailSpecified
			End Get
			Set
				Me._emailSpecified = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property fone() As String
			Get
				Return Me._fone
			End Get
			Set
				Me._fone = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property foneSpecified() As Boolean
			Get
				Return Me._foneSpecified
			End Get
			Set
				Me._foneSpecified = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property idCSRT() As String
			Get
				Return Me._idCSRT
			End Get
			Set
				Me._idCSRT = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property idCSRTSpecified() As Boolean
			Get
				Return Me._idCSRTSpecified
			End Get
			Set
				Me._idCSRTSpecified = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
		Public Property hashCSRT() As Byte()
			Get
				' Returns the array itself, so changes a caller makes to its bytes show up in what
				' is later serialized.
				Return Me._hashCSRT
			End Get
			Set
				Me._hashCSRT = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property hashCSRTSpecified() As Boolean
			Get
				Return Me._hashCSRTSpecified
			End Get
			Set
				Me._hashCSRTSpecified = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
    Partial Public Class TUnidadeTransp
		
		''' <summary>
		''' An enum, so it is never Nothing and holds the enum's default value until assigned; only
		''' _tpUnidTranspSpecified decides whether it is written.
		''' </summary>
		Private _tpUnidTransp As global.Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TtipoUnidTransp
		
		Private _tpUnidTranspSpecified As Boolean
		
		Private _idUnidTransp As String
		
		Private _idUnidTranspSpecified As Boolean
		
		''' <summary>
		''' The XmlElement attribute on lacUnidTransp writes each array item as its own
		''' lacUnidTransp element directly inside the unit, with no wrapping list element; for
		''' example, two seals give two sibling lacUnidTransp elements.
		''' </summary>
		Private _lacUnidTransp() As TUnidadeTranspLacUnidTransp
		
		Private _lacUnidTranspSpecified As Boolean
		
		''' <summary>
		''' Cargo units nested in this transport unit, serialized the same way as the seals: one
		''' infUnidCarga element per array item, each in TUnidCarga's layout.
		''' </summary>
		Private _infUnidCarga() As TUnidCarga
		
		Private _infUnidCargaSpecified As Boolean
		
		''' <summary>
		''' Kept as a string, so the serializer writes the text exactly as assigned and does no
		''' numeric parsing or formatting of it.
		''' </summary>
		Private _qtdRat As String
		
		Private _qtdRatSpecified As Boolean
		
		Public Sub New()
			MyBase.New
			' Clearing all five flags means even the enum tpUnidTransp is left out of a
			' default-constructed unit until tpUnidTranspSpecified is set.
			Me._tpUnidTranspSpecified = false
			Me._idUnidTranspSpecified = false
			Me._lacUnidTranspSpecified = false
			Me._infUnidCargaSpecified = false
			Me._qtdRatSpecified = false
		End Sub
		
		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			' Sets all five flags together; New(True) marks every element for output, including
			' the two arrays.
			Me._tpUnidTranspSpecified = specified
			Me._idUnidTranspSpecified = specified
			Me._lacUnidTranspSpecified = specified
			Me._infUnidCargaSpecified = specified
			Me._qtdRatSpecified = specified
		End Sub
		
		'''<remarks/>
		Public Property tpUnidTransp() As  global.Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TtipoUnidTransp 
			Get
				Return Me._tpUnidTransp
			End Get
			Set
				Me._tpUnidTransp = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property tpUnidTranspSpecified() As Boolean
			Get
				Return Me._tpUnidTranspSpecified
			End Get
			Set
				Me._tpUnidTranspSpecified = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property idUnidTransp() As String
			Get
				Return Me._idUnidTransp
			End Get
			Set
				Me._idUnidTransp = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property idUnidTranspSpecified() As Boolean
			Get
				Return Me._idUnidTranspSpecified
			End Get
			Set
				Me._idUnidTranspSpecified = value
			End Set
		End Property
		
		'''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("lacUnidTransp")>
        Public Property lacUnidTransp() As TUnidadeTranspLacUnidTransp()
			Get
				Return Me._lacUnidTransp
			End Get
			Set
				' The array is stored as given, not copied, so the caller and this object share
				' the same seal items.
				Me._lacUnidTransp = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property lacUnidTranspSpecified() As Boolean
			Get
				Return Me._lacUnidTranspSpecified
			End Get
			Set
				Me._lacUnidTranspSpecified = value
			End Set
		End Property
		
		'''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("infUnidCarga")>
        Public Property infUnidCarga() As TUnidCarga()
			Get
				Return Me._infUnidCarga
			End Get
			Set
				Me._infUnidCarga = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property infUnidCargaSpecified() As Boolean
			Get
				Return Me._infUnidCargaSpecified
			End Get
			Set
				Me._infUnidCargaSpecified = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property qtdRat() As String
			Get
				Return Me._qtdRat
			End Get
			Set
				Me._qtdRat = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property qtdRatSpecified() As Boolean
			Get
				Return Me._qtdRatSpecified
			End Get
			Set
				Me._qtdRatSpecified = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
    Partial Public Class TUnidadeTranspLacUnidTransp
		
		''' <summary>
		''' The class is anonymous in schema terms: it has no type name of its own in the XML and
		''' appears only as the lacUnidTransp elements of TUnidadeTransp.
		''' </summary>
		Private _nLacre As String
		
		''' <summary>
		''' Its only field besides nLacre; with the default constructor a seal entry serializes as
		''' an empty lacUnidTransp element until this is True.
		''' </summary>
		Private _nLacreSpecified As Boolean
		
		Public Sub New()
			MyBase.New
			Me._nLacreSpecified = false
		End Sub
		
		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me._nLacreSpecified = specified
		End Sub
		
		'''<remarks/>
		Public Property nLacre() As String
			Get
				Return Me._nLacre
			End Get
			Set
				Me._nLacre = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property nLacreSpecified() As Boolean
			Get
				Return Me._nLacreSpecified
			End Get
			Set
				Me._nLacreSpecified = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
    Partial Public Class TUnidCarga
		
		''' <summary>
		''' Enum value that cannot be Nothing; written only while _tpUnidCargaSpecified is True.
		''' </summary>
		Private _tpUnidCarga As global.Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TtipoUnidCarga
		
		Private _tpUnidCargaSpecified As Boolean
		
		Private _idUnidCarga As String
		
		Private _idUnidCargaSpecified As Boolean
		
		''' <summary>
		''' Written as repeated lacUnidCarga elements inside the cargo unit, one per item and with
		''' no wrapping element.
		''' </summary>
		Private _lacUnidCarga() As TUnidCargaLacUnidCarga
		
		Private _lacUnidCargaSpecified As Boolean
		
		''' <summary>
		''' Text stored as given, like the transport unit's qtdRat, with no numeric handling by the
		''' serializer.
		''' </summary>
		Private _qtdRat As String
		
		Private _qtdRatSpecified As Boolean
		
		Public Sub New()
			MyBase.New
			' Four flags here, matching the four value fields; adding a field means adding its
			' flag to both constructors to keep them aligned.
			Me._tpUnidCargaSpecified = false
			Me._idUnidCargaSpecified = false
			Me._lacUnidCargaSpecified = false
			Me._qtdRatSpecified = false
		End Sub
		
		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me._tpUnidCargaSpecified = specified
			Me._idUnidCargaSpecified = specified
			Me._lacUnidCargaSpecified = specified
			Me._qtdRatSpecified = specified
		End Sub
		
		'''<remarks/>
		Public Property tpUnidCarga() As  global.Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TtipoUnidCarga 
			Get
				Return Me._tpUnidCarga
			End Get
			Set
				Me._tpUnidCarga = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property tpUnidCargaSpecified() As Boolean
			Get
				Return Me._tpUnidCargaSpecified
			End Get
			Set
				Me._tpUnidCargaSpecified = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property idUnidCarga() As String
			Get
				Return Me._idUnidCarga
			End Get
			Set
				Me._idUnidCarga = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property idUnidCargaSpecified() As Boolean
			Get
				Return Me._idUnidCargaSpecified
			End Get
			Set
				Me._idUnidCargaSpecified = value
			End Set
		End Property
		
		'''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("lacUnidCarga")>
        Public Property lacUnidCarga() As TUnidCargaLacUnidCarga()
			Get
				Return Me._lacUnidCarga
			End Get
			Set
				Me._lacUnidCarga = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property lacUnidCargaSpecified() As Boolean
			Get
				Return Me._lacUnidCargaSpecified
			End Get
			Set
				Me._lacUnidCargaSpecified = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property qtdRat() As String
			Get
				Return Me._qtdRat
			End Get
			Set
				Me._qtdRat = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property qtdRatSpecified() As Boolean
			Get
				Return Me._qtdRatSpecified
			End Get
			Set
				Me._qtdRatSpecified = value
			End Set
		End Property
	End Class
	
	'''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
    Partial Public Class TUnidCargaLacUnidCarga
		
		''' <summary>
		''' Same layout as the transport unit's seal entry but a separate anonymous type, reachable
		''' only through TUnidCarga.lacUnidCarga.
		''' </summary>
		Private _nLacre As String
		
		''' <summary>
		''' False by default, so nLacre is omitted from the output until this flag is set.
		''' </summary>
		Private _nLacreSpecified As Boolean
		
		Public Sub New()
			MyBase.New
			Me._nLacreSpecified = false
		End Sub
		
		Public Sub New(ByVal specified As Boolean)
			MyBase.New
			Me._nLacreSpecified = specified
		End Sub
		
		'''<remarks/>
		Public Property nLacre() As String
			Get
				Return Me._nLacre
			End Get
			Set
				Me._nLacre = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property nLacreSpecified() As Boolean
			Get
				Return Me._nLacreSpecified
			End Get
			Set
				Me._nLacreSpecified = value
			End Set
		End Property
	End Class
#End Region	
End Namespace
