' Maps the XML Signature Transform element for XmlSerializer. The Algorithm URI becomes an
' attribute, mixed text goes to Text, and child elements go to Items.
Imports System.Xml.Serialization

Namespace REINF.Comunicacao.RetornoLoteEventos

  <System.SerializableAttribute()> _
  <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0")> _
  <System.ComponentModel.DesignerCategoryAttribute("code")> _
  <XmlTypeAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")> _
  Public Class TransformType

    Private itemsField As List(Of Object)

    Private textField As List(Of String)

    Private algorithmField As String

    ''' <summary>
    ''' Both lists start empty, so deserialization and callers can add entries without null checks.
    ''' </summary>
    Public Sub New()
      Me.textField = New List(Of String)()
      Me.itemsField = New List(Of Object)()
    End Sub

    ''' <summary>
    ''' XPath children become String entries, and any other child element is kept as a raw
    ''' XmlElement.
    ''' </summary>
    <XmlAnyElement(Order:=0)>
    <XmlElement("XPath", GetType(String), Order:=0)>
    Public Property Items() As List(Of Object)
      Get
        Return Me.itemsField
      End Get
      Set
        Me.itemsField = value
      End Set
    End Property

    <XmlText()>
    Public Property Text() As List(Of String)
      Get
        Return Me.textField
      End Get
      Set
        Me.textField = value
      End Set
    End Property

    <XmlAttribute(DataType:="anyURI")>
    Public Property Algorithm() As String
      Get
        Return Me.algorithmField
      End Get
      Set
        Me.algorithmField = value
      End Set
    End Property
  End Class

End Namespace
