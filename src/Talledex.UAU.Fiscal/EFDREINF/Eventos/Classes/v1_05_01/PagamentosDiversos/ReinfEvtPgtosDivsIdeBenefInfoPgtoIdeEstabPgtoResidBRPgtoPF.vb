' Holds the data for one payment to an individual resident in Brazil as plain properties laid out
' for System.Xml.Serialization.XmlSerializer. The outer class carries the payment date, indicator
' codes and taxable and withheld amounts. It nests repeated deduction, exempt-income, competence,
' RRA and legal-process entries, plus single judicial-compensation and judicial-deposit blocks;
' each process entry nests an expenses block with its own list of advocate entries. Every value is
' paired with a Boolean XxxSpecified flag, which the serializer reads to decide whether to write
' that element and sets to True when it reads one. Each constructor clears its flags, so a new
' object writes no child elements until the caller both assigns a value and raises its flag.
' Nothing here validates, computes or cross-checks values; building a consistent tree is left to
' the caller.
Namespace EFDREINF.Eventos.Classes.v1_05_01.PagamentosDiversos
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPF
    Inherits Object

    ''' <summary>
    ''' Holds Date.MinValue until assigned, and a read of XML without a dtPgto element leaves it
    ''' there with the flag still False.
    ''' </summary>
    Private dtPgtoField As Date

    Private dtPgtoFieldSpecified As Boolean

    Private indSuspExigField As String

    Private indSuspExigFieldSpecified As Boolean

    Private indDecTerceiroField As String

    Private indDecTerceiroFieldSpecified As Boolean

    ''' <summary>
    ''' Decimal keeps the scale it was given, so 1500.50D is written as 1500.50 and 1500.5D as
    ''' 1500.5; the text follows the assigned value, not a fixed number of places.
    ''' </summary>
    Private vlrRendTributavelField As Decimal

    Private vlrRendTributavelFieldSpecified As Boolean

    Private vlrIRRFField As Decimal

    Private vlrIRRFFieldSpecified As Boolean

    ''' <summary>
    ''' The constructor creates no list, so this stays Nothing until a list is assigned; calling Add
    ''' on detDeducao before that fails.
    ''' </summary>
    Private detDeducaoField As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetDeducao)

    Private detDeducaoFieldSpecified As Boolean

    Private rendIsentoField As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFRendIsento)

    Private rendIsentoFieldSpecified As Boolean

    Private detCompetField As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetCompet)

    Private detCompetFieldSpecified As Boolean

    Private compJudField As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFCompJud

    Private compJudFieldSpecified As Boolean

    Private infoRRAField As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRA)

    Private infoRRAFieldSpecified As Boolean

    Private infoProcJudField As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJud)

    Private infoProcJudFieldSpecified As Boolean

    Private depJudicialField As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDepJudicial

    Private depJudicialFieldSpecified As Boolean

    ''' <summary>
    ''' Boolean fields already start False, so these assignments restate the default; the value
    ''' fields keep their type defaults (Date.MinValue, 0D, Nothing) until set.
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
    ''' DataType date writes only the year-month-day part, so any time of day or Kind on the
    ''' assigned Date is dropped on output. The serializer follows member declaration order, so
    ''' moving these properties changes the order of the written elements.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property dtPgto() As Date
        Get
            Return Me.dtPgtoField
        End Get
        Set
            Me.dtPgtoField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML; the serializer pairs it with dtPgto by name
    ''' alone, so renaming either side silently breaks the pairing.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property dtPgtoSpecified() As Boolean
        Get
            Return Me.dtPgtoFieldSpecified
        End Get
        Set
            Me.dtPgtoFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Written as given, with no check of its content; a Nothing value produces no element even
    ''' while indSuspExigSpecified is True.
    ''' </summary>
    Public Property indSuspExig() As String
        Get
            Return Me.indSuspExigField
        End Get
        Set
            Me.indSuspExigField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indSuspExigSpecified() As Boolean
        Get
            Return Me.indSuspExigFieldSpecified
        End Get
        Set
            Me.indSuspExigFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as indSuspExig: free text, written only when both the flag is True and the
    ''' value is not Nothing.
    ''' </summary>
    Public Property indDecTerceiro() As String
        Get
            Return Me.indDecTerceiroField
        End Get
        Set
            Me.indDecTerceiroField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indDecTerceiroSpecified() As Boolean
        Get
            Return Me.indDecTerceiroFieldSpecified
        End Get
        Set
            Me.indDecTerceiroFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Independent of the vlrRendTributavel carried by each detCompet entry; nothing here sums
    ''' those entries or compares them with this total.
    ''' </summary>
    Public Property vlrRendTributavel() As Decimal
        Get
            Return Me.vlrRendTributavelField
        End Get
        Set
            Me.vlrRendTributavelField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrRendTributavelSpecified() As Boolean
        Get
            Return Me.vlrRendTributavelFieldSpecified
        End Get
        Set
            Me.vlrRendTributavelFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Setting vlrIRRF = 150.75D alone writes nothing; vlrIRRFSpecified must also be True. After a
    ''' read, 0D with the flag False means the element was absent, while 0D with the flag True means
    ''' a zero was present.
    ''' </summary>
    Public Property vlrIRRF() As Decimal
        Get
            Return Me.vlrIRRFField
        End Get
        Set
            Me.vlrIRRFField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrIRRFSpecified() As Boolean
        Get
            Return Me.vlrIRRFFieldSpecified
        End Get
        Set
            Me.vlrIRRFFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' With XmlElement on a list, items are written as repeated sibling detDeducao elements with no
    ''' wrapper, so a list of three deductions yields three detDeducao elements in list order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("detDeducao")>  _
    Public Property detDeducao() As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetDeducao)
        Get
            Return Me.detDeducaoField
        End Get
        Set
            Me.detDeducaoField = value
        End Set
    End Property

    ''' <summary>
    ''' Governs the whole list: False omits every item even if the list has entries, and True with a
    ''' Nothing or empty list still writes no items.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property detDeducaoSpecified() As Boolean
        Get
            Return Me.detDeducaoFieldSpecified
        End Get
        Set
            Me.detDeducaoFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Same repeated-element layout as detDeducao; each list entry becomes one rendIsento element
    ''' in list order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("rendIsento")>  _
    Public Property rendIsento() As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFRendIsento)
        Get
            Return Me.rendIsentoField
        End Get
        Set
            Me.rendIsentoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rendIsentoSpecified() As Boolean
        Get
            Return Me.rendIsentoFieldSpecified
        End Get
        Set
            Me.rendIsentoFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Each entry carries its own period fields and taxable amount with its own flags, so raising
    ''' this flag does not raise any flag inside the entries.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("detCompet")>  _
    Public Property detCompet() As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetCompet)
        Get
            Return Me.detCompetField
        End Get
        Set
            Me.detCompetField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property detCompetSpecified() As Boolean
        Get
            Return Me.detCompetFieldSpecified
        End Get
        Set
            Me.detCompetFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' A single child written as one compJud element; its inner flags decide which amounts appear,
    ''' so True here with both inner flags False writes an empty compJud element.
    ''' </summary>
    Public Property compJud() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFCompJud
        Get
            Return Me.compJudField
        End Get
        Set
            Me.compJudField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property compJudSpecified() As Boolean
        Get
            Return Me.compJudFieldSpecified
        End Get
        Set
            Me.compJudFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Repeated infoRRA elements, one per list entry, written only while infoRRASpecified is True
    ''' and the list holds items.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("infoRRA")>  _
    Public Property infoRRA() As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoRRA)
        Get
            Return Me.infoRRAField
        End Get
        Set
            Me.infoRRAField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoRRASpecified() As Boolean
        Get
            Return Me.infoRRAFieldSpecified
        End Get
        Set
            Me.infoRRAFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Repeated infoProcJud elements, one per entry; each entry's own flags decide which of its
    ''' members are written inside it.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("infoProcJud")>  _
    Public Property infoProcJud() As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJud)
        Get
            Return Me.infoProcJudField
        End Get
        Set
            Me.infoProcJudField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoProcJudSpecified() As Boolean
        Get
            Return Me.infoProcJudFieldSpecified
        End Get
        Set
            Me.infoProcJudFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' A single optional block: written only while depJudicialSpecified is True and the object is
    ''' not Nothing, and empty if its amount flag is False.
    ''' </summary>
    Public Property depJudicial() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDepJudicial
        Get
            Return Me.depJudicialField
        End Get
        Set
            Me.depJudicialField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property depJudicialSpecified() As Boolean
        Get
            Return Me.depJudicialFieldSpecified
        End Get
        Set
            Me.depJudicialFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFCompJud
    Inherits Object

    ''' <summary>
    ''' The two amounts are independent; either, both or neither may be written, governed only by
    ''' their own flags.
    ''' </summary>
    Private vlrCompAnoCalendField As Decimal

    Private vlrCompAnoCalendFieldSpecified As Boolean

    Private vlrCompAnoAntField As Decimal

    Private vlrCompAnoAntFieldSpecified As Boolean

    ''' <summary>
    ''' Starts with both amounts hidden, so a new instance serializes to an empty element until a
    ''' flag is raised.
    ''' </summary>
    Public Sub New()
        Me.vlrCompAnoCalendSpecified = False
        Me.vlrCompAnoAntSpecified = False
    End Sub

    Public Property vlrCompAnoCalend() As Decimal
        Get
            Return Me.vlrCompAnoCalendField
        End Get
        Set
            Me.vlrCompAnoCalendField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrCompAnoCalendSpecified() As Boolean
        Get
            Return Me.vlrCompAnoCalendFieldSpecified
        End Get
        Set
            Me.vlrCompAnoCalendFieldSpecified = value
        End Set
    End Property

    Public Property vlrCompAnoAnt() As Decimal
        Get
            Return Me.vlrCompAnoAntField
        End Get
        Set
            Me.vlrCompAnoAntField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrCompAnoAntSpecified() As Boolean
        Get
            Return Me.vlrCompAnoAntFieldSpecified
        End Get
        Set
            Me.vlrCompAnoAntFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDepJudicial
    Inherits Object

    ''' <summary>
    ''' The block's only value; without vlrDepJudicialSpecified set, the enclosing depJudicial
    ''' element is written with no content.
    ''' </summary>
    Private vlrDepJudicialField As Decimal

    Private vlrDepJudicialFieldSpecified As Boolean

    ''' <summary>
    ''' Hides the amount, so a new instance writes an empty depJudicial element if the parent flag
    ''' is raised.
    ''' </summary>
    Public Sub New()
        Me.vlrDepJudicialSpecified = False
    End Sub

    Public Property vlrDepJudicial() As Decimal
        Get
            Return Me.vlrDepJudicialField
        End Get
        Set
            Me.vlrDepJudicialField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrDepJudicialSpecified() As Boolean
        Get
            Return Me.vlrDepJudicialFieldSpecified
        End Get
        Set
            Me.vlrDepJudicialFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetCompet
    Inherits Object

    ''' <summary>
    ''' Indicator kept as free text; the class neither restricts its values nor checks it against
    ''' perRefPagto.
    ''' </summary>
    Private indPerReferenciaField As String

    Private indPerReferenciaFieldSpecified As Boolean

    ''' <summary>
    ''' Kept as text in whatever form the caller supplies; nothing here parses or formats it as a
    ''' date.
    ''' </summary>
    Private perRefPagtoField As String

    Private perRefPagtoFieldSpecified As Boolean

    ''' <summary>
    ''' This entry's own taxable amount, written only while its own flag is True, whatever the outer
    ''' payment's flags say.
    ''' </summary>
    Private vlrRendTributavelField As Decimal

    Private vlrRendTributavelFieldSpecified As Boolean

    ''' <summary>
    ''' All three members start hidden, so every competence entry needs its flags raised
    ''' individually before it writes any content.
    ''' </summary>
    Public Sub New()
        Me.indPerReferenciaSpecified = False
        Me.perRefPagtoSpecified = False
        Me.vlrRendTributavelSpecified = False
    End Sub

    Public Property indPerReferencia() As String
        Get
            Return Me.indPerReferenciaField
        End Get
        Set
            Me.indPerReferenciaField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indPerReferenciaSpecified() As Boolean
        Get
            Return Me.indPerReferenciaFieldSpecified
        End Get
        Set
            Me.indPerReferenciaFieldSpecified = value
        End Set
    End Property

    Public Property perRefPagto() As String
        Get
            Return Me.perRefPagtoField
        End Get
        Set
            Me.perRefPagtoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property perRefPagtoSpecified() As Boolean
        Get
            Return Me.perRefPagtoFieldSpecified
        End Get
        Set
            Me.perRefPagtoFieldSpecified = value
        End Set
    End Property

    Public Property vlrRendTributavel() As Decimal
        Get
            Return Me.vlrRendTributavelField
        End Get
        Set
            Me.vlrRendTributavelField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrRendTributavelSpecified() As Boolean
        Get
            Return Me.vlrRendTributavelFieldSpecified
        End Get
        Set
            Me.vlrRendTributavelFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFDetDeducao
    Inherits Object

    ''' <summary>
    ''' Deduction type as free text; it is written independently of vlrDeducao, so one may appear
    ''' without the other.
    ''' </summary>
    Private indTpDeducaoField As String

    Private indTpDeducaoFieldSpecified As Boolean

    ''' <summary>
    ''' Written only while vlrDeducaoSpecified is True; after a read, 0D with the flag False means
    ''' no vlrDeducao element was present.
    ''' </summary>
    Private vlrDeducaoField As Decimal

    Private vlrDeducaoFieldSpecified As Boolean

    ''' <summary>
    ''' Both members start hidden, so a list of new entries yields detDeducao elements with no
    ''' content until flags are set per entry.
    ''' </summary>
    Public Sub New()
        Me.indTpDeducaoSpecified = False
        Me.vlrDeducaoSpecified = False
    End Sub

    Public Property indTpDeducao() As String
        Get
            Return Me.indTpDeducaoField
        End Get
        Set
            Me.indTpDeducaoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indTpDeducaoSpecified() As Boolean
        Get
            Return Me.indTpDeducaoFieldSpecified
        End Get
        Set
            Me.indTpDeducaoFieldSpecified = value
        End Set
    End Property

    Public Property vlrDeducao() As Decimal
        Get
            Return Me.vlrDeducaoField
        End Get
        Set
            Me.vlrDeducaoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrDeducaoSpecified() As Boolean
        Get
            Return Me.vlrDeducaoFieldSpecified
        End Get
        Set
            Me.vlrDeducaoFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJud
    Inherits Object

    ''' <summary>
    ''' Process number held as free text with no format check.
    ''' </summary>
    Private nrProcJudField As String

    Private nrProcJudFieldSpecified As Boolean

    Private codSuspField As String

    Private codSuspFieldSpecified As Boolean

    Private indOrigemRecursosField As String

    Private indOrigemRecursosFieldSpecified As Boolean

    Private despProcJudField As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJud

    Private despProcJudFieldSpecified As Boolean

    Private origemRecursosField As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudOrigemRecursos

    Private origemRecursosFieldSpecified As Boolean

    ''' <summary>
    ''' All five members start hidden, so each process entry writes nothing inside its element until
    ''' the caller raises the relevant flags.
    ''' </summary>
    Public Sub New()
        Me.nrProcJudSpecified = False
        Me.codSuspSpecified = False
        Me.indOrigemRecursosSpecified = False
        Me.despProcJudSpecified = False
        Me.origemRecursosSpecified = False
    End Sub

    Public Property nrProcJud() As String
        Get
            Return Me.nrProcJudField
        End Get
        Set
            Me.nrProcJudField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrProcJudSpecified() As Boolean
        Get
            Return Me.nrProcJudFieldSpecified
        End Get
        Set
            Me.nrProcJudFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' DataType integer gives the element the schema type xs:integer while the value stays a
    ''' String, so the caller supplies the digits as text and no numeric conversion happens in this
    ''' class.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property codSusp() As String
        Get
            Return Me.codSuspField
        End Get
        Set
            Me.codSuspField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property codSuspSpecified() As Boolean
        Get
            Return Me.codSuspFieldSpecified
        End Get
        Set
            Me.codSuspFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Same xs:integer-as-String mapping as codSusp; nothing here ties this indicator to whether
    ''' origemRecursos is filled.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>  _
    Public Property indOrigemRecursos() As String
        Get
            Return Me.indOrigemRecursosField
        End Get
        Set
            Me.indOrigemRecursosField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indOrigemRecursosSpecified() As Boolean
        Get
            Return Me.indOrigemRecursosFieldSpecified
        End Get
        Set
            Me.indOrigemRecursosFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Nested expenses block written as one despProcJud element; its inner flags decide which
    ''' amounts and advocate entries appear inside it.
    ''' </summary>
    Public Property despProcJud() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJud
        Get
            Return Me.despProcJudField
        End Get
        Set
            Me.despProcJudField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property despProcJudSpecified() As Boolean
        Get
            Return Me.despProcJudFieldSpecified
        End Get
        Set
            Me.despProcJudFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Written only while origemRecursosSpecified is True and the object is not Nothing; its
    ''' members are governed by the flags of its own class.
    ''' </summary>
    Public Property origemRecursos() As ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudOrigemRecursos
        Get
            Return Me.origemRecursosField
        End Get
        Set
            Me.origemRecursosField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property origemRecursosSpecified() As Boolean
        Get
            Return Me.origemRecursosFieldSpecified
        End Get
        Set
            Me.origemRecursosFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code")>  _
Partial Public Class ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJud
    Inherits Object

    ''' <summary>
    ''' Court-costs amount; scale is kept as assigned, so 200D and 200.00D write different text.
    ''' </summary>
    Private vlrDespCustasField As Decimal

    Private vlrDespCustasFieldSpecified As Boolean

    ''' <summary>
    ''' Lawyers' fees total, independent of the advocate list; nothing here sums the ideAdvogado
    ''' entries or compares them with this value.
    ''' </summary>
    Private vlrDespAdvogadosField As Decimal

    Private vlrDespAdvogadosFieldSpecified As Boolean

    ''' <summary>
    ''' Nothing until assigned, like the outer lists; a list must be created before entries can be
    ''' added.
    ''' </summary>
    Private ideAdvogadoField As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJudIdeAdvogado)

    Private ideAdvogadoFieldSpecified As Boolean

    ''' <summary>
    ''' Clears the two amount flags and the list flag, so a new expenses block writes an empty
    ''' despProcJud element if its parent flag is raised.
    ''' </summary>
    Public Sub New()
        Me.vlrDespCustasSpecified = False
        Me.vlrDespAdvogadosSpecified = False
        Me.ideAdvogadoSpecified = False
    End Sub

    Public Property vlrDespCustas() As Decimal
        Get
            Return Me.vlrDespCustasField
        End Get
        Set
            Me.vlrDespCustasField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrDespCustasSpecified() As Boolean
        Get
            Return Me.vlrDespCustasFieldSpecified
        End Get
        Set
            Me.vlrDespCustasFieldSpecified = value
        End Set
    End Property

    Public Property vlrDespAdvogados() As Decimal
        Get
            Return Me.vlrDespAdvogadosField
        End Get
        Set
            Me.vlrDespAdvogadosField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrDespAdvogadosSpecified() As Boolean
        Get
            Return Me.vlrDespAdvogadosFieldSpecified
        End Get
        Set
            Me.vlrDespAdvogadosFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Entries are written as repeated ideAdvogado elements directly inside despProcJud, with no
    ''' wrapper element, in list order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ideAdvogado")>  _
    Public Property ideAdvogado() As System.Collections.Generic.List(Of ReinfEvtPgtosDivsIdeBenefInfoPgtoIdeEstabPgtoResidBRPgtoPFInfoProcJudDespProcJudIdeAdvogado)
        Get
            Return Me.ideAdvogadoField
        End Get
        Set
            Me.ideAdvogadoField = value
        End Set
    End Property

    ''' <summary>
    ''' False omits every advocate entry even when the list is filled; a read that finds at least
    ''' one ideAdvogado element sets it to True.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideAdvogadoSpecified() As Boolean
        Get
            Return Me.ideAdvogadoFieldSpecified
        End Get
        Set
            Me.ideAdvogadoFieldSpecified = value
        End Set
    End Property
End Class
End Namespace
