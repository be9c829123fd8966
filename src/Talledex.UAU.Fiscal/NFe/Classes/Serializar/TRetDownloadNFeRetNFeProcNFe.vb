' Carries the procNFe element of a download response by keeping its child as an untyped XML node.
' This preserves the document content without a class for each field, together with the schema
' attribute read from the same element.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.ComponentModel


Namespace NFe.Classes.Serializar

    <Serializable(), _
    System.CodeDom.Compiler.GeneratedCode("xsd", "2.0.50727.3038"), _
    System.Diagnostics.DebuggerStepThrough(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlType(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/nfe"), _
    System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TRetDownloadNFeRetNFeProcNFe
        Inherits Object
        Private anyField As XmlElement

        Private schemaField As String

        ''' <summary>
        ''' The child element of procNFe lands here as a DOM node; callers read it, for example
        ''' through OuterXml, to get the document text.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyElement()> _
        Public Property Any() As XmlElement
            Get
                Return Me.anyField
            End Get
            Set(ByVal value As XmlElement)
                Me.anyField = value
            End Set
        End Property

        ''' <summary>
        ''' schema is read from and written to an attribute on procNFe itself, not on the child held
        ''' in Any.
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute()> _
        Public Property schema() As String
            Get
                Return Me.schemaField
            End Get
            Set(ByVal value As String)
                Me.schemaField = value
            End Set
        End Property
    End Class

End Namespace
