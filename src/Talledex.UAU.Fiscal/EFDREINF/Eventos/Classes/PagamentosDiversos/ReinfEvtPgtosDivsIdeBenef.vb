' Holds one beneficiary block of a REINF event as a tree of objects that XmlSerializer turns into
' XML and reads back. ReinfEvtPgtosDivsIdeBenef is the root; its infoPgto holds a list of ideEstab
' entries, each ideEstab holds a pgtoResidBR, and that holds lists of pgtoPF and pgtoPJ items. A
' pgtoPF can hold a single compJud with two amounts, and infoMolestia holds one date. Every data
' member has a Boolean companion named with the suffix Specified, so a caller must set both the
' value and its flag to True for the element to appear. When XML is read back, the serializer sets
' each flag to True for every element it finds.
Namespace EFDREINF.Eventos.Classes.PagamentosDiversos

''' <summary>
''' Serializable lets the class go through runtime serializers other than XmlSerializer, which does
''' not need it. DesignerCategory("code") makes Visual Studio open the file as code, not in a
''' designer.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtPgtosDivsIdeBenef

    ''' <summary>
    ''' Backing value for codPgto; it is read or written only through the property.
    ''' </summary>
    Private _codPgto As String

    ''' <summary>
    ''' Companion flag for the field above. XmlSerializer finds a public Boolean named
    ''' codPgtoSpecified by convention and writes codPgto only while it is True.
    ''' </summary>
    Private _codPgtoSpecified As Boolean

    ''' <summary>
    ''' SByte holds -128 to 127, so a code outside that range must be rejected before it is assigned
    ''' here.
    ''' </summary>
    Private _tpInscBenef As Global.System.SByte

    Private _tpInscBenefSpecified As Boolean

    Private _nrInscBenef As String

    Private _nrInscBenefSpecified As Boolean

    Private _nmRazaoBenef As String

    Private _nmRazaoBenefSpecified As Boolean

    ''' <summary>
    ''' Keeps whatever instance the caller assigns, so the caller and this object share one
    ''' ReinfEvtPgtosDivsIdeBenefInfoResidExt.
    ''' </summary>
    Private _infoResidExt As ReinfEvtPgtosDivsIdeBenefInfoResidExt

    Private _infoResidExtSpecified As Boolean

    Private _infoMolestia As ReinfEvtPgtosDivsIdeBenefInfoMolestia

    Private _infoMolestiaSpecified As Boolean

    Private _infoPgto As ReinfEvtPgtosDivsIdeBenefInfoPgto

    Private _infoPgtoSpecified As Boolean

    ''' <summary>
    ''' Clears each of the seven flags, so a new instance writes an empty beneficiary element until
    ''' values are both set and flagged.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.codPgtoSpecified = False
        Me.tpInscBenefSpecified = False
        Me.nrInscBenefSpecified = False
        Me.nmRazaoBenefSpecified = False
        Me.infoResidExtSpecified = False
        Me.infoMolestiaSpecified = False
        Me.infoPgtoSpecified = False
    End Sub

    ''' <summary>
    ''' The number is kept as a String, and its schema type is declared as xs:integer. A value
    ''' longer than any .NET integer type can still be carried, and its text goes into the XML
    ''' exactly as assigned.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>
    Public Property codPgto() As String
        Get
            Return Me._codPgto
        End Get
        Set(ByVal value As String)
            Me._codPgto = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag out of the XML itself, while the serializer still reads it by name
    ''' to decide whether codPgto is written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property codPgtoSpecified() As Boolean
        Get
            Return Me._codPgtoSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._codPgtoSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' No attribute, so the element name is the property name. If tpInscBenefSpecified is True but
    ''' no value was assigned, the default 0 is written.
    ''' </summary>
    Public Property tpInscBenef() As Global.System.SByte
        Get
            Return Me._tpInscBenef
        End Get
        Set(ByVal value As Global.System.SByte)
            Me._tpInscBenef = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tpInscBenefSpecified() As Boolean
        Get
            Return Me._tpInscBenefSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._tpInscBenefSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The text is stored as given, with no format or length check. It is written only when
    ''' nrInscBenefSpecified is True.
    ''' </summary>
    Public Property nrInscBenef() As String
        Get
            Return Me._nrInscBenef
        End Get
        Set(ByVal value As String)
            Me._nrInscBenef = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property nrInscBenefSpecified() As Boolean
        Get
            Return Me._nrInscBenefSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._nrInscBenefSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Free text, written only while nmRazaoBenefSpecified is True. Any XML escaping is done by the
    ''' serializer, not here.
    ''' </summary>
    Public Property nmRazaoBenef() As String
        Get
            Return Me._nmRazaoBenef
        End Get
        Set(ByVal value As String)
            Me._nmRazaoBenef = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property nmRazaoBenefSpecified() As Boolean
        Get
            Return Me._nmRazaoBenefSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._nmRazaoBenefSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' A single optional child element, written only if infoResidExtSpecified is True and the
    ''' object is set.
    ''' </summary>
    Public Property infoResidExt() As ReinfEvtPgtosDivsIdeBenefInfoResidExt
        Get
            Return Me._infoResidExt
        End Get
        Set(ByVal value As ReinfEvtPgtosDivsIdeBenefInfoResidExt)
            Me._infoResidExt = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property infoResidExtSpecified() As Boolean
        Get
            Return Me._infoResidExtSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._infoResidExtSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Single optional child. It carries just one date, dtLaudo, and that date has its own flag as
    ''' well.
    ''' </summary>
    Public Property infoMolestia() As ReinfEvtPgtosDivsIdeBenefInfoMolestia
        Get
            Return Me._infoMolestia
        End Get
        Set(ByVal value As ReinfEvtPgtosDivsIdeBenefInfoMolestia)
            Me._infoMolestia = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property infoMolestiaSpecified() As Boolean
        Get
            Return Me._infoMolestiaSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._infoMolestiaSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Entry point to the payment detail tree. To write payments, a caller sets infoPgto, the
    ''' infoPgtoSpecified flag, and the flags on each level below.
    ''' </summary>
    Public Property infoPgto() As ReinfEvtPgtosDivsIdeBenefInfoPgto
        Get
            Return Me._infoPgto
        End Get
        Set(ByVal value As ReinfEvtPgtosDivsIdeBenefInfoPgto)
            Me._infoPgto = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property infoPgtoSpecified() As Boolean
        Get
            Return Me._infoPgtoSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._infoPgtoSpecified = value
        End Set
    End Property

End Class

''' <summary>
''' Holds one date, dtLaudo, under the beneficiary. The date and its flag must both be set for any
''' content to appear.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtPgtosDivsIdeBenefInfoMolestia

    ''' <summary>
    ''' A Date starts at Date.MinValue until it is assigned, so a flag set without a value writes
    ''' that minimum date.
    ''' </summary>
    Private _dtLaudo As Date

    Private _dtLaudoSpecified As Boolean

    Public Sub New()
        MyBase.New()
        Me.dtLaudoSpecified = False
    End Sub

    ''' <summary>
    ''' DataType "date" writes only the yyyy-MM-dd part and drops the time of day. A value read back
    ''' always has midnight as its time.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
    Public Property dtLaudo() As Date
        Get
            Return Me._dtLaudo
        End Get
        Set(ByVal value As Date)
            Me._dtLaudo = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property dtLaudoSpecified() As Boolean
        Get
            Return Me._dtLaudoSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._dtLaudoSpecified = value
        End Set
    End Property

End Class

''' <summary>
''' Wraps the list of ideEstab entries for one beneficiary. It has no fields of its own besides the
''' list and its flag.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgto

    ''' <summary>
    ''' Starts as Nothing. No list is created in the constructor, so a caller must assign a list
    ''' before adding entries.
    ''' </summary>
    Private _ideEstab As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstab)

    Private _ideEstabSpecified As Boolean

    ''' <summary>
    ''' Sets only the flag. _ideEstab stays Nothing here.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.ideEstabSpecified = False
    End Sub

    ''' <summary>
    ''' Each list item becomes its own ideEstab element placed directly under infoPgto, with no
    ''' wrapper element. For example, a list of three entries writes three sibling ideEstab
    ''' elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ideEstab")>
    Public Property ideEstab() As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstab)
        Get
            Return Me._ideEstab
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstab))
            Me._ideEstab = value
        End Set
    End Property

    ''' <summary>
    ''' Gates the whole list. If it is False, no ideEstab element is written, whatever the list
    ''' contains.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property ideEstabSpecified() As Boolean
        Get
            Return Me._ideEstabSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._ideEstabSpecified = value
        End Set
    End Property

End Class

''' <summary>
''' Holds one ideEstab entry. It pairs tpInsc and nrInsc with optional pgtoResidBR and pgtoResidExt
''' children.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstab

    Private _tpInsc As Global.System.SByte

    Private _tpInscSpecified As Boolean

    Private _nrInsc As String

    Private _nrInscSpecified As Boolean

    ''' <summary>
    ''' pgtoResidBR and pgtoResidExt can both be set at once; nothing in this class chooses between
    ''' them. Each is written according to its own flag.
    ''' </summary>
    Private _pgtoResidBR As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBR

    Private _pgtoResidBRSpecified As Boolean

    Private _pgtoResidExt As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidExt

    Private _pgtoResidExtSpecified As Boolean

    ''' <summary>
    ''' Clears all four flags, so a new entry writes an empty ideEstab element.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.tpInscSpecified = False
        Me.nrInscSpecified = False
        Me.pgtoResidBRSpecified = False
        Me.pgtoResidExtSpecified = False
    End Sub

    ''' <summary>
    ''' Same SByte range limit as tpInscBenef. The element name is the property name because there
    ''' is no attribute.
    ''' </summary>
    Public Property tpInsc() As Global.System.SByte
        Get
            Return Me._tpInsc
        End Get
        Set(ByVal value As Global.System.SByte)
            Me._tpInsc = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tpInscSpecified() As Boolean
        Get
            Return Me._tpInscSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._tpInscSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Stored and written as plain text, with no check of length or digits.
    ''' </summary>
    Public Property nrInsc() As String
        Get
            Return Me._nrInsc
        End Get
        Set(ByVal value As String)
            Me._nrInsc = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property nrInscSpecified() As Boolean
        Get
            Return Me._nrInscSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._nrInscSpecified = value
        End Set
    End Property

    Public Property pgtoResidBR() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBR
        Get
            Return Me._pgtoResidBR
        End Get
        Set(ByVal value As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBR)
            Me._pgtoResidBR = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property pgtoResidBRSpecified() As Boolean
        Get
            Return Me._pgtoResidBRSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._pgtoResidBRSpecified = value
        End Set
    End Property

    Public Property pgtoResidExt() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidExt
        Get
            Return Me._pgtoResidExt
        End Get
        Set(ByVal value As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidExt)
            Me._pgtoResidExt = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property pgtoResidExtSpecified() As Boolean
        Get
            Return Me._pgtoResidExtSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._pgtoResidExtSpecified = value
        End Set
    End Property

End Class

''' <summary>
''' Groups two repeating lists, pgtoPF and pgtoPJ, inside one pgtoResidBR element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBR

    ''' <summary>
    ''' Both lists start as Nothing and are not created here. A caller assigns them before adding
    ''' items.
    ''' </summary>
    Private _pgtoPF As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPF)

    Private _pgtoPFSpecified As Boolean

    Private _pgtoPJ As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJ)

    Private _pgtoPJSpecified As Boolean

    Public Sub New()
        MyBase.New()
        Me.pgtoPFSpecified = False
        Me.pgtoPJSpecified = False
    End Sub

    ''' <summary>
    ''' Each item is written as a sibling pgtoPF element with no wrapper. An empty list with the
    ''' flag True writes nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("pgtoPF")>
    Public Property pgtoPF() As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPF)
        Get
            Return Me._pgtoPF
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPF))
            Me._pgtoPF = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property pgtoPFSpecified() As Boolean
        Get
            Return Me._pgtoPFSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._pgtoPFSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' These elements follow all pgtoPF elements because the serializer writes members in
    ''' declaration order, so swapping the two properties changes the output sequence.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("pgtoPJ")>
    Public Property pgtoPJ() As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJ)
        Get
            Return Me._pgtoPJ
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPJ))
            Me._pgtoPJ = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property pgtoPJSpecified() As Boolean
        Get
            Return Me._pgtoPJSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._pgtoPJSpecified = value
        End Set
    End Property

End Class

''' <summary>
''' Holds one pgtoPF item. It has scalar fields, several repeating lists, and two single children
''' (compJud and depJudicial), each with its own Specified flag.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPF

    ''' <summary>
    ''' Stays Date.MinValue until it is assigned. Only the date part is written, because of the
    ''' DataType on dtPgto.
    ''' </summary>
    Private _dtPgto As Date

    Private _dtPgtoSpecified As Boolean

    ''' <summary>
    ''' Both indicator fields are kept as String, so any text assigned is written unchanged.
    ''' </summary>
    Private _indSuspExig As String

    Private _indSuspExigSpecified As Boolean

    Private _indDecTerceiro As String

    Private _indDecTerceiroSpecified As Boolean

    ''' <summary>
    ''' The two amounts are Decimal, so the scale is kept: 1500.50 is written as "1500.50" and
    ''' 1500.5 as "1500.5". The invariant period is used as the separator whatever the thread
    ''' culture.
    ''' </summary>
    Private _vlrRendTributavel As Decimal

    Private _vlrRendTributavelSpecified As Boolean

    Private _vlrIRRF As Decimal

    Private _vlrIRRFSpecified As Boolean

    Private _detDeducao As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetDeducao)

    Private _detDeducaoSpecified As Boolean

    Private _rendIsento As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFRendIsento)

    Private _rendIsentoSpecified As Boolean

    Private _detCompet As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetCompet)

    Private _detCompetSpecified As Boolean

    Private _compJud As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFCompJud

    Private _compJudSpecified As Boolean

    Private _infoRRA As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRA)

    Private _infoRRASpecified As Boolean

    Private _infoProcJud As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJud)

    Private _infoProcJudSpecified As Boolean

    Private _depJudicial As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDepJudicial

    Private _depJudicialSpecified As Boolean

    ''' <summary>
    ''' Clears all twelve flags. The lists and child objects stay Nothing, so a caller builds each
    ''' one that is needed.
    ''' </summary>
    Public Sub New()
        MyBase.New()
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
    ''' Written as yyyy-MM-dd only, with the time of day dropped, as with dtLaudo.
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
    ''' Written only while indSuspExigSpecified is True. An assigned value with the flag left False
    ''' is silently left out.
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

    ''' <summary>
    ''' Handled like indSuspExig: the text is written unchanged and only when its flag is True.
    ''' </summary>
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

    ''' <summary>
    ''' Defaults to 0. If the flag is True with no value assigned, "0" is written rather than the
    ''' element being left out.
    ''' </summary>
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
    ''' Independent of vlrRendTributavel. Nothing here checks one amount against the other, and each
    ''' has its own flag.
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
    ''' A repeating element with no wrapper: each item becomes its own detDeducao element directly
    ''' inside pgtoPF.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("detDeducao")>
    Public Property detDeducao() As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetDeducao)
        Get
            Return Me._detDeducao
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetDeducao))
            Me._detDeducao = value
        End Set
    End Property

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
    ''' Same repeating pattern as detDeducao. The items follow every detDeducao element because of
    ''' declaration order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("rendIsento")>
    Public Property rendIsento() As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFRendIsento)
        Get
            Return Me._rendIsento
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFRendIsento))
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
    ''' Repeating detCompet elements. The list must be assigned and detCompetSpecified set to True
    ''' for them to appear.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("detCompet")>
    Public Property detCompet() As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetCompet)
        Get
            Return Me._detCompet
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetCompet))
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
    ''' Unlike the lists around it, this is a single optional child, so at most one compJud element
    ''' is written.
    ''' </summary>
    Public Property compJud() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFCompJud
        Get
            Return Me._compJud
        End Get
        Set(ByVal value As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFCompJud)
            Me._compJud = value
        End Set
    End Property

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
    ''' Repeating infoRRA elements with no wrapper, gated by infoRRASpecified.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("infoRRA")>
    Public Property infoRRA() As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRA)
        Get
            Return Me._infoRRA
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRA))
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
    ''' Repeating infoProcJud elements, written after infoRRA and gated by their own flag.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("infoProcJud")>
    Public Property infoProcJud() As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJud)
        Get
            Return Me._infoProcJud
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJud))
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
    ''' A single optional child and the last element in pgtoPF output order.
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

''' <summary>
''' Holds the two compJud amounts. Each amount is written only when its own flag is True.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFCompJud

    ''' <summary>
    ''' Decimal fields start at 0. The scale given on assignment is kept in the output.
    ''' </summary>
    Private _vlrCompAnoCalend As Decimal

    Private _vlrCompAnoCalendSpecified As Boolean

    Private _vlrCompAnoAnt As Decimal

    Private _vlrCompAnoAntSpecified As Boolean

    ''' <summary>
    ''' Clears both flags, so a new compJud writes an empty element until an amount is flagged.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.vlrCompAnoCalendSpecified = False
        Me.vlrCompAnoAntSpecified = False
    End Sub

    ''' <summary>
    ''' The element name equals the property name, and the text is formatted with the invariant
    ''' culture.
    ''' </summary>
    Public Property vlrCompAnoCalend() As Decimal
        Get
            Return Me._vlrCompAnoCalend
        End Get
        Set(ByVal value As Decimal)
            Me._vlrCompAnoCalend = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vlrCompAnoCalendSpecified() As Boolean
        Get
            Return Me._vlrCompAnoCalendSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vlrCompAnoCalendSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Independent of vlrCompAnoCalend. Either amount, both, or neither may be written, depending
    ''' on the two flags.
    ''' </summary>
    Public Property vlrCompAnoAnt() As Decimal
        Get
            Return Me._vlrCompAnoAnt
        End Get
        Set(ByVal value As Decimal)
            Me._vlrCompAnoAnt = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vlrCompAnoAntSpecified() As Boolean
        Get
            Return Me._vlrCompAnoAntSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vlrCompAnoAntSpecified = value
        End Set
    End Property

End Class

End Namespace
