' Data classes that XmlSerializer maps to the XML of an exclusion event. ReinfEvtExclusao is the
' root: it holds an event-identification object and a contributor-identification object, both from
' the shared Tipos namespace. It also holds a ReinfEvtExclusaoInfoExclusao and an id written as an
' XML attribute. Three smaller block classes follow with the same pattern: a private field per
' value and a Boolean …Specified flag that the serializer checks before writing it. Every flag
' starts False, so output contains only members whose flags the caller has set.
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.v1_03_02.Tipos

Namespace EFDREINF.Eventos.Classes.v1_03_02.Exclusao
''' <summary>
''' Reinf Exclusao
''' </summary>
<Serializable(),
System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class ReinfEvtExclusao
    Inherits Object

    ''' <summary>
    ''' Child object references start as Nothing; the caller must create and fill them before
    ''' serialization.
    ''' </summary>
    Private _ideEvento As TIdeEvento

    Private _ideContri As TIdeContribuinte

    Private _infoExclusao As ReinfEvtExclusaoInfoExclusao

    ''' <summary>
    ''' Exposed as an XML attribute rather than an element, through the attribute on the id
    ''' property.
    ''' </summary>
    Private _id As String

    ''' <summary>
    ''' Presence flags for the four members above; XmlSerializer writes a member only when its flag
    ''' is True.
    ''' </summary>
    Private _ideEventoSpecified As Boolean

    Private _ideContriSpecified As Boolean

    Private _infoExclusaoSpecified As Boolean

    Private _idSpecified As Boolean

    ''' <summary>
    ''' Restates the Boolean default False so a new event serializes with no child blocks and no id
    ''' attribute.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._ideEventoSpecified = False
        Me._ideContriSpecified = False
        Me._infoExclusaoSpecified = False
        Me._idSpecified = False
    End Sub

    ''' <summary>
    ''' Assigning an object here does not set ideEventoSpecified; without that flag the whole
    ''' identification block is left out.
    ''' </summary>
    Public Property ideEvento() As TIdeEvento
        Get
            Return Me._ideEvento
        End Get
        Set(ByVal value As TIdeEvento)
            Me._ideEvento = Value
        End Set
    End Property

    ''' <summary>
    ''' Marked XmlIgnore so the flag steers serialization without appearing in the XML; set to True
    ''' by the serializer when the element is read.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property ideEventoSpecified() As Boolean
        Get
            Return Me._ideEventoSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._ideEventoSpecified = Value
        End Set
    End Property

    Public Property ideContri() As TIdeContribuinte
        Get
            Return Me._ideContri
        End Get
        Set(ByVal value As TIdeContribuinte)
            Me._ideContri = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property ideContriSpecified() As Boolean
        Get
            Return Me._ideContriSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._ideContriSpecified = Value
        End Set
    End Property

    ''' <summary>
    ''' The nested exclusion block; its own inner values also need their own flags set before they
    ''' reach the XML.
    ''' </summary>
    Public Property infoExclusao() As ReinfEvtExclusaoInfoExclusao
        Get
            Return Me._infoExclusao
        End Get
        Set(ByVal value As ReinfEvtExclusaoInfoExclusao)
            Me._infoExclusao = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property infoExclusaoSpecified() As Boolean
        Get
            Return Me._infoExclusaoSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._infoExclusaoSpecified = Value
        End Set
    End Property

    ''' <summary>
    ''' DataType ID maps the value to an xs:ID attribute, which XML requires to be a name that does
    ''' not start with a digit.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
    Public Property id() As String
        Get
            Return Me._id
        End Get
        Set(ByVal value As String)
            Me._id = Value
        End Set
    End Property

    ''' <summary>
    ''' Gates the id attribute the same way the element flags gate elements.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property idSpecified() As Boolean
        Get
            Return Me._idSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._idSpecified = Value
        End Set
    End Property
End Class


''' <summary>
''' Contributor block holding a numeric type code and a text number, each optional.
''' </summary>
<Serializable()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")>
<System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class ReinfEvtExclusaoIdeContri
    Inherits Object

    ''' <summary>
    ''' UInteger accepts any non-negative 32-bit code; the serializer writes it as decimal text.
    ''' </summary>
    Private _tpInsc As UInteger

    Private _nrInsc As String

    Private _tpInscSpecified As Boolean

    Private _nrInscSpecified As Boolean

    ''' <summary>
    ''' Both flags start False, so an empty block is produced until the caller sets them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tpInscSpecified = False
        Me._nrInscSpecified = False
    End Sub

    Public Property tpInsc() As UInteger
        Get
            Return Me._tpInsc
        End Get
        Set(ByVal value As UInteger)
            Me._tpInsc = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tpInscSpecified() As Boolean
        Get
            Return Me._tpInscSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._tpInscSpecified = Value
        End Set
    End Property

    ''' <summary>
    ''' Kept as String so the serializer writes the characters exactly as given, including any
    ''' leading zeros.
    ''' </summary>
    Public Property nrInsc() As String
        Get
            Return Me._nrInsc
        End Get
        Set(ByVal value As String)
            Me._nrInsc = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property nrInscSpecified() As Boolean
        Get
            Return Me._nrInscSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._nrInscSpecified = Value
        End Set
    End Property
End Class


''' <summary>
''' Event-identification block with two numeric codes and a text field, each gated by its own flag.
''' </summary>
<Serializable()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")>
<System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class ReinfEvtExclusaoIdeEvento
    Inherits Object

    ''' <summary>
    ''' UInteger fields here give a wider range than the Byte fields used for the same-named members
    ''' in the other event file.
    ''' </summary>
    Private _tpAmb As UInteger

    Private _procEmi As UInteger

    Private _verProc As String

    Private _tpAmbSpecified As Boolean

    Private _procEmiSpecified As Boolean

    Private _verProcSpecified As Boolean

    ''' <summary>
    ''' Clears the three flags so none of these elements appear until requested.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tpAmbSpecified = False
        Me._procEmiSpecified = False
        Me._verProcSpecified = False
    End Sub

    Public Property tpAmb() As UInteger
        Get
            Return Me._tpAmb
        End Get
        Set(ByVal value As UInteger)
            Me._tpAmb = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tpAmbSpecified() As Boolean
        Get
            Return Me._tpAmbSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._tpAmbSpecified = Value
        End Set
    End Property

    Public Property procEmi() As UInteger
        Get
            Return Me._procEmi
        End Get
        Set(ByVal value As UInteger)
            Me._procEmi = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property procEmiSpecified() As Boolean
        Get
            Return Me._procEmiSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._procEmiSpecified = Value
        End Set
    End Property

    ''' <summary>
    ''' Free text written verbatim; a Nothing value is omitted even if verProcSpecified is True.
    ''' </summary>
    Public Property verProc() As String
        Get
            Return Me._verProc
        End Get
        Set(ByVal value As String)
            Me._verProc = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property verProcSpecified() As Boolean
        Get
            Return Me._verProcSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._verProcSpecified = Value
        End Set
    End Property
End Class


''' <summary>
''' Block pointing at the event being excluded, made of three text fields that are each optional.
''' </summary>
<Serializable()>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")>
<System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class ReinfEvtExclusaoInfoExclusao
    Inherits Object

    ''' <summary>
    ''' Event type kept as plain text; no check against a list of known types is made here.
    ''' </summary>
    Private _tpEvento As String

    ''' <summary>
    ''' Receipt number copied verbatim into the XML; the class does not relate it to tpEvento.
    ''' </summary>
    Private _nrRecEvt As String

    ''' <summary>
    ''' Period held as String, so its format is whatever the caller supplies, with no date
    ''' conversion.
    ''' </summary>
    Private _perApur As String

    Private _tpEventoSpecified As Boolean

    Private _nrRecEvtSpecified As Boolean

    Private _perApurSpecified As Boolean

    ''' <summary>
    ''' All three flags start False, so callers set each value and its flag before serialization.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tpEventoSpecified = False
        Me._nrRecEvtSpecified = False
        Me._perApurSpecified = False
    End Sub

    Public Property tpEvento() As String
        Get
            Return Me._tpEvento
        End Get
        Set(ByVal value As String)
            Me._tpEvento = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tpEventoSpecified() As Boolean
        Get
            Return Me._tpEventoSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._tpEventoSpecified = Value
        End Set
    End Property

    Public Property nrRecEvt() As String
        Get
            Return Me._nrRecEvt
        End Get
        Set(ByVal value As String)
            Me._nrRecEvt = Value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property nrRecEvtSpecified() As Boolean
        Get
            Return Me._nrRecEvtSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._nrRecEvtSpecified = Value
        End Set
    End Property

    Public Property perApur() As String
        Get
            Return Me._perApur
        End Get
        Set(ByVal value As String)
            Me._perApur = Value
        End Set
    End Property

    ''' <summary>
    ''' Last gate in the block: with it False, perApur is dropped from the output even when a value
    ''' is assigned.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property perApurSpecified() As Boolean
        Get
            Return Me._perApurSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._perApurSpecified = Value
        End Set
    End Property
End Class

End Namespace
