' Forms a top-level object made of three child objects and an id that is written as an XML
' attribute. XmlSerializer turns each child into a nested element. Each member has an XmlIgnore'd
' ...Specified flag that the serializer checks before writing, and the constructor leaves every
' flag False. Building a complete instance therefore means assigning each child and id and also
' switching on the matching flag.
Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Web.Services.Protocols
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Namespace EFDREINF.Eventos.Classes.Exclusao
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtExclusao

    ''' <summary>
    ''' The type comes from the shared Tipos namespace, so the content of this element is defined by
    ''' TIdeEvento's members.
    ''' </summary>
    Private _ideEvento As TIdeEvento

    Private _ideEventoSpecified As Boolean

    Private _ideContri As TIdeContribuinte

    Private _ideContriSpecified As Boolean

    Private _infoExclusao As ReinfEvtExclusaoInfoExclusao

    Private _infoExclusaoSpecified As Boolean

    Private _id As String

    Private _idSpecified As Boolean

    ''' <summary>
    ''' An instance built here and serialized without further setup yields the root element with no
    ''' children and no id attribute.
    ''' </summary>
    Public Sub New()
        Me.ideEventoSpecified = False
        Me.ideContriSpecified = False
        Me.infoExclusaoSpecified = False
        Me.idSpecified = False
    End Sub

    ''' <summary>
    ''' Assigning a child object does not make it appear in the output; ideEventoSpecified must also
    ''' be True. A Nothing child with the flag True still produces no element.
    ''' </summary>
    Public Property ideEvento() As TIdeEvento
        Get
            Return Me._ideEvento
        End Get
        Set
            Me._ideEvento = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ideEventoSpecified() As Boolean
        Get
            Return Me._ideEventoSpecified
        End Get
        Set
            Me._ideEventoSpecified = value
        End Set
    End Property

    Public Property ideContri() As TIdeContribuinte
        Get
            Return Me._ideContri
        End Get
        Set
            Me._ideContri = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ideContriSpecified() As Boolean
        Get
            Return Me._ideContriSpecified
        End Get
        Set
            Me._ideContriSpecified = value
        End Set
    End Property

    Public Property infoExclusao() As ReinfEvtExclusaoInfoExclusao
        Get
            Return Me._infoExclusao
        End Get
        Set
            Me._infoExclusao = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property infoExclusaoSpecified() As Boolean
        Get
            Return Me._infoExclusaoSpecified
        End Get
        Set
            Me._infoExclusaoSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' DataType ID makes id an attribute of the xs:ID schema type rather than a child element. With
    ''' idSpecified False, the attribute is left off the root entirely.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
    Public Property id() As String
        Get
            Return Me._id
        End Get
        Set
            Me._id = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property idSpecified() As Boolean
        Get
            Return Me._idSpecified
        End Get
        Set
            Me._idSpecified = value
        End Set
    End Property
End Class
End Namespace
