' Defines XmlSerializer classes for a Reinf event document in the evtReabreEvPer schema namespace.
' Reinf is the root: it builds its event body on construction and can also carry an XML-DSig
' Signature. ReinfEvtReabreEvPer holds the event identification, the contributor identification
' and an id attribute. Each of these is paired with a Specified flag that starts False. A caller
' assigns a value, sets its flag True and then serializes the root; any member whose flag is False
' is left out of the XML. ReinfEvtReabreEvPerIdeContri and ReinfEvtReabreEvPerIdeEvento use the
' same value-plus-flag layout for registration and event metadata fields.
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Namespace EFDREINF.Eventos.Classes.v1_04_02.ReaberturaEventoPeriodico
    <System.SerializableAttribute()> _
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234")> _
    <System.ComponentModel.DesignerCategoryAttribute("code")> _
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtReabreEvPer/v1_04_00")> _
    <System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtReabreEvPer/v1_04_00", IsNullable:=False)> _
    Public Class Reinf

        Private evtReabreEvPerField As ReinfEvtReabreEvPer

        Private SignatureField As Talledex.UAU.Fiscal.Certificado.SignatureType

        ''' <summary>
        ''' The event body is created here, so evtReabreEvPer is never Nothing after construction.
        ''' Its element is always written unless the caller later assigns Nothing.
        ''' </summary>
        Public Sub New()
            Me.evtReabreEvPerField = New ReinfEvtReabreEvPer()
        End Sub

        ''' <summary>
        ''' XmlSerializer writes elements in declaration order, so the body comes before Signature
        ''' in the output. Moving this property below Signature would reverse that order.
        ''' </summary>
        Public Property evtReabreEvPer() As ReinfEvtReabreEvPer
            Get
                Return Me.evtReabreEvPerField
            End Get
            Set
                Me.evtReabreEvPerField = value
            End Set
        End Property

        ''' <summary>
        ''' Signature is written in the XML-DSig namespace rather than the event namespace. While it
        ''' is Nothing, no Signature element is written.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>
        Public Property Signature() As Talledex.UAU.Fiscal.Certificado.SignatureType
            Get
                Return Me.SignatureField
            End Get
            Set
                Me.SignatureField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtReabreEvPer

        ''' <summary>
        ''' Unlike Reinf, this class creates no child objects, so ideEvento and ideContri stay
        ''' Nothing until a caller assigns them.
        ''' </summary>
        Private ideEventoField As TIdeEventoPeriodico

        Private ideEventoFieldSpecified As Boolean

        Private ideContriField As TIdeContribuinte

        Private ideContriFieldSpecified As Boolean

        Private idField As String

        Private idFieldSpecified As Boolean

        ''' <summary>
        ''' With all three flags False, a new body serializes as an empty evtReabreEvPer element.
        ''' Each value appears only after it is assigned and its flag is set True.
        ''' </summary>
        Public Sub New()
            Me.ideEventoFieldSpecified = False
            Me.ideContriFieldSpecified = False
            Me.idFieldSpecified = False
        End Sub

        ''' <summary>
        ''' Declared before ideContri, so ideEvento is written first. Reordering these properties
        ''' changes the element order in the output.
        ''' </summary>
        Public Property ideEvento() As TIdeEventoPeriodico
            Get
                Return Me.ideEventoField
            End Get
            Set
                Me.ideEventoField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer pairs this flag with ideEvento by its name. True lets the element be
        ''' written, and reading XML sets it True when the element is present. XmlIgnore keeps the
        ''' flag itself out of the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideEventoSpecified() As Boolean
            Get
                Return Me.ideEventoFieldSpecified
            End Get
            Set
                Me.ideEventoFieldSpecified = value
            End Set
        End Property

        Public Property ideContri() As TIdeContribuinte
            Get
                Return Me.ideContriField
            End Get
            Set
                Me.ideContriField = value
            End Set
        End Property

        ''' <summary>
        ''' The pairing depends on the exact name "ideContri" plus "Specified". Renaming either
        ''' property breaks the link, and the flag then stops controlling output.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideContriSpecified() As Boolean
            Get
                Return Me.ideContriFieldSpecified
            End Get
            Set
                Me.ideContriFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The id is written as an XML attribute of type xs:ID, so its text must be a valid XML
        ''' name: no leading digit and no spaces. With idSpecified False, the attribute is omitted.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning id alone is not enough. For example, id "E1" with this flag still False
        ''' produces no id attribute on the element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property idSpecified() As Boolean
            Get
                Return Me.idFieldSpecified
            End Get
            Set
                Me.idFieldSpecified = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Follows the same pattern as ReinfEvtReabreEvPer: each value has a Specified flag that
    ''' XmlSerializer checks by name, and every flag starts False in the constructor.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtReabreEvPerIdeContri

        ''' <summary>
        ''' tpInsc is unsigned, so negative values cannot be stored. If tpInscSpecified is True and
        ''' no value was assigned, the default 0 is written.
        ''' </summary>
        Private tpInscField As UInt32

        Private tpInscFieldSpecified As Boolean

        Private nrInscField As String

        Private nrInscFieldSpecified As Boolean

        ''' <summary>
        ''' Both flags start False, so an instance serialized before any setup writes an element
        ''' with no children.
        ''' </summary>
        Public Sub New()
            Me.tpInscFieldSpecified = False
            Me.nrInscFieldSpecified = False
        End Sub

        ''' <summary>
        ''' Written as the decimal text of the UInt32. For example, tpInsc 1 with tpInscSpecified
        ''' True gives a tpInsc element containing "1".
        ''' </summary>
        Public Property tpInsc() As UInt32
            Get
                Return Me.tpInscField
            End Get
            Set
                Me.tpInscField = value
            End Set
        End Property

        ''' <summary>
        ''' Reading XML that contains a tpInsc element sets this flag True, so a read-then-write
        ''' round trip keeps the element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpInscSpecified() As Boolean
            Get
                Return Me.tpInscFieldSpecified
            End Get
            Set
                Me.tpInscFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The string is written as given; its length and digits are not checked here.
        ''' </summary>
        Public Property nrInsc() As String
            Get
                Return Me.nrInscField
            End Get
            Set
                Me.nrInscField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrInscSpecified() As Boolean
            Get
                Return Me.nrInscFieldSpecified
            End Get
            Set
                Me.nrInscFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Each of the four values is paired with its own Specified flag, and the flags are
    ''' independent. Setting one flag leaves the others False, so their elements are still omitted.
    ''' </summary>
    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtReabreEvPerIdeEvento

        Private perApurField As String

        Private perApurFieldSpecified As Boolean

        ''' <summary>
        ''' tpAmb and procEmi follow the same rule: they are unsigned, default to 0, and that 0 is
        ''' written whenever the flag is True, even if no value was assigned.
        ''' </summary>
        Private tpAmbField As UInt32

        Private tpAmbFieldSpecified As Boolean

        Private procEmiField As UInt32

        Private procEmiFieldSpecified As Boolean

        Private verProcField As String

        Private verProcFieldSpecified As Boolean

        ''' <summary>
        ''' Any field whose flag stays False is absent from the output, even if a value was assigned
        ''' to it.
        ''' </summary>
        Public Sub New()
            perApurFieldSpecified = False
            tpAmbFieldSpecified = False
            procEmiFieldSpecified = False
            verProcFieldSpecified = False
        End Sub

        ''' <summary>
        ''' perApur is plain text written as given; its format is not checked here.
        ''' </summary>
        Public Property perApur() As String
            Get
                Return Me.perApurField
            End Get
            Set
                Me.perApurField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property perApurSpecified() As Boolean
            Get
                Return Me.perApurFieldSpecified
            End Get
            Set
                Me.perApurFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as decimal text when tpAmbSpecified is True, with the same unsigned range as
        ''' procEmi: 0 through 4294967295.
        ''' </summary>
        Public Property tpAmb() As UInt32
            Get
                Return Me.tpAmbField
            End Get
            Set
                Me.tpAmbField = value
            End Set
        End Property

        ''' <summary>
        ''' False keeps tpAmb out of the output, whatever tpAmb holds. Reading XML that contains
        ''' tpAmb sets this True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me.tpAmbFieldSpecified
            End Get
            Set
                Me.tpAmbFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Declared after tpAmb and before verProc, so it is written between them in the output.
        ''' </summary>
        Public Property procEmi() As UInt32
            Get
                Return Me.procEmiField
            End Get
            Set
                Me.procEmiField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property procEmiSpecified() As Boolean
            Get
                Return Me.procEmiFieldSpecified
            End Get
            Set
                Me.procEmiFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The last element of this type in the output, because it is declared last. The text is
        ''' written as given, with no format check.
        ''' </summary>
        Public Property verProc() As String
            Get
                Return Me.verProcField
            End Get
            Set
                Me.verProcField = value
            End Set
        End Property

        ''' <summary>
        ''' Reading XML that contains verProc sets this True. Without it, a parsed verProc value is
        ''' held in memory but not written back out.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verProcSpecified() As Boolean
            Get
                Return Me.verProcFieldSpecified
            End Get
            Set
                Me.verProcFieldSpecified = value
            End Set
        End Property
    End Class
End Namespace
