' Holds the cgc string, which XmlSerializer writes as the only child element of the declaration's
' contribuinte element.
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace DMS

    <Serializable()>
    <GeneratedCode("System.Xml", "4.0.30319.18408")>
    <DesignerCategory("code")>
    <XmlType(AnonymousType:=True)>
    <ComClass()>
    Public Class DeclaracaoDeServicoDmsContribuinte

        Private cgcField As String

        ''' <summary>
        ''' If cgc is left as Nothing, the cgc element is omitted from the output.
        ''' </summary>
        <XmlElement(Order:=0)>
        Public Property cgc() As String
            Get
                Return cgcField
            End Get
            Set(value As String)
                cgcField = value
            End Set
        End Property

    End Class
End Namespace
