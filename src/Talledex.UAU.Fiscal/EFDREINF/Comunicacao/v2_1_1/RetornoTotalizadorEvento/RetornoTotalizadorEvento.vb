' Maps a Reinf document carrying one evtTotal block and an XML signature onto classes that
' XmlSerializer writes and reads. Reinf holds ReinfEvtTotal, which holds five groups in a fixed
' order plus an id attribute; infoTotal leads to ideEstab, which mixes single groups with lists of
' repeated code-and-amount entries, and RTom nests a further list. Every class with object or list
' members creates them in its constructor, so a fresh Reinf is a full skeleton whose nested values
' can be set without null checks. Element names follow property names exactly, and every type uses
' the evtTotal namespace except Signature.
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports System
Imports System.Xml

Namespace EFDREINF.Comunicacao.v2_1_1.RetornoTotalizadorEvento
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_01"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_01", IsNullable:=false)>  _
    Partial Public Class Reinf
        
        ''' <summary>
        ''' Starts as an empty ReinfEvtTotal; XmlSerializer builds Reinf through this constructor
        ''' when reading, so the property stays non-null even when the evtTotal element is absent.
        ''' </summary>
        Private evtTotalField As ReinfEvtTotal
        
        ''' <summary>
        ''' The constructor puts an empty SignatureType here, so serializing an unsigned instance
        ''' still writes a Signature element; assign Nothing to leave it out.
        ''' </summary>
        Private signatureField As Talledex.UAU.Fiscal.Certificado.SignatureType
        
        ''' <summary>
        ''' Creating both children up front lets callers assign nested values straight away, for
        ''' example evtTotal.ideEvento.perApur, on a new object.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.signatureField = New Talledex.UAU.Fiscal.Certificado.SignatureType()
            Me.evtTotalField = New ReinfEvtTotal()
        End Sub
        
        ''' <summary>
        ''' Once any serialized member of a type carries an Order, XmlSerializer requires all of
        ''' them to, which is why both members here are numbered.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property evtTotal() As ReinfEvtTotal
            Get
                Return Me.evtTotalField
            End Get
            Set
                Me.evtTotalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Order 1 places Signature after evtTotal, and the xmldsig namespace on the attribute
        ''' qualifies this element with that namespace instead of the evtTotal namespace used by the
        ''' rest of the document.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#", Order:=1)>  _
        Public Property Signature() As Talledex.UAU.Fiscal.Certificado.SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
            End Set
        End Property
        
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_01")>  _
    Partial Public Class ReinfEvtTotal
        
        ''' <summary>
        ''' These five group fields are written as child elements in the Order values 0 to 4 of
        ''' their properties; idField becomes an attribute of evtTotal, and attributes take no part
        ''' in ordering.
        ''' </summary>
        Private ideEventoField As ReinfEvtTotalIdeEvento
        
        Private ideContriField As ReinfEvtTotalIdeContri
        
        Private ideRecRetornoField As ReinfEvtTotalIdeRecRetorno
        
        Private infoRecEvField As ReinfEvtTotalInfoRecEv
        
        Private infoTotalField As ReinfEvtTotalInfoTotal
        
        Private idField As String
        
        ''' <summary>
        ''' The order of these assignments has no effect on output, which follows only the Order
        ''' values; creating all five allows chains such as infoTotal.ideEstab.RTom.cnpjPrestador on
        ''' a fresh object.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.infoTotalField = New ReinfEvtTotalInfoTotal()
            Me.infoRecEvField = New ReinfEvtTotalInfoRecEv()
            Me.ideRecRetornoField = New ReinfEvtTotalIdeRecRetorno()
            Me.ideContriField = New ReinfEvtTotalIdeContri()
            Me.ideEventoField = New ReinfEvtTotalIdeEvento()
        End Sub
        
        ''' <summary>
        ''' The Order values 0 to 4 on the five group properties fix the written sequence ideEvento,
        ''' ideContri, ideRecRetorno, infoRecEv, infoTotal; renumbering them reorders the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ideEvento() As ReinfEvtTotalIdeEvento
            Get
                Return Me.ideEventoField
            End Get
            Set
                Me.ideEventoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property ideContri() As ReinfEvtTotalIdeContri
            Get
                Return Me.ideContriField
            End Get
            Set
                Me.ideContriField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property ideRecRetorno() As ReinfEvtTotalIdeRecRetorno
            Get
                Return Me.ideRecRetornoField
            End Get
            Set
                Me.ideRecRetornoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property infoRecEv() As ReinfEvtTotalInfoRecEv
            Get
                Return Me.infoRecEvField
            End Get
            Set
                Me.infoRecEvField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property infoTotal() As ReinfEvtTotalInfoTotal
            Get
                Return Me.infoTotalField
            End Get
            Set
                Me.infoTotalField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as an attribute of evtTotal with the xs:ID data type; when id is Nothing,
        ''' XmlSerializer leaves the attribute out rather than writing it empty.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_01")>  _
    Partial Public Class ReinfEvtTotalIdeContri
        
        ''' <summary>
        ''' Byte holds 0 to 255 and cannot be Nothing, so tpInsc is always written, as 0 when unset;
        ''' an incoming value such as 300 makes deserialization throw rather than wrap or truncate.
        ''' </summary>
        Private tpInscField As Byte
        
        ''' <summary>
        ''' Kept as text, so leading zeros and punctuation pass through: "00123" is written and read
        ''' back as "00123", where a numeric type would give 123. Nothing omits the element.
        ''' </summary>
        Private nrInscField As String
        
        ''' <summary>
        ''' Nothing to create here: a fresh ideContri has tpInsc 0 and nrInsc Nothing, so it writes
        ''' only a tpInsc element.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property tpInsc() As Byte
            Get
                Return Me.tpInscField
            End Get
            Set
                Me.tpInscField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property nrInsc() As String
            Get
                Return Me.nrInscField
            End Get
            Set
                Me.nrInscField = value
            End Set
        End Property
        
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_01")>  _
    Partial Public Class ReinfEvtTotalIdeEvento
        
        ''' <summary>
        ''' Plain text with no parsing or format check in this class; the assigned string is written
        ''' verbatim, and Nothing leaves ideEvento as an empty element.
        ''' </summary>
        Private perApurField As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property perApur() As String
            Get
                Return Me.perApurField
            End Get
            Set
                Me.perApurField = value
            End Set
        End Property
        
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_01")>  _
    Partial Public Class ReinfEvtTotalIdeRecRetorno
        
        Private ideStatusField As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TStatus
        
        Public Sub New()
            MyBase.New
            ' Created so that ideStatus is always written as an element, carrying whatever TStatus
            ' serializes to, even when the caller never fills it.
            Me.ideStatusField = New Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TStatus()
        End Sub
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ideStatus() As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TStatus
            Get
                Return Me.ideStatusField
            End Get
            Set
                Me.ideStatusField = value
            End Set
        End Property
        
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_01")>  _
    Partial Public Class ReinfEvtTotalInfoRecEv
        
        ''' <summary>
        ''' The string fields nrProtEntr, tpEv, idEv and hash are each left out of the output when
        ''' Nothing and written verbatim otherwise; none is checked or derived here.
        ''' </summary>
        Private nrProtEntrField As String
        
        ''' <summary>
        ''' Date is a value type, so dhProcess is always written; if never set it holds
        ''' DateTime.MinValue and is written as 0001-01-01T00:00:00. On reading, the text must be a
        ''' valid xs:dateTime or deserialization throws.
        ''' </summary>
        Private dhProcessField As Date
        
        Private tpEvField As String
        
        Private idEvField As String
        
        ''' <summary>
        ''' Stored and written exactly as given; this class neither computes nor verifies any hash.
        ''' </summary>
        Private hashField As String
        
        ''' <summary>
        ''' A fresh instance has every string Nothing, so dhProcess at DateTime.MinValue is the only
        ''' child it writes.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property nrProtEntr() As String
            Get
                Return Me.nrProtEntrField
            End Get
            Set
                Me.nrProtEntrField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property dhProcess() As Date
            Get
                Return Me.dhProcessField
            End Get
            Set
                Me.dhProcessField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property tpEv() As String
            Get
                Return Me.tpEvField
            End Get
            Set
                Me.tpEvField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property idEv() As String
            Get
                Return Me.idEvField
            End Get
            Set
                Me.idEvField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property hash() As String
            Get
                Return Me.hashField
            End Get
            Set
                Me.hashField = value
            End Set
        End Property
        
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_01")>  _
    Partial Public Class ReinfEvtTotalInfoTotal
        
        Private nrRecArqBaseField As String
        
        ''' <summary>
        ''' A single object, not a list, created by the constructor, so infoTotal writes exactly one
        ''' ideEstab element after nrRecArqBase unless a caller assigns Nothing.
        ''' </summary>
        Private ideEstabField As ReinfEvtTotalInfoTotalIdeEstab
        
        Public Sub New()
            MyBase.New
            Me.ideEstabField = New ReinfEvtTotalInfoTotalIdeEstab()
        End Sub
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property nrRecArqBase() As String
            Get
                Return Me.nrRecArqBaseField
            End Get
            Set
                Me.nrRecArqBaseField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property ideEstab() As ReinfEvtTotalInfoTotalIdeEstab
            Get
                Return Me.ideEstabField
            End Get
            Set
                Me.ideEstabField = value
            End Set
        End Property
        
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_01")>  _
    Partial Public Class ReinfEvtTotalInfoTotalIdeEstab
        
        ''' <summary>
        ''' tpInsc and nrInsc follow the same rules as in ReinfEvtTotalIdeContri: the Byte is always
        ''' written and limited to 0 to 255, the string passes through verbatim.
        ''' </summary>
        Private tpInscField As Byte
        
        Private nrInscField As String
        
        ''' <summary>
        ''' RTom, RPrest and RRecEspetDesp are single objects created by the constructor, so each is
        ''' always written as an element, empty if nothing inside was set.
        ''' </summary>
        Private rTomField As ReinfEvtTotalInfoTotalIdeEstabRTom
        
        Private rPrestField As ReinfEvtTotalInfoTotalIdeEstabRPrest
        
        ''' <summary>
        ''' The three lists start empty and add no elements until items are added; a Nothing list
        ''' also writes nothing. Two RComl items and no others give two RComl elements right after
        ''' RPrest, then RRecEspetDesp.
        ''' </summary>
        Private rRecRepADField As List(Of ReinfEvtTotalInfoTotalIdeEstabRRecRepAD)
        
        Private rComlField As List(Of ReinfEvtTotalInfoTotalIdeEstabRComl)
        
        Private rCPRBField As List(Of ReinfEvtTotalInfoTotalIdeEstabRCPRB)
        
        Private rRecEspetDespField As ReinfEvtTotalInfoTotalIdeEstabRRecEspetDesp
        
        Public Sub New()
            MyBase.New
            Me.rRecEspetDespField = New ReinfEvtTotalInfoTotalIdeEstabRRecEspetDesp()
            Me.rCPRBField = New List(Of ReinfEvtTotalInfoTotalIdeEstabRCPRB)()
            Me.rComlField = New List(Of ReinfEvtTotalInfoTotalIdeEstabRComl)()
            Me.rRecRepADField = New List(Of ReinfEvtTotalInfoTotalIdeEstabRRecRepAD)()
            Me.rPrestField = New ReinfEvtTotalInfoTotalIdeEstabRPrest()
            Me.rTomField = New ReinfEvtTotalInfoTotalIdeEstabRTom()
        End Sub
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property tpInsc() As Byte
            Get
                Return Me.tpInscField
            End Get
            Set
                Me.tpInscField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property nrInsc() As String
            Get
                Return Me.nrInscField
            End Get
            Set
                Me.nrInscField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The element name comes from the property, so it is RTom with a capital R; XML names are
        ''' case-sensitive, and an incoming rTom element would not bind to it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property RTom() As ReinfEvtTotalInfoTotalIdeEstabRTom
            Get
                Return Me.rTomField
            End Get
            Set
                Me.rTomField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property RPrest() As ReinfEvtTotalInfoTotalIdeEstabRPrest
            Get
                Return Me.rPrestField
            End Get
            Set
                Me.rPrestField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The explicit name on a List makes each item a sibling RRecRepAD element with no wrapper;
        ''' Order 4 puts them after RPrest and before any RComl.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("RRecRepAD", Order:=4)>  _
        Public Property RRecRepAD() As List(Of ReinfEvtTotalInfoTotalIdeEstabRRecRepAD)
            Get
                Return Me.rRecRepADField
            End Get
            Set
                Me.rRecRepADField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("RComl", Order:=5)>  _
        Public Property RComl() As List(Of ReinfEvtTotalInfoTotalIdeEstabRComl)
            Get
                Return Me.rComlField
            End Get
            Set
                Me.rComlField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("RCPRB", Order:=6)>  _
        Public Property RCPRB() As List(Of ReinfEvtTotalInfoTotalIdeEstabRCPRB)
            Get
                Return Me.rCPRBField
            End Get
            Set
                Me.rCPRBField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Order 7 places this element after every RCPRB item, so it is always the last child of
        ''' ideEstab.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=7)>  _
        Public Property RRecEspetDesp() As ReinfEvtTotalInfoTotalIdeEstabRRecEspetDesp
            Get
                Return Me.rRecEspetDespField
            End Get
            Set
                Me.rRecEspetDespField = value
            End Set
        End Property
        
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_01")>  _
    Partial Public Class ReinfEvtTotalInfoTotalIdeEstabRComl
        
        ''' <summary>
        ''' Amounts are strings, so no number parsing or culture formatting happens: "1234,56" and
        ''' "1234.56" are each written exactly as given. A Nothing value drops that element from the
        ''' RComl entry.
        ''' </summary>
        Private cRComlField As String
        
        Private vlrCRComlField As String
        
        Private vlrCRComlSuspField As String
        
        ''' <summary>
        ''' A fresh entry has all three strings Nothing and is written as an empty RComl element.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property CRComl() As String
            Get
                Return Me.cRComlField
            End Get
            Set
                Me.cRComlField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property vlrCRComl() As String
            Get
                Return Me.vlrCRComlField
            End Get
            Set
                Me.vlrCRComlField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property vlrCRComlSusp() As String
            Get
                Return Me.vlrCRComlSuspField
            End Get
            Set
                Me.vlrCRComlSuspField = value
            End Set
        End Property
        
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_01")>  _
    Partial Public Class ReinfEvtTotalInfoTotalIdeEstabRCPRB
        
        ''' <summary>
        ''' Same shape as the RComl entry: a code string and two amount strings, each written
        ''' verbatim and omitted when Nothing.
        ''' </summary>
        Private cRCPRBField As String
        
        Private vlrCRCPRBField As String
        
        Private vlrCRCPRBSuspField As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property CRCPRB() As String
            Get
                Return Me.cRCPRBField
            End Get
            Set
                Me.cRCPRBField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property vlrCRCPRB() As String
            Get
                Return Me.vlrCRCPRBField
            End Get
            Set
                Me.vlrCRCPRBField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property vlrCRCPRBSusp() As String
            Get
                Return Me.vlrCRCPRBSuspField
            End Get
            Set
                Me.vlrCRCPRBSuspField = value
            End Set
        End Property
        
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_01")>  _
    Partial Public Class ReinfEvtTotalInfoTotalIdeEstabRPrest
        
        ''' <summary>
        ''' tpInscTomador is a Byte and always written, as 0 when unset; the five amount fields
        ''' after nrInscTomador are independent strings that nothing here sums or cross-checks.
        ''' </summary>
        Private tpInscTomadorField As Byte
        
        Private nrInscTomadorField As String
        
        Private vlrTotalBaseRetField As String
        
        Private vlrTotalRetPrincField As String
        
        Private vlrTotalRetAdicField As String
        
        Private vlrTotalNRetPrincField As String
        
        Private vlrTotalNRetAdicField As String
        
        ''' <summary>
        ''' A fresh RPrest writes only tpInscTomador, as 0, because every other field is a Nothing
        ''' string.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property tpInscTomador() As Byte
            Get
                Return Me.tpInscTomadorField
            End Get
            Set
                Me.tpInscTomadorField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property nrInscTomador() As String
            Get
                Return Me.nrInscTomadorField
            End Get
            Set
                Me.nrInscTomadorField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property vlrTotalBaseRet() As String
            Get
                Return Me.vlrTotalBaseRetField
            End Get
            Set
                Me.vlrTotalBaseRetField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property vlrTotalRetPrinc() As String
            Get
                Return Me.vlrTotalRetPrincField
            End Get
            Set
                Me.vlrTotalRetPrincField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property vlrTotalRetAdic() As String
            Get
                Return Me.vlrTotalRetAdicField
            End Get
            Set
                Me.vlrTotalRetAdicField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=5)>  _
        Public Property vlrTotalNRetPrinc() As String
            Get
                Return Me.vlrTotalNRetPrincField
            End Get
            Set
                Me.vlrTotalNRetPrincField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=6)>  _
        Public Property vlrTotalNRetAdic() As String
            Get
                Return Me.vlrTotalNRetAdicField
            End Get
            Set
                Me.vlrTotalNRetAdicField = value
            End Set
        End Property
        
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_01")>  _
    Partial Public Class ReinfEvtTotalInfoTotalIdeEstabRRecEspetDesp
        
        ''' <summary>
        ''' One code string and three amount strings written in Order 0 to 3; the constructor leaves
        ''' all four as Nothing, so a fresh instance writes an empty RRecEspetDesp element.
        ''' </summary>
        Private cRRecEspetDespField As String
        
        Private vlrReceitaTotalField As String
        
        Private vlrCRRecEspetDespField As String
        
        Private vlrCRRecEspetDespSuspField As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property CRRecEspetDesp() As String
            Get
                Return Me.cRRecEspetDespField
            End Get
            Set
                Me.cRRecEspetDespField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property vlrReceitaTotal() As String
            Get
                Return Me.vlrReceitaTotalField
            End Get
            Set
                Me.vlrReceitaTotalField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property vlrCRRecEspetDesp() As String
            Get
                Return Me.vlrCRRecEspetDespField
            End Get
            Set
                Me.vlrCRRecEspetDespField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property vlrCRRecEspetDespSusp() As String
            Get
                Return Me.vlrCRRecEspetDespSuspField
            End Get
            Set
                Me.vlrCRRecEspetDespSuspField = value
            End Set
        End Property
        
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_01")>  _
    Partial Public Class ReinfEvtTotalInfoTotalIdeEstabRRecRepAD
        
        ''' <summary>
        ''' cnpjAssocDesp comes first at Order 0, then vlrTotalRep and the code-and-amount trio;
        ''' every field is text and omitted when Nothing.
        ''' </summary>
        Private cnpjAssocDespField As String
        
        Private vlrTotalRepField As String
        
        Private cRRecRepADField As String
        
        Private vlrCRRecRepADField As String
        
        Private vlrCRRecRepADSuspField As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property cnpjAssocDesp() As String
            Get
                Return Me.cnpjAssocDespField
            End Get
            Set
                Me.cnpjAssocDespField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property vlrTotalRep() As String
            Get
                Return Me.vlrTotalRepField
            End Get
            Set
                Me.vlrTotalRepField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property CRRecRepAD() As String
            Get
                Return Me.cRRecRepADField
            End Get
            Set
                Me.cRRecRepADField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property vlrCRRecRepAD() As String
            Get
                Return Me.vlrCRRecRepADField
            End Get
            Set
                Me.vlrCRRecRepADField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property vlrCRRecRepADSusp() As String
            Get
                Return Me.vlrCRRecRepADSuspField
            End Get
            Set
                Me.vlrCRRecRepADSuspField = value
            End Set
        End Property
        
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_01")>  _
    Partial Public Class ReinfEvtTotalInfoTotalIdeEstabRTom
        
        ''' <summary>
        ''' Holds three strings and a list; the CNO property yields an element named CNO in upper
        ''' case, which matches only an incoming CNO element.
        ''' </summary>
        Private cnpjPrestadorField As String
        
        Private cNOField As String
        
        Private vlrTotalBaseRetField As String
        
        Private infoCRTomField As List(Of ReinfEvtTotalInfoTotalIdeEstabRTomInfoCRTom)
        
        Public Sub New()
            MyBase.New
            ' Created empty, so RTom writes no infoCRTom element until entries are added, even
            ' though ideEstab always creates RTom itself.
            Me.infoCRTomField = New List(Of ReinfEvtTotalInfoTotalIdeEstabRTomInfoCRTom)()
        End Sub
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property cnpjPrestador() As String
            Get
                Return Me.cnpjPrestadorField
            End Get
            Set
                Me.cnpjPrestadorField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property CNO() As String
            Get
                Return Me.cNOField
            End Get
            Set
                Me.cNOField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property vlrTotalBaseRet() As String
            Get
                Return Me.vlrTotalBaseRetField
            End Get
            Set
                Me.vlrTotalBaseRetField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Entries are written as flat repeated infoCRTom elements after vlrTotalBaseRet: three
        ''' entries give three consecutive infoCRTom elements inside RTom.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoCRTom", Order:=3)>  _
        Public Property infoCRTom() As List(Of ReinfEvtTotalInfoTotalIdeEstabRTomInfoCRTom)
            Get
                Return Me.infoCRTomField
            End Get
            Set
                Me.infoCRTomField = value
            End Set
        End Property
        
    End Class
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v2_01_01")>  _
    Partial Public Class ReinfEvtTotalInfoTotalIdeEstabRTomInfoCRTom
        
        ''' <summary>
        ''' Each entry is plain text written in Order 0 to 2, with any Nothing field left out.
        ''' </summary>
        Private cRTomField As String
        
        Private vlrCRTomField As String
        
        Private vlrCRTomSuspField As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property CRTom() As String
            Get
                Return Me.cRTomField
            End Get
            Set
                Me.cRTomField = value
            End Set
        End Property
        
        ''' <summary>
        ''' VlrCRTom and VlrCRTomSusp start with a capital V while their fields do not; element
        ''' names follow the properties, so they are written with the capital V and a lowercase
        ''' incoming name would not bind.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property VlrCRTom() As String
            Get
                Return Me.vlrCRTomField
            End Get
            Set
                Me.vlrCRTomField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property VlrCRTomSusp() As String
            Get
                Return Me.vlrCRTomSuspField
            End Get
            Set
                Me.vlrCRTomSuspField = value
            End Set
        End Property
        
    End Class
    
End Namespace
