' Plain data classes for the XmlSerializer that describe two report events: the closing event's
' responsible-contact and closing data, and a CPRB event tree. The CPRB tree runs from
' ReinfEvtCPRB to infoCPRB, then ideEstab, then a tipoCod list. Each value property has a matching
' XmlIgnore'd Boolean named after it plus "Specified". By XmlSerializer convention that flag
' decides whether the element is written, and reading sets it to True when the element is present.
' A caller must therefore both assign a value and set its flag, in either order, or the element is
' silently left out of the output.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.Fechamento
''' <summary>
''' Contact details of the person responsible for the closing event. A freshly built instance
''' serializes to an empty element because every flag starts False.
''' </summary>
<Serializable()> <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> <System.ComponentModel.DesignerCategoryAttribute("code")> Public Class ReinfEvtFechaEvPerIdeRespInf
    ''' <summary>
    ''' Each string field pairs with the Boolean field right after it. The serializer reads the pair
    ''' through the public properties, never through these fields directly.
    ''' </summary>
    Private _nmResp As String
    Private _nmRespSpecified As Boolean
    Private _cpfResp As String
    Private _cpfRespSpecified As Boolean
    Private _telefone As String
    Private _telefoneSpecified As Boolean
    Private _email As String
    Private _emailSpecified As Boolean

    ''' <summary>
    ''' Setting every flag to False matches the default Boolean value. It makes explicit that
    ''' nothing is emitted until the caller opts in field by field.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        nmRespSpecified = False
        cpfRespSpecified = False
        telefoneSpecified = False
        emailSpecified = False
    End Sub

    ''' <summary>
    ''' Written verbatim as an element named after the property. No length or format check happens
    ''' here, so any validation must occur before assignment.
    ''' </summary>
    Public Property nmResp() As String
        Get
            Return Me._nmResp
        End Get
        Set
            Me._nmResp = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this flag out of the XML itself. The serializer instead uses it to decide
    ''' whether nmResp is written. If it stays False, a filled nmResp is dropped without error.
    ''' </summary>
    <XmlIgnoreAttribute()> Public Property nmRespSpecified() As Boolean
        Get
            Return Me._nmRespSpecified
        End Get
        Set
            Me._nmRespSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as a string, so leading zeros and any punctuation survive exactly as assigned.
    ''' </summary>
    Public Property cpfResp() As String
        Get
            Return Me._cpfResp
        End Get
        Set
            Me._cpfResp = value
        End Set
    End Property

    ''' <summary>
    ''' Governs cpfResp the same way nmRespSpecified governs nmResp. When reading, it becomes True
    ''' only if a cpfResp element was present.
    ''' </summary>
    <XmlIgnoreAttribute()> Public Property cpfRespSpecified() As Boolean
        Get
            Return Me._cpfRespSpecified
        End Get
        Set
            Me._cpfRespSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Written as text exactly as stored. Formatting the number is the caller's responsibility.
    ''' </summary>
    Public Property telefone() As String
        Get
            Return Me._telefone
        End Get
        Set
            Me._telefone = value
        End Set
    End Property

    ''' <summary>
    ''' Must be True for telefone to appear in the output.
    ''' </summary>
    <XmlIgnoreAttribute()> Public Property telefoneSpecified() As Boolean
        Get
            Return Me._telefoneSpecified
        End Get
        Set
            Me._telefoneSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as the other contact fields: a raw string that is emitted only when
    ''' emailSpecified is True.
    ''' </summary>
    Public Property email() As String
        Get
            Return Me._email
        End Get
        Set
            Me._email = value
        End Set
    End Property

    ''' <summary>
    ''' After deserialization, False here means the source XML had no email element. That is
    ''' distinct from an element that was present but empty.
    ''' </summary>
    <XmlIgnoreAttribute()> Public Property emailSpecified() As Boolean
        Get
            Return Me._emailSpecified
        End Get
        Set
            Me._emailSpecified = value
        End Set
    End Property
End Class


''' <summary>
''' Nine independent string values for the closing event, each paired with its own Specified flag.
''' Any combination of them can be emitted, including none.
''' </summary>
<Serializable()> <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> <System.ComponentModel.DesignerCategoryAttribute("code")> Public Class ReinfEvtFechaEvPerInfoFech
    ''' <summary>
    ''' All nine values are strings, so the serializer writes whatever text was assigned and applies
    ''' no enumeration or range check.
    ''' </summary>
    Private _evtServTm As String
    Private _evtServTmSpecified As Boolean
    Private _evtServPr As String
    Private _evtServPrSpecified As Boolean
    Private _evtAssDespRec As String
    Private _evtAssDespRecSpecified As Boolean
    Private _evtAssDespRep As String
    Private _evtAssDespRepSpecified As Boolean
    Private _evtComProd As String
    Private _evtComProdSpecified As Boolean
    Private _evtCPRB As String
    Private _evtCPRBSpecified As Boolean
    Private _evtAquis As String
    Private _evtAquisSpecified As Boolean
    Private _evtPgtos As String
    Private _evtPgtosSpecified As Boolean
    Private _compSemMovto As String
    Private _compSemMovtoSpecified As Boolean

    ''' <summary>
    ''' All nine flags start False. A caller filling, for example, only evtServTm and compSemMovto
    ''' must set exactly those two flags to True, and only those two elements will be written.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        evtServTmSpecified = False
        evtServPrSpecified = False
        evtAssDespRecSpecified = False
        evtAssDespRepSpecified = False
        evtComProdSpecified = False
        evtCPRBSpecified = False
        evtAquisSpecified = False
        evtPgtosSpecified = False
        compSemMovtoSpecified = False
    End Sub

    ''' <summary>
    ''' The first value in the group. Element order in the output follows the declaration order of
    ''' these properties.
    ''' </summary>
    Public Property evtServTm() As String
        Get
            Return Me._evtServTm
        End Get
        Set
            Me._evtServTm = value
        End Set
    End Property

    ''' <summary>
    ''' Controls emission of evtServTm only. The other eight flags are unaffected.
    ''' </summary>
    <XmlIgnoreAttribute()> Public Property evtServTmSpecified() As Boolean
        Get
            Return Me._evtServTmSpecified
        End Get
        Set
            Me._evtServTmSpecified = value
        End Set
    End Property

    Public Property evtServPr() As String
        Get
            Return Me._evtServPr
        End Get
        Set
            Me._evtServPr = value
        End Set
    End Property

    <XmlIgnoreAttribute()> Public Property evtServPrSpecified() As Boolean
        Get
            Return Me._evtServPrSpecified
        End Get
        Set
            Me._evtServPrSpecified = value
        End Set
    End Property

    Public Property evtAssDespRec() As String
        Get
            Return Me._evtAssDespRec
        End Get
        Set
            Me._evtAssDespRec = value
        End Set
    End Property

    <XmlIgnoreAttribute()> Public Property evtAssDespRecSpecified() As Boolean
        Get
            Return Me._evtAssDespRecSpecified
        End Get
        Set
            Me._evtAssDespRecSpecified = value
        End Set
    End Property

    Public Property evtAssDespRep() As String
        Get
            Return Me._evtAssDespRep
        End Get
        Set
            Me._evtAssDespRep = value
        End Set
    End Property

    <XmlIgnoreAttribute()> Public Property evtAssDespRepSpecified() As Boolean
        Get
            Return Me._evtAssDespRepSpecified
        End Get
        Set
            Me._evtAssDespRepSpecified = value
        End Set
    End Property

    Public Property evtComProd() As String
        Get
            Return Me._evtComProd
        End Get
        Set
            Me._evtComProd = value
        End Set
    End Property

    <XmlIgnoreAttribute()> Public Property evtComProdSpecified() As Boolean
        Get
            Return Me._evtComProdSpecified
        End Get
        Set
            Me._evtComProdSpecified = value
        End Set
    End Property

    Public Property evtCPRB() As String
        Get
            Return Me._evtCPRB
        End Get
        Set
            Me._evtCPRB = value
        End Set
    End Property

    <XmlIgnoreAttribute()> Public Property evtCPRBSpecified() As Boolean
        Get
            Return Me._evtCPRBSpecified
        End Get
        Set
            Me._evtCPRBSpecified = value
        End Set
    End Property

    Public Property evtAquis() As String
        Get
            Return Me._evtAquis
        End Get
        Set
            Me._evtAquis = value
        End Set
    End Property

    <XmlIgnoreAttribute()> Public Property evtAquisSpecified() As Boolean
        Get
            Return Me._evtAquisSpecified
        End Get
        Set
            Me._evtAquisSpecified = value
        End Set
    End Property

    Public Property evtPgtos() As String
        Get
            Return Me._evtPgtos
        End Get
        Set
            Me._evtPgtos = value
        End Set
    End Property

    <XmlIgnoreAttribute()> Public Property evtPgtosSpecified() As Boolean
        Get
            Return Me._evtPgtosSpecified
        End Get
        Set
            Me._evtPgtosSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Last value in the group, so it is written after the evt* elements when present.
    ''' </summary>
    Public Property compSemMovto() As String
        Get
            Return Me._compSemMovto
        End Get
        Set
            Me._compSemMovto = value
        End Set
    End Property

    ''' <summary>
    ''' Must be True for compSemMovto to be written.
    ''' </summary>
    <XmlIgnoreAttribute()> Public Property compSemMovtoSpecified() As Boolean
        Get
            Return Me._compSemMovtoSpecified
        End Get
        Set
            Me._compSemMovtoSpecified = value
        End Set
    End Property
End Class

End Namespace


Namespace EFDREINF.Eventos.Classes.InfoCPRB
''' <summary>
''' Root of the CPRB event. It holds the event identification, the contributor identification, the
''' infoCPRB payload and an id attribute, each gated by its own Specified flag.
''' </summary>
<Serializable()> <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> <System.ComponentModel.DesignerCategoryAttribute("code")> Public Class ReinfEvtCPRB
    ''' <summary>
    ''' Typed as Tipos.TIdeEventoRecibo rather than the ReinfEvtCPRBIdeEvento class declared below,
    ''' so the element's content comes from that type's members.
    ''' </summary>
    Private _ideEvento As Tipos.TIdeEventoRecibo
    Private _ideEventoSpecified As Boolean
    Private _ideContri As Tipos.TIdeContribuinte
    Private _ideContriSpecified As Boolean
    ''' <summary>
    ''' Entry point into the nested CPRB data. Content reaches the output only if both this flag and
    ''' the inner flags are set at each level.
    ''' </summary>
    Private _infoCPRB As ReinfEvtCPRBInfoCPRB
    Private _infoCPRBSpecified As Boolean
    ''' <summary>
    ''' Holds the identifier that is written as an XML attribute on the event element, not as a
    ''' child element.
    ''' </summary>
    Private _id As String
    Private _idSpecified As Boolean

    ''' <summary>
    ''' Object-typed members stay Nothing here. A caller must create them before filling nested
    ''' values, or the assignments fail with a NullReferenceException.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ideEventoSpecified = False
        ideContriSpecified = False
        infoCPRBSpecified = False
        idSpecified = False
    End Sub

    ''' <summary>
    ''' Reference-typed element. With ideEventoSpecified True and the value Nothing, the serializer
    ''' has no object to write for it.
    ''' </summary>
    Public Property ideEvento() As Tipos.TIdeEventoRecibo
        Get
            Return Me._ideEvento
        End Get
        Set
            Me._ideEvento = value
        End Set
    End Property

    <XmlIgnoreAttribute()> Public Property ideEventoSpecified() As Boolean
        Get
            Return Me._ideEventoSpecified
        End Get
        Set
            Me._ideEventoSpecified = value
        End Set
    End Property

    Public Property ideContri() As Tipos.TIdeContribuinte
        Get
            Return Me._ideContri
        End Get
        Set
            Me._ideContri = value
        End Set
    End Property

    <XmlIgnoreAttribute()> Public Property ideContriSpecified() As Boolean
        Get
            Return Me._ideContriSpecified
        End Get
        Set
            Me._ideContriSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Serializing this element also serializes ReinfEvtCPRBInfoCPRB, whose own ideEstabSpecified
    ''' decides whether any establishment data follows.
    ''' </summary>
    Public Property infoCPRB() As ReinfEvtCPRBInfoCPRB
        Get
            Return Me._infoCPRB
        End Get
        Set
            Me._infoCPRB = value
        End Set
    End Property

    <XmlIgnoreAttribute()> Public Property infoCPRBSpecified() As Boolean
        Get
            Return Me._infoCPRBSpecified
        End Get
        Set
            Me._infoCPRBSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' DataType "ID" makes the serializer treat the value as an xs:ID attribute. The string must
    ''' therefore be a valid XML name, for example one starting with a letter and not a digit.
    ''' </summary>
    <XmlAttribute(DataType:="ID")> Public Property id() As String
        Get
            Return Me._id
        End Get
        Set
            Me._id = value
        End Set
    End Property

    ''' <summary>
    ''' The Specified convention applies to attributes as well. With this flag False, the id
    ''' attribute is omitted even when id is set.
    ''' </summary>
    <XmlIgnoreAttribute()> Public Property idSpecified() As Boolean
        Get
            Return Me._idSpecified
        End Get
        Set
            Me._idSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Contributor identification as a registration type number and a registration number string.
''' </summary>
<Serializable()> <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> <System.ComponentModel.DesignerCategoryAttribute("code")> Public Class ReinfEvtCPRBIdeContri
    ''' <summary>
    ''' Unsigned, so negative values cannot be stored. An unset value is 0, and it is still written
    ''' as "0" if tpInscSpecified is True.
    ''' </summary>
    Private _tpInsc As UInt32
    Private _tpInscSpecified As Boolean
    Private _nrInsc As String
    Private _nrInscSpecified As Boolean

    Public Sub New()
        MyBase.New()

        tpInscSpecified = False
        nrInscSpecified = False
    End Sub

    ''' <summary>
    ''' Written as a plain decimal integer. For example, 1 produces the text 1.
    ''' </summary>
    Public Property tpInsc() As UInt32
        Get
            Return Me._tpInsc
        End Get
        Set
            Me._tpInsc = value
        End Set
    End Property

    <XmlIgnoreAttribute()> Public Property tpInscSpecified() As Boolean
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

    <XmlIgnoreAttribute()> Public Property nrInscSpecified() As Boolean
        Get
            Return Me._nrInscSpecified
        End Get
        Set
            Me._nrInscSpecified = value
        End Set
    End Property
End Class


''' <summary>
''' Event identification fields. Numeric ones use Byte, which limits each to 0 through 255;
''' assigning 256 from an Integer raises an overflow exception.
''' </summary>
<Serializable()> <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> <System.ComponentModel.DesignerCategoryAttribute("code")> Public Class ReinfEvtCPRBIdeEvento
    Private _indRetif As Byte
    Private _indRetifSpecified As Boolean
    Private _nrRecibo As String
    Private _nrReciboSpecified As Boolean
    ''' <summary>
    ''' No DataType is given, so the serializer writes the full xs:dateTime form, with time and
    ''' offset, rather than just a year and month.
    ''' </summary>
    Private _perApur As Date
    Private _perApurSpecified As Boolean
    ''' <summary>
    ''' Byte-valued like indRetif and procEmi. Its default of 0 is emitted as-is if the flag is set
    ''' without assigning a value.
    ''' </summary>
    Private _tpAmb As Byte
    Private _tpAmbSpecified As Boolean
    Private _procEmi As Byte
    Private _procEmiSpecified As Boolean
    Private _verProc As String
    Private _verProcSpecified As Boolean

    ''' <summary>
    ''' All six flags start False, so an untouched instance yields an element with no children.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        indRetifSpecified = False
        nrReciboSpecified = False
        perApurSpecified = False
        tpAmbSpecified = False
        procEmiSpecified = False
        verProcSpecified = False
    End Sub

    Public Property indRetif() As Byte
        Get
            Return Me._indRetif
        End Get
        Set
            Me._indRetif = value
        End Set
    End Property

    <XmlIgnoreAttribute()> Public Property indRetifSpecified() As Boolean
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

    <XmlIgnoreAttribute()> Public Property nrReciboSpecified() As Boolean
        Get
            Return Me._nrReciboSpecified
        End Get
        Set
            Me._nrReciboSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' On reading, the text must parse as xs:dateTime or deserialization throws.
    ''' </summary>
    Public Property perApur() As Date
        Get
            Return Me._perApur
        End Get
        Set
            Me._perApur = value
        End Set
    End Property

    ''' <summary>
    ''' Lets perApur be omitted; without this flag a Date, being a value type, could not be left
    ''' out.
    ''' </summary>
    <XmlIgnoreAttribute()> Public Property perApurSpecified() As Boolean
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

    <XmlIgnoreAttribute()> Public Property tpAmbSpecified() As Boolean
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

    <XmlIgnoreAttribute()> Public Property procEmiSpecified() As Boolean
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

    <XmlIgnoreAttribute()> Public Property verProcSpecified() As Boolean
        Get
            Return Me._verProcSpecified
        End Get
        Set
            Me._verProcSpecified = value
        End Set
    End Property
End Class


''' <summary>
''' Wrapper level with a single establishment child. Its only purpose in the tree is to nest
''' ideEstab under infoCPRB.
''' </summary>
<Serializable()> <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> <System.ComponentModel.DesignerCategoryAttribute("code")> Public Class ReinfEvtCPRBInfoCPRB
    Private _ideEstab As ReinfEvtCPRBInfoCPRBIdeEstab
    Private _ideEstabSpecified As Boolean

    ''' <summary>
    ''' ideEstab itself stays Nothing until assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ideEstabSpecified = False
    End Sub

    ''' <summary>
    ''' Must be assigned and have ideEstabSpecified True for any establishment data to be written.
    ''' </summary>
    Public Property ideEstab() As ReinfEvtCPRBInfoCPRBIdeEstab
        Get
            Return Me._ideEstab
        End Get
        Set
            Me._ideEstab = value
        End Set
    End Property

    <XmlIgnoreAttribute()> Public Property ideEstabSpecified() As Boolean
        Get
            Return Me._ideEstabSpecified
        End Get
        Set
            Me._ideEstabSpecified = value
        End Set
    End Property
End Class


''' <summary>
''' Per-establishment totals plus a repeatable tipoCod list. The totals are strings, so their
''' decimal formatting is written exactly as supplied.
''' </summary>
<Serializable()> <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> <System.ComponentModel.DesignerCategoryAttribute("code")> Public Class ReinfEvtCPRBInfoCPRBIdeEstab
    Private _tpInscEstab As UInt32
    Private _tpInscEstabSpecified As Boolean
    Private _nrInscEstab As String
    Private _nrInscEstabSpecified As Boolean
    ''' <summary>
    ''' Money totals are held as text. For example, "1500,00" and "1500.00" are both emitted
    ''' unchanged, and no numeric parsing happens here.
    ''' </summary>
    Private _vlrRecBrutaTotal As String
    Private _vlrRecBrutaTotalSpecified As Boolean
    Private _vlrCPApurTotal As String
    Private _vlrCPApurTotalSpecified As Boolean
    Private _vlrCPRBSuspTotal As String
    Private _vlrCPRBSuspTotalSpecified As Boolean
    ''' <summary>
    ''' The list field is not created by the constructor. A caller must assign a List before calling
    ''' Add.
    ''' </summary>
    Private _tipoCod As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCod)
    Private _tipoCodSpecified As Boolean

    ''' <summary>
    ''' Six flags start False, covering every element of this class including the tipoCod list.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        tpInscEstabSpecified = False
        nrInscEstabSpecified = False
        vlrRecBrutaTotalSpecified = False
        vlrCPApurTotalSpecified = False
        vlrCPRBSuspTotalSpecified = False
        tipoCodSpecified = False
    End Sub

    Public Property tpInscEstab() As UInt32
        Get
            Return Me._tpInscEstab
        End Get
        Set
            Me._tpInscEstab = value
        End Set
    End Property

    <XmlIgnoreAttribute()> Public Property tpInscEstabSpecified() As Boolean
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

    <XmlIgnoreAttribute()> Public Property nrInscEstabSpecified() As Boolean
        Get
            Return Me._nrInscEstabSpecified
        End Get
        Set
            Me._nrInscEstabSpecified = value
        End Set
    End Property

    Public Property vlrRecBrutaTotal() As String
        Get
            Return Me._vlrRecBrutaTotal
        End Get
        Set
            Me._vlrRecBrutaTotal = value
        End Set
    End Property

    <XmlIgnoreAttribute()> Public Property vlrRecBrutaTotalSpecified() As Boolean
        Get
            Return Me._vlrRecBrutaTotalSpecified
        End Get
        Set
            Me._vlrRecBrutaTotalSpecified = value
        End Set
    End Property

    Public Property vlrCPApurTotal() As String
        Get
            Return Me._vlrCPApurTotal
        End Get
        Set
            Me._vlrCPApurTotal = value
        End Set
    End Property

    <XmlIgnoreAttribute()> Public Property vlrCPApurTotalSpecified() As Boolean
        Get
            Return Me._vlrCPApurTotalSpecified
        End Get
        Set
            Me._vlrCPApurTotalSpecified = value
        End Set
    End Property

    Public Property vlrCPRBSuspTotal() As String
        Get
            Return Me._vlrCPRBSuspTotal
        End Get
        Set
            Me._vlrCPRBSuspTotal = value
        End Set
    End Property

    <XmlIgnoreAttribute()> Public Property vlrCPRBSuspTotalSpecified() As Boolean
        Get
            Return Me._vlrCPRBSuspTotalSpecified
        End Get
        Set
            Me._vlrCPRBSuspTotalSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' XmlElement on a list makes each item a sibling tipoCod element directly under ideEstab, with
    ''' no wrapper. Three items produce three consecutive tipoCod elements.
    ''' </summary>
    <XmlElementAttribute("tipoCod")> Public Property tipoCod() As List(Of ReinfEvtCPRBInfoCPRBIdeEstabTipoCod)
        Get
            Return Me._tipoCod
        End Get
        Set
            Me._tipoCod = value
        End Set
    End Property

    ''' <summary>
    ''' Gates the whole list. When False, no tipoCod elements are written, however many items the
    ''' list holds.
    ''' </summary>
    <XmlIgnoreAttribute()> Public Property tipoCodSpecified() As Boolean
        Get
            Return Me._tipoCodSpecified
        End Get
        Set
            Me._tipoCodSpecified = value
        End Set
    End Property
End Class

End Namespace
