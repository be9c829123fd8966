' Models one payments event as XML: a periodic event identifier, a taxpayer identifier, a
' beneficiary block and an Id attribute. Each value is paired with a Boolean ...Specified
' property. XmlSerializer pairs these by naming convention. When writing, it emits a member only
' while that member's flag is True. When reading, it sets the flag to True for each element or
' attribute it finds. The constructor clears every flag, so a caller must assign a value and then
' set its flag. If the flag stays False, the value is left out of the XML.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_05_01.PagamentosDiversos
<Serializable(), System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"), System.ComponentModel.DesignerCategory("code")>
Public Class ReinfEvtPgtosDivs

    Private _ideEvento As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeEventoPeriodico
    Private _ideEventoSpecified As Boolean

    Private _ideContri As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte
    Private _ideContriSpecified As Boolean

    Private _ideBenef As ReinfEvtPgtosDivsIdeBenef
    Private _ideBenefSpecified As Boolean

    Private _Id As String
    Private _IdSpecified As Boolean

    ''' <summary>
    ''' Clears all four flags. A new instance therefore serializes as an element with no children
    ''' and no Id attribute until the caller turns flags on.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.ideEventoSpecified = False
        Me.ideContriSpecified = False
        Me.ideBenefSpecified = False
        Me.IdSpecified = False
    End Sub

    Public Property ideEvento() As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeEventoPeriodico
        Get
            Return Me._ideEvento
        End Get
        Set
            Me._ideEvento = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore stops the serializer from writing this flag as an element of its own. It still
    ''' works as the on/off switch for ideEvento through the Specified naming convention.
    ''' </summary>
    <XmlIgnoreAttribute()>
    Public Property ideEventoSpecified() As Boolean
        Get
            Return Me._ideEventoSpecified
        End Get
        Set
            Me._ideEventoSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Like the other members, this is written only when its flag is True. If ideContriSpecified is
    ''' left False, an assigned taxpayer identifier is silently dropped from the output.
    ''' </summary>
    Public Property ideContri() As Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TIdeContribuinte
        Get
            Return Me._ideContri
        End Get
        Set
            Me._ideContri = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property ideContriSpecified() As Boolean
        Get
            Return Me._ideContriSpecified
        End Get
        Set
            Me._ideContriSpecified = value
        End Set
    End Property

    Public Property ideBenef() As ReinfEvtPgtosDivsIdeBenef
        Get
            Return Me._ideBenef
        End Get
        Set
            Me._ideBenef = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property ideBenefSpecified() As Boolean
        Get
            Return Me._ideBenefSpecified
        End Get
        Set
            Me._ideBenefSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Written as an attribute, not a child element. Its schema type is xs:ID, which allows only
    ''' NCName values: no spaces and no leading digit.
    ''' </summary>
    <XmlAttributeAttribute(DataType:="ID")>
    Public Property Id() As String
        Get
            Return Me._Id
        End Get
        Set
            Me._Id = value
        End Set
    End Property

    ''' <summary>
    ''' Must be True for the Id attribute to be written, even when Id already holds a value. After
    ''' reading, it is True only if the attribute was present.
    ''' </summary>
    <XmlIgnoreAttribute()>
    Public Property IdSpecified() As Boolean
        Get
            Return Me._IdSpecified
        End Get
        Set
            Me._IdSpecified = value
        End Set
    End Property

End Class
End Namespace
