' Wraps one event inside a batch reply in the retornoLoteEventos v2_01_02 namespace: the event XML
' is held whole as one element, and id is an attribute. Used as a root, the type is nullable, so
' serializing Nothing writes an element marked xsi:nil instead of omitting it.
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.v2_1_2.RetornoLoteEventos

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_02"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v2_01_02", IsNullable:=True)> _
    Public Class TArquivoReinf

        Private anyField As System.Xml.XmlElement

        Private idField As String

        ''' <summary>
        ''' With no name given, a child element of any name or namespace is captured here as one
        ''' node.
        ''' </summary>
        <System.Xml.Serialization.XmlAnyElementAttribute(Order:=0)> _
        Public Property Any() As System.Xml.XmlElement
            Get
                Return Me.anyField
            End Get
            Set(ByVal value As System.Xml.XmlElement)
                Me.anyField = value
            End Set
        End Property

        ''' <summary>
        ''' Matched as the lower-case id attribute, unlike the Id attribute used by the async types,
        ''' and declared as xs:ID.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set(ByVal value As String)
                Me.idField = value
            End Set
        End Property
    End Class
End Namespace
