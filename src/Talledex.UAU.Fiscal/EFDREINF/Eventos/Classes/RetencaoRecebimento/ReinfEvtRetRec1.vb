' Maps the EFD-Reinf event 4080 document (schema namespace evt4080RetencaoRecebimento) to and from
' objects through XmlSerializer, one class per nested element. The root ReinfEvtRetRec holds an
' ideEvento, an ideContri and an ideEstab block. ideEstab holds one ideFont, which holds a list of
' ideRend groups; each ideRend holds a list of infoRec records, and each infoRec holds a list of
' infoProcRet entries. Every data member is paired with a Boolean XxxSpecified member that the
' serializer checks before writing the element or attribute, and sets when it reads one back.
' Every constructor starts those flags at False and does no validation, so a caller must set both
' the value and its flag for anything to reach the output.
Namespace EFDREINF.Eventos.Classes.RetencaoRecebimento

''' <summary>
''' Root of the object graph. AnonymousType marks the element as having no named schema type, and
''' the shared Namespace places the child elements in the event schema namespace. No XmlRoot is
''' declared, so the root element name comes from the serializer's defaults or from an override the
''' caller passes. No XmlElement Order is set anywhere, so the sequence of child elements rests on
''' the serializer's member ordering, and moving properties can change the output.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4080RetencaoRecebimento/v2_01_02")>  _
Public Class ReinfEvtRetRec
    
    ''' <summary>
    ''' Nested ideEvento block. It is written only when it is non-null and ideEventoSpecified is
    ''' True.
    ''' </summary>
    Private _ideEvento As ReinfEvtRetRecIdeEvento
    
    ''' <summary>
    ''' XmlSerializer pairs this flag with ideEvento by the name suffix Specified. The element is
    ''' written only when the flag is True, and reading a document that contains the element sets
    ''' the flag to True. XmlIgnore on the public flag keeps it out of the XML without breaking the
    ''' pairing, but renaming either member does break it. The same rule holds for every
    ''' XxxSpecified member in this namespace.
    ''' </summary>
    Private _ideEventoSpecified As Boolean
    
    ''' <summary>
    ''' Nested ideContri block, gated by _ideContriSpecified in the same way as ideEvento.
    ''' </summary>
    Private _ideContri As ReinfEvtRetRecIdeContri
    
    Private _ideContriSpecified As Boolean
    
    ''' <summary>
    ''' Nested ideEstab block, which carries the establishment data and, through ideFont, all the
    ''' repeated lists.
    ''' </summary>
    Private _ideEstab As ReinfEvtRetRecIdeEstab
    
    Private _ideEstabSpecified As Boolean
    
    ''' <summary>
    ''' id carries XmlAttribute, so it is written as an attribute of the root, not as a child element
    ''' named id.
    ''' </summary>
    Private _id As String
    
    ''' <summary>
    ''' Gate for the id attribute. While it is False the root has no id attribute, even when _id
    ''' holds text.
    ''' </summary>
    Private _idSpecified As Boolean
    
    ''' <summary>
    ''' Closes every gate, so a new instance serializes to a root with no children and no
    ''' attributes. Assigning ideEvento alone still writes nothing until ideEventoSpecified is set
    ''' to True.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.ideEventoSpecified = false
        Me.ideContriSpecified = false
        Me.ideEstabSpecified = false
        Me.idSpecified = false
    End Sub
    
    '''<remarks/>
    Public Property ideEvento() As ReinfEvtRetRecIdeEvento
        Get
            ' Returns the stored reference itself, so edits made through it change the graph that
            ' will be serialized.
            Return Me._ideEvento
        End Get
        Set
            Me._ideEvento = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideEventoSpecified() As Boolean
        Get
            Return Me._ideEventoSpecified
        End Get
        Set
            Me._ideEventoSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ideContri() As ReinfEvtRetRecIdeContri
        Get
            Return Me._ideContri
        End Get
        Set
            Me._ideContri = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideContriSpecified() As Boolean
        Get
            Return Me._ideContriSpecified
        End Get
        Set
            Me._ideContriSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ideEstab() As ReinfEvtRetRecIdeEstab
        Get
            Return Me._ideEstab
        End Get
        Set
            Me._ideEstab = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideEstabSpecified() As Boolean
        Get
            Return Me._ideEstabSpecified
        End Get
        Set
            Me._ideEstabSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property id() As String
        Get
            Return Me._id
        End Get
        Set
            ' Storing the text alone does not emit the attribute; idSpecified must also be True.
            Me._id = value
        End Set
    End Property
    
    '''<remarks/>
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
''' Holds the tpInsc and nrInsc pair and has no nested elements.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4080RetencaoRecebimento/v2_01_02")>  _
Public Class ReinfEvtRetRecIdeContri
    
    ''' <summary>
    ''' A Byte holds 0 to 255 and is written as xs:unsignedByte. Because it is a value type it is
    ''' never null and defaults to 0. Only _tpInscSpecified decides whether it is written, so an
    ''' unset value left flagged goes out as 0.
    ''' </summary>
    Private _tpInsc As Byte
    
    Private _tpInscSpecified As Boolean
    
    ''' <summary>
    ''' Written as the exact text assigned; this class does no trimming, padding or format check.
    ''' </summary>
    Private _nrInsc As String
    
    Private _nrInscSpecified As Boolean
    
    ''' <summary>
    ''' Both gates start closed, so an empty ideContri element results until tpInsc or nrInsc is
    ''' flagged.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.tpInscSpecified = false
        Me.nrInscSpecified = false
    End Sub
    
    '''<remarks/>
    Public Property tpInsc() As Byte
        Get
            Return Me._tpInsc
        End Get
        Set
            Me._tpInsc = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpInscSpecified() As Boolean
        Get
            Return Me._tpInscSpecified
        End Get
        Set
            Me._tpInscSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property nrInsc() As String
        Get
            Return Me._nrInsc
        End Get
        Set
            Me._nrInsc = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrInscSpecified() As Boolean
        Get
            Return Me._nrInscSpecified
        End Get
        Set
            Me._nrInscSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Holds tpInscEstab and nrInscEstab plus a single ideFont child. The repetition in this document
''' starts below ideFont, not here.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4080RetencaoRecebimento/v2_01_02")>  _
Public Class ReinfEvtRetRecIdeEstab
    
    ''' <summary>
    ''' Byte value, written as xs:unsignedByte only when _tpInscEstabSpecified is True. It reads
    ''' back as 0 with the flag False when the element is absent.
    ''' </summary>
    Private _tpInscEstab As Byte
    
    Private _tpInscEstabSpecified As Boolean
    
    Private _nrInscEstab As String
    
    Private _nrInscEstabSpecified As Boolean
    
    ''' <summary>
    ''' A single object, not a list, so at most one ideFont element appears under each ideEstab.
    ''' </summary>
    Private _ideFont As ReinfEvtRetRecIdeEstabIdeFont
    
    Private _ideFontSpecified As Boolean
    
    ''' <summary>
    ''' All three gates start closed; ideFont must be both assigned and flagged to appear.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.tpInscEstabSpecified = false
        Me.nrInscEstabSpecified = false
        Me.ideFontSpecified = false
    End Sub
    
    '''<remarks/>
    Public Property tpInscEstab() As Byte
        Get
            Return Me._tpInscEstab
        End Get
        Set
            Me._tpInscEstab = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpInscEstabSpecified() As Boolean
        Get
            Return Me._tpInscEstabSpecified
        End Get
        Set
            Me._tpInscEstabSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property nrInscEstab() As String
        Get
            Return Me._nrInscEstab
        End Get
        Set
            Me._nrInscEstab = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrInscEstabSpecified() As Boolean
        Get
            Return Me._nrInscEstabSpecified
        End Get
        Set
            Me._nrInscEstabSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ideFont() As ReinfEvtRetRecIdeEstabIdeFont
        Get
            Return Me._ideFont
        End Get
        Set
            Me._ideFont = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideFontSpecified() As Boolean
        Get
            Return Me._ideFontSpecified
        End Get
        Set
            Me._ideFontSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Carries cnpjFont and the repeated ideRend groups that belong to that ideFont.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4080RetencaoRecebimento/v2_01_02")>  _
Public Class ReinfEvtRetRecIdeEstabIdeFont
    
    ''' <summary>
    ''' Plain text written as assigned; its length or digits are not checked here.
    ''' </summary>
    Private _cnpjFont As String
    
    Private _cnpjFontSpecified As Boolean
    
    ''' <summary>
    ''' XmlElement("ideRend") on a list writes each item as its own ideRend element directly under
    ''' ideFont, with no wrapping array element. For example, a list of 3 items gives three sibling
    ''' ideRend elements in list order. The constructor leaves the field as Nothing, so a caller
    ''' must create the list before adding items.
    ''' </summary>
    Private _ideRend As System.Collections.Generic.List(Of ReinfEvtRetRecIdeEstabIdeFontIdeRend)
    
    ''' <summary>
    ''' Gates the whole list. While it is False no ideRend element is written, whatever the list
    ''' holds.
    ''' </summary>
    Private _ideRendSpecified As Boolean
    
    ''' <summary>
    ''' Both gates start closed and the list is not created, so ideRend stays Nothing until a caller
    ''' assigns one.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.cnpjFontSpecified = false
        Me.ideRendSpecified = false
    End Sub
    
    '''<remarks/>
    Public Property cnpjFont() As String
        Get
            Return Me._cnpjFont
        End Get
        Set
            Me._cnpjFont = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property cnpjFontSpecified() As Boolean
        Get
            Return Me._cnpjFontSpecified
        End Get
        Set
            Me._cnpjFontSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("ideRend")>  _
    Public Property ideRend() As System.Collections.Generic.List(Of ReinfEvtRetRecIdeEstabIdeFontIdeRend)
        Get
            Return Me._ideRend
        End Get
        Set
            ' Stores the caller's list reference without copying it, so later Add or Remove calls
            ' on that list change what gets serialized.
            Me._ideRend = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideRendSpecified() As Boolean
        Get
            Return Me._ideRendSpecified
        End Get
        Set
            Me._ideRendSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' One ideRend group: natRend, an observ text and the repeated infoRec records that belong to it.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4080RetencaoRecebimento/v2_01_02")>  _
Public Class ReinfEvtRetRecIdeEstabIdeFontIdeRend
    
    ''' <summary>
    ''' Text written exactly as given, with no lookup or validation in this class.
    ''' </summary>
    Private _natRend As String
    
    Private _natRendSpecified As Boolean
    
    ''' <summary>
    ''' A separate element from infoRec.observ, one level higher in the tree; each has its own flag.
    ''' </summary>
    Private _observ As String
    
    Private _observSpecified As Boolean
    
    ''' <summary>
    ''' Same repeated-element mapping as ideRend: each list item becomes a sibling infoRec element
    ''' under this ideRend, in list order, with no wrapper element. The field starts as Nothing.
    ''' </summary>
    Private _infoRec As System.Collections.Generic.List(Of ReinfEvtRetRecIdeEstabIdeFontIdeRendInfoRec)
    
    ''' <summary>
    ''' Must be True for any infoRec element to be written, even when the list holds items.
    ''' </summary>
    Private _infoRecSpecified As Boolean
    
    ''' <summary>
    ''' All three gates start closed and the infoRec list is not created.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.natRendSpecified = false
        Me.observSpecified = false
        Me.infoRecSpecified = false
    End Sub
    
    '''<remarks/>
    Public Property natRend() As String
        Get
            Return Me._natRend
        End Get
        Set
            Me._natRend = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property natRendSpecified() As Boolean
        Get
            Return Me._natRendSpecified
        End Get
        Set
            Me._natRendSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property observ() As String
        Get
            Return Me._observ
        End Get
        Set
            Me._observ = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property observSpecified() As Boolean
        Get
            Return Me._observSpecified
        End Get
        Set
            Me._observSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("infoRec")>  _
    Public Property infoRec() As System.Collections.Generic.List(Of ReinfEvtRetRecIdeEstabIdeFontIdeRendInfoRec)
        Get
            Return Me._infoRec
        End Get
        Set
            Me._infoRec = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoRecSpecified() As Boolean
        Get
            Return Me._infoRecSpecified
        End Get
        Set
            Me._infoRecSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' One infoRec record: a dtFG date, three amounts held as text, an observ and the repeated
''' infoProcRet entries.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4080RetencaoRecebimento/v2_01_02")>  _
Public Class ReinfEvtRetRecIdeEstabIdeFontIdeRendInfoRec
    
    ''' <summary>
    ''' DataType is date, so XmlSerializer writes this Date as xs:date, a bare date. The time part
    ''' and the DateTimeKind are not written.
    ''' </summary>
    Private _dtFG As Date
    
    ''' <summary>
    ''' Date is a value type, so when this flag is False the stored Date (Date.MinValue if never
    ''' set) is simply not written. After reading a document that has no dtFG, the flag stays False,
    ''' and that is how a reader tells a missing date from a real one.
    ''' </summary>
    Private _dtFGSpecified As Boolean
    
    ''' <summary>
    ''' Held as a String rather than a number, so the serializer writes the text exactly as assigned
    ''' and applies no culture or decimal formatting. The caller chooses the format; for example,
    ''' "1500,00" goes out unchanged.
    ''' </summary>
    Private _vlrBruto As String
    
    Private _vlrBrutoSpecified As Boolean
    
    ''' <summary>
    ''' Text amount, like _vlrBruto; the serializer does not compare or add it to the other amounts.
    ''' </summary>
    Private _vlrBaseIR As String
    
    Private _vlrBaseIRSpecified As Boolean
    
    ''' <summary>
    ''' Text amount, written as given and gated by _vlrIRSpecified.
    ''' </summary>
    Private _vlrIR As String
    
    Private _vlrIRSpecified As Boolean
    
    Private _observ As String
    
    Private _observSpecified As Boolean
    
    ''' <summary>
    ''' Each item becomes a sibling infoProcRet element inside this infoRec, with no wrapper. The
    ''' list starts as Nothing, and _infoProcRetSpecified must be True for any item to appear.
    ''' </summary>
    Private _infoProcRet As System.Collections.Generic.List(Of ReinfEvtRetRecIdeEstabIdeFontIdeRendInfoRecInfoProcRet)
    
    Private _infoProcRetSpecified As Boolean
    
    ''' <summary>
    ''' All six gates start closed, so dtFG is not written even though its Date field always holds a
    ''' value.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.dtFGSpecified = false
        Me.vlrBrutoSpecified = false
        Me.vlrBaseIRSpecified = false
        Me.vlrIRSpecified = false
        Me.observSpecified = false
        Me.infoProcRetSpecified = false
    End Sub
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>  _
    Public Property dtFG() As Date
        Get
            Return Me._dtFG
        End Get
        Set
            Me._dtFG = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property dtFGSpecified() As Boolean
        Get
            Return Me._dtFGSpecified
        End Get
        Set
            Me._dtFGSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property vlrBruto() As String
        Get
            Return Me._vlrBruto
        End Get
        Set
            Me._vlrBruto = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrBrutoSpecified() As Boolean
        Get
            Return Me._vlrBrutoSpecified
        End Get
        Set
            Me._vlrBrutoSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property vlrBaseIR() As String
        Get
            Return Me._vlrBaseIR
        End Get
        Set
            Me._vlrBaseIR = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrBaseIRSpecified() As Boolean
        Get
            Return Me._vlrBaseIRSpecified
        End Get
        Set
            Me._vlrBaseIRSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property vlrIR() As String
        Get
            Return Me._vlrIR
        End Get
        Set
            Me._vlrIR = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrIRSpecified() As Boolean
        Get
            Return Me._vlrIRSpecified
        End Get
        Set
            Me._vlrIRSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property observ() As String
        Get
            Return Me._observ
        End Get
        Set
            Me._observ = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property observSpecified() As Boolean
        Get
            Return Me._observSpecified
        End Get
        Set
            Me._observSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("infoProcRet")>  _
    Public Property infoProcRet() As System.Collections.Generic.List(Of ReinfEvtRetRecIdeEstabIdeFontIdeRendInfoRecInfoProcRet)
        Get
            Return Me._infoProcRet
        End Get
        Set
            Me._infoProcRet = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infoProcRetSpecified() As Boolean
        Get
            Return Me._infoProcRetSpecified
        End Get
        Set
            Me._infoProcRetSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' One infoProcRet entry: tpProcRet, nrProcRet, codSusp and three amounts held as text. It has no
''' children, so it ends the nesting.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4080RetencaoRecebimento/v2_01_02")>  _
Public Class ReinfEvtRetRecIdeEstabIdeFontIdeRendInfoRecInfoProcRet
    
    ''' <summary>
    ''' Byte value, never null, so the only way to omit it is to leave _tpProcRetSpecified False. If
    ''' the flag is left True, an unset value is written as 0.
    ''' </summary>
    Private _tpProcRet As Byte
    
    Private _tpProcRetSpecified As Boolean
    
    ''' <summary>
    ''' Text written as assigned; this class does no format or length check.
    ''' </summary>
    Private _nrProcRet As String
    
    Private _nrProcRetSpecified As Boolean
    
    ''' <summary>
    ''' Text written as assigned and gated like the other members.
    ''' </summary>
    Private _codSusp As String
    
    Private _codSuspSpecified As Boolean
    
    ''' <summary>
    ''' Text amount like the ones in infoRec: no numeric parsing or formatting takes place here.
    ''' </summary>
    Private _vlrBaseSuspIR As String
    
    Private _vlrBaseSuspIRSpecified As Boolean
    
    ''' <summary>
    ''' Text amount, written verbatim when _vlrNIRSpecified is True.
    ''' </summary>
    Private _vlrNIR As String
    
    Private _vlrNIRSpecified As Boolean
    
    ''' <summary>
    ''' Text amount, written verbatim when _vlrDepIRSpecified is True.
    ''' </summary>
    Private _vlrDepIR As String
    
    Private _vlrDepIRSpecified As Boolean
    
    ''' <summary>
    ''' All six gates start closed, so a new entry serializes as an empty infoProcRet element.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.tpProcRetSpecified = false
        Me.nrProcRetSpecified = false
        Me.codSuspSpecified = false
        Me.vlrBaseSuspIRSpecified = false
        Me.vlrNIRSpecified = false
        Me.vlrDepIRSpecified = false
    End Sub
    
    '''<remarks/>
    Public Property tpProcRet() As Byte
        Get
            Return Me._tpProcRet
        End Get
        Set
            Me._tpProcRet = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpProcRetSpecified() As Boolean
        Get
            Return Me._tpProcRetSpecified
        End Get
        Set
            Me._tpProcRetSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property nrProcRet() As String
        Get
            Return Me._nrProcRet
        End Get
        Set
            Me._nrProcRet = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrProcRetSpecified() As Boolean
        Get
            Return Me._nrProcRetSpecified
        End Get
        Set
            Me._nrProcRetSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property codSusp() As String
        Get
            Return Me._codSusp
        End Get
        Set
            Me._codSusp = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property codSuspSpecified() As Boolean
        Get
            Return Me._codSuspSpecified
        End Get
        Set
            Me._codSuspSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property vlrBaseSuspIR() As String
        Get
            Return Me._vlrBaseSuspIR
        End Get
        Set
            Me._vlrBaseSuspIR = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrBaseSuspIRSpecified() As Boolean
        Get
            Return Me._vlrBaseSuspIRSpecified
        End Get
        Set
            Me._vlrBaseSuspIRSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property vlrNIR() As String
        Get
            Return Me._vlrNIR
        End Get
        Set
            Me._vlrNIR = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrNIRSpecified() As Boolean
        Get
            Return Me._vlrNIRSpecified
        End Get
        Set
            Me._vlrNIRSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property vlrDepIR() As String
        Get
            Return Me._vlrDepIR
        End Get
        Set
            Me._vlrDepIR = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vlrDepIRSpecified() As Boolean
        Get
            Return Me._vlrDepIRSpecified
        End Get
        Set
            Me._vlrDepIRSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' The ideEvento block held by the root. Where the class is declared in the file has no effect on
''' where its element appears in the output.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evt4080RetencaoRecebimento/v2_01_02")>  _
Public Class ReinfEvtRetRecIdeEvento
    
    ''' <summary>
    ''' Byte value written as xs:unsignedByte. Because it defaults to 0, _indRetifSpecified is what
    ''' separates "not sent" from a value of 0.
    ''' </summary>
    Private _indRetif As Byte
    
    Private _indRetifSpecified As Boolean
    
    ''' <summary>
    ''' Text written as assigned, gated by _nrReciboSpecified.
    ''' </summary>
    Private _nrRecibo As String
    
    Private _nrReciboSpecified As Boolean
    
    ''' <summary>
    ''' Held as a String rather than a Date, so no date formatting is applied and the text goes out
    ''' exactly as set.
    ''' </summary>
    Private _perApur As String
    
    Private _perApurSpecified As Boolean
    
    ''' <summary>
    ''' Byte value, defaulting to 0 and written only when _tpAmbSpecified is True.
    ''' </summary>
    Private _tpAmb As Byte
    
    Private _tpAmbSpecified As Boolean
    
    ''' <summary>
    ''' Byte value, defaulting to 0 and written only when _procEmiSpecified is True.
    ''' </summary>
    Private _procEmi As Byte
    
    Private _procEmiSpecified As Boolean
    
    ''' <summary>
    ''' Text written as assigned, gated by _verProcSpecified.
    ''' </summary>
    Private _verProc As String
    
    Private _verProcSpecified As Boolean
    
    ''' <summary>
    ''' All six gates start closed, so the caller must flag each member it fills before the block
    ''' carries any data.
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
    
    '''<remarks/>
    Public Property indRetif() As Byte
        Get
            Return Me._indRetif
        End Get
        Set
            Me._indRetif = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property indRetifSpecified() As Boolean
        Get
            Return Me._indRetifSpecified
        End Get
        Set
            Me._indRetifSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property nrRecibo() As String
        Get
            Return Me._nrRecibo
        End Get
        Set
            Me._nrRecibo = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nrReciboSpecified() As Boolean
        Get
            Return Me._nrReciboSpecified
        End Get
        Set
            Me._nrReciboSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property perApur() As String
        Get
            Return Me._perApur
        End Get
        Set
            Me._perApur = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property perApurSpecified() As Boolean
        Get
            Return Me._perApurSpecified
        End Get
        Set
            Me._perApurSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property tpAmb() As Byte
        Get
            Return Me._tpAmb
        End Get
        Set
            Me._tpAmb = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tpAmbSpecified() As Boolean
        Get
            Return Me._tpAmbSpecified
        End Get
        Set
            Me._tpAmbSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property procEmi() As Byte
        Get
            Return Me._procEmi
        End Get
        Set
            Me._procEmi = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property procEmiSpecified() As Boolean
        Get
            Return Me._procEmiSpecified
        End Get
        Set
            Me._procEmiSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property verProc() As String
        Get
            Return Me._verProc
        End Get
        Set
            Me._verProc = value
        End Set
    End Property
    
    '''<remarks/>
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
