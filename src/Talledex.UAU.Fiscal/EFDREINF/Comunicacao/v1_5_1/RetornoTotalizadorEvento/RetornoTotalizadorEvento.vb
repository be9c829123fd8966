' Maps the per-event totalizer returned by Reinf, in the evtTotal v1_05_01 namespace, onto objects
' for XmlSerializer. It mirrors the contributor totalizer: a Reinf root holds the evtTotal event
' followed by an xmldsig Signature. The event carries identification, return status, processing
' data and totals in a fixed element order. Constructors pre-create every child object, so a reply
' missing an element keeps an empty default rather than Nothing.
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.v1_5_1.RetornoTotalizadorEvento

''' <summary>
''' A class also named Reinf lives in the RetornoTotalizadorContribuinte namespace. The namespace
''' keeps them apart, and each class binds only to the XML namespace in its own XmlRoot.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
         System.SerializableAttribute(), _
         System.ComponentModel.DesignerCategoryAttribute("code"), _
         System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_05_01"), _
         System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_05_01", IsNullable:=False)> _
Public Class Reinf

    Private evtTotalField As ReinfEvtTotal

    Private signatureField As Certificado.SignatureType

    ''' <summary>
    ''' Both children are created up front, so a fresh instance serializes both elements, and a
    ''' reply lacking one still has a non-null property.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.signatureField = New Certificado.SignatureType()
        Me.evtTotalField = New ReinfEvtTotal()
    End Sub

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property evtTotal() As ReinfEvtTotal
        Get
            Return Me.evtTotalField
        End Get
        Set
            Me.evtTotalField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#", Order:=1)> _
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
''' Child elements are written and read in Order 0 to 4, ideEvento through infoTotal; id is an
''' attribute outside that sequence.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_05_01")>
Public Class ReinfEvtTotal

    Private ideEventoField As ReinfEvtTotalIdeEvento

    Private ideContriField As ReinfEvtTotalIdeContri

    Private ideRecRetornoField As ReinfEvtTotalIdeRecRetorno

    Private infoRecEvField As ReinfEvtTotalInfoRecEv

    Private infoTotalField As ReinfEvtTotalInfoTotal

    Private idField As String

    ''' <summary>
    ''' Unlike the contributor totalizer, infoRecEv here uses a type of this namespace rather than
    ''' the shared Eventos type.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.infoTotalField = New ReinfEvtTotalInfoTotal()
        Me.infoRecEvField = New ReinfEvtTotalInfoRecEv()
        Me.ideRecRetornoField = New ReinfEvtTotalIdeRecRetorno()
        Me.ideContriField = New ReinfEvtTotalIdeContri()
        Me.ideEventoField = New ReinfEvtTotalIdeEvento()
    End Sub

    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
    Public Property ideEvento() As ReinfEvtTotalIdeEvento
        Get
            Return Me.ideEventoField
        End Get
        Set
            Me.ideEventoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
    Public Property ideContri() As ReinfEvtTotalIdeContri
        Get
            Return Me.ideContriField
        End Get
        Set
            Me.ideContriField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
    Public Property ideRecRetorno() As ReinfEvtTotalIdeRecRetorno
        Get
            Return Me.ideRecRetornoField
        End Get
        Set
            Me.ideRecRetornoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
    Public Property infoRecEv() As ReinfEvtTotalInfoRecEv
        Get
            Return Me.infoRecEvField
        End Get
        Set
            Me.infoRecEvField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
    Public Property infoTotal() As ReinfEvtTotalInfoTotal
        Get
            Return Me.infoTotalField
        End Get
        Set
            Me.infoTotalField = value
        End Set
    End Property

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

End Namespace
