' Models the evtTabProcesso element as an ideEvento block, an ideContri block, an infoProcesso
' block and an id attribute. TIdeEvento and TIdeContribuinte come from the Tipos namespace. Each
' member has an XmlIgnore flag with the Specified suffix that the XmlSerializer honours by name,
' so nothing, not even the id attribute, is written until its flag is set True alongside the
' value.
Imports System.Xml.Serialization
Imports System.CodeDom.Compiler
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.v1_03_02.Tipos

Namespace EFDREINF.Eventos.Classes.v1_03_02.TabelaProcesso
<GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
 System.SerializableAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code")> _
Public Class ReinfEvtTabProcesso
    ''' <summary>
    ''' The three block objects start as Nothing, so the caller must create each one before setting
    ''' its properties.
    ''' </summary>
    Private _ideEvento As TIdeEvento
    Private _ideEventoSpecified As Boolean
    Private _ideContri As TIdeContribuinte
    Private _ideContriSpecified As Boolean
    Private _infoProcesso As ReinfEvtTabProcessoInfoProcesso
    Private _infoProcessoSpecified As Boolean
    Private _id As String
    Private _idSpecified As Boolean

    ''' <summary>
    ''' All four flags start False. A caller who assigns ideEvento but does not also set
    ''' ideEventoSpecified gets XML without that block.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.ideEventoSpecified = False
        Me.ideContriSpecified = False
        Me.infoProcessoSpecified = False
        Me.idSpecified = False
    End Sub

    Public Property ideEvento() As TIdeEvento
        Get
            Return Me._ideEvento
        End Get
        Set
            Me._ideEvento = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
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

    <XmlIgnoreAttribute()> _
    Public Property ideContriSpecified() As Boolean
        Get
            Return Me._ideContriSpecified
        End Get
        Set
            Me._ideContriSpecified = value
        End Set
    End Property

    Public Property infoProcesso() As ReinfEvtTabProcessoInfoProcesso
        Get
            Return Me._infoProcesso
        End Get
        Set
            Me._infoProcesso = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
    Public Property infoProcessoSpecified() As Boolean
        Get
            Return Me._infoProcessoSpecified
        End Get
        Set
            Me._infoProcessoSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Written as an xs:ID-typed attribute on the event element rather than as a child element, so
    ''' idSpecified controls the attribute.
    ''' </summary>
    <XmlAttributeAttribute(DataType:="ID")> _
    Public Property id() As String
        Get
            Return Me._id
        End Get
        Set
            Me._id = value
        End Set
    End Property

    <XmlIgnoreAttribute()> _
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
