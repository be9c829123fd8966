' Declares plain data classes that System.Xml.Serialization.XmlSerializer turns into nested XML
' elements and back, with no logic beyond storing what is assigned. Every value property is paired
' with a Boolean twin ending in Specified; the value becomes an element named exactly like its
' property, and the XmlIgnore twin tells the serializer whether to write that element at all. Each
' constructor clears all of its flags, so a fresh object serializes as an element with no children
' until the caller assigns a value and also sets its flag to True. Classes nest by reference:
' Tagropecuario, TCIBS and TCredPresOper hold instances of other types, and TCredPres is reused
' inside both TCIBS and TCredPresOper. Numeric-looking values are held as String, so the text is
' written exactly as the caller formats it.
Option Strict Off
Option Explicit On

Imports System
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
	
	''' <summary>
	''' ComVisible(False) hides the type from COM clients; the class carries the optional defensivo
	''' and guiaTransito child objects, each gated by its own flag.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>  _
	Public Class Tagropecuario
		
		Private _defensivo As Tdefensivo
		
		''' <summary>
		''' Stays False unless a caller sets defensivoSpecified or the serializer finds a defensivo
		''' element while reading, so assigning defensivo alone does not put it in the output.
		''' </summary>
		Private _defensivoSpecified As Boolean
		
		Private _guiaTransito As TguiaTransito
		
		Private _guiaTransitoSpecified As Boolean
		
		''' <summary>
		''' Both flags start False, which equals the Boolean default, so a new instance serializes
		''' with neither child even if the nested objects are later assigned without touching the
		''' flags.
		''' </summary>
		Public Sub New()
			MyBase.New
			defensivoSpecified = false
			guiaTransitoSpecified = false
		End Sub
		
		Public Property defensivo() As Tdefensivo
			Get
				Return _defensivo
			End Get
			Set
				_defensivo = value
			End Set
		End Property
		
		''' <summary>
		''' XmlIgnore keeps the flag itself out of the XML; the serializer still reads it by the
		''' Specified naming convention to decide whether defensivo is written, and sets it True
		''' when a read document contains defensivo.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property defensivoSpecified() As Boolean
			Get
				Return _defensivoSpecified
			End Get
			Set
				_defensivoSpecified = value
			End Set
		End Property
		
		Public Property guiaTransito() As TguiaTransito
			Get
				Return _guiaTransito
			End Get
			Set
				_guiaTransito = value
			End Set
		End Property
		
		''' <summary>
		''' Same convention for guiaTransito: set this True together with the value, or the nested
		''' object is dropped from the output without any error.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property guiaTransitoSpecified() As Boolean
			Get
				Return _guiaTransitoSpecified
			End Get
			Set
				_guiaTransitoSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Three independent optional text children; competApur, vIBS and vCBS can each be present or
	''' absent regardless of the others, because each has its own flag.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>  _
	Public Class TAjusteCompet
		
		Private _competApur As String
		
		Private _competApurSpecified As Boolean
		
		''' <summary>
		''' Held as String, so whatever text the caller assigns, including its decimal separator and
		''' digit count, is written unchanged; no parsing or rounding happens here.
		''' </summary>
		Private _vIBS As String
		
		Private _vIBSSpecified As Boolean
		
		Private _vCBS As String
		
		Private _vCBSSpecified As Boolean
		
		''' <summary>
		''' Starting all three flags False means an object built and filled without setting flags
		''' serializes as an empty element.
		''' </summary>
		Public Sub New()
			MyBase.New
			competApurSpecified = false
			vIBSSpecified = false
			vCBSSpecified = false
		End Sub
		
		Public Property competApur() As String
			Get
				Return _competApur
			End Get
			Set
				_competApur = value
			End Set
		End Property
		
		''' <summary>
		''' When deserializing, an incoming competApur element sets this True; when serializing,
		''' False suppresses the element even if competApur holds text.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property competApurSpecified() As Boolean
			Get
				Return _competApurSpecified
			End Get
			Set
				_competApurSpecified = value
			End Set
		End Property
		
		Public Property vIBS() As String
			Get
				Return _vIBS
			End Get
			Set
				_vIBS = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property vIBSSpecified() As Boolean
			Get
				Return _vIBSSpecified
			End Get
			Set
				_vIBSSpecified = value
			End Set
		End Property
		
		Public Property vCBS() As String
			Get
				Return _vCBS
			End Get
			Set
				_vCBS = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property vCBSSpecified() As Boolean
			Get
				Return _vCBSSpecified
			End Get
			Set
				_vCBSSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' The widest class here: nine optional children mixing plain text (vBC, vIBS) with nested
	''' objects, where gIBSCredPres and gCBSCredPres share the TCredPres shape but are written under
	''' different element names.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>  _
	Public Class TCIBS
		
		Private _vBC As String
		
		Private _vBCSpecified As Boolean
		
		Private _gIBSUF As TgIBSUF
		
		Private _gIBSUFSpecified As Boolean
		
		Private _gIBSMun As TgIBSMun
		
		Private _gIBSMunSpecified As Boolean
		
		Private _vIBS As String
		
		Private _vIBSSpecified As Boolean
		
		Private _gCBS As TgCBS
		
		Private _gCBSSpecified As Boolean
		
		Private _gTribRegular As TTribRegular
		
		Private _gTribRegularSpecified As Boolean
		
		Private _gIBSCredPres As TCredPres
		
		Private _gIBSCredPresSpecified As Boolean
		
		Private _gCBSCredPres As TCredPres
		
		Private _gCBSCredPresSpecified As Boolean
		
		Private _gTribCompraGov As TTribCompraGov
		
		Private _gTribCompraGovSpecified As Boolean
		
		''' <summary>
		''' Nine flags are cleared in field order; a new child added to this class needs its field,
		''' value property, XmlIgnore Specified property and a line here to behave like the rest.
		''' </summary>
		Public Sub New()
			MyBase.New
			vBCSpecified = false
			gIBSUFSpecified = false
			gIBSMunSpecified = false
			vIBSSpecified = false
			gCBSSpecified = false
			gTribRegularSpecified = false
			gIBSCredPresSpecified = false
			gCBSCredPresSpecified = false
			gTribCompraGovSpecified = false
		End Sub
		
		Public Property vBC() As String
			Get
				Return _vBC
			End Get
			Set
				_vBC = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property vBCSpecified() As Boolean
			Get
				Return _vBCSpecified
			End Get
			Set
				_vBCSpecified = value
			End Set
		End Property
		
		Public Property gIBSUF() As TgIBSUF
			Get
				Return _gIBSUF
			End Get
			Set
				_gIBSUF = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property gIBSUFSpecified() As Boolean
			Get
				Return _gIBSUFSpecified
			End Get
			Set
				_gIBSUFSpecified = value
			End Set
		End Property
		
		Public Property gIBSMun() As TgIBSMun
			Get
				Return _gIBSMun
			End Get
			Set
				_gIBSMun = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property gIBSMunSpecified() As Boolean
			Get
				Return _gIBSMunSpecified
			End Get
			Set
				_gIBSMunSpecified = value
			End Set
		End Property
		
		Public Property vIBS() As String
			Get
				Return _vIBS
			End Get
			Set
				_vIBS = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property vIBSSpecified() As Boolean
			Get
				Return _vIBSSpecified
			End Get
			Set
				_vIBSSpecified = value
			End Set
		End Property
		
		Public Property gCBS() As TgCBS
			Get
				Return _gCBS
			End Get
			Set
				_gCBS = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property gCBSSpecified() As Boolean
			Get
				Return _gCBSSpecified
			End Get
			Set
				_gCBSSpecified = value
			End Set
		End Property
		
		Public Property gTribRegular() As TTribRegular
			Get
				Return _gTribRegular
			End Get
			Set
				_gTribRegular = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property gTribRegularSpecified() As Boolean
			Get
				Return _gTribRegularSpecified
			End Get
			Set
				_gTribRegularSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Nothing stops one TCredPres object from being assigned to both gIBSCredPres and
		''' gCBSCredPres; the serializer keeps no references, so it would write the same content
		''' twice under the two element names.
		''' </summary>
		Public Property gIBSCredPres() As TCredPres
			Get
				Return _gIBSCredPres
			End Get
			Set
				_gIBSCredPres = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property gIBSCredPresSpecified() As Boolean
			Get
				Return _gIBSCredPresSpecified
			End Get
			Set
				_gIBSCredPresSpecified = value
			End Set
		End Property
		
		Public Property gCBSCredPres() As TCredPres
			Get
				Return _gCBSCredPres
			End Get
			Set
				_gCBSCredPres = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property gCBSCredPresSpecified() As Boolean
			Get
				Return _gCBSCredPresSpecified
			End Get
			Set
				_gCBSCredPresSpecified = value
			End Set
		End Property
		
		Public Property gTribCompraGov() As TTribCompraGov
			Get
				Return _gTribCompraGov
			End Get
			Set
				_gTribCompraGov = value
			End Set
		End Property
		
		''' <summary>
		''' Like the other flags, this only controls output of gTribCompraGov; it does not check
		''' that the nested object has any children flagged or agrees with the other groups.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property gTribCompraGovSpecified() As Boolean
			Get
				Return _gTribCompraGovSpecified
			End Get
			Set
				_gTribCompraGovSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Three optional children; tpEnteGov and tpOperGov are typed with other declared types, while
	''' pRedutor is free text.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>  _
	Public Class TCompraGov
		
		Private _tpEnteGov As TEnteGov
		
		Private _tpEnteGovSpecified As Boolean
		
		Private _pRedutor As String
		
		Private _pRedutorSpecified As Boolean
		
		Private _tpOperGov As TOperCompraGov
		
		Private _tpOperGovSpecified As Boolean
		
		Public Sub New()
			MyBase.New
			tpEnteGovSpecified = false
			pRedutorSpecified = false
			tpOperGovSpecified = false
		End Sub
		
		Public Property tpEnteGov() As TEnteGov
			Get
				Return _tpEnteGov
			End Get
			Set
				_tpEnteGov = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property tpEnteGovSpecified() As Boolean
			Get
				Return _tpEnteGovSpecified
			End Get
			Set
				_tpEnteGovSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' pRedutor is text, so a value like "12.50" goes out exactly as typed; nothing here checks
		''' that it is numeric or within any range.
		''' </summary>
		Public Property pRedutor() As String
			Get
				Return _pRedutor
			End Get
			Set
				_pRedutor = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property pRedutorSpecified() As Boolean
			Get
				Return _pRedutorSpecified
			End Get
			Set
				_pRedutorSpecified = value
			End Set
		End Property
		
		Public Property tpOperGov() As TOperCompraGov
			Get
				Return _tpOperGov
			End Get
			Set
				_tpOperGov = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property tpOperGovSpecified() As Boolean
			Get
				Return _tpOperGovSpecified
			End Get
			Set
				_tpOperGovSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Used by both TCIBS and TCredPresOper for two sibling groups each, so a change to this class
	''' alters the XML of all four properties that hold it.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>  _
	Public Class TCredPres
		
		Private _cCredPres As String
		
		Private _cCredPresSpecified As Boolean
		
		Private _pCredPres As String
		
		Private _pCredPresSpecified As Boolean
		
		Private _vCredPres As String
		
		Private _vCredPresSpecified As Boolean
		
		Private _vCredPresCondSus As String
		
		Private _vCredPresCondSusSpecified As Boolean
		
		''' <summary>
		''' Four flags cleared; for example, filling cCredPres and vCredPres but setting only
		''' vCredPresSpecified writes just a vCredPres child, while cCredPres is held but never
		''' output.
		''' </summary>
		Public Sub New()
			MyBase.New
			cCredPresSpecified = false
			pCredPresSpecified = false
			vCredPresSpecified = false
			vCredPresCondSusSpecified = false
		End Sub
		
		Public Property cCredPres() As String
			Get
				Return _cCredPres
			End Get
			Set
				_cCredPres = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property cCredPresSpecified() As Boolean
			Get
				Return _cCredPresSpecified
			End Get
			Set
				_cCredPresSpecified = value
			End Set
		End Property
		
		Public Property pCredPres() As String
			Get
				Return _pCredPres
			End Get
			Set
				_pCredPres = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property pCredPresSpecified() As Boolean
			Get
				Return _pCredPresSpecified
			End Get
			Set
				_pCredPresSpecified = value
			End Set
		End Property
		
		Public Property vCredPres() As String
			Get
				Return _vCredPres
			End Get
			Set
				_vCredPres = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property vCredPresSpecified() As Boolean
			Get
				Return _vCredPresSpecified
			End Get
			Set
				_vCredPresSpecified = value
			End Set
		End Property
		
		Public Property vCredPresCondSus() As String
			Get
				Return _vCredPresCondSus
			End Get
			Set
				_vCredPresCondSus = value
			End Set
		End Property
		
		''' <summary>
		''' vCredPresCondSus is flagged independently of vCredPres, so either, both or neither of
		''' the two can be emitted.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property vCredPresCondSusSpecified() As Boolean
			Get
				Return _vCredPresCondSusSpecified
			End Get
			Set
				_vCredPresCondSusSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Same three-part pattern as TAjusteCompet, with competApur declared again as its own field,
	''' so the two classes share no state or code.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>  _
	Public Class TCredPresIBSZFM
		
		Private _competApur As String
		
		Private _competApurSpecified As Boolean
		
		''' <summary>
		''' tpCredPresIBSZFM is typed by TTpCredPresIBSZFM rather than String, so the text written
		''' for it comes from that type's own XML mapping.
		''' </summary>
		Private _tpCredPresIBSZFM As TTpCredPresIBSZFM
		
		Private _tpCredPresIBSZFMSpecified As Boolean
		
		Private _vCredPresIBSZFM As String
		
		Private _vCredPresIBSZFMSpecified As Boolean
		
		Public Sub New()
			MyBase.New
			competApurSpecified = false
			tpCredPresIBSZFMSpecified = false
			vCredPresIBSZFMSpecified = false
		End Sub
		
		Public Property competApur() As String
			Get
				Return _competApur
			End Get
			Set
				_competApur = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property competApurSpecified() As Boolean
			Get
				Return _competApurSpecified
			End Get
			Set
				_competApurSpecified = value
			End Set
		End Property
		
		Public Property tpCredPresIBSZFM() As TTpCredPresIBSZFM
			Get
				Return _tpCredPresIBSZFM
			End Get
			Set
				_tpCredPresIBSZFM = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property tpCredPresIBSZFMSpecified() As Boolean
			Get
				Return _tpCredPresIBSZFMSpecified
			End Get
			Set
				_tpCredPresIBSZFMSpecified = value
			End Set
		End Property
		
		Public Property vCredPresIBSZFM() As String
			Get
				Return _vCredPresIBSZFM
			End Get
			Set
				_vCredPresIBSZFM = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property vCredPresIBSZFMSpecified() As Boolean
			Get
				Return _vCredPresIBSZFMSpecified
			End Get
			Set
				_vCredPresIBSZFMSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Pairs two text children with two nested TCredPres groups; cCredPres exists both here and
	''' inside TCredPres, and the two are separate values with separate flags.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>  _
	Public Class TCredPresOper
		
		Private _vBCCredPres As String
		
		Private _vBCCredPresSpecified As Boolean
		
		Private _cCredPres As String
		
		Private _cCredPresSpecified As Boolean
		
		Private _gIBSCredPres As TCredPres
		
		Private _gIBSCredPresSpecified As Boolean
		
		Private _gCBSCredPres As TCredPres
		
		Private _gCBSCredPresSpecified As Boolean
		
		''' <summary>
		''' Gating works at two levels: nesting a TCredPres through gIBSCredPres needs
		''' gIBSCredPresSpecified set True here, and then that inner object's own flags decide which
		''' of its children appear.
		''' </summary>
		Public Sub New()
			MyBase.New
			vBCCredPresSpecified = false
			cCredPresSpecified = false
			gIBSCredPresSpecified = false
			gCBSCredPresSpecified = false
		End Sub
		
		Public Property vBCCredPres() As String
			Get
				Return _vBCCredPres
			End Get
			Set
				_vBCCredPres = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property vBCCredPresSpecified() As Boolean
			Get
				Return _vBCCredPresSpecified
			End Get
			Set
				_vBCCredPresSpecified = value
			End Set
		End Property
		
		Public Property cCredPres() As String
			Get
				Return _cCredPres
			End Get
			Set
				_cCredPres = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property cCredPresSpecified() As Boolean
			Get
				Return _cCredPresSpecified
			End Get
			Set
				_cCredPresSpecified = value
			End Set
		End Property
		
		Public Property gIBSCredPres() As TCredPres
			Get
				Return _gIBSCredPres
			End Get
			Set
				_gIBSCredPres = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property gIBSCredPresSpecified() As Boolean
			Get
				Return _gIBSCredPresSpecified
			End Get
			Set
				_gIBSCredPresSpecified = value
			End Set
		End Property
		
		Public Property gCBSCredPres() As TCredPres
			Get
				Return _gCBSCredPres
			End Get
			Set
				_gCBSCredPres = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property gCBSCredPresSpecified() As Boolean
			Get
				Return _gCBSCredPresSpecified
			End Get
			Set
				_gCBSCredPresSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Nested inside Tagropecuario.defensivo; each of its two text children is written only when
	''' the parent's defensivoSpecified and that child's own flag are both True.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>  _
	Public Class Tdefensivo
		
		Private _nReceituario As String
		
		Private _nReceituarioSpecified As Boolean
		
		''' <summary>
		''' CPFRespTec is a String, so any leading zeros the caller includes are kept in the output
		''' rather than lost to a numeric conversion.
		''' </summary>
		Private _CPFRespTec As String
		
		Private _CPFRespTecSpecified As Boolean
		
		Public Sub New()
			MyBase.New
			nReceituarioSpecified = false
			CPFRespTecSpecified = false
		End Sub
		
		Public Property nReceituario() As String
			Get
				Return _nReceituario
			End Get
			Set
				_nReceituario = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property nReceituarioSpecified() As Boolean
			Get
				Return _nReceituarioSpecified
			End Get
			Set
				_nReceituarioSpecified = value
			End Set
		End Property
		
		Public Property CPFRespTec() As String
			Get
				Return _CPFRespTec
			End Get
			Set
				_CPFRespTec = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property CPFRespTecSpecified() As Boolean
			Get
				Return _CPFRespTecSpecified
			End Get
			Set
				_CPFRespTecSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Smallest class, one optional child. Worked case: vDevTrib = "10.00" with vDevTribSpecified
	''' left False yields an element with no children; setting the flag True adds a vDevTrib child
	''' containing 10.00.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>  _
	Public Class TDevTrib
		
		Private _vDevTrib As String
		
		Private _vDevTribSpecified As Boolean
		
		Public Sub New()
			MyBase.New
			vDevTribSpecified = false
		End Sub
		
		Public Property vDevTrib() As String
			Get
				Return _vDevTrib
			End Get
			Set
				_vDevTrib = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property vDevTribSpecified() As Boolean
			Get
				Return _vDevTribSpecified
			End Get
			Set
				_vDevTribSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Holds chaveAcesso and nItem as separate optional text children, each needing its own flag
	''' set before it is written.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>  _
	Public Class tDFeReferenciado
		
		Private _chaveAcesso As String
		
		Private _chaveAcessoSpecified As Boolean
		
		''' <summary>
		''' nItem is a String: a value such as "3" is written verbatim, and no check here ties it to
		''' any item count elsewhere.
		''' </summary>
		Private _nItem As String
		
		Private _nItemSpecified As Boolean
		
		Public Sub New()
			MyBase.New
			chaveAcessoSpecified = false
			nItemSpecified = false
		End Sub
		
		Public Property chaveAcesso() As String
			Get
				Return _chaveAcesso
			End Get
			Set
				_chaveAcesso = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property chaveAcessoSpecified() As Boolean
			Get
				Return _chaveAcessoSpecified
			End Get
			Set
				_chaveAcessoSpecified = value
			End Set
		End Property
		
		Public Property nItem() As String
			Get
				Return _nItem
			End Get
			Set
				_nItem = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property nItemSpecified() As Boolean
			Get
				Return _nItemSpecified
			End Get
			Set
				_nItemSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Two optional text children, pDif and vDif, with no rule linking them; emitting vDif without
	''' pDif, or the reverse, is possible because their flags are independent.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>  _
	Public Class TDif
		
		Private _pDif As String
		
		Private _pDifSpecified As Boolean
		
		Private _vDif As String
		
		Private _vDifSpecified As Boolean
		
		''' <summary>
		''' Both flags start False; after deserializing, a flag is True only for the elements that
		''' were actually present in the source XML.
		''' </summary>
		Public Sub New()
			MyBase.New
			pDifSpecified = false
			vDifSpecified = false
		End Sub
		
		Public Property pDif() As String
			Get
				Return _pDif
			End Get
			Set
				_pDif = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property pDifSpecified() As Boolean
			Get
				Return _pDifSpecified
			End Get
			Set
				_pDifSpecified = value
			End Set
		End Property
		
		Public Property vDif() As String
			Get
				Return _vDif
			End Get
			Set
				_vDif = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property vDifSpecified() As Boolean
			Get
				Return _vDifSpecified
			End Get
			Set
				_vDifSpecified = value
			End Set
		End Property
	End Class
	
End Namespace
