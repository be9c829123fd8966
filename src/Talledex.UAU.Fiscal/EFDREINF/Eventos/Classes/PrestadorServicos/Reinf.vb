Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.PrestadorServicos
    ''' <summary>
    ''' Root of the services rendered (R-2020) message, written in the evtPrestadorServicos v2_01_02 namespace. The event element is
    ''' created here; the signature goes in the XML-DSig namespace and is left out while Nothing.
    ''' </summary>
    <Serializable(),
    System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
    System.ComponentModel.DesignerCategory("code"),
    XmlType(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtPrestadorServicos/v2_01_02"),
    XmlRoot([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtPrestadorServicos/v2_01_02", IsNullable:=False)>
    Public Class Reinf
        Public Sub New()
            evtServPrestSpecified = False
        End Sub
#Region "Propriedades"
        Public Property evtServPrest() As ReinfEvtServPrest = New ReinfEvtServPrest()
        <XmlElement([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
        Public Property Signature() As Certificado.SignatureType
        <XmlIgnore()>
        Public Property evtServPrestSpecified() As Boolean
#End Region
    End Class
End Namespace
