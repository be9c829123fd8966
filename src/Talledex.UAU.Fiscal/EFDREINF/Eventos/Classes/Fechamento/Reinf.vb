Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.Fechamento
    ''' <summary>
    ''' Root of the periodic events closing (R-2099) message, written in the evtFechamento v2_01_02 namespace. The event element is
    ''' created here; the signature goes in the XML-DSig namespace and is left out while Nothing.
    ''' </summary>
    <Serializable(),
    System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
    System.ComponentModel.DesignerCategory("code"),
    XmlType(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtFechamento/v2_01_02"),
    XmlRoot([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtFechamento/v2_01_02", IsNullable:=False)>
    Public Class Reinf
#Region "Propriedades"
        Public Property evtFechaEvPer() As ReinfEvtFechaEvPer = New ReinfEvtFechaEvPer()
        <XmlElement([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
        Public Property Signature() As Certificado.SignatureType
#End Region
    End Class
End Namespace
