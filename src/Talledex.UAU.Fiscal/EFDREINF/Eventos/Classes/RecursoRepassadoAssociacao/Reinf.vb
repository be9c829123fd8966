Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.RecursoRepassadoAssociacao
    ''' <summary>
    ''' Root of the funds passed on by a sports association (R-2040) message, written in the evtRecursoRepassadoAssociacao v2_01_02 namespace. The event element is
    ''' created here; the signature goes in the XML-DSig namespace and is left out while Nothing.
    ''' </summary>
    <Serializable(),
    System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
    System.ComponentModel.DesignerCategory("code"),
    XmlType(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRecursoRepassadoAssociacao/v2_01_02"),
    XmlRoot([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtRecursoRepassadoAssociacao/v2_01_02", IsNullable:=False)>
    Public Class Reinf
        Public Sub New()
            evtRecursoRepassadoAssociacaoSpecified = False
        End Sub
#Region "Propriedades"
        Public Property evtAssocDespRep() As ReinfEvtAssocDespRep = New ReinfEvtAssocDespRep()
        <XmlElement([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
        Public Property Signature() As Certificado.SignatureType
        <XmlIgnore()>
        Public Property evtRecursoRepassadoAssociacaoSpecified() As Boolean
#End Region
    End Class
End Namespace
