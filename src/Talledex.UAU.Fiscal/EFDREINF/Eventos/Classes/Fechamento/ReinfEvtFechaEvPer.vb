' Forms a top-level object made of four child objects and an id attribute. XmlSerializer writes
' each child as a nested element and the id as an attribute of the root. Every member is gated by
' an XmlIgnore'd ...Specified flag that the constructor sets False. A caller must assign each part
' and turn on its flag for it to appear, and deserializing sets the flags for whatever parts the
' document contained.
Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Web.Services.Protocols
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Namespace EFDREINF.Eventos.Classes.Fechamento
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtFechaEvPer

    ''' <summary>
    ''' The type is the shared TIdeEventoPeriodico, so the fields inside this element come from that
    ''' class's members.
    ''' </summary>
    Private _ideEvento As TIdeEventoPeriodico

    Private _ideEventoSpecified As Boolean

    Private _ideContri As TIdeContribuinte

    Private _ideContriSpecified As Boolean

    ''' <summary>
    ''' ideRespInf uses its own nested class, unlike ideContri, which reuses the shared
    ''' TIdeContribuinte.
    ''' </summary>
    Private _ideRespInf As ReinfEvtFechaEvPerIdeRespInf

    Private _ideRespInfSpecified As Boolean

    Private _infoFech As ReinfEvtFechaEvPerInfoFech

    Private _infoFechSpecified As Boolean

    Private _id As String

    Private _idSpecified As Boolean

    ''' <summary>
    ''' A new instance therefore serializes as a bare root element, with no children and no id.
    ''' </summary>
    Public Sub New()
        Me.ideEventoSpecified = False
        Me.ideContriSpecified = False
        Me.ideRespInfSpecified = False
        Me.infoFechSpecified = False
        Me.idSpecified = False
    End Sub

    Public Property ideEvento() As TIdeEventoPeriodico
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

    Public Property ideRespInf() As ReinfEvtFechaEvPerIdeRespInf
        Get
            Return Me._ideRespInf
        End Get
        Set
            Me._ideRespInf = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ideRespInfSpecified() As Boolean
        Get
            Return Me._ideRespInfSpecified
        End Get
        Set
            Me._ideRespInfSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning infoFech without setting infoFechSpecified leaves it out of the output. A Nothing
    ''' value with the flag True also writes nothing.
    ''' </summary>
    Public Property infoFech() As ReinfEvtFechaEvPerInfoFech
        Get
            Return Me._infoFech
        End Get
        Set
            Me._infoFech = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property infoFechSpecified() As Boolean
        Get
            Return Me._infoFechSpecified
        End Get
        Set
            Me._infoFechSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' DataType ID marks id as an xs:ID attribute on the root rather than a child element. It is
    ''' omitted when idSpecified is False.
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
