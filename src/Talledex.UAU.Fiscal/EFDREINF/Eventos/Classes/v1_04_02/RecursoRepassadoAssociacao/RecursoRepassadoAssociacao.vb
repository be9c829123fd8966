' Defines the XML-serializable object tree for a transferred-resource event. Reinf is the root and
' holds the evtAssocDespRep event plus an XML digital signature. The event holds ideEvento,
' ideContri and an id attribute; ideContri holds one ideEstab, which holds a list of recursosRep
' entries. Every class except Reinf pairs each member with an XmlIgnore'd Specified flag that
' XmlSerializer checks, so a member is written only while its flag is True. Serializing a Reinf
' walks this tree top-down.
Namespace EFDREINF.Eventos.Classes.v1_04_02.RecursoRepassadoAssociacao
    ''' <summary>
    ''' The root element. It has no Specified flags, so XmlSerializer writes each member whenever it
    ''' is not Nothing and leaves it out when it is Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     Global.System.SerializableAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class Reinf

        Private _evtAssocDespRep As ReinfEvtAssocDespRep

        Private _Signature As Talledex.UAU.Fiscal.Certificado.SignatureType

        ''' <summary>
        ''' Leaves both members Nothing, so a new Reinf serializes as just the root element.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Property evtAssocDespRep() As ReinfEvtAssocDespRep
            Get
                Return _evtAssocDespRep
            End Get
            Set(ByVal value As ReinfEvtAssocDespRep)
                _evtAssocDespRep = value
            End Set
        End Property

        ''' <summary>
        ''' The Namespace argument puts the Signature element in the xmldsig namespace rather than
        ''' the namespace used by the rest of the tree.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")> _
        Public Property Signature() As Talledex.UAU.Fiscal.Certificado.SignatureType
            Get
                Return _Signature
            End Get
            Set(ByVal value As Talledex.UAU.Fiscal.Certificado.SignatureType)
                _Signature = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The event element. Its two child blocks and its id attribute are each written only after
    ''' their own Specified flag is set to True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     Global.System.SerializableAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtAssocDespRep

        Private _ideEvento As ReinfEvtAssocDespRepIdeEvento

        ''' <summary>
        ''' The flag rules even for reference-type children: an assigned ideEvento is still skipped
        ''' while this is False.
        ''' </summary>
        Private _ideEventoSpecified As Boolean

        Private _ideContri As ReinfEvtAssocDespRepIdeContri

        Private _ideContriSpecified As Boolean

        Private _id As String

        Private _idSpecified As Boolean

        ''' <summary>
        ''' All three flags start False, so a new event writes neither child block nor the id
        ''' attribute.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me._ideEventoSpecified = False
            Me._ideContriSpecified = False
            Me._idSpecified = False
        End Sub

        Public Property ideEvento() As ReinfEvtAssocDespRepIdeEvento
            Get
                Return Me._ideEvento
            End Get
            Set(ByVal value As ReinfEvtAssocDespRepIdeEvento)
                Me._ideEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideEventoSpecified() As Boolean
            Get
                Return Me._ideEventoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideEventoSpecified = value
            End Set
        End Property

        Public Property ideContri() As ReinfEvtAssocDespRepIdeContri
            Get
                Return Me._ideContri
            End Get
            Set(ByVal value As ReinfEvtAssocDespRepIdeContri)
                Me._ideContri = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideContriSpecified() As Boolean
            Get
                Return Me._ideContriSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideContriSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as the id attribute of evtAssocDespRep, not as a child element.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property id() As String
            Get
                Return Me._id
            End Get
            Set(ByVal value As String)
                Me._id = value
            End Set
        End Property

        ''' <summary>
        ''' The flag applies to the attribute as well: with idSpecified False the id attribute is
        ''' left off, even when id holds text.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property idSpecified() As Boolean
            Get
                Return Me._idSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._idSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The contributor block: tpInsc and nrInsc plus a single ideEstab. Because ideEstab is not a
    ''' list, each event carries at most one establishment.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     Global.System.SerializableAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtAssocDespRepIdeContri

        ''' <summary>
        ''' Byte limits the value to 0–255; reading a number outside that range throws during
        ''' deserialization.
        ''' </summary>
        Private _tpInsc As Byte

        Private _tpInscSpecified As Boolean

        Private _nrInsc As String

        Private _nrInscSpecified As Boolean

        Private _ideEstab As ReinfEvtAssocDespRepIdeContriIdeEstab

        Private _ideEstabSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me._tpInscSpecified = False
            Me._nrInscSpecified = False
            Me._ideEstabSpecified = False
        End Sub

        Public Property tpInsc() As Byte
            Get
                Return Me._tpInsc
            End Get
            Set(ByVal value As Byte)
                Me._tpInsc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpInscSpecified() As Boolean
            Get
                Return Me._tpInscSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpInscSpecified = value
            End Set
        End Property

        Public Property nrInsc() As String
            Get
                Return Me._nrInsc
            End Get
            Set(ByVal value As String)
                Me._nrInsc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrInscSpecified() As Boolean
            Get
                Return Me._nrInscSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrInscSpecified = value
            End Set
        End Property

        Public Property ideEstab() As ReinfEvtAssocDespRepIdeContriIdeEstab
            Get
                Return Me._ideEstab
            End Get
            Set(ByVal value As ReinfEvtAssocDespRepIdeContriIdeEstab)
                Me._ideEstab = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideEstabSpecified() As Boolean
            Get
                Return Me._ideEstabSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideEstabSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Has the same layout as ReinfEvtAssocDespRecIdeContriIdeEstab, but its list holds recursosRep
    ''' entries instead of recursosRec.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     Global.System.SerializableAttribute(), _
     Global.System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtAssocDespRepIdeContriIdeEstab

        Private _tpInscEstab As Byte

        Private _tpInscEstabSpecified As Boolean

        Private _nrInscEstab As String

        Private _nrInscEstabSpecified As Boolean

        ''' <summary>
        ''' The constructor leaves this Nothing, so the list must be created before entries are
        ''' added; a Nothing list writes no recursosRep elements.
        ''' </summary>
        Private _recursosRep As List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRep)

        Private _recursosRepSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me._tpInscEstabSpecified = False
            Me._nrInscEstabSpecified = False
            Me._recursosRepSpecified = False
        End Sub

        Public Property tpInscEstab() As Byte
            Get
                Return Me._tpInscEstab
            End Get
            Set(ByVal value As Byte)
                Me._tpInscEstab = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpInscEstabSpecified() As Boolean
            Get
                Return Me._tpInscEstabSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpInscEstabSpecified = value
            End Set
        End Property

        Public Property nrInscEstab() As String
            Get
                Return Me._nrInscEstab
            End Get
            Set(ByVal value As String)
                Me._nrInscEstab = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrInscEstabSpecified() As Boolean
            Get
                Return Me._nrInscEstabSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrInscEstabSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Each list item is written as a sibling recursosRep element directly under the
        ''' establishment element, in list order, with no wrapping element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("recursosRep")> _
        Public Property recursosRep() As List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRep)
            Get
                Return Me._recursosRep
            End Get
            Set(ByVal value As List(Of ReinfEvtAssocDespRepIdeContriIdeEstabRecursosRep))
                Me._recursosRep = value
            End Set
        End Property

        ''' <summary>
        ''' Must be True as well as the list being filled; otherwise no recursosRep element is
        ''' written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property recursosRepSpecified() As Boolean
            Get
                Return Me._recursosRepSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._recursosRepSpecified = value
            End Set
        End Property
    End Class

End Namespace
