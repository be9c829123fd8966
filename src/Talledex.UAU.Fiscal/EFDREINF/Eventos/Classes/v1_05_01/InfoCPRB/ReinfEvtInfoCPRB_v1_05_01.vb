' Defines the root element of the CPRB information event in its schema namespace, with the event
' body beneath it. Reinf holds the event and an XML digital signature. ReinfEvtCPRB holds the
' identification parts, the CPRB data and an id attribute. Each part of the body is gated by an
' XmlIgnore'd ...Specified flag that the constructors clear, so the caller must set a flag to True
' for its part to appear.
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Namespace EFDREINF.Eventos.Classes.v1_05_01.InfoCPRB
    <Serializable(),
    System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
    System.ComponentModel.DesignerCategory("code"),
    XmlType(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtInfoCPRB/v1_05_01"),
    XmlRoot([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtInfoCPRB/v1_05_01", IsNullable:=False)>
    Public Class Reinf
        Public Sub New()
            evtCPRBSpecified = False
        End Sub
#Region "Propriedades"
        ''' <summary>
        ''' The event object exists from construction, but evtCPRBSpecified starts False, so the
        ''' serializer skips it until that flag is set. Signature has no flag and is written
        ''' whenever it is non-null.
        ''' </summary>
        Public Property evtCPRB() As ReinfEvtCPRB = New ReinfEvtCPRB()
        <XmlElement([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
        Public Property Signature() As Certificado.SignatureType
        <XmlIgnore()>
        Public Property evtCPRBSpecified() As Boolean
#End Region
    End Class
    <Serializable(),
    System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
    System.ComponentModel.DesignerCategory("code")>
    Public Class ReinfEvtCPRB
        Public Sub New()
            ideEventoSpecified = False
            ideContriSpecified = False
            infoCPRBSpecified = False
            idSpecified = False
        End Sub
#Region "Propriedades"
        Public Property ideEvento() As TIdeEventoRecibo
        <XmlIgnore()> Public Property ideEventoSpecified() As Boolean
        Public Property ideContri() As TIdeContribuinte
        <XmlIgnore()> Public Property ideContriSpecified() As Boolean
        Public Property infoCPRB() As ReinfEvtCPRBInfoCPRB
        <XmlIgnore()> Public Property infoCPRBSpecified() As Boolean
        <XmlAttribute(DataType:="ID")>
        Public Property id() As String
        <XmlIgnore>
        Public Property idSpecified As Boolean
#End Region
    End Class
End Namespace
