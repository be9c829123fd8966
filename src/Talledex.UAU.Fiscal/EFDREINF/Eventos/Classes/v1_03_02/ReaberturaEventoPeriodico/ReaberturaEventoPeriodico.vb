' Maps the root element of one event, in the evtReabreEvPer v1_03_02 namespace, and its child
' objects to classes that XmlSerializer reads and writes. The root holds the event object, created
' up front, and an optional XML-DSig Signature element. The event holds identification objects
' whose types come from Tipos, plus an id attribute. Each optional member has an XmlIgnore'd
' Specified flag that starts False, so only the root and event elements are written until callers
' raise the flags. Two further classes model contributor and event identification with flags of
' their own.
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.v1_03_02.Tipos
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_03_02.ReaberturaEventoPeriodico

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.SerializableAttribute(), System.ComponentModel.DesignerCategoryAttribute("code"), System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtReabreEvPer/v1_03_02"), System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtReabreEvPer/v1_03_02", IsNullable:=False)> _
    Partial Public Class Reinf

        ''' <summary>
        ''' Created together with the root, so serializing a fresh Reinf always yields an
        ''' evtReabreEvPer element. Code can set its members without a Nothing check.
        ''' </summary>
        Private _evtReabreEvPer As New ReinfEvtReabreEvPer

        ''' <summary>
        ''' Left Nothing until a signature is assigned. XmlSerializer omits a Nothing element, so an
        ''' unsigned instance writes no Signature.
        ''' </summary>
        Private _Signature As Certificado.SignatureType

        Public Property evtReabreEvPer() As ReinfEvtReabreEvPer
            Get
                Return Me._evtReabreEvPer
            End Get
            Set(value As ReinfEvtReabreEvPer)
                Me._evtReabreEvPer = value
            End Set
        End Property

        ''' <summary>
        ''' The element goes in the XML-DSig namespace rather than the root's event namespace,
        ''' because that is where the XML Signature standard places signature elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")> _
        Public Property Signature() As Certificado.SignatureType
            Get
                Return Me._Signature
            End Get
            Set(value As Certificado.SignatureType)
                Me._Signature = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.SerializableAttribute(), System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class ReinfEvtReabreEvPer

        ''' <summary>
        ''' The constructor does not create this object, so it is Nothing until assigned.
        ''' ideEventoSpecified must also be True for it to be written.
        ''' </summary>
        Private _ideEvento As TIdeEventoPeriodico

        Private _ideEventoSpecified As Boolean

        Private _ideContri As TIdeContribuinte

        Private _ideContriSpecified As Boolean

        Private _id As String

        Private _idSpecified As Boolean

        ''' <summary>
        ''' Clears the three flags, so a new event emits neither child element nor the id attribute
        ''' until each is enabled.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.ideEventoSpecified = False
            Me.ideContriSpecified = False
            Me.idSpecified = False
        End Sub

        Public Property ideEvento() As TIdeEventoPeriodico
            Get
                Return Me._ideEvento
            End Get
            Set(value As TIdeEventoPeriodico)
                Me._ideEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideEventoSpecified() As Boolean
            Get
                Return Me._ideEventoSpecified
            End Get
            Set(value As Boolean)
                Me._ideEventoSpecified = value
            End Set
        End Property

        Public Property ideContri() As TIdeContribuinte
            Get
                Return Me._ideContri
            End Get
            Set(value As TIdeContribuinte)
                Me._ideContri = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideContriSpecified() As Boolean
            Get
                Return Me._ideContriSpecified
            End Get
            Set(value As Boolean)
                Me._ideContriSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' DataType ID marks the attribute as xs:ID, which XML Schema restricts to an NCName unique
        ''' within the document. The value therefore cannot start with a digit or contain spaces or
        ''' colons.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
        Public Property id() As String
            Get
                Return Me._id
            End Get
            Set(value As String)
                Me._id = value
            End Set
        End Property

        ''' <summary>
        ''' Applies to the attribute as well. With this False, the id attribute is left off the
        ''' element even if id holds a value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property idSpecified() As Boolean
            Get
                Return Me._idSpecified
            End Get
            Set(value As Boolean)
                Me._idSpecified = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.SerializableAttribute(), System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class ReinfEvtReabreEvPerIdeContri

        ''' <summary>
        ''' Unsigned, so negative numbers cannot be stored. The default 0 is never written unless
        ''' tpInscSpecified is raised: tpInsc = 1 with the flag still False yields no tpInsc
        ''' element.
        ''' </summary>
        Private _tpInsc As UInteger

        Private _tpInscSpecified As Boolean

        ''' <summary>
        ''' Text, so leading zeros in the number are kept as entered.
        ''' </summary>
        Private _nrInsc As String

        Private _nrInscSpecified As Boolean

        ''' <summary>
        ''' Both flags start False, so assigning tpInsc or nrInsc alone still leaves the element
        ''' empty.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpInscSpecified = False
            Me.nrInscSpecified = False
        End Sub

        Public Property tpInsc() As UInteger
            Get
                Return Me._tpInsc
            End Get
            Set(value As UInteger)
                Me._tpInsc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpInscSpecified() As Boolean
            Get
                Return Me._tpInscSpecified
            End Get
            Set(value As Boolean)
                Me._tpInscSpecified = value
            End Set
        End Property

        Public Property nrInsc() As String
            Get
                Return Me._nrInsc
            End Get
            Set(value As String)
                Me._nrInsc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nrInscSpecified() As Boolean
            Get
                Return Me._nrInscSpecified
            End Get
            Set(value As Boolean)
                Me._nrInscSpecified = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.SerializableAttribute(), System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class ReinfEvtReabreEvPerIdeEvento

        ''' <summary>
        ''' Kept as text with no format check, so the assigned string is emitted as-is.
        ''' </summary>
        Private _perApur As String

        Private _perApurSpecified As Boolean

        ''' <summary>
        ''' tpAmb and procEmi are unsigned integers that default to 0, so only their flags
        ''' distinguish "not set" from an actual 0.
        ''' </summary>
        Private _tpAmb As UInteger

        Private _tpAmbSpecified As Boolean

        Private _procEmi As UInteger

        Private _procEmiSpecified As Boolean

        Private _verProc As String

        Private _verProcSpecified As Boolean

        ''' <summary>
        ''' Clears all four flags. A caller that fills every field must also raise four flags to get
        ''' a complete element.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.perApurSpecified = False
            Me.tpAmbSpecified = False
            Me.procEmiSpecified = False
            Me.verProcSpecified = False
        End Sub

        Public Property perApur() As String
            Get
                Return Me._perApur
            End Get
            Set(value As String)
                Me._perApur = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property perApurSpecified() As Boolean
            Get
                Return Me._perApurSpecified
            End Get
            Set(value As Boolean)
                Me._perApurSpecified = value
            End Set
        End Property

        Public Property tpAmb() As UInteger
            Get
                Return Me._tpAmb
            End Get
            Set(value As UInteger)
                Me._tpAmb = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(value As Boolean)
                Me._tpAmbSpecified = value
            End Set
        End Property

        Public Property procEmi() As UInteger
            Get
                Return Me._procEmi
            End Get
            Set(value As UInteger)
                Me._procEmi = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property procEmiSpecified() As Boolean
            Get
                Return Me._procEmiSpecified
            End Get
            Set(value As Boolean)
                Me._procEmiSpecified = value
            End Set
        End Property

        Public Property verProc() As String
            Get
                Return Me._verProc
            End Get
            Set(value As String)
                Me._verProc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property verProcSpecified() As Boolean
            Get
                Return Me._verProcSpecified
            End Get
            Set(value As Boolean)
                Me._verProcSpecified = value
            End Set
        End Property
    End Class

End Namespace
