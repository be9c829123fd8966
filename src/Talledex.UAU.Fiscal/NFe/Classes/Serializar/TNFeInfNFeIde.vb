' Holds the identification group of an electronic invoice as objects that
' System.Xml.Serialization.XmlSerializer turns into XML elements and back. Each data property has
' a Boolean partner with the same name plus "Specified". When writing, the serializer writes the
' element only if that flag is True. When reading, it sets the flag to True whenever the element
' is present. TNFeInfNFeIde carries the scalar fields and a list of TNFeInfNFeIdeNFref entries.
' Each entry holds one referenced document, chosen by an enum tag, and TNFeInfNFeIdeNFrefRefECF is
' one of those document shapes. For an element to appear in the output, the caller must set both
' the value and its flag.
Option Strict Off
Option Explicit On

Namespace NFe.Classes.Serializar
	
	''' <summary>
	''' ComVisible(False) hides the type from COM clients. XmlSerializer needs only the public
	''' parameterless constructor and the public read/write properties, and it writes them in
	''' declaration order, so moving a property changes where its element appears in the XML.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)>
	Public Class TNFeInfNFeIde
		
		''' <summary>
		''' Enum-typed fields such as this one start at the enum's zero value, so the value alone
		''' cannot show whether a caller assigned it; the matching Specified flag records that.
		''' </summary>
		Private _cUF As TCodUfIBGE
		
		Private _cUFSpecified As Boolean
		
		Private _cNF As String
		
		Private _cNFSpecified As Boolean
		
		Private _natOp As String
		
		Private _natOpSpecified As Boolean
		
		Private _indPag As TNFeInfNFeIdeIndPag
		
		Private _indPagSpecified As Boolean
		
		Private _mMod As TMod
		
		Private _mModSpecified As Boolean
		
		Private _serie As String
		
		Private _serieSpecified As Boolean
		
		Private _nNF As String
		
		Private _nNFSpecified As Boolean
		
		Private _dhEmi As String
		
		Private _dhEmiSpecified As Boolean
		
		Private _dEmi As String
		
		Private _dEmiSpecified As Boolean
		
		Private _dhSaiEnt As String
		
		Private _dhSaiEntSpecified As Boolean
		
		Private _dSaiEnt As String
		
		Private _dSaiEntSpecified As Boolean
		
		Private _hSaiEnt As String
		
		''' <summary>
		''' Receives whatever is assigned to hSaiEntSpecified; the getter of that property does not
		''' read it.
		''' </summary>
		Private hSaiEntSpecifiedValue As Boolean
		
		Private _tpNF As TNFeInfNFeIdeTpNF
		
		Private _tpNFSpecified As Boolean
		
		Private _idDest As TNFeInfNFeIdeIdDest
		
		Private _idDestSpecified As Boolean
		
		Private _cMunFG As String
		
		Private _cMunFGSpecified As Boolean
		
		Private _cMunFGIBS As String
		
		Private _cMunFGIBSSpecified As Boolean
		
		Private _tpImp As TNFeInfNFeIdeTpImp
		
		Private _tpImpSpecified As Boolean
		
		Private _tpEmis As TNFeInfNFeIdeTpEmis
		
		Private _tpEmisSpecified As Boolean
		
		Private _cDV As String
		
		Private _cDVSpecified As Boolean
		
		Private _tpAmb As TAmb
		
		Private _tpAmbSpecified As Boolean
		
		Private _finNFe As TFinNFe
		
		Private _finNFeSpecified As Boolean
		
		Private _tpNFDebito As TTpNFDebito
		
		Private _tpNFDebitoSpecified As Boolean
		
		Private _tpNFCredito As TTpNFCredito
		
		Private _tpNFCreditoSpecified As Boolean
		
		Private _indFinal As TNFeInfNFeIdeIndFinal
		
		Private _indFinalSpecified As Boolean
		
		Private _indPres As TNFeInfNFeIdeIndPres
		
		Private _indPresSpecified As Boolean
		
		Private _indIntermed As TNFeInfNFeIdeIndIntermed
		
		Private _indIntermedSpecified As Boolean
		
		Private _procEmi As TProcEmi
		
		Private _procEmiSpecified As Boolean
		
		Private _verProc As String
		
		Private _verProcSpecified As Boolean
		
		Private _dhCont As String
		
		Private _dhContSpecified As Boolean
		
		Private _xJust As String
		
		Private _xJustSpecified As Boolean
		
		''' <summary>
		''' The constructor fills this with an empty list, so callers can Add references without
		''' allocating it first.
		''' </summary>
		Private _NFref As Generic.List(Of TNFeInfNFeIdeNFref)
		
		Private _NFrefSpecified As Boolean
		
		Private _gCompraGov As TCompraGov
		
		Private _gCompraGovSpecified As Boolean
		
		Private _gPagAntecipado As TgPagAntecipado
		
		Private _gPagAntecipadoSpecified As Boolean
		
		''' <summary>
		''' Sets every Specified flag to False, so a new instance writes none of its optional
		''' elements until a caller sets a value and its flag together.
		''' </summary>
		Public Sub New()
			MyBase.New
            Me.cUFSpecified = False
            Me.cNFSpecified = False
            Me.natOpSpecified = False
            Me.indPagSpecified = False
            Me.mModSpecified = False
            Me.serieSpecified = False
            Me.nNFSpecified = False
            Me.dEmiSpecified = False
            Me.dhEmiSpecified = False
            Me.dSaiEntSpecified = False
            Me.dhSaiEntSpecified = False
            Me.hSaiEntSpecified = False
            Me.tpNFSpecified = False
            Me.idDestSpecified = False
            Me.cMunFGSpecified = False
            Me.cMunFGIBSSpecified = False
            Me.tpImpSpecified = False
            Me.tpEmisSpecified = False
            Me.cDVSpecified = False
            Me.tpAmbSpecified = False
            Me.finNFeSpecified = False
            Me.tpNFDebitoSpecified = False
            Me.tpNFCreditoSpecified = False
            Me.indFinalSpecified = False
            Me.indPresSpecified = False
            Me.indIntermedSpecified = False
            Me.procEmiSpecified = False
            Me.verProcSpecified = False
            Me.dhContSpecified = False
            Me.xJustSpecified = False
            ' The list exists from construction on, but its NFref elements are written only after
            ' NFrefSpecified is set to True, even when entries have been added.
            Me.NFref = New Generic.List(Of TNFeInfNFeIdeNFref)
            Me.NFrefSpecified = False
            Me.dEmiSpecified = False
            Me.dSaiEntSpecified = False
            Me.gCompraGovSpecified = False
            Me.gPagAntecipadoSpecified = False
        End Sub
		
		Public Property cUF() As TCodUfIBGE
			Get
				Return Me._cUF
			End Get
			Set
				Me._cUF = value
			End Set
		End Property
		
		''' <summary>
		''' XmlIgnore keeps this flag itself out of the XML. The serializer finds it by the member
		''' name cUF plus Specified and writes cUF only when it returns True. On reading, it sets
		''' the flag to True when cUF is found. Every other Specified property in this file follows
		''' the same pairing.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property cUFSpecified() As Boolean
			Get
				Return Me._cUFSpecified
			End Get
			Set
				Me._cUFSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Kept as text, so leading zeros the caller supplies are written unchanged; no padding or
		''' numeric check happens in this class.
		''' </summary>
		Public Property cNF() As String
			Get
				Return Me._cNF
			End Get
			Set
				Me._cNF = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property cNFSpecified() As Boolean
			Get
				Return Me._cNFSpecified
			End Get
			Set
				Me._cNFSpecified = value
			End Set
		End Property
		
		Public Property natOp() As String
			Get
				Return Me._natOp
			End Get
			Set
				Me._natOp = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property natOpSpecified() As Boolean
			Get
				Return Me._natOpSpecified
			End Get
			Set
				Me._natOpSpecified = value
			End Set
		End Property
		
		Public Property indPag() As TNFeInfNFeIdeIndPag
			Get
				Return Me._indPag
			End Get
			Set
				Me._indPag = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property indPagSpecified() As Boolean
			Get
				Return Me._indPagSpecified
			End Get
			Set
				Me._indPagSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Maps the member mMod to the XML element named mod. The serializer still looks up the
		''' flag by the member name, so the flag must stay named mModSpecified.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("mod", GetType(TMod))>
		Public Property mMod() As TMod
			Get
				Return Me._mMod
			End Get
			Set
				Me._mMod = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property mModSpecified() As Boolean
			Get
				Return Me._mModSpecified
			End Get
			Set
				Me._mModSpecified = value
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
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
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
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property nNFSpecified() As Boolean
			Get
				Return Me._nNFSpecified
			End Get
			Set
				Me._nNFSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Date and time values in this group are plain strings written exactly as given, with no
		''' formatting or parsing here, so the caller supplies the final text for dhEmi, dEmi,
		''' dhSaiEnt, dSaiEnt, hSaiEnt and dhCont.
		''' </summary>
		Public Property dhEmi() As String
			Get
				Return Me._dhEmi
			End Get
			Set
				Me._dhEmi = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property dhEmiSpecified() As Boolean
			Get
				Return Me._dhEmiSpecified
			End Get
			Set
				Me._dhEmiSpecified = value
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
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property dEmiSpecified() As Boolean
			Get
				Return Me._dEmiSpecified
			End Get
			Set
				Me._dEmiSpecified = value
			End Set
		End Property
		
		Public Property dhSaiEnt() As String
			Get
				Return Me._dhSaiEnt
			End Get
			Set
				Me._dhSaiEnt = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property dhSaiEntSpecified() As Boolean
			Get
				Return Me._dhSaiEntSpecified
			End Get
			Set
				Me._dhSaiEntSpecified = value
			End Set
		End Property
		
		Public Property dSaiEnt() As String
			Get
				Return Me._dSaiEnt
			End Get
			Set
				Me._dSaiEnt = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property dSaiEntSpecified() As Boolean
			Get
				Return Me._dSaiEntSpecified
			End Get
			Set
				Me._dSaiEntSpecified = value
			End Set
		End Property
		
		Public Property hSaiEnt() As String
			Get
				Return Me._hSaiEnt
			End Get
			Set
				Me._hSaiEnt = value
			End Set
		End Property
		
		''' <summary>
		''' The getter returns False whatever was assigned, so the serializer never writes the
		''' hSaiEnt element from this object. An assigned value, including the True set while
		''' reading an hSaiEnt element, goes only into hSaiEntSpecifiedValue.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property hSaiEntSpecified() As Boolean
			Get
				Return False
			End Get
			Set
				Me.hSaiEntSpecifiedValue = value
			End Set
		End Property
		
		Public Property tpNF() As TNFeInfNFeIdeTpNF
			Get
				Return Me._tpNF
			End Get
			Set
				Me._tpNF = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property tpNFSpecified() As Boolean
			Get
				Return Me._tpNFSpecified
			End Get
			Set
				Me._tpNFSpecified = value
			End Set
		End Property
		
		Public Property idDest() As TNFeInfNFeIdeIdDest
			Get
				Return Me._idDest
			End Get
			Set
				Me._idDest = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property idDestSpecified() As Boolean
			Get
				Return Me._idDestSpecified
			End Get
			Set
				Me._idDestSpecified = value
			End Set
		End Property
		
		Public Property cMunFG() As String
			Get
				Return Me._cMunFG
			End Get
			Set
				Me._cMunFG = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property cMunFGSpecified() As Boolean
			Get
				Return Me._cMunFGSpecified
			End Get
			Set
				Me._cMunFGSpecified = value
			End Set
		End Property
		
		Public Property cMunFGIBS() As String
			Get
				Return Me._cMunFGIBS
			End Get
			Set
				Me._cMunFGIBS = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property cMunFGIBSSpecified() As Boolean
			Get
				Return Me._cMunFGIBSSpecified
			End Get
			Set
				Me._cMunFGIBSSpecified = value
			End Set
		End Property
		
		Public Property tpImp() As TNFeInfNFeIdeTpImp
			Get
				Return Me._tpImp
			End Get
			Set
				Me._tpImp = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property tpImpSpecified() As Boolean
			Get
				Return Me._tpImpSpecified
			End Get
			Set
				Me._tpImpSpecified = value
			End Set
		End Property
		
		Public Property tpEmis() As TNFeInfNFeIdeTpEmis
			Get
				Return Me._tpEmis
			End Get
			Set
				Me._tpEmis = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property tpEmisSpecified() As Boolean
			Get
				Return Me._tpEmisSpecified
			End Get
			Set
				Me._tpEmisSpecified = value
			End Set
		End Property
		
		Public Property cDV() As String
			Get
				Return Me._cDV
			End Get
			Set
				Me._cDV = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property cDVSpecified() As Boolean
			Get
				Return Me._cDVSpecified
			End Get
			Set
				Me._cDVSpecified = value
			End Set
		End Property
		
		Public Property tpAmb() As TAmb
			Get
				Return Me._tpAmb
			End Get
			Set
				Me._tpAmb = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property tpAmbSpecified() As Boolean
			Get
				Return Me._tpAmbSpecified
			End Get
			Set
				Me._tpAmbSpecified = value
			End Set
		End Property
		
		Public Property finNFe() As TFinNFe
			Get
				Return Me._finNFe
			End Get
			Set
				Me._finNFe = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property finNFeSpecified() As Boolean
			Get
				Return Me._finNFeSpecified
			End Get
			Set
				Me._finNFeSpecified = value
			End Set
		End Property
		
		Public Property tpNFDebito() As TTpNFDebito
			Get
				Return Me._tpNFDebito
			End Get
			Set
				Me._tpNFDebito = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property tpNFDebitoSpecified() As Boolean
			Get
				Return Me._tpNFDebitoSpecified
			End Get
			Set
				Me._tpNFDebitoSpecified = value
			End Set
		End Property
		
		Public Property tpNFCredito() As TTpNFCredito
			Get
				Return Me._tpNFCredito
			End Get
			Set
				Me._tpNFCredito = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property tpNFCreditoSpecified() As Boolean
			Get
				Return Me._tpNFCreditoSpecified
			End Get
			Set
				Me._tpNFCreditoSpecified = value
			End Set
		End Property
		
		Public Property indFinal() As TNFeInfNFeIdeIndFinal
			Get
				Return Me._indFinal
			End Get
			Set
				Me._indFinal = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property indFinalSpecified() As Boolean
			Get
				Return Me._indFinalSpecified
			End Get
			Set
				Me._indFinalSpecified = value
			End Set
		End Property
		
		Public Property indPres() As TNFeInfNFeIdeIndPres
			Get
				Return Me._indPres
			End Get
			Set
				Me._indPres = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property indPresSpecified() As Boolean
			Get
				Return Me._indPresSpecified
			End Get
			Set
				Me._indPresSpecified = value
			End Set
		End Property
		
		Public Property indIntermed() As TNFeInfNFeIdeIndIntermed
			Get
				Return Me._indIntermed
			End Get
			Set
				Me._indIntermed = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property indIntermedSpecified() As Boolean
			Get
				Return Me._indIntermedSpecified
			End Get
			Set
				Me._indIntermedSpecified = value
			End Set
		End Property
		
		Public Property procEmi() As TProcEmi
			Get
				Return Me._procEmi
			End Get
			Set
				Me._procEmi = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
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
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property verProcSpecified() As Boolean
			Get
				Return Me._verProcSpecified
			End Get
			Set
				Me._verProcSpecified = value
			End Set
		End Property
		
		Public Property dhCont() As String
			Get
				Return Me._dhCont
			End Get
			Set
				Me._dhCont = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property dhContSpecified() As Boolean
			Get
				Return Me._dhContSpecified
			End Get
			Set
				Me._dhContSpecified = value
			End Set
		End Property
		
		Public Property xJust() As String
			Get
				Return Me._xJust
			End Get
			Set
				Me._xJust = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property xJustSpecified() As Boolean
			Get
				Return Me._xJustSpecified
			End Get
			Set
				Me._xJustSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Putting XmlElement on a list writes each entry as its own NFref element directly inside
		''' this group, with no wrapping element. For example, two entries with NFrefSpecified True
		''' give two consecutive NFref elements.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("NFref")>
		Public Property NFref() As Generic.List(Of TNFeInfNFeIdeNFref)
			Get
				Return Me._NFref
			End Get
			Set
				Me._NFref = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property NFrefSpecified() As Boolean
			Get
				Return Me._NFrefSpecified
			End Get
			Set
				Me._NFrefSpecified = value
			End Set
		End Property
		
		Public Property gCompraGov() As TCompraGov
			Get
				Return Me._gCompraGov
			End Get
			Set
				Me._gCompraGov = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property gCompraGovSpecified() As Boolean
			Get
				Return Me._gCompraGovSpecified
			End Get
			Set
				Me._gCompraGovSpecified = value
			End Set
		End Property
		
		Public Property gPagAntecipado() As TgPagAntecipado
			Get
				Return Me._gPagAntecipado
			End Get
			Set
				Me._gPagAntecipado = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property gPagAntecipadoSpecified() As Boolean
			Get
				Return Me._gPagAntecipadoSpecified
			End Get
			Set
				Me._gPagAntecipadoSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' One reference to another document. The kind of document is decided by the pair NotaRef and
	''' NotaRefElementName rather than by separate properties.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)>
	Public Class TNFeInfNFeIdeNFref
		
		Private _NotaRef As Object
		
		Private _NotaRefSpecified As Boolean
		
		''' <summary>
		''' Tag that tells the serializer which element name NotaRef is written under or was read
		''' from.
		''' </summary>
		Private _NotaRefElementName As TModRef
		
		''' <summary>
		''' Only the flag is cleared here. NotaRef stays Nothing and the tag stays at TModRef's zero
		''' value until a caller assigns both.
		''' </summary>
		Public Sub New()
			MyBase.New
            Me.NotaRefSpecified = False
        End Sub
		
		''' <summary>
		''' Holds one of five element shapes. Because refCTe and refNFe both map to String, the
		''' value's runtime type cannot pick the element. XmlChoiceIdentifier therefore makes the
		''' serializer read NotaRefElementName and use the element whose name matches that enum
		''' value. The value's type must agree with the type listed for that name, so a
		''' TNFeInfNFeIdeNFrefRefECF object needs a tag naming refECF, and a mismatch makes
		''' serialization fail.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("refCTe", GetType(String)),  _
		 System.Xml.Serialization.XmlElementAttribute("refECF", GetType(TNFeInfNFeIdeNFrefRefECF)),  _
		 System.Xml.Serialization.XmlElementAttribute("refNF", GetType(TNFeInfNFeIdeNFrefRefNF)),  _
		 System.Xml.Serialization.XmlElementAttribute("refNFP", GetType(TNFeInfNFeIdeNFrefRefNFP)),  _
		 System.Xml.Serialization.XmlElementAttribute("refNFe", GetType(String)),  _
		 System.Xml.Serialization.XmlChoiceIdentifierAttribute("NotaRefElementName")>
		Public Property NotaRef() As Object
			Get
				Return Me._NotaRef
			End Get
			Set
				Me._NotaRef = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property NotaRefSpecified() As Boolean
			Get
				Return Me._NotaRefSpecified
			End Get
			Set
				Me._NotaRefSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' XmlIgnore keeps the tag out of the XML. When reading, the serializer sets it from the
		''' element it found, so callers can branch on it to know how to cast NotaRef, for example a
		''' String under both refNFe and refCTe.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property NotaRefElementName() As TModRef
			Get
				Return Me._NotaRefElementName
			End Get
			Set
				Me._NotaRefElementName = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Element shape used when NotaRef holds a refECF entry. Its three members follow the same
	''' value-plus-Specified pattern as the main group.
	''' </summary>
	<System.Runtime.InteropServices.ComVisibleAttribute(False)>
	Public Class TNFeInfNFeIdeNFrefRefECF
		
		Private _mMod As TNFeInfNFeIdeNFrefRefECFMod
		
		Private _mModSpecified As Boolean
		
		Private _nECF As String
		
		Private _nECFSpecified As Boolean
		
		Private _nCOO As String
		
		Private _nCOOSpecified As Boolean
		
		''' <summary>
		''' Clears all three flags, so if this object is placed in NotaRef as it is, an empty refECF
		''' element is written until values and flags are set.
		''' </summary>
		Public Sub New()
			MyBase.New
			Me.mModSpecified = false
            Me.nECFSpecified = False
            Me.nCOOSpecified = False
        End Sub
		
		''' <summary>
		''' Written as the element mod using the enum type declared here, which is separate from the
		''' TMod type used by the main group's mMod.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("mod", GetType(TNFeInfNFeIdeNFrefRefECFMod))>
		Public Property mMod() As TNFeInfNFeIdeNFrefRefECFMod
			Get
				Return Me._mMod
			End Get
			Set
				Me._mMod = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property mModSpecified() As Boolean
			Get
				Return Me._mModSpecified
			End Get
			Set
				Me._mModSpecified = value
			End Set
		End Property
		
		Public Property nECF() As String
			Get
				Return Me._nECF
			End Get
			Set
				Me._nECF = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property nECFSpecified() As Boolean
			Get
				Return Me._nECFSpecified
			End Get
			Set
				Me._nECFSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Stored as text like nECF, so the exact digits the caller gives, leading zeros included,
		''' reach the XML once nCOOSpecified is True.
		''' </summary>
		Public Property nCOO() As String
			Get
				Return Me._nCOO
			End Get
			Set
				Me._nCOO = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property nCOOSpecified() As Boolean
			Get
				Return Me._nCOOSpecified
			End Get
			Set
				Me._nCOOSpecified = value
			End Set
		End Property
	End Class
	
End Namespace
