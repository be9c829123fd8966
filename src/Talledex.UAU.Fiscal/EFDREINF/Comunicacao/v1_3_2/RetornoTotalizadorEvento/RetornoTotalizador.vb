' Maps two EFD-Reinf totalizer return XML documents onto plain classes for
' System.Xml.Serialization.XmlSerializer: the per-event totalizer in the evtTotal schema
' namespace, rooted at Reinf, and the contributor-level totals blocks in the evtTotalContrib
' namespace. Data flows down through nested properties: Reinf holds evtTotal and a Signature,
' evtTotal holds identification, receipt status, processing receipt and totals blocks, and the
' totals block holds per-category breakdowns. No class holds logic; each property only wraps a
' private field, so the XML attributes alone decide element names, namespaces and the order the
' serializer reads and writes. Every class-typed and list field is created in its initializer, so
' a new instance has no Nothing branches, while scalar strings stay Nothing until assigned or
' read.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Xml
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.Certificado
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos


Namespace EFDREINF.Comunicacao.v1_3_2.RetornoTotalizadorEvento

    ''' <summary>
    ''' Document root: XmlRoot binds this class to the top-level element named Reinf in the evtTotal
    ''' namespace, so XmlSerializer built on this type only accepts a document whose root element
    ''' has that name and namespace. IsNullable False means a Nothing instance is not written with
    ''' xsi:nil.
    ''' </summary>
    <SerializableAttribute(), GeneratedCode("System.Xml", "4.7.2558.0"), DesignerCategoryAttribute("code")> _
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_02")> _
    <XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_02", IsNullable:=False)> _
    Public Class Reinf

        ''' <summary>
        ''' Created eagerly, so a Reinf built in code serializes an empty Signature element unless
        ''' the caller assigns Nothing; after deserialization it holds whatever the document
        ''' carried, or keeps this empty instance when the element is absent.
        ''' </summary>
        Private priSignature As SignatureType = New SignatureType()

        ''' <summary>
        ''' Holds the whole event payload; starts as an empty ReinfEvtTotal so callers can walk
        ''' evtTotal.infoTotal and similar paths without null checks on a freshly built object.
        ''' </summary>
        Private priEvtTotal As ReinfEvtTotal = New ReinfEvtTotal()


        ''' <summary>
        ''' Order 0 puts evtTotal before Signature. Once any member of a class uses Order,
        ''' XmlSerializer requires every serialized member of that class to carry one, so a new
        ''' property added here needs its own Order value.
        ''' </summary>
        <XmlElement(Order:=0)>
        Public Property evtTotal() As ReinfEvtTotal
            Get
                Return Me.priEvtTotal
            End Get
            Set(value As ReinfEvtTotal)
                Me.priEvtTotal = value
            End Set
        End Property


        ''' <summary>
        ''' The signature element lives in the XML digital signature namespace rather than the
        ''' evtTotal namespace; without this Namespace setting the serializer would look for
        ''' Signature in the evtTotal namespace and leave this property at its default on read.
        ''' </summary>
        <XmlElement(Namespace:="http://www.w3.org/2000/09/xmldsig#", Order:=1)>
        Public Property Signature() As SignatureType
            Get
                Return Me.priSignature
            End Get
            Set(value As SignatureType)
                Me.priSignature = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Content of the evtTotal element. AnonymousType True means the type has no named schema type
    ''' of its own; it is matched purely through the property that references it, in the evtTotal
    ''' namespace.
    ''' </summary>
    <SerializableAttribute(), GeneratedCode("System.Xml", "4.7.2558.0"), DesignerCategoryAttribute("code")> _
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_02")> _
    Public Class ReinfEvtTotal

        ''' <summary>
        ''' Each of the five child blocks below starts as an empty object, so all of them are
        ''' emitted on serialization even when never filled; assign Nothing to leave one out.
        ''' </summary>
        Private ideEventoField As ReinfEvtTotalIdeEvento = New ReinfEvtTotalIdeEvento()

        Private ideContriField As ReinfEvtTotalIdeContri = New ReinfEvtTotalIdeContri()

        Private ideRecRetornoField As ReinfEvtTotalIdeRecRetorno = New ReinfEvtTotalIdeRecRetorno()

        Private infoRecEvField As ReinfEvtTotalInfoRecEv = New ReinfEvtTotalInfoRecEv()

        Private infoTotalField As ReinfEvtTotalInfoTotal = New ReinfEvtTotalInfoTotal()

        Private idField As String

        ''' <summary>
        ''' The Order values 0 to 4 fix the sequence ideEvento, ideContri, ideRecRetorno, infoRecEv,
        ''' infoTotal; on write the elements come out in this order, and reordering the numbers
        ''' changes the produced XML.
        ''' </summary>
        <XmlElement(Order:=0)>
        Public Property ideEvento() As ReinfEvtTotalIdeEvento
            Get
                Return Me.ideEventoField
            End Get
            Set(value As ReinfEvtTotalIdeEvento)
                Me.ideEventoField = Value
            End Set
        End Property

        <XmlElement(Order:=1)>
        Public Property ideContri() As ReinfEvtTotalIdeContri
            Get
                Return Me.ideContriField
            End Get
            Set(value As ReinfEvtTotalIdeContri)
                Me.ideContriField = Value
            End Set
        End Property

        <XmlElement(Order:=2)>
        Public Property ideRecRetorno() As ReinfEvtTotalIdeRecRetorno
            Get
                Return Me.ideRecRetornoField
            End Get
            Set(value As ReinfEvtTotalIdeRecRetorno)
                Me.ideRecRetornoField = Value
            End Set
        End Property

        <XmlElement(Order:=3)>
        Public Property infoRecEv() As ReinfEvtTotalInfoRecEv
            Get
                Return Me.infoRecEvField
            End Get
            Set(value As ReinfEvtTotalInfoRecEv)
                Me.infoRecEvField = Value
            End Set
        End Property

        ''' <summary>
        ''' Carries the totals computed for the event; unlike the other blocks it contains repeating
        ''' groups, held as lists in ReinfEvtTotalInfoTotal.
        ''' </summary>
        <XmlElement(Order:=4)>
        Public Property infoTotal() As ReinfEvtTotalInfoTotal
            Get
                Return Me.infoTotalField
            End Get
            Set(value As ReinfEvtTotalInfoTotal)
                Me.infoTotalField = Value
            End Set
        End Property


        ''' <summary>
        ''' Written as an XML attribute on evtTotal rather than a child element, typed as xs:ID.
        ''' idField has no initializer, so the attribute is omitted on write until a value is set,
        ''' and it stays Nothing after reading a document that lacks it.
        ''' </summary>
        <XmlAttribute(DataType:="ID")> _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set(value As String)
                Me.idField = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Wraps the processing status block; its only content is a TStatus object, created eagerly so
    ''' ideRecRetorno.ideStatus is never Nothing on a new instance.
    ''' </summary>
    <SerializableAttribute(), GeneratedCode("System.Xml", "4.7.2558.0"), DesignerCategoryAttribute("code")> _
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_02")> _
    Public Class ReinfEvtTotalIdeRecRetorno

        Private ideStatusField As TStatus = New TStatus()

        <XmlElement(Order:=0)>
        Public Property ideStatus() As TStatus
            Get
                Return Me.ideStatusField
            End Get
            Set(value As TStatus)
                Me.ideStatusField = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Identification block of the event, with the period as plain text; no date parsing happens
    ''' here, so the string reaches callers exactly as it appears in the XML.
    ''' </summary>
    <SerializableAttribute(), GeneratedCode("System.Xml", "4.7.2558.0"), DesignerCategoryAttribute("code")> _
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_02")> _
    Public Class ReinfEvtTotalIdeEvento

        Private perApurField As String

        <XmlElement(Order:=0)>
        Public Property perApur() As String
            Get
                Return Me.perApurField
            End Get
            Set(value As String)
                Me.perApurField = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Contributor identification. tpInsc is a Byte, so the serializer parses it as an unsigned
    ''' byte: text outside 0 to 255 or non-numeric text makes deserialization fail, and a missing
    ''' element leaves 0.
    ''' </summary>
    <SerializableAttribute(), GeneratedCode("System.Xml", "4.7.2558.0"), DesignerCategoryAttribute("code")> _
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_02")> _
    Public Class ReinfEvtTotalIdeContri

        Private tpInscField As Byte

        Private nrInscField As String

        <XmlElement(Order:=0)>
        Public Property tpInsc() As Byte
            Get
                Return Me.tpInscField
            End Get
            Set(value As Byte)
                Me.tpInscField = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept as a string so leading zeros in the number survive the round trip, which a numeric
        ''' type would drop.
        ''' </summary>
        <XmlElement(Order:=1)>
        Public Property nrInsc() As String
            Get
                Return Me.nrInscField
            End Get
            Set(value As String)
                Me.nrInscField = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Processing receipt data. Only dhProcess is typed; the other four members are copied as raw
    ''' text with no format checks.
    ''' </summary>
    <SerializableAttribute(), GeneratedCode("System.Xml", "4.7.2558.0"), DesignerCategoryAttribute("code")> _
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_02")> _
    Public Class ReinfEvtTotalInfoRecEv

        Private nrProtEntrField As String

        ''' <summary>
        ''' DateTime field; when the dhProcess element is missing it stays DateTime.MinValue, so a
        ''' caller cannot tell "absent" from a real value without checking for that default.
        ''' </summary>
        Private dhProcessField As DateTime

        Private tpEvField As String

        Private idEvField As String

        Private hashField As String

        <XmlElement(Order:=0)>
        Public Property nrProtEntr() As String
            Get
                Return Me.nrProtEntrField
            End Get
            Set(value As String)
                Me.nrProtEntrField = Value
            End Set
        End Property

        ''' <summary>
        ''' The serializer reads and writes this as an xs:dateTime string; text that is not a valid
        ''' dateTime makes the whole deserialization fail rather than just this property.
        ''' </summary>
        <XmlElement(Order:=1)>
        Public Property dhProcess() As DateTime
            Get
                Return Me.dhProcessField
            End Get
            Set(value As DateTime)
                Me.dhProcessField = Value
            End Set
        End Property

        <XmlElement(Order:=2)>
        Public Property tpEv() As String
            Get
                Return Me.tpEvField
            End Get
            Set(value As String)
                Me.tpEvField = Value
            End Set
        End Property

        <XmlElement(Order:=3)>
        Public Property idEv() As String
            Get
                Return Me.idEvField
            End Get
            Set(value As String)
                Me.idEvField = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored as text exactly as received; nothing in these classes computes or checks it.
        ''' </summary>
        <XmlElement(Order:=4)>
        Public Property hash() As String
            Get
                Return Me.hashField
            End Get
            Set(value As String)
                Me.hashField = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Totals block of the per-event return. RTom, RPrest and RRecEspetDesp appear at most once as
    ''' single objects, while RRecRepAD, RComl and RCPRB repeat and are held as lists.
    ''' </summary>
    <SerializableAttribute(), GeneratedCode("System.Xml", "4.7.2558.0"), DesignerCategoryAttribute("code")> _
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_02")> _
    Public Class ReinfEvtTotalInfoTotal

        ''' <summary>
        ''' Plain string with no initializer, so it is omitted on write while Nothing and stays
        ''' Nothing when the element is absent.
        ''' </summary>
        Private nrRecArqBaseField As String

        ''' <summary>
        ''' Eager instances for the single-occurrence blocks mean each of them is written as an
        ''' element even when empty; set the property to Nothing to suppress it.
        ''' </summary>
        Private rTomField As ReinfEvtTotalInfoTotalRTom = New ReinfEvtTotalInfoTotalRTom()

        Private rPrestField As ReinfEvtTotalInfoTotalRPrest = New ReinfEvtTotalInfoTotalRPrest()

        ''' <summary>
        ''' The three lists start empty; an empty list writes no elements at all, so only the groups
        ''' that actually hold entries show up in the output.
        ''' </summary>
        Private rRecRepADField As List(Of ReinfEvtTotalInfoTotalRRecRepAD) = New List(Of ReinfEvtTotalInfoTotalRRecRepAD)()

        Private rComlField As List(Of ReinfEvtTotalInfoTotalRComl) = New List(Of ReinfEvtTotalInfoTotalRComl)()

        Private rCPRBField As List(Of ReinfEvtTotalInfoTotalRCPRB) = New List(Of ReinfEvtTotalInfoTotalRCPRB)()

        Private rRecEspetDespField As ReinfEvtTotalInfoTotalRRecEspetDesp = New ReinfEvtTotalInfoTotalRRecEspetDesp()

        <XmlElement(Order:=0)>
        Public Property nrRecArqBase() As String
            Get
                Return Me.nrRecArqBaseField
            End Get
            Set(value As String)
                Me.nrRecArqBaseField = Value
            End Set
        End Property

        <XmlElement(Order:=1)>
        Public Property RTom() As ReinfEvtTotalInfoTotalRTom
            Get
                Return Me.rTomField
            End Get
            Set(value As ReinfEvtTotalInfoTotalRTom)
                Me.rTomField = Value
            End Set
        End Property

        <XmlElement(Order:=2)>
        Public Property RPrest() As ReinfEvtTotalInfoTotalRPrest
            Get
                Return Me.rPrestField
            End Get
            Set(value As ReinfEvtTotalInfoTotalRPrest)
                Me.rPrestField = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on a List makes each item a sibling RRecRepAD element directly under
        ''' infoTotal, with no wrapping element; for example two entries produce two consecutive
        ''' RRecRepAD elements between RPrest and RComl.
        ''' </summary>
        <XmlElement("RRecRepAD", Order:=3)>
        Public Property RRecRepAD() As List(Of ReinfEvtTotalInfoTotalRRecRepAD)
            Get
                Return Me.rRecRepADField
            End Get
            Set(value As List(Of ReinfEvtTotalInfoTotalRRecRepAD))
                Me.rRecRepADField = Value
            End Set
        End Property

        <XmlElement("RComl", Order:=4)>
        Public Property RComl() As List(Of ReinfEvtTotalInfoTotalRComl)
            Get
                Return Me.rComlField
            End Get
            Set(value As List(Of ReinfEvtTotalInfoTotalRComl))
                Me.rComlField = Value
            End Set
        End Property

        <XmlElement("RCPRB", Order:=5)>
        Public Property RCPRB() As List(Of ReinfEvtTotalInfoTotalRCPRB)
            Get
                Return Me.rCPRBField
            End Get
            Set(value As List(Of ReinfEvtTotalInfoTotalRCPRB))
                Me.rCPRBField = Value
            End Set
        End Property

        ''' <summary>
        ''' Order 6 places this block last, after every RCPRB repetition.
        ''' </summary>
        <XmlElement(Order:=6)>
        Public Property RRecEspetDesp() As ReinfEvtTotalInfoTotalRRecEspetDesp
            Get
                Return Me.rRecEspetDespField
            End Get
            Set(value As ReinfEvtTotalInfoTotalRRecEspetDesp)
                Me.rRecEspetDespField = Value
            End Set
        End Property

    End Class

    <SerializableAttribute(), DesignerCategoryAttribute("code")> _
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_02")>
    Partial Public Class ReinfEvtTotalInfoTotalInfoCRTom

        ''' <summary>
        ''' The three values of this block are all kept as strings, so amounts reach callers in the
        ''' document's own decimal format and must be parsed there.
        ''' </summary>
        <XmlElement(Order:=0)>
        Public Property CRTom() As String
            Get
                Return Me.cRTomField
            End Get
            Set(value As String)
                Me.cRTomField = Value
            End Set
        End Property
        ''' <summary>
        ''' The backing field is declared after its property; placement has no effect on
        ''' serialization, which follows only the Order values on the public properties.
        ''' </summary>
        Private cRTomField As String

        <XmlElement(Order:=1)>
        Public Property VlrCRTom() As String
            Get
                Return Me.vlrCRTomField
            End Get
            Set(value As String)
                Me.vlrCRTomField = Value
            End Set
        End Property
        Private vlrCRTomField As String

        <XmlElement(Order:=2)>
        Public Property VlrCRTomSusp() As String
            Get
                Return Me.vlrCRTomSuspField
            End Get
            Set(value As String)
                Me.vlrCRTomSuspField = Value
            End Set
        End Property
        Private vlrCRTomSuspField As String

    End Class

    ''' <summary>
    ''' Per-event totals for the provider side. tpInscTomador is parsed as a byte like tpInsc, and
    ''' the five amounts are held as strings so no rounding or culture-dependent parsing happens on
    ''' read.
    ''' </summary>
    <SerializableAttribute(), GeneratedCode("System.Xml", "4.7.2558.0"), DesignerCategoryAttribute("code")> _
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_02")> _
    Public Class ReinfEvtTotalInfoTotalRPrest

        ''' <summary>
        ''' Missing element leaves 0; an out-of-range or non-numeric value makes deserialization
        ''' throw.
        ''' </summary>
        Private tpInscTomadorField As Byte

        Private nrInscTomadorField As String

        ''' <summary>
        ''' The five vlr fields follow in Order 2 to 6; reordering them would change the element
        ''' sequence written to XML.
        ''' </summary>
        Private vlrTotalBaseRetField As String

        Private vlrTotalRetPrincField As String

        Private vlrTotalRetAdicField As String

        Private vlrTotalNRetPrincField As String

        Private vlrTotalNRetAdicField As String

        <XmlElement(Order:=0)>
        Public Property tpInscTomador() As Byte
            Get
                Return Me.tpInscTomadorField
            End Get
            Set(value As Byte)
                Me.tpInscTomadorField = Value
            End Set
        End Property

        <XmlElement(Order:=1)>
        Public Property nrInscTomador() As String
            Get
                Return Me.nrInscTomadorField
            End Get
            Set(value As String)
                Me.nrInscTomadorField = Value
            End Set
        End Property

        <XmlElement(Order:=2)>
        Public Property vlrTotalBaseRet() As String
            Get
                Return Me.vlrTotalBaseRetField
            End Get
            Set(value As String)
                Me.vlrTotalBaseRetField = Value
            End Set
        End Property

        <XmlElement(Order:=3)>
        Public Property vlrTotalRetPrinc() As String
            Get
                Return Me.vlrTotalRetPrincField
            End Get
            Set(value As String)
                Me.vlrTotalRetPrincField = Value
            End Set
        End Property

        <XmlElement(Order:=4)>
        Public Property vlrTotalRetAdic() As String
            Get
                Return Me.vlrTotalRetAdicField
            End Get
            Set(value As String)
                Me.vlrTotalRetAdicField = Value
            End Set
        End Property

        <XmlElement(Order:=5)>
        Public Property vlrTotalNRetPrinc() As String
            Get
                Return Me.vlrTotalNRetPrincField
            End Get
            Set(value As String)
                Me.vlrTotalNRetPrincField = Value
            End Set
        End Property

        <XmlElement(Order:=6)>
        Public Property vlrTotalNRetAdic() As String
            Get
                Return Me.vlrTotalNRetAdicField
            End Get
            Set(value As String)
                Me.vlrTotalNRetAdicField = Value
            End Set
        End Property

    End Class

#If False Then ' repeats ReinfEvtTotalInfoTotalRRecRepAD of retornoTotalizadorEvento.v1_3_2.xsd.vb
    <SerializableAttribute(), DesignerCategoryAttribute("code")> _
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_02")> _
    Partial Public Class ReinfEvtTotalInfoTotalRRecRepAD

        <XmlElement(Order:=0)>
        Public Property cnpjAssocDesp() As String
            Get
                Return Me.cnpjAssocDespField
            End Get
            Set(value As String)
                Me.cnpjAssocDespField = Value
            End Set
        End Property

        <XmlElement(Order:=1)>
        Public Property vlrTotalRep() As String
            Get
                Return Me.vlrTotalRepField
            End Get
            Set(value As String)
                Me.vlrTotalRepField = Value
            End Set
        End Property

        <XmlElement(Order:=2)>
        Public Property CRRecRepAD() As String
            Get
                Return Me.cRRecRepADField
            End Get
            Set(value As String)
                Me.cRRecRepADField = Value
            End Set
        End Property

        <XmlElement(Order:=3)>
        Public Property vlrCRRecRepAD() As String
            Get
                Return Me.vlrCRRecRepADField
            End Get
            Set(value As String)
                Me.vlrCRRecRepADField = Value
            End Set
        End Property

        <XmlElement(Order:=4)>
        Public Property vlrCRRecRepADSusp() As String
            Get
                Return Me.vlrCRRecRepADSuspField
            End Get
            Set(value As String)
                Me.vlrCRRecRepADSuspField = Value
            End Set
        End Property

    End Class
#End If

    ''' <summary>
    ''' One repetition of the RComl group; instances are created by the serializer per element read
    ''' and appended to ReinfEvtTotalInfoTotal.RComl in document order.
    ''' </summary>
    <SerializableAttribute(), GeneratedCode("System.Xml", "4.7.2558.0"), DesignerCategoryAttribute("code")> _
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_02")> _
    Public Class ReinfEvtTotalInfoTotalRComl

        Private cRComlField As String

        Private vlrCRComlField As String

        Private vlrCRComlSuspField As String

        ''' <summary>
        ''' Code and amounts are plain strings; an empty element yields an empty string while a
        ''' missing one leaves Nothing.
        ''' </summary>
        <XmlElement(Order:=0)>
        Public Property CRComl() As String
            Get
                Return Me.cRComlField
            End Get
            Set(value As String)
                Me.cRComlField = Value
            End Set
        End Property

        <XmlElement(Order:=1)>
        Public Property vlrCRComl() As String
            Get
                Return Me.vlrCRComlField
            End Get
            Set(value As String)
                Me.vlrCRComlField = Value
            End Set
        End Property

        <XmlElement(Order:=2)>
        Public Property vlrCRComlSusp() As String
            Get
                Return Me.vlrCRComlSuspField
            End Get
            Set(value As String)
                Me.vlrCRComlSuspField = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One repetition of the RCPRB group, in the same three-value shape as RComl: a code, an amount
    ''' and a suspended amount, all kept as text.
    ''' </summary>
    <SerializableAttribute(), GeneratedCode("System.Xml", "4.7.2558.0"), DesignerCategoryAttribute("code")> _
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_02")> _
    Public Class ReinfEvtTotalInfoTotalRCPRB

        Private cRCPRBField As String

        Private vlrCRCPRBField As String

        Private vlrCRCPRBSuspField As String

        <XmlElement(Order:=0)>
        Public Property CRCPRB() As String
            Get
                Return Me.cRCPRBField
            End Get
            Set(value As String)
                Me.cRCPRBField = Value
            End Set
        End Property

        <XmlElement(Order:=1)>
        Public Property vlrCRCPRB() As String
            Get
                Return Me.vlrCRCPRBField
            End Get
            Set(value As String)
                Me.vlrCRCPRBField = Value
            End Set
        End Property

        <XmlElement(Order:=2)>
        Public Property vlrCRCPRBSusp() As String
            Get
                Return Me.vlrCRCPRBSuspField
            End Get
            Set(value As String)
                Me.vlrCRCPRBSuspField = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Single-occurrence block closing infoTotal, with four text values; vlrReceitaTotal sits
    ''' between the code and the two computed amounts because of its Order 1.
    ''' </summary>
    <SerializableAttribute(), GeneratedCode("System.Xml", "4.7.2558.0"), DesignerCategoryAttribute("code")> _
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_02")> _
    Public Class ReinfEvtTotalInfoTotalRRecEspetDesp

        Private cRRecEspetDespField As String

        ''' <summary>
        ''' Text, not Decimal, so the exact digits from the return are preserved for display or
        ''' later parsing by the caller.
        ''' </summary>
        Private vlrReceitaTotalField As String

        Private vlrCRRecEspetDespField As String

        Private vlrCRRecEspetDespSuspField As String

        <XmlElement(Order:=0)>
        Public Property CRRecEspetDesp() As String
            Get
                Return Me.cRRecEspetDespField
            End Get
            Set(value As String)
                Me.cRRecEspetDespField = Value
            End Set
        End Property

        <XmlElement(Order:=1)>
        Public Property vlrReceitaTotal() As String
            Get
                Return Me.vlrReceitaTotalField
            End Get
            Set(value As String)
                Me.vlrReceitaTotalField = Value
            End Set
        End Property

        <XmlElement(Order:=2)>
        Public Property vlrCRRecEspetDesp() As String
            Get
                Return Me.vlrCRRecEspetDespField
            End Get
            Set(value As String)
                Me.vlrCRRecEspetDespField = Value
            End Set
        End Property

        <XmlElement(Order:=3)>
        Public Property vlrCRRecEspetDespSusp() As String
            Get
                Return Me.vlrCRRecEspetDespSuspField
            End Get
            Set(value As String)
                Me.vlrCRRecEspetDespSuspField = Value
            End Set
        End Property

    End Class

End Namespace

Namespace EFDREINF.Comunicacao.v1_3_2.RetornoTotalizadorContribuinte

    ''' <summary>
    ''' Contributor-level totals, bound to the evtTotalContrib namespace instead of evtTotal, so
    ''' these types only match elements in that namespace. Compared with the per-event totals, RTom
    ''' and RPrest become repeating lists here, and the block adds indExistInfo.
    ''' </summary>
    <SerializableAttribute(), GeneratedCode("System.Xml", "4.7.2558.0"), DesignerCategoryAttribute("code")> _
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_03_02")> _
    Public Class ReinfEvtTotalContribInfoTotalContrib

        Private nrRecArqBaseField As String

        ''' <summary>
        ''' UInteger, so the serializer parses it as an unsigned int: negative or non-numeric text
        ''' fails deserialization and a missing element leaves 0.
        ''' </summary>
        Private indExistInfoField As UInteger

        ''' <summary>
        ''' All five groups are lists created empty; each one writes nothing when it has no items
        ''' and gathers every repeated element of its name on read.
        ''' </summary>
        Private rTomField As List(Of ReinfEvtTotalContribInfoTotalContribRTom) = New List(Of ReinfEvtTotalContribInfoTotalContribRTom)()

        Private rPrestField As List(Of ReinfEvtTotalContribInfoTotalContribRPrest) = New List(Of ReinfEvtTotalContribInfoTotalContribRPrest)()

        Private rRecRepADField As List(Of ReinfEvtTotalContribInfoTotalContribRRecRepAD) = New List(Of ReinfEvtTotalContribInfoTotalContribRRecRepAD)()

        Private rComlField As List(Of ReinfEvtTotalContribInfoTotalContribRComl) = New List(Of ReinfEvtTotalContribInfoTotalContribRComl)()

        Private rCPRBField As List(Of ReinfEvtTotalContribInfoTotalContribRCPRB) = New List(Of ReinfEvtTotalContribInfoTotalContribRCPRB)()

        <XmlElement(Order:=0)>
        Public Property nrRecArqBase() As String
            Get
                Return Me.nrRecArqBaseField
            End Get
            Set(value As String)
                Me.nrRecArqBaseField = Value
            End Set
        End Property

        ''' <summary>
        ''' Order 1 places this right after nrRecArqBase and before the first RTom repetition.
        ''' </summary>
        <XmlElement(Order:=1)>
        Public Property indExistInfo() As UInteger
            Get
                Return Me.indExistInfoField
            End Get
            Set(value As UInteger)
                Me.indExistInfoField = Value
            End Set
        End Property

        ''' <summary>
        ''' Unwrapped list: every RTom element directly inside this block becomes one item, in
        ''' document order, and an empty list writes no RTom elements.
        ''' </summary>
        <XmlElement("RTom", Order:=2)>
        Public Property RTom() As List(Of ReinfEvtTotalContribInfoTotalContribRTom)
            Get
                Return Me.rTomField
            End Get
            Set(value As List(Of ReinfEvtTotalContribInfoTotalContribRTom))
                Me.rTomField = Value
            End Set
        End Property

        <XmlElement("RPrest", Order:=3)>
        Public Property RPrest() As List(Of ReinfEvtTotalContribInfoTotalContribRPrest)
            Get
                Return Me.rPrestField
            End Get
            Set(value As List(Of ReinfEvtTotalContribInfoTotalContribRPrest))
                Me.rPrestField = Value
            End Set
        End Property

        <XmlElement("RRecRepAD", Order:=4)>
        Public Property RRecRepAD() As List(Of ReinfEvtTotalContribInfoTotalContribRRecRepAD)
            Get
                Return Me.rRecRepADField
            End Get
            Set(value As List(Of ReinfEvtTotalContribInfoTotalContribRRecRepAD))
                Me.rRecRepADField = Value
            End Set
        End Property

        <XmlElement("RComl", Order:=5)>
        Public Property RComl() As List(Of ReinfEvtTotalContribInfoTotalContribRComl)
            Get
                Return Me.rComlField
            End Get
            Set(value As List(Of ReinfEvtTotalContribInfoTotalContribRComl))
                Me.rComlField = Value
            End Set
        End Property

        <XmlElement("RCPRB", Order:=6)>
        Public Property RCPRB() As List(Of ReinfEvtTotalContribInfoTotalContribRCPRB)
            Get
                Return Me.rCPRBField
            End Get
            Set(value As List(Of ReinfEvtTotalContribInfoTotalContribRCPRB))
                Me.rCPRBField = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One RTom repetition in the contributor totals; besides the provider number and base amount
    ''' it can hold several infoCRTom entries, which the per-event block does not.
    ''' </summary>
    <SerializableAttribute(), GeneratedCode("System.Xml", "4.7.2558.0"), DesignerCategoryAttribute("code")> _
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_03_02")> _
    Public Class ReinfEvtTotalContribInfoTotalContribRTom

        Private cnpjPrestadorField As String

        Private vlrTotalBaseRetField As String

        ''' <summary>
        ''' Created empty so infoCRTom can be iterated at once; a RTom with no infoCRTom elements
        ''' keeps this empty list.
        ''' </summary>
        Private infoCRTomField As List(Of ReinfEvtTotalContribInfoTotalContribRTomInfoCRTom) = New List(Of ReinfEvtTotalContribInfoTotalContribRTomInfoCRTom)()

        <XmlElement(Order:=0)>
        Public Property cnpjPrestador() As String
            Get
                Return Me.cnpjPrestadorField
            End Get
            Set(value As String)
                Me.cnpjPrestadorField = Value
            End Set
        End Property

        <XmlElement(Order:=1)>
        Public Property vlrTotalBaseRet() As String
            Get
                Return Me.vlrTotalBaseRetField
            End Get
            Set(value As String)
                Me.vlrTotalBaseRetField = Value
            End Set
        End Property

        ''' <summary>
        ''' Declared without parentheses after the name, which in Visual Basic is the same property
        ''' form as the others; the element name infoCRTom repeats unwrapped inside each RTom.
        ''' </summary>
        <XmlElement("infoCRTom", Order:=2)>
        Public Property infoCRTom As List(Of ReinfEvtTotalContribInfoTotalContribRTomInfoCRTom)
            Get
                Return Me.infoCRTomField
            End Get
            Set(value As List(Of ReinfEvtTotalContribInfoTotalContribRTomInfoCRTom))
                Me.infoCRTomField = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One infoCRTom entry nested under RTom, holding a code and two amounts as strings; its field
    ''' declarations follow each property and do not affect the written order.
    ''' </summary>
    <SerializableAttribute(), GeneratedCode("System.Xml", "4.7.2558.0"), DesignerCategoryAttribute("code")> _
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_03_02")> _
    Public Class ReinfEvtTotalContribInfoTotalContribRTomInfoCRTom

        <XmlElement(Order:=0)>
        Public Property CRTom() As String
            Get
                Return Me.cRTomField
            End Get
            Set(value As String)
                Me.cRTomField = Value
            End Set
        End Property
        Private cRTomField As String

        <XmlElement(Order:=1)>
        Public Property VlrCRTom() As String
            Get
                Return Me.vlrCRTomField
            End Get
            Set(value As String)
                Me.vlrCRTomField = Value
            End Set
        End Property
        Private vlrCRTomField As String

        <XmlElement(Order:=2)>
        Public Property VlrCRTomSusp() As String
            Get
                Return Me.vlrCRTomSuspField
            End Get
            Set(value As String)
                Me.vlrCRTomSuspField = Value
            End Set
        End Property
        Private vlrCRTomSuspField As String

    End Class

    ''' <summary>
    ''' Provider-side totals per contributor; the same seven-member layout as the per-event RPrest,
    ''' but here each instance is one item of the RPrest list.
    ''' </summary>
    <SerializableAttribute(), GeneratedCode("System.Xml", "4.7.2558.0"), DesignerCategoryAttribute("code")> _
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_03_02")> _
    Public Class ReinfEvtTotalContribInfoTotalContribRPrest

        Private tpInscTomadorField As Byte

        Private nrInscTomadorField As String

        Private vlrTotalBaseRetField As String

        Private vlrTotalRetPrincField As String

        Private vlrTotalRetAdicField As String

        Private vlrTotalNRetPrincField As String

        Private vlrTotalNRetAdicField As String

        <XmlElement(Order:=0)>
        Public Property tpInscTomador() As Byte
            Get
                Return Me.tpInscTomadorField
            End Get
            Set(value As Byte)
                Me.tpInscTomadorField = Value
            End Set
        End Property

        <XmlElement(Order:=1)>
        Public Property nrInscTomador() As String
            Get
                Return Me.nrInscTomadorField
            End Get
            Set(value As String)
                Me.nrInscTomadorField = Value
            End Set
        End Property

        <XmlElement(Order:=2)>
        Public Property vlrTotalBaseRet() As String
            Get
                Return Me.vlrTotalBaseRetField
            End Get
            Set(value As String)
                Me.vlrTotalBaseRetField = Value
            End Set
        End Property

        <XmlElement(Order:=3)>
        Public Property vlrTotalRetPrinc() As String
            Get
                Return Me.vlrTotalRetPrincField
            End Get
            Set(value As String)
                Me.vlrTotalRetPrincField = Value
            End Set
        End Property

        <XmlElement(Order:=4)>
        Public Property vlrTotalRetAdic() As String
            Get
                Return Me.vlrTotalRetAdicField
            End Get
            Set(value As String)
                Me.vlrTotalRetAdicField = Value
            End Set
        End Property

        <XmlElement(Order:=5)>
        Public Property vlrTotalNRetPrinc() As String
            Get
                Return Me.vlrTotalNRetPrincField
            End Get
            Set(value As String)
                Me.vlrTotalNRetPrincField = Value
            End Set
        End Property

        <XmlElement(Order:=6)>
        Public Property vlrTotalNRetAdic() As String
            Get
                Return Me.vlrTotalNRetAdicField
            End Get
            Set(value As String)
                Me.vlrTotalNRetAdicField = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One RRecRepAD repetition in the contributor totals; all five members are plain text, so the
    ''' associated CNPJ keeps its leading zeros and amounts keep their original format.
    ''' </summary>
    <SerializableAttribute(), GeneratedCode("System.Xml", "4.7.2558.0"), DesignerCategoryAttribute("code")> _
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_03_02")> _
    Public Class ReinfEvtTotalContribInfoTotalContribRRecRepAD

        Private cnpjAssocDespField As String

        Private vlrTotalRepField As String

        Private cRRecRepADField As String

        Private vlrCRRecRepADField As String

        Private vlrCRRecRepADSuspField As String

        <XmlElement(Order:=0)>
        Public Property cnpjAssocDesp() As String
            Get
                Return Me.cnpjAssocDespField
            End Get
            Set(value As String)
                Me.cnpjAssocDespField = Value
            End Set
        End Property

        <XmlElement(Order:=1)>
        Public Property vlrTotalRep() As String
            Get
                Return Me.vlrTotalRepField
            End Get
            Set(value As String)
                Me.vlrTotalRepField = Value
            End Set
        End Property

        <XmlElement(Order:=2)>
        Public Property CRRecRepAD() As String
            Get
                Return Me.cRRecRepADField
            End Get
            Set(value As String)
                Me.cRRecRepADField = Value
            End Set
        End Property

        <XmlElement(Order:=3)>
        Public Property vlrCRRecRepAD() As String
            Get
                Return Me.vlrCRRecRepADField
            End Get
            Set(value As String)
                Me.vlrCRRecRepADField = Value
            End Set
        End Property

        <XmlElement(Order:=4)>
        Public Property vlrCRRecRepADSusp() As String
            Get
                Return Me.vlrCRRecRepADSuspField
            End Get
            Set(value As String)
                Me.vlrCRRecRepADSuspField = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One RComl repetition in the contributor totals, structurally the same as the per-event RComl
    ''' but bound to the evtTotalContrib namespace, so the two classes are not interchangeable
    ''' during deserialization.
    ''' </summary>
    <SerializableAttribute(), GeneratedCode("System.Xml", "4.7.2558.0"), DesignerCategoryAttribute("code")> _
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_03_02")> _
    Public Class ReinfEvtTotalContribInfoTotalContribRComl

        Private cRComlField As String

        Private vlrCRComlField As String

        Private vlrCRComlSuspField As String

        <XmlElement(Order:=0)>
        Public Property CRComl() As String
            Get
                Return Me.cRComlField
            End Get
            Set(value As String)
                Me.cRComlField = Value
            End Set
        End Property

        <XmlElement(Order:=1)>
        Public Property vlrCRComl() As String
            Get
                Return Me.vlrCRComlField
            End Get
            Set(value As String)
                Me.vlrCRComlField = Value
            End Set
        End Property

        <XmlElement(Order:=2)>
        Public Property vlrCRComlSusp() As String
            Get
                Return Me.vlrCRComlSuspField
            End Get
            Set(value As String)
                Me.vlrCRComlSuspField = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One RCPRB repetition in the contributor totals, read as three strings in the fixed order
    ''' code, amount, suspended amount.
    ''' </summary>
    <SerializableAttribute(), GeneratedCode("System.Xml", "4.7.2558.0"), DesignerCategoryAttribute("code")> _
    <XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_03_02")> _
    Public Class ReinfEvtTotalContribInfoTotalContribRCPRB

        Private cRCPRBField As String

        Private vlrCRCPRBField As String

        Private vlrCRCPRBSuspField As String

        <XmlElement(Order:=0)>
        Public Property CRCPRB() As String
            Get
                Return Me.cRCPRBField
            End Get
            Set(value As String)
                Me.cRCPRBField = Value
            End Set
        End Property

        ''' <summary>
        ''' Amount kept as text; converting it to a number is left to the caller, which must expect
        ''' Nothing when the element is absent.
        ''' </summary>
        <XmlElement(Order:=1)>
        Public Property vlrCRCPRB() As String
            Get
                Return Me.vlrCRCPRBField
            End Get
            Set(value As String)
                Me.vlrCRCPRBField = Value
            End Set
        End Property

        <XmlElement(Order:=2)>
        Public Property vlrCRCPRBSusp() As String
            Get
                Return Me.vlrCRCPRBSuspField
            End Get
            Set(value As String)
                Me.vlrCRCPRBSuspField = Value
            End Set
        End Property

    End Class

End Namespace
