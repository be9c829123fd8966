' Describes the evtTotalContrib v1_03_02 return so that XmlSerializer can read or write it. Reinf
' holds the event and an XML-DSig Signature. ReinfEvtTotalContrib nests the period, the
' contributor identification, a return status, processing data and the contributor totals, in a
' fixed Order of 0 to 4. Every constructor creates its child objects, so a deserialized tree has
' no Nothing sections even when the XML omits them, and a newly built tree is fully populated with
' empty parts.
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos
Imports Talledex.UAU.Fiscal.Certificado

Namespace EFDREINF.Comunicacao.v1_3_2.RetornoTotalizadorContribuinte

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
System.SerializableAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_03_02"), _
System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_03_02", IsNullable:=False)> _
Public Class Reinf

    Private evtTotalContribField As ReinfEvtTotalContrib

    Private signatureField As SignatureType

#Region "Propriedades"
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property evtTotalContrib() As ReinfEvtTotalContrib
        Get
            Return Me.evtTotalContribField
        End Get
        Set
            Me.evtTotalContribField = value
        End Set
    End Property

    ''' <summary>
    ''' The Signature element is placed in the XML-DSig namespace rather than the evtTotalContrib
    ''' one, and it comes after the event at Order 1.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#", Order:=1)> _
    Public Property Signature() As SignatureType
        Get
            Return Me.signatureField
        End Get
        Set
            Me.signatureField = value
        End Set
    End Property
#End Region

#Region "Métodos"
    Public Sub New()
        MyBase.New()

        ' Because the signature object is never Nothing after construction, serializing a new
        ' Reinf always writes a Signature element, even when nothing was signed.
        Me.signatureField = New SignatureType()
        Me.evtTotalContribField = New ReinfEvtTotalContrib
    End Sub

#End Region
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
System.SerializableAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_03_02")> _
Public Class ReinfEvtTotalContrib

    Private ideEventoField As ReinfEvtTotalContribIdeEvento

    Private ideContriField As ReinfEvtTotalContribIdeContri

    Private ideRecRetornoField As ReinfEvtTotalContribIdeRecRetorno

    Private infoRecEvField As TDadosProcessamentoEvento

    Private infoTotalContribField As ReinfEvtTotalContribInfoTotalContrib

    Private idField As String

#Region "Propriedades"
    <Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property ideEvento() As ReinfEvtTotalContribIdeEvento
        Get
            Return Me.ideEventoField
        End Get
        Set
            Me.ideEventoField = value
        End Set
    End Property

    <Xml.Serialization.XmlElementAttribute(Order:=1)> _
    Public Property ideContri() As ReinfEvtTotalContribIdeContri
        Get
            Return Me.ideContriField
        End Get
        Set
            Me.ideContriField = value
        End Set
    End Property

    <Xml.Serialization.XmlElementAttribute(Order:=2)> _
    Public Property ideRecRetorno() As ReinfEvtTotalContribIdeRecRetorno
        Get
            Return Me.ideRecRetornoField
        End Get
        Set
            Me.ideRecRetornoField = value
        End Set
    End Property

    ''' <summary>
    ''' infoRecEv uses TDadosProcessamentoEvento rather than a type declared here, so that type
    ''' defines the layout of this element.
    ''' </summary>
    <Xml.Serialization.XmlElementAttribute(Order:=3)> _
    Public Property infoRecEv() As TDadosProcessamentoEvento
        Get
            Return Me.infoRecEvField
        End Get
        Set
            Me.infoRecEvField = value
        End Set
    End Property

    <Xml.Serialization.XmlElementAttribute(Order:=4)> _
    Public Property infoTotalContrib() As ReinfEvtTotalContribInfoTotalContrib
        Get
            Return Me.infoTotalContribField
        End Get
        Set
            Me.infoTotalContribField = value
        End Set
    End Property

    ''' <summary>
    ''' id is an xs:ID attribute on evtTotalContrib, held as text and left Nothing until a read
    ''' assigns it.
    ''' </summary>
    <Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
#End Region

#Region "Métodos"
    Public Sub New()
        MyBase.New()

        ' The constructor fills all five child elements, so code that reads infoTotalContrib or
        ' ideRecRetorno after deserialization never meets a null section, though the values inside
        ' may be empty.
        Me.infoTotalContribField = New ReinfEvtTotalContribInfoTotalContrib()
        Me.infoRecEvField = New TDadosProcessamentoEvento()
        Me.ideRecRetornoField = New ReinfEvtTotalContribIdeRecRetorno()
        Me.ideContriField = New ReinfEvtTotalContribIdeContri()
        Me.ideEventoField = New ReinfEvtTotalContribIdeEvento()

    End Sub

#End Region
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
System.SerializableAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_03_02")> _
Public Class ReinfEvtTotalContribIdeContri

    Private tpInscField As Byte

    Private nrInscField As String

#Region "Propriedades"
    ''' <summary>
    ''' As a Byte value type with no Specified flag, tpInsc is always written: a new object writes
    ''' 0, and reading text above 255 or non-numeric text throws.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property tpInsc() As Byte
        Get
            Return Me.tpInscField
        End Get
        Set
            Me.tpInscField = value
        End Set
    End Property

    ''' <summary>
    ''' Held as a String so that leading zeros of the registration number are kept.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
    Public Property nrInsc() As String
        Get
            Return Me.nrInscField
        End Get
        Set
            Me.nrInscField = value
        End Set
    End Property
#End Region

End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
System.SerializableAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_03_02")> _
Public Class ReinfEvtTotalContribIdeEvento

    Private perApurField As String

#Region "Propriedades"
    ''' <summary>
    ''' perApur is text, so the period is kept exactly as sent, with no date parsing or format check
    ''' here.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property perApur() As String
        Get
            Return Me.perApurField
        End Get
        Set
            Me.perApurField = value
        End Set
    End Property

#End Region

End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"), _
System.SerializableAttribute(), _
System.ComponentModel.DesignerCategoryAttribute("code"), _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotalContrib/v1_03_02")> _
Public Class ReinfEvtTotalContribIdeRecRetorno

    Private ideStatusField As TStatus

#Region "Propriedades"
    ''' <summary>
    ''' ideStatus is the only child of ideRecRetorno and starts as a new TStatus, so its fields can
    ''' be read without a null check.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property ideStatus() As TStatus
        Get
            Return Me.ideStatusField
        End Get
        Set
            Me.ideStatusField = value
        End Set
    End Property
#End Region

#Region "Métodos"
    Public Sub New()
        MyBase.New()

        Me.ideStatusField = New TStatus()

    End Sub
#End Region
End Class

End Namespace
