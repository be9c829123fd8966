' Holds the data of a report of passed-on resources as plain property bags for XmlSerializer.
' ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRep carries the totals and process data for one
' association and owns a list of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoRecurso
' entries, while ReinfEvtAssocDespRepIdeEvento carries the event identification. Every value
' property is paired with a Boolean xxxSpecified flag marked XmlIgnore, which the serializer reads
' to decide whether to write that element and sets to True when it reads one back. Each
' constructor clears all of its flags, so a caller must assign a value and then set its flag, or
' the element is silently left out.
Option Strict Off

Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Namespace EFDREINF.Eventos.Classes.v1_04_02.RecursoRepassadoAssociacao


	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
	System.SerializableAttribute(),  _
	System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRep

		''' <summary>
		''' Kept as raw text; nothing here checks its length, digits or punctuation before it is
		''' written.
		''' </summary>
		Private _cnpjAssocDesp As String

		Private _cnpjAssocDespSpecified As Boolean

		''' <summary>
		''' The three totals are strings, so the serializer writes exactly the text stored: any
		''' decimal separator or number of places must be applied before assignment, and a value
		''' stored as "1500,00" goes out unchanged.
		''' </summary>
		Private _vlrTotalRep As String

		Private _vlrTotalRepSpecified As Boolean

		Private _vlrTotalRet As String

		Private _vlrTotalRetSpecified As Boolean

		Private _vlrTotalNRet As String

		Private _vlrTotalNRetSpecified As Boolean

		''' <summary>
		''' Byte limits this to 0 through 255, and an unset Byte reads 0, so only tpProcRetSpecified
		''' tells a missing value from a real zero.
		''' </summary>
		Private _tpProcRet As Byte

		Private _tpProcRetSpecified As Boolean

		''' <summary>
		''' Set independently of tpProcRet; nothing in this class ties a process number to a process
		''' type or requires both flags together.
		''' </summary>
		Private _nrProcRet As String

		Private _nrProcRetSpecified As Boolean

		''' <summary>
		''' ULong runs from 0 to 18446744073709551615; as with tpProcRet, a zero is written only
		''' when codSuspSpecified is True.
		''' </summary>
		Private _codSusp As ULong

		Private _codSuspSpecified As Boolean

		Private _codAnaCont As String

		Private _codAnaContSpecified As Boolean

		''' <summary>
		''' Starts as Nothing, so a caller must create the list before adding entries, and any
		''' instance kept from an earlier event still holds its old entries until the list is
		''' replaced.
		''' </summary>
		Private _infoRecurso As System.Collections.Generic.List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoRecurso)

		Private _infoRecursoSpecified As Boolean

		''' <summary>
		''' Every flag starts False, so a new instance serializes with none of its child elements
		''' until the caller sets the matching flags.
		''' </summary>
		Public Sub New()
			Me.cnpjAssocDespSpecified = False
			Me.vlrTotalRepSpecified = False
			Me.vlrTotalRetSpecified = False
			Me.vlrTotalNRetSpecified = False
			Me.tpProcRetSpecified = False
			Me.nrProcRetSpecified = False
			Me.codSuspSpecified = False
			Me.codAnaContSpecified = False
			Me.infoRecursoSpecified = False
		End Sub

		Public Property cnpjAssocDesp() As String
			Get
				Return Me._cnpjAssocDesp
			End Get
			Set(ByVal value As String)
				Me._cnpjAssocDesp = value
			End Set
		End Property

		''' <summary>
		''' XmlIgnore keeps the flag itself out of the XML, while the serializer still consults it
		''' by name to decide whether cnpjAssocDesp is written; the same pairing holds for each flag
		''' below.
		''' </summary>
		<XmlIgnore()> _
		Public Property cnpjAssocDespSpecified() As Boolean
			Get
				Return Me._cnpjAssocDespSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._cnpjAssocDespSpecified = value
			End Set
		End Property

		Public Property vlrTotalRep() As String
			Get
				Return Me._vlrTotalRep
			End Get
			Set(ByVal value As String)
				Me._vlrTotalRep = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property vlrTotalRepSpecified() As Boolean
			Get
				Return Me._vlrTotalRepSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._vlrTotalRepSpecified = value
			End Set
		End Property

		Public Property vlrTotalRet() As String
			Get
				Return Me._vlrTotalRet
			End Get
			Set(ByVal value As String)
				Me._vlrTotalRet = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property vlrTotalRetSpecified() As Boolean
			Get
				Return Me._vlrTotalRetSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._vlrTotalRetSpecified = value
			End Set
		End Property

		Public Property vlrTotalNRet() As String
			Get
				Return Me._vlrTotalNRet
			End Get
			Set(ByVal value As String)
				Me._vlrTotalNRet = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property vlrTotalNRetSpecified() As Boolean
			Get
				Return Me._vlrTotalNRetSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._vlrTotalNRetSpecified = value
			End Set
		End Property

		Public Property tpProcRet() As Byte
			Get
				Return Me._tpProcRet
			End Get
			Set(ByVal value As Byte)
				Me._tpProcRet = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property tpProcRetSpecified() As Boolean
			Get
				Return Me._tpProcRetSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._tpProcRetSpecified = value
			End Set
		End Property

		Public Property nrProcRet() As String
			Get
				Return Me._nrProcRet
			End Get
			Set(ByVal value As String)
				Me._nrProcRet = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property nrProcRetSpecified() As Boolean
			Get
				Return Me._nrProcRetSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._nrProcRetSpecified = value
			End Set
		End Property

		Public Property codSusp() As ULong
			Get
				Return Me._codSusp
			End Get
			Set(ByVal value As ULong)
				Me._codSusp = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property codSuspSpecified() As Boolean
			Get
				Return Me._codSuspSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._codSuspSpecified = value
			End Set
		End Property

		Public Property codAnaCont() As String
			Get
				Return Me._codAnaCont
			End Get
			Set(ByVal value As String)
				Me._codAnaCont = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property codAnaContSpecified() As Boolean
			Get
				Return Me._codAnaContSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._codAnaContSpecified = value
			End Set
		End Property

		''' <summary>
		''' Each list item is written as its own infoRecurso element, in list order, with no
		''' wrapping element; with infoRecursoSpecified False none are written even when the list
		''' has entries.
		''' </summary>
		<XmlElement("infoRecurso")> _
		Public Property infoRecurso() As System.Collections.Generic.List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoRecurso)
			Get
				Return Me._infoRecurso
			End Get
			Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoRecurso))
				Me._infoRecurso = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property infoRecursoSpecified() As Boolean
			Get
				Return Me._infoRecursoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._infoRecursoSpecified = value
			End Set
		End Property

	End Class

	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
	System.SerializableAttribute(),  _
	System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRepInfoRecurso

		''' <summary>
		''' Like the parent totals, these four values are strings written verbatim, and each has its
		''' own flag, so an entry can carry any subset of them; the type and amounts are not
		''' cross-checked here.
		''' </summary>
		Private _tpRepasse As String

		Private _tpRepasseSpecified As Boolean

		''' <summary>
		''' No rule here links vlrBruto to vlrRetApur plus vlrNRet; any such sum must be computed
		''' and checked by the caller before assignment.
		''' </summary>
		Private _vlrBruto As String

		Private _vlrBrutoSpecified As Boolean

		Private _vlrRetApur As String

		Private _vlrRetApurSpecified As Boolean

		Private _vlrNRet As String

		Private _vlrNRetSpecified As Boolean

		''' <summary>
		''' All four flags start False, so an entry added to the parent list without setting any of
		''' them serializes as an empty infoRecurso element.
		''' </summary>
		Public Sub New()
			Me.tpRepasseSpecified = False
			Me.vlrBrutoSpecified = False
			Me.vlrRetApurSpecified = False
			Me.vlrNRetSpecified = False
		End Sub

		Public Property tpRepasse() As String
			Get
				Return Me._tpRepasse
			End Get
			Set(ByVal value As String)
				Me._tpRepasse = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property tpRepasseSpecified() As Boolean
			Get
				Return Me._tpRepasseSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._tpRepasseSpecified = value
			End Set
		End Property

		Public Property vlrBruto() As String
			Get
				Return Me._vlrBruto
			End Get
			Set(ByVal value As String)
				Me._vlrBruto = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property vlrBrutoSpecified() As Boolean
			Get
				Return Me._vlrBrutoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._vlrBrutoSpecified = value
			End Set
		End Property

		Public Property vlrRetApur() As String
			Get
				Return Me._vlrRetApur
			End Get
			Set(ByVal value As String)
				Me._vlrRetApur = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property vlrRetApurSpecified() As Boolean
			Get
				Return Me._vlrRetApurSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._vlrRetApurSpecified = value
			End Set
		End Property

		Public Property vlrNRet() As String
			Get
				Return Me._vlrNRet
			End Get
			Set(ByVal value As String)
				Me._vlrNRet = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property vlrNRetSpecified() As Boolean
			Get
				Return Me._vlrNRetSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._vlrNRetSpecified = value
			End Set
		End Property

	End Class

	'''<remarks/>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
	System.SerializableAttribute(),  _
	System.ComponentModel.DesignerCategoryAttribute("code")>  _
	Public Class ReinfEvtAssocDespRepIdeEvento

		''' <summary>
		''' indRetif, tpAmb and procEmi are Bytes that default to 0, so each relies on its own flag
		''' to tell an unset value from a real zero, and values above 255 cannot be stored.
		''' </summary>
		Private _indRetif As Byte

		Private _indRetifSpecified As Boolean

		''' <summary>
		''' Gated separately from indRetif; this class does not require a receipt number for any
		''' particular indRetif value.
		''' </summary>
		Private _nrRecibo As String

		Private _nrReciboSpecified As Boolean

		''' <summary>
		''' With no DataType given, XmlSerializer writes this DateTime in its full date-and-time
		''' form, so a period meant to show only a year and month is not narrowed here.
		''' </summary>
		Private _perApur As DateTime

		Private _perApurSpecified As Boolean

		Private _tpAmb As Byte

		Private _tpAmbSpecified As Boolean

		Private _procEmi As Byte

		Private _procEmiSpecified As Boolean

		''' <summary>
		''' Free text written as stored, with no length check.
		''' </summary>
		Private _verProc As String

		Private _verProcSpecified As Boolean

		''' <summary>
		''' Clears all six flags, so the event identification is empty in the XML until each field
		''' is set and flagged.
		''' </summary>
		Public Sub New()
			Me.indRetifSpecified = False
			Me.nrReciboSpecified = False
			Me.perApurSpecified = False
			Me.tpAmbSpecified = False
			Me.procEmiSpecified = False
			Me.verProcSpecified = False
		End Sub

		Public Property indRetif() As Byte
			Get
				Return Me._indRetif
			End Get
			Set(ByVal value As Byte)
				Me._indRetif = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property indRetifSpecified() As Boolean
			Get
				Return Me._indRetifSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._indRetifSpecified = value
			End Set
		End Property

		Public Property nrRecibo() As String
			Get
				Return Me._nrRecibo
			End Get
			Set(ByVal value As String)
				Me._nrRecibo = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property nrReciboSpecified() As Boolean
			Get
				Return Me._nrReciboSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._nrReciboSpecified = value
			End Set
		End Property

		Public Property perApur() As DateTime
			Get
				Return Me._perApur
			End Get
			Set(ByVal value As DateTime)
				Me._perApur = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property perApurSpecified() As Boolean
			Get
				Return Me._perApurSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._perApurSpecified = value
			End Set
		End Property

		Public Property tpAmb() As Byte
			Get
				Return Me._tpAmb
			End Get
			Set(ByVal value As Byte)
				Me._tpAmb = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property tpAmbSpecified() As Boolean
			Get
				Return Me._tpAmbSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._tpAmbSpecified = value
			End Set
		End Property

		Public Property procEmi() As Byte
			Get
				Return Me._procEmi
			End Get
			Set(ByVal value As Byte)
				Me._procEmi = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property procEmiSpecified() As Boolean
			Get
				Return Me._procEmiSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._procEmiSpecified = value
			End Set
		End Property

		Public Property verProc() As String
			Get
				Return Me._verProc
			End Get
			Set(ByVal value As String)
				Me._verProc = value
			End Set
		End Property

		<XmlIgnore()> _
		Public Property verProcSpecified() As Boolean
			Get
				Return Me._verProcSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._verProcSpecified = value
			End Set
		End Property

	End Class


End Namespace
