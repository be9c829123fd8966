' Holds one payment block as an object tree that XmlSerializer reads and writes. It has plain
' values (a payment date, two indicator strings and two decimal amounts) next to single child
' objects and lists of child objects. Every value has a paired Boolean ending in Specified.
' XmlSerializer checks that flag before writing the element and sets it to True when it reads one.
' The constructor clears every flag, so a new instance writes none of these elements until a
' caller sets both a value and its flag. The child classes defined alongside work the same way, so
' their own flags must also be set for their contents to appear.
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.v1_04_02


Namespace EFDREINF.Eventos.Classes.v1_04_02.PagamentosDiversos

	<System.Serializable(),
System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
System.ComponentModel.DesignerCategoryAttribute("code")>
	Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPF

		''' <summary>
		''' Date cannot be Nothing, so an unset payment date holds DateTime.MinValue, and only
		''' dtPgtoSpecified tells an absent date from a present one.
		''' </summary>
		Private _dtPgto As Date

		Private _dtPgtoSpecified As Boolean

		''' <summary>
		''' Kept as free text, so the element holds exactly the string the caller assigns, and
		''' nothing in this class limits which codes it may hold.
		''' </summary>
		Private _indSuspExig As String

		Private _indSuspExigSpecified As Boolean

		Private _indDecTerceiro As String

		Private _indDecTerceiroSpecified As Boolean

		''' <summary>
		''' Decimal defaults to 0, so without the flag a zero amount and a missing amount would look
		''' the same. With the flag True a 0 is written as an element, and with it False nothing is
		''' written.
		''' </summary>
		Private _vlrRendTributavel As Decimal

		Private _vlrRendTributavelSpecified As Boolean

		Private _vlrIRRF As Decimal

		Private _vlrIRRFSpecified As Boolean

		''' <summary>
		''' The list fields start as Nothing and this class never creates them, so callers must
		''' assign a List before adding items.
		''' </summary>
		Private _detDeducao As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetDeducao)

		Private _detDeducaoSpecified As Boolean

		Private _rendIsento As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFRendIsento)

		Private _rendIsentoSpecified As Boolean

		Private _detCompet As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetCompet)

		Private _detCompetSpecified As Boolean

		''' <summary>
		''' A single child object, not a list, so there is at most one compJud element for each
		''' instance.
		''' </summary>
		Private _compJud As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFCompJud

		Private _compJudSpecified As Boolean

		Private _infoRRA As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRA)

		Private _infoRRASpecified As Boolean

		Private _infoProcJud As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJud)

		Private _infoProcJudSpecified As Boolean

		Private _depJudicial As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDepJudicial

		Private _depJudicialSpecified As Boolean

		''' <summary>
		''' Setting each flag to False matches the Boolean default and fixes the starting state: an
		''' instance built here serializes to an element with no children until flags are turned on.
		''' </summary>
		Public Sub New()
			Me.dtPgtoSpecified = False
			Me.indSuspExigSpecified = False
			Me.indDecTerceiroSpecified = False
			Me.vlrRendTributavelSpecified = False
			Me.vlrIRRFSpecified = False
			Me.detDeducaoSpecified = False
			Me.rendIsentoSpecified = False
			Me.detCompetSpecified = False
			Me.compJudSpecified = False
			Me.infoRRASpecified = False
			Me.infoProcJudSpecified = False
			Me.depJudicialSpecified = False
		End Sub

		''' <summary>
		''' DataType date makes XmlSerializer write only the calendar date, so any time of day held
		''' in the value is dropped.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
		Public Property dtPgto() As Date
			Get
				Return Me._dtPgto
			End Get
			Set(ByVal value As Date)
				Me._dtPgto = value
			End Set
		End Property

		''' <summary>
		''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer matches the name dtPgto
		''' plus Specified and uses it as the on/off switch for writing dtPgto.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property dtPgtoSpecified() As Boolean
			Get
				Return Me._dtPgtoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._dtPgtoSpecified = value
			End Set
		End Property

		''' <summary>
		''' With no attribute, the element takes the property name, indSuspExig.
		''' </summary>
		Public Property indSuspExig() As String
			Get
				Return Me._indSuspExig
			End Get
			Set(ByVal value As String)
				Me._indSuspExig = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property indSuspExigSpecified() As Boolean
			Get
				Return Me._indSuspExigSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._indSuspExigSpecified = value
			End Set
		End Property

		Public Property indDecTerceiro() As String
			Get
				Return Me._indDecTerceiro
			End Get
			Set(ByVal value As String)
				Me._indDecTerceiro = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property indDecTerceiroSpecified() As Boolean
			Get
				Return Me._indDecTerceiroSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._indDecTerceiroSpecified = value
			End Set
		End Property

		Public Property vlrRendTributavel() As Decimal
			Get
				Return Me._vlrRendTributavel
			End Get
			Set(ByVal value As Decimal)
				Me._vlrRendTributavel = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property vlrRendTributavelSpecified() As Boolean
			Get
				Return Me._vlrRendTributavelSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._vlrRendTributavelSpecified = value
			End Set
		End Property

		''' <summary>
		''' For example, assigning vlrIRRF = 225.50 alone writes nothing, because vlrIRRFSpecified
		''' is still False from the constructor, so both assignments are needed.
		''' </summary>
		Public Property vlrIRRF() As Decimal
			Get
				Return Me._vlrIRRF
			End Get
			Set(ByVal value As Decimal)
				Me._vlrIRRF = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property vlrIRRFSpecified() As Boolean
			Get
				Return Me._vlrIRRFSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._vlrIRRFSpecified = value
			End Set
		End Property

		''' <summary>
		''' XmlElement on a List turns each item into a repeated detDeducao sibling with no wrapping
		''' element. A list of two items produces two consecutive detDeducao elements, and reading
		''' collects them back into the list.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("detDeducao")>
		Public Property detDeducao() As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetDeducao)
			Get
				Return Me._detDeducao
			End Get
			Set(ByVal value As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetDeducao))
				Me._detDeducao = value
			End Set
		End Property

		''' <summary>
		''' Even a filled detDeducao list is skipped while this is False, so adding items is not
		''' enough to write them.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property detDeducaoSpecified() As Boolean
			Get
				Return Me._detDeducaoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._detDeducaoSpecified = value
			End Set
		End Property

		''' <summary>
		''' Uses the same repeated-element mapping as detDeducao, with one rendIsento element for
		''' each item.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("rendIsento")>
		Public Property rendIsento() As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFRendIsento)
			Get
				Return Me._rendIsento
			End Get
			Set(ByVal value As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFRendIsento))
				Me._rendIsento = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property rendIsentoSpecified() As Boolean
			Get
				Return Me._rendIsentoSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._rendIsentoSpecified = value
			End Set
		End Property

		''' <summary>
		''' Writes one detCompet element for each item, each built from that item's own properties
		''' and flags.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("detCompet")>
		Public Property detCompet() As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetCompet)
			Get
				Return Me._detCompet
			End Get
			Set(ByVal value As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetCompet))
				Me._detCompet = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property detCompetSpecified() As Boolean
			Get
				Return Me._detCompetSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._detCompetSpecified = value
			End Set
		End Property

		''' <summary>
		''' With no attribute, this is written as one compJud element whose children come from that
		''' object's own properties and flags.
		''' </summary>
		Public Property compJud() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFCompJud
			Get
				Return Me._compJud
			End Get
			Set(ByVal value As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFCompJud)
				Me._compJud = value
			End Set
		End Property

		''' <summary>
		''' If this is True while compJud is Nothing, nothing is written for it, because there is no
		''' object to serialize.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property compJudSpecified() As Boolean
			Get
				Return Me._compJudSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._compJudSpecified = value
			End Set
		End Property

		''' <summary>
		''' Writes repeated infoRRA elements, one for each list item.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("infoRRA")>
		Public Property infoRRA() As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRA)
			Get
				Return Me._infoRRA
			End Get
			Set(ByVal value As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRA))
				Me._infoRRA = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property infoRRASpecified() As Boolean
			Get
				Return Me._infoRRASpecified
			End Get
			Set(ByVal value As Boolean)
				Me._infoRRASpecified = value
			End Set
		End Property

		''' <summary>
		''' Writes repeated infoProcJud elements, and each item carries its own nested process data
		''' and flags.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("infoProcJud")>
		Public Property infoProcJud() As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJud)
			Get
				Return Me._infoProcJud
			End Get
			Set(ByVal value As List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJud))
				Me._infoProcJud = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property infoProcJudSpecified() As Boolean
			Get
				Return Me._infoProcJudSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._infoProcJudSpecified = value
			End Set
		End Property

		''' <summary>
		''' A single optional child, written as one depJudicial element only when it is assigned and
		''' depJudicialSpecified is True.
		''' </summary>
		Public Property depJudicial() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDepJudicial
			Get
				Return Me._depJudicial
			End Get
			Set(ByVal value As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDepJudicial)
				Me._depJudicial = value
			End Set
		End Property

		<System.Xml.Serialization.XmlIgnoreAttribute()>
		Public Property depJudicialSpecified() As Boolean
			Get
				Return Me._depJudicialSpecified
			End Get
			Set(ByVal value As Boolean)
				Me._depJudicialSpecified = value
			End Set
		End Property

	End Class


End Namespace
