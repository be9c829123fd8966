' Maps the evtTotal return document of EFD-Reinf schema v1_03_00 onto objects for XmlSerializer.
' Reinf is the root element and holds the evtTotal event plus an XML-DSig Signature; ReinfEvtTotal
' nests the identification, status, receipt and totals blocks beneath it. Every nested object and
' list field is created up front, so a fresh object can be walked without null checks. A read
' document that lacks one of these blocks keeps an empty instance instead of Nothing. Order values
' fix the element sequence, and all types sit in the evtTotal namespace except the Signature
' element.
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos
Imports Talledex.UAU.Fiscal.Certificado

Namespace EFDREINF.Comunicacao.v1_3_0.RetornoTotalizadorEvento
''' <summary>
''' XmlRoot makes this class the document element, qualified with the evtTotal namespace.
''' AnonymousType means no separate named schema type is emitted for it.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), System.SerializableAttribute(), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_00"), System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_00", IsNullable:=False)> _
Public Class Reinf

    ''' <summary>
    ''' This is created eagerly, so evtTotal is Nothing only if a caller assigns Nothing. A document
    ''' missing evtTotal deserializes with this empty instance.
    ''' </summary>
    Private evtTotalField As ReinfEvtTotal = New ReinfEvtTotal

    ''' <summary>
    ''' This is also created eagerly, and no Specified flag suppresses it, so serializing a Reinf
    ''' without filling the signature still writes a Signature element.
    ''' </summary>
    Private signatureField As SignatureType = New SignatureType

    ''' <summary>
    ''' Order 0 puts evtTotal before Signature. Both element members carry an Order, as
    ''' XmlSerializer requires once any one of them does.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property evtTotal() As ReinfEvtTotal
        Get
            Return Me.evtTotalField
        End Get
        Set(value As ReinfEvtTotal)
            Me.evtTotalField = value
        End Set
    End Property

    ''' <summary>
    ''' The namespace override places Signature in the XML-DSig namespace, while its sibling
    ''' evtTotal stays in the evtTotal namespace.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#", Order:=1)> _
    Public Property Signature() As SignatureType
        Get
            Return Me.signatureField
        End Get
        Set(value As SignatureType)
            Me.signatureField = value
        End Set
    End Property
End Class

''' <summary>
''' This is an anonymous type in the evtTotal namespace, so its child elements are qualified with
''' that namespace just like the root.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), System.SerializableAttribute(), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_00")> _
Public Class ReinfEvtTotal
    Private ideEventoField As ReinfEvtTotalIdeEvento = New ReinfEvtTotalIdeEvento
    Private ideContriField As ReinfEvtTotalIdeContri = New ReinfEvtTotalIdeContri
    Private ideRecRetornoField As ReinfEvtTotalIdeRecRetorno = New ReinfEvtTotalIdeRecRetorno
    ''' <summary>
    ''' infoRecEv and infoTotal follow ideRecRetorno in the element order. All five child blocks are
    ''' instantiated together with the event.
    ''' </summary>
    Private infoRecEvField As ReinfEvtTotalInfoRecEv = New ReinfEvtTotalInfoRecEv
    Private infoTotalField As ReinfEvtTotalInfoTotal = New ReinfEvtTotalInfoTotal
    ''' <summary>
    ''' This is the only member without an initializer. It stays Nothing until assigned or read, and
    ''' while it is Nothing no id attribute is written.
    ''' </summary>
    Private idField As String

    ''' <summary>
    ''' Orders 0 to 4 fix the element sequence under evtTotal. XmlSerializer rejects the type if any
    ''' element member lacks an Order once one has it, so a new element member needs its own Order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property ideEvento() As ReinfEvtTotalIdeEvento
        Get
            Return Me.ideEventoField
        End Get
        Set(value As ReinfEvtTotalIdeEvento)
            Me.ideEventoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
    Public Property ideContri() As ReinfEvtTotalIdeContri
        Get
            Return Me.ideContriField
        End Get
        Set(value As ReinfEvtTotalIdeContri)
            Me.ideContriField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
    Public Property ideRecRetorno() As ReinfEvtTotalIdeRecRetorno
        Get
            Return Me.ideRecRetornoField
        End Get
        Set(value As ReinfEvtTotalIdeRecRetorno)
            Me.ideRecRetornoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
    Public Property infoRecEv() As ReinfEvtTotalInfoRecEv
        Get
            Return Me.infoRecEvField
        End Get
        Set(value As ReinfEvtTotalInfoRecEv)
            Me.infoRecEvField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
    Public Property infoTotal() As ReinfEvtTotalInfoTotal
        Get
            Return Me.infoTotalField
        End Get
        Set(value As ReinfEvtTotalInfoTotal)
            Me.infoTotalField = value
        End Set
    End Property

    ''' <summary>
    ''' This is written as an attribute of evtTotal rather than a child element, so it takes no
    ''' Order. It is typed as xs:ID in the mapping.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set(value As String)
            Me.idField = value
        End Set
    End Property

End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), System.SerializableAttribute(), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_00")> _
Public Class ReinfEvtTotalIdeContri

    ''' <summary>
    ''' This is an unsigned byte, unlike the SByte tpInscTomador of the contributor return classes,
    ''' so values 0 to 255 fit. It has no Specified flag and is always written, so an unset value
    ''' appears as 0.
    ''' </summary>
    Private tpInscField As Byte

    Private nrInscField As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property tpInsc() As Byte
        Get
            Return Me.tpInscField
        End Get
        Set(value As Byte)
            Me.tpInscField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
    Public Property nrInsc() As String
        Get
            Return Me.nrInscField
        End Get
        Set(value As String)
            Me.nrInscField = value
        End Set
    End Property

End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), System.SerializableAttribute(), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_00")> _
Public Class ReinfEvtTotalIdeEvento
    ''' <summary>
    ''' The period is kept as text with no date parsing, so it is written exactly as stored.
    ''' </summary>
    Private perApurField As String
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property perApur() As String
        Get
            Return Me.perApurField
        End Get
        Set(value As String)
            Me.perApurField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), System.SerializableAttribute(), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_00")> _
Public Class ReinfEvtTotalIdeRecRetorno
    ''' <summary>
    ''' This is created eagerly, so ideRecRetorno.ideStatus can be read without a null check even
    ''' when the document has no ideStatus element.
    ''' </summary>
    Private ideStatusField As TStatus = New TStatus
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property ideStatus() As TStatus
        Get
            Return Me.ideStatusField
        End Get
        Set(value As TStatus)
            Me.ideStatusField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), System.SerializableAttribute(), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_00")> _
Public Class ReinfEvtTotalInfoRecEv
    ''' <summary>
    ''' nrProtEntr is plain text, and leaving it Nothing drops the element from the output.
    ''' </summary>
    Private nrProtEntrField As String
    ''' <summary>
    ''' Date is a value type. When the dhProcess element is absent on reading, this stays at the
    ''' Date default of midnight, 1 January of year 1, and it is still always written.
    ''' </summary>
    Private dhProcessField As Date
    ''' <summary>
    ''' hash is stored as received text; nothing here computes or checks it.
    ''' </summary>
    Private tpEvField, idEvField, hashField As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property nrProtEntr() As String
        Get
            Return Me.nrProtEntrField
        End Get
        Set(value As String)
            Me.nrProtEntrField = value
        End Set
    End Property

    ''' <summary>
    ''' Mapped as xs:dateTime, so the date and the time of day are both read and written.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="dateTime", Order:=1)> _
    Public Property dhProcess() As Date
        Get
            Return Me.dhProcessField
        End Get
        Set(value As Date)
            Me.dhProcessField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
    Public Property tpEv() As String
        Get
            Return Me.tpEvField
        End Get
        Set(value As String)
            Me.tpEvField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
    Public Property idEv() As String
        Get
            Return Me.idEvField
        End Get
        Set(value As String)
            Me.idEvField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
    Public Property hash() As String
        Get
            Return Me.hashField
        End Get
        Set(value As String)
            Me.hashField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), System.SerializableAttribute(), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_00")> _
Public Class ReinfEvtTotalInfoTotal
    ''' <summary>
    ''' This is the only scalar in the class. Every block below is pre-created, so nrRecArqBase is
    ''' the one member omitted from output when left Nothing.
    ''' </summary>
    Private nrRecArqBaseField As String
    Private rTomField As ReinfEvtTotalInfoTotalRTom = New ReinfEvtTotalInfoTotalRTom
    Private rPrestField As ReinfEvtTotalInfoTotalRPrest = New ReinfEvtTotalInfoTotalRPrest

    ''' <summary>
    ''' The list starts empty, so with no items no RRecRepAD element is written. On reading, each
    ''' RRecRepAD element found adds one item.
    ''' </summary>
    Private rRecRepADField As List(Of ReinfEvtTotalInfoTotalRRecRepAD) = New List(Of ReinfEvtTotalInfoTotalRRecRepAD)

    Private rComlField As ReinfEvtTotalInfoTotalRComl = New ReinfEvtTotalInfoTotalRComl

    Private rCPRBField As List(Of ReinfEvtTotalInfoTotalRCPRB) = New List(Of ReinfEvtTotalInfoTotalRCPRB)

    Private rRecEspetDespField As ReinfEvtTotalInfoTotalRRecEspetDesp = New ReinfEvtTotalInfoTotalRRecEspetDesp

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property nrRecArqBase() As String
        Get
            Return Me.nrRecArqBaseField
        End Get
        Set(value As String)
            Me.nrRecArqBaseField = value
        End Set
    End Property

    ''' <summary>
    ''' RTom and RPrest are single pre-created objects, so each is written once as an element even
    ''' when nothing in it was filled.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
    Public Property RTom() As ReinfEvtTotalInfoTotalRTom
        Get
            Return Me.rTomField
        End Get
        Set(value As ReinfEvtTotalInfoTotalRTom)
            Me.rTomField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
    Public Property RPrest() As ReinfEvtTotalInfoTotalRPrest
        Get
            Return Me.rPrestField
        End Get
        Set(value As ReinfEvtTotalInfoTotalRPrest)
            Me.rPrestField = value
        End Set
    End Property

    ''' <summary>
    ''' Giving XmlElement a name on a list makes every item a repeated RRecRepAD sibling directly
    ''' under infoTotal, with no wrapping list element. For example, two items give two consecutive
    ''' RRecRepAD elements between RPrest and RComl.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("RRecRepAD", Order:=3)> _
    Public Property RRecRepAD() As List(Of ReinfEvtTotalInfoTotalRRecRepAD)
        Get
            Return Me.rRecRepADField
        End Get
        Set(value As List(Of ReinfEvtTotalInfoTotalRRecRepAD))
            Me.rRecRepADField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
    Public Property RComl() As ReinfEvtTotalInfoTotalRComl
        Get
            Return Me.rComlField
        End Get
        Set(value As ReinfEvtTotalInfoTotalRComl)
            Me.rComlField = value
        End Set
    End Property

    ''' <summary>
    ''' This uses the same flat-list mapping as RRecRepAD: each item becomes one RCPRB element at
    ''' position 5, between RComl and RRecEspetDesp.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("RCPRB", Order:=5)> _
    Public Property RCPRB() As List(Of ReinfEvtTotalInfoTotalRCPRB)
        Get
            Return Me.rCPRBField
        End Get
        Set(value As List(Of ReinfEvtTotalInfoTotalRCPRB))
            Me.rCPRBField = value
        End Set
    End Property

    ''' <summary>
    ''' RRecEspetDesp is likewise pre-created and is written last, at Order 6.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=6)> _
    Public Property RRecEspetDesp() As ReinfEvtTotalInfoTotalRRecEspetDesp
        Get
            Return Me.rRecEspetDespField
        End Get
        Set(value As ReinfEvtTotalInfoTotalRRecEspetDesp)
            Me.rRecEspetDespField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), System.SerializableAttribute(), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_00")> _
Public Class ReinfEvtTotalInfoTotalRComl
    ''' <summary>
    ''' The six amounts are kept as strings and have no Specified flags, so each one is written
    ''' whenever it is set and skipped when it is Nothing.
    ''' </summary>
    Private vlrCPApurField, vlrRatApurField, vlrSenarApurField, vlrCPSuspField, vlrRatSuspField, vlrSenarSuspField As String


    ''' <summary>
    ''' Orders 0 to 5 follow the declaration order of the six fields, so element order and field
    ''' order match.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property vlrCPApur() As String
        Get
            Return Me.vlrCPApurField
        End Get
        Set(value As String)
            Me.vlrCPApurField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
    Public Property vlrRatApur() As String
        Get
            Return Me.vlrRatApurField
        End Get
        Set(value As String)
            Me.vlrRatApurField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
    Public Property vlrSenarApur() As String
        Get
            Return Me.vlrSenarApurField
        End Get
        Set(value As String)
            Me.vlrSenarApurField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
    Public Property vlrCPSusp() As String
        Get
            Return Me.vlrCPSuspField
        End Get
        Set(value As String)
            Me.vlrCPSuspField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
    Public Property vlrRatSusp() As String
        Get
            Return Me.vlrRatSuspField
        End Get
        Set(value As String)
            Me.vlrRatSuspField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=5)> _
    Public Property vlrSenarSusp() As String
        Get
            Return Me.vlrSenarSuspField
        End Get
        Set(value As String)
            Me.vlrSenarSuspField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), System.SerializableAttribute(), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_03_00")> _
Public Class ReinfEvtTotalInfoTotalRCPRB

    ''' <summary>
    ''' If several items in infoTotal.RCPRB carry the same codRec, all of them are kept and written;
    ''' nothing here merges them.
    ''' </summary>
    Private codRecField As String

    Private vlrCPApurTotalField As String

    Private vlrCPRBSuspField As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property codRec() As String
        Get
            Return Me.codRecField
        End Get
        Set(value As String)
            Me.codRecField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
    Public Property vlrCPApurTotal() As String
        Get
            Return Me.vlrCPApurTotalField
        End Get
        Set(value As String)
            Me.vlrCPApurTotalField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
    Public Property vlrCPRBSusp() As String
        Get
            Return Me.vlrCPRBSuspField
        End Get
        Set(value As String)
            Me.vlrCPRBSuspField = value
        End Set
    End Property
End Class
End Namespace
