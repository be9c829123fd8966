' Maps the contributor totalizer event returned by Reinf, in the evtTotalContrib v1_05_01
' namespace, onto objects for XmlSerializer. Reinf is the root: it holds the evtTotalContrib event
' followed by a signature in the xmldsig namespace. The event nests identification, return status,
' processing data and the totals block in a fixed element order. The totals block holds five
' repeatable groups of per-code values, and each RTom item further nests infoCRTom entries.
' Amounts and codes are kept as strings exactly as read, so parsing them falls to the caller,
' while the inscription types are Bytes and indExistInfo is a UInt32.
Imports System.Xml.Serialization


Namespace EFDREINF.Comunicacao.v1_5_1.RetornoTotalizadorContribuinte

''' <summary>
''' Only this class in this namespace carries XmlRoot, so it is the type to hand to XmlSerializer
''' for a whole reply document. A class also named Reinf exists in the RetornoTotalizadorEvento
''' namespace, so references need the namespace to tell the two apart.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_05_01"),  _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_05_01", IsNullable:=false)>  _
Public Class Reinf

    Private evtTotalContribField As ReinfEvtTotalContrib

    Private signatureField As Certificado.SignatureType

    ''' <summary>
    ''' Creating the signature object here means a freshly built instance serializes with a
    ''' Signature element even when nothing has been set on it. After deserialization, the object is
    ''' replaced only if the reply contains a Signature element.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.signatureField = New Certificado.SignatureType()
        Me.evtTotalContribField = New ReinfEvtTotalContrib()
    End Sub

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property evtTotalContrib() As ReinfEvtTotalContrib
        Get
            Return Me.evtTotalContribField
        End Get
        Set
            Me.evtTotalContribField = value
        End Set
    End Property

    ''' <summary>
    ''' The Namespace argument overrides the class namespace for this element alone, placing
    ''' Signature in the xmldsig namespace. Order 1 puts it after evtTotalContrib.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#", Order:=1)>
    Public Property Signature() As Certificado.SignatureType
        Get
            Return Me.signatureField
        End Get
        Set
            Me.signatureField = value
        End Set
    End Property
End Class

''' <summary>
''' The serializer writes the children in the sequence ideEvento, ideContri, ideRecRetorno,
''' infoRecEv, infoTotalContrib, and expects that sequence when reading. The sequence comes from the
''' Order values, not from the order in which the properties are declared.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
 System.SerializableAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_05_01")>
Public Class ReinfEvtTotalContrib

    Private ideEventoField As ReinfEvtTotalContribIdeEvento

    Private ideContriField As ReinfEvtTotalContribIdeContri

    Private ideRecRetornoField As ReinfEvtTotalContribIdeRecRetorno

    ''' <summary>
    ''' infoRecEv uses the shared type from Eventos.Classes.Tipos rather than a type of this
    ''' namespace, so any change to that shared type also changes how this reply is read.
    ''' </summary>
    Private infoRecEvField As Eventos.Classes.Tipos.TDadosProcessamentoEvento

    Private infoTotalContribField As ReinfEvtTotalContribInfoTotalContrib

    Private idField As String

    ''' <summary>
    ''' Children are built here in the reverse of their element order. The order of these
    ''' assignments has no effect on the XML, which follows the Order values only.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.infoTotalContribField = New ReinfEvtTotalContribInfoTotalContrib()
        Me.infoRecEvField = New Eventos.Classes.Tipos.TDadosProcessamentoEvento()
        Me.ideRecRetornoField = New ReinfEvtTotalContribIdeRecRetorno()
        Me.ideContriField = New ReinfEvtTotalContribIdeContri()
        Me.ideEventoField = New ReinfEvtTotalContribIdeEvento()
    End Sub

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property ideEvento() As ReinfEvtTotalContribIdeEvento
        Get
            Return Me.ideEventoField
        End Get
        Set
            Me.ideEventoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
    Public Property ideContri() As ReinfEvtTotalContribIdeContri
        Get
            Return Me.ideContriField
        End Get
        Set
            Me.ideContriField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
    Public Property ideRecRetorno() As ReinfEvtTotalContribIdeRecRetorno
        Get
            Return Me.ideRecRetornoField
        End Get
        Set
            Me.ideRecRetornoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
    Public Property infoRecEv() As Eventos.Classes.Tipos.TDadosProcessamentoEvento
        Get
            Return Me.infoRecEvField
        End Get
        Set
            Me.infoRecEvField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
    Public Property infoTotalContrib() As ReinfEvtTotalContribInfoTotalContrib
        Get
            Return Me.infoTotalContribField
        End Get
        Set
            Me.infoTotalContribField = value
        End Set
    End Property

    ''' <summary>
    ''' The event id is an attribute of the evtTotalContrib element, so it stays outside the Order
    ''' sequence of child elements.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
 System.SerializableAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_05_01")>
Public Class ReinfEvtTotalContribIdeContri

    ''' <summary>
    ''' As a Byte, tpInsc is always written and is 0 when never set. Reading non-numeric text or a
    ''' value outside 0 to 255 makes deserialization fail.
    ''' </summary>
    Private tpInscField As Byte

    ''' <summary>
    ''' Keeping the inscription number as a String preserves any leading zeros that a numeric type
    ''' would drop.
    ''' </summary>
    Private nrInscField As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property tpInsc() As Byte
        Get
            Return Me.tpInscField
        End Get
        Set
            Me.tpInscField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
    Public Property nrInsc() As String
        Get
            Return Me.nrInscField
        End Get
        Set
            Me.nrInscField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
 System.SerializableAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_05_01")>
Public Class ReinfEvtTotalContribIdeEvento

    ''' <summary>
    ''' perApur stays a String, so the period text is kept exactly as received and no date parsing
    ''' happens here.
    ''' </summary>
    Private perApurField As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property perApur() As String
        Get
            Return Me.perApurField
        End Get
        Set
            Me.perApurField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
 System.SerializableAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_05_01")>
Public Class ReinfEvtTotalContribIdeRecRetorno

    ''' <summary>
    ''' This is the TStatus from Eventos.Classes.Tipos, not the TStatus declared for the batch
    ''' reply. The two share a name but are different types and cannot be swapped.
    ''' </summary>
    Private ideStatusField As Eventos.Classes.Tipos.TStatus

    Public Sub New()
        MyBase.New()
        Me.ideStatusField = New Eventos.Classes.Tipos.TStatus()
    End Sub

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property ideStatus() As Eventos.Classes.Tipos.TStatus
        Get
            Return Me.ideStatusField
        End Get
        Set
            Me.ideStatusField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
 System.SerializableAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_05_01")>
Public Class ReinfEvtTotalContribInfoTotalContrib

    Private nrRecArqBaseField As String

    ''' <summary>
    ''' Like the Byte fields, this UInt32 is always written and defaults to 0. A negative or
    ''' non-numeric value in the reply fails deserialization.
    ''' </summary>
    Private indExistInfoField As UInt32

    Private identEscritDCTFField As String

    ''' <summary>
    ''' RTom, RPrest, RRecRepAD, RComl and RCPRB are flattened lists: each item is a sibling element
    ''' with the given name and no wrapper. For example, two RTom items appear as two consecutive
    ''' RTom elements between identEscritDCTF and any RPrest elements.
    ''' </summary>
    Private rTomField As List(Of ReinfEvtTotalContribInfoTotalContribRTom)

    Private rPrestField As List(Of ReinfEvtTotalContribInfoTotalContribRPrest)

    Private rRecRepADField As List(Of ReinfEvtTotalContribInfoTotalContribRRecRepAD)

    Private rComlField As List(Of ReinfEvtTotalContribInfoTotalContribRComl)

    Private rCPRBField As List(Of ReinfEvtTotalContribInfoTotalContribRCPRB)

    ''' <summary>
    ''' Lists are created empty here, so a totals block with none of these groups still exposes five
    ''' empty lists. Serializing such a block writes no group elements at all.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.rCPRBField = New List(Of ReinfEvtTotalContribInfoTotalContribRCPRB)()
        Me.rComlField = New List(Of ReinfEvtTotalContribInfoTotalContribRComl)()
        Me.rRecRepADField = New List(Of ReinfEvtTotalContribInfoTotalContribRRecRepAD)()
        Me.rPrestField = New List(Of ReinfEvtTotalContribInfoTotalContribRPrest)()
        Me.rTomField = New List(Of ReinfEvtTotalContribInfoTotalContribRTom)()
    End Sub

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property nrRecArqBase() As String
        Get
            Return Me.nrRecArqBaseField
        End Get
        Set
            Me.nrRecArqBaseField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
    Public Property indExistInfo() As UInt32
        Get
            Return Me.indExistInfoField
        End Get
        Set
            Me.indExistInfoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
    Public Property identEscritDCTF() As String
        Get
            Return Me.identEscritDCTFField
        End Get
        Set
            Me.identEscritDCTFField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("RTom", Order:=3)>
    Public Property RTom() As List(Of ReinfEvtTotalContribInfoTotalContribRTom)
        Get
            Return Me.rTomField
        End Get
        Set
            Me.rTomField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("RPrest", Order:=4)>
    Public Property RPrest() As List(Of ReinfEvtTotalContribInfoTotalContribRPrest)
        Get
            Return Me.rPrestField
        End Get
        Set
            Me.rPrestField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("RRecRepAD", Order:=5)>
    Public Property RRecRepAD() As List(Of ReinfEvtTotalContribInfoTotalContribRRecRepAD)
        Get
            Return Me.rRecRepADField
        End Get
        Set
            Me.rRecRepADField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("RComl", Order:=6)>
    Public Property RComl() As List(Of ReinfEvtTotalContribInfoTotalContribRComl)
        Get
            Return Me.rComlField
        End Get
        Set
            Me.rComlField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("RCPRB", Order:=7)>
    Public Property RCPRB() As List(Of ReinfEvtTotalContribInfoTotalContribRCPRB)
        Get
            Return Me.rCPRBField
        End Get
        Set
            Me.rCPRBField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
 System.SerializableAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_05_01")>
Public Class ReinfEvtTotalContribInfoTotalContribRComl

    ''' <summary>
    ''' The code, the amount and the suspended amount all stay as strings. An amount such as 1500.00
    ''' reaches the caller as the text "1500.00", and the caller chooses how to parse it.
    ''' </summary>
    Private cRComlField As String

    Private vlrCRComlField As String

    Private vlrCRComlSuspField As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property CRComl() As String
        Get
            Return Me.cRComlField
        End Get
        Set
            Me.cRComlField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
    Public Property vlrCRComl() As String
        Get
            Return Me.vlrCRComlField
        End Get
        Set
            Me.vlrCRComlField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
    Public Property vlrCRComlSusp() As String
        Get
            Return Me.vlrCRComlSuspField
        End Get
        Set
            Me.vlrCRComlSuspField = value
        End Set
    End Property
End Class

''' <summary>
''' As in RComl, the string fields are not pre-created. A reply without vlrCRCPRBSusp leaves that
''' property Nothing, so check for Nothing before converting.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
 System.SerializableAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_05_01")>
Public Class ReinfEvtTotalContribInfoTotalContribRCPRB

    Private cRCPRBField As String

    Private vlrCRCPRBField As String

    Private vlrCRCPRBSuspField As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property CRCPRB() As String
        Get
            Return Me.cRCPRBField
        End Get
        Set
            Me.cRCPRBField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
    Public Property vlrCRCPRB() As String
        Get
            Return Me.vlrCRCPRBField
        End Get
        Set
            Me.vlrCRCPRBField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
    Public Property vlrCRCPRBSusp() As String
        Get
            Return Me.vlrCRCPRBSuspField
        End Get
        Set
            Me.vlrCRCPRBSuspField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
 System.SerializableAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_05_01")>
Public Class ReinfEvtTotalContribInfoTotalContribRPrest

    ''' <summary>
    ''' tpInscTomador and nrInscTomador mirror tpInsc and nrInsc in ideContri, with the same default
    ''' of 0 for the Byte when its element is absent.
    ''' </summary>
    Private tpInscTomadorField As Byte

    Private nrInscTomadorField As String

    Private vlrTotalBaseRetField As String

    Private vlrTotalRetPrincField As String

    Private vlrTotalRetAdicField As String

    Private vlrTotalNRetPrincField As String

    Private vlrTotalNRetAdicField As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property tpInscTomador() As Byte
        Get
            Return Me.tpInscTomadorField
        End Get
        Set
            Me.tpInscTomadorField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
    Public Property nrInscTomador() As String
        Get
            Return Me.nrInscTomadorField
        End Get
        Set
            Me.nrInscTomadorField = value
        End Set
    End Property

    ''' <summary>
    ''' Order values 2 to 6 fix the sequence of the five amount elements: base, then retained
    ''' principal, retained additional, not-retained principal and not-retained additional.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
    Public Property vlrTotalBaseRet() As String
        Get
            Return Me.vlrTotalBaseRetField
        End Get
        Set
            Me.vlrTotalBaseRetField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
    Public Property vlrTotalRetPrinc() As String
        Get
            Return Me.vlrTotalRetPrincField
        End Get
        Set
            Me.vlrTotalRetPrincField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
    Public Property vlrTotalRetAdic() As String
        Get
            Return Me.vlrTotalRetAdicField
        End Get
        Set
            Me.vlrTotalRetAdicField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=5)>
    Public Property vlrTotalNRetPrinc() As String
        Get
            Return Me.vlrTotalNRetPrincField
        End Get
        Set
            Me.vlrTotalNRetPrincField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=6)>
    Public Property vlrTotalNRetAdic() As String
        Get
            Return Me.vlrTotalNRetAdicField
        End Get
        Set
            Me.vlrTotalNRetAdicField = value
        End Set
    End Property
End Class

''' <summary>
''' Holds one code with its amount and suspended amount for the RRecRepAD group. No totals across
''' items or groups are computed here.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
 System.SerializableAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_05_01")>
Public Class ReinfEvtTotalContribInfoTotalContribRRecRepAD

    Private cRRecRepADField As String

    Private vlrCRRecRepADField As String

    Private vlrCRRecRepADSuspField As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property CRRecRepAD() As String
        Get
            Return Me.cRRecRepADField
        End Get
        Set
            Me.cRRecRepADField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
    Public Property vlrCRRecRepAD() As String
        Get
            Return Me.vlrCRRecRepADField
        End Get
        Set
            Me.vlrCRRecRepADField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
    Public Property vlrCRRecRepADSusp() As String
        Get
            Return Me.vlrCRRecRepADSuspField
        End Get
        Set
            Me.vlrCRRecRepADSuspField = value
        End Set
    End Property
End Class

''' <summary>
''' An RTom item identifies a provider by cnpjPrestador and CNO and nests its per-code values as
''' infoCRTom elements directly inside it. The constructor's empty list means an RTom without
''' infoCRTom still gives an empty list.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
 System.SerializableAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_05_01")>
Public Class ReinfEvtTotalContribInfoTotalContribRTom

    Private cnpjPrestadorField As String

    Private cNOField As String

    Private vlrTotalBaseRetField As String

    Private infoCRTomField As List(Of ReinfEvtTotalContribInfoTotalContribRTomInfoCRTom)

    Public Sub New()
        MyBase.New()
        Me.infoCRTomField = New List(Of ReinfEvtTotalContribInfoTotalContribRTomInfoCRTom)()
    End Sub

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property cnpjPrestador() As String
        Get
            Return Me.cnpjPrestadorField
        End Get
        Set
            Me.cnpjPrestadorField = value
        End Set
    End Property

    ''' <summary>
    ''' With no explicit element name, the property name CNO is the element name. The backing
    ''' field's different casing does not matter to the serializer.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
    Public Property CNO() As String
        Get
            Return Me.cNOField
        End Get
        Set
            Me.cNOField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
    Public Property vlrTotalBaseRet() As String
        Get
            Return Me.vlrTotalBaseRetField
        End Get
        Set
            Me.vlrTotalBaseRetField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("infoCRTom", Order:=3)>
    Public Property infoCRTom() As List(Of ReinfEvtTotalContribInfoTotalContribRTomInfoCRTom)
        Get
            Return Me.infoCRTomField
        End Get
        Set
            Me.infoCRTomField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
 System.SerializableAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_05_01")>
Public Class ReinfEvtTotalContribInfoTotalContribRTomInfoCRTom

    Private cRTomField As String

    Private vlrCRTomField As String

    Private vlrCRTomSuspField As String

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property CRTom() As String
        Get
            Return Me.cRTomField
        End Get
        Set
            Me.cRTomField = value
        End Set
    End Property

    ''' <summary>
    ''' These property names start with an uppercase V, while the other groups use a lowercase vlr.
    ''' Element names follow property names case-sensitively, so renaming a property here stops the
    ''' matching element from being read.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
    Public Property VlrCRTom() As String
        Get
            Return Me.vlrCRTomField
        End Get
        Set
            Me.vlrCRTomField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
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
