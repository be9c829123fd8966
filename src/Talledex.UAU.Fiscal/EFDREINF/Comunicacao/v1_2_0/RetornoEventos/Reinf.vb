' Root of the event-return document in the retornoEvento namespace. The single retornoEvento child
' is created on construction, and XmlSerializer fills it when it reads a response.
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.v1_2_0.RetornoEventos

    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    <XmlType(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoEvento/v1_02_00")>
    <XmlRoot(Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoEvento/v1_02_00", IsNullable:=False)>
    Public Class Reinf
        <XmlElement(Order:=0)>
        Public Property retornoEvento As New ReinfRetornoEvento

    End Class
End Namespace
