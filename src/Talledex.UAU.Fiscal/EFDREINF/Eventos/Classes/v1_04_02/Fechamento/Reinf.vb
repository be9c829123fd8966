' Data classes that XmlSerializer maps to and from XML for one event. ReinfEvtFechaEvPer is the
' outer element: it holds event identification, taxpayer identification, a
' ReinfEvtFechaEvPerIdeRespInf of four strings, a ReinfEvtFechaEvPerInfoFech of seven enumeration
' values plus one string, and an id attribute. Every value property is paired with a Boolean
' XxxSpecified property. XmlSerializer writes a value only while its flag is True, and after
' reading XML it sets the flag to True for each member that was present. Each constructor clears
' all flags, so a caller has to set both the value and its flag; setting the value alone produces
' no output.
Namespace EFDREINF.Eventos.Classes.v1_04_02.Fechamento
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtFechaEvPer

        ''' <summary>
        ''' Event identification uses a shared type from Tipos rather than a class in this
        ''' namespace. It stays out of the XML while ideEventoSpecified is False, even when an
        ''' object is assigned.
        ''' </summary>
        Private ideEventoField As Tipos.TIdeEventoPeriodico

        Private ideContriField As Tipos.TIdeContribuinte

        Private ideRespInfField As ReinfEvtFechaEvPerIdeRespInf

        Private infoFechField As ReinfEvtFechaEvPerInfoFech

        ''' <summary>
        ''' Value of the id attribute. As a String it starts as Nothing, and it is written only
        ''' while idSpecified is True.
        ''' </summary>
        Private idField As String

        ''' <summary>
        ''' Each Specified field gates the member with the same base name. While it is False the
        ''' serializer skips that member on output.
        ''' </summary>
        Private ideEventoFieldSpecified As Boolean

        Private ideContriFieldSpecified As Boolean

        Private ideRespInfFieldSpecified As Boolean

        Private infoFechFieldSpecified As Boolean

        Private idFieldSpecified As Boolean

        ''' <summary>
        ''' After construction every gate is False, so a new event serializes with no id attribute
        ''' and no child elements until the caller sets values and flags. The explicit False
        ''' assignments repeat the Boolean default.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.ideEventoFieldSpecified = False
            Me.ideContriFieldSpecified = False
            Me.ideRespInfFieldSpecified = False
            Me.infoFechFieldSpecified = False
            Me.idFieldSpecified = False
        End Sub

        ''' <summary>
        ''' The getter and setter only store and return the reference, so changes made through the
        ''' returned object show up in this event.
        ''' </summary>
        Public Property ideEvento() As Tipos.TIdeEventoPeriodico
            Get
                Return Me.ideEventoField
            End Get
            Set
                Me.ideEventoField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this gate out of the XML. XmlSerializer pairs it with ideEvento by name,
        ''' so renaming either property alone breaks the pairing and the member is then written
        ''' whenever it is not Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideEventoSpecified() As Boolean
            Get
                Return Me.ideEventoFieldSpecified
            End Get
            Set
                Me.ideEventoFieldSpecified = value
            End Set
        End Property

        Public Property ideContri() As Tipos.TIdeContribuinte
            Get
                Return Me.ideContriField
            End Get
            Set
                Me.ideContriField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideContriSpecified() As Boolean
            Get
                Return Me.ideContriFieldSpecified
            End Get
            Set
                Me.ideContriFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the ReinfEvtFechaEvPerIdeRespInf child. Its own four strings are gated separately,
        ''' so setting ideRespInfSpecified writes the element but not necessarily any of its
        ''' contents.
        ''' </summary>
        Public Property ideRespInf() As ReinfEvtFechaEvPerIdeRespInf
            Get
                Return Me.ideRespInfField
            End Get
            Set
                Me.ideRespInfField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideRespInfSpecified() As Boolean
            Get
                Return Me.ideRespInfFieldSpecified
            End Get
            Set
                Me.ideRespInfFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the closing information. Like the other children it needs both an assigned object
        ''' and infoFechSpecified set to True to appear.
        ''' </summary>
        Public Property infoFech() As ReinfEvtFechaEvPerInfoFech
            Get
                Return Me.infoFechField
            End Get
            Set
                Me.infoFechField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoFechSpecified() As Boolean
            Get
                Return Me.infoFechFieldSpecified
            End Get
            Set
                Me.infoFechFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Mapped to an XML attribute of schema type ID instead of a child element. An XML ID value
        ''' must be a name that does not start with a digit and must be unique within the document.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property

        ''' <summary>
        ''' Leaving this False drops the attribute even when id holds a string. Setting id without
        ''' setting idSpecified therefore yields an element with no id attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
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
    ''' Identification with a numeric kind and a text number. Each member has its own gate, so
    ''' either one can be written without the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtFechaEvPerIdeContri

        ''' <summary>
        ''' A UInteger starts at 0. Because a value-type member is written whenever its flag is
        ''' True, setting tpInscSpecified without assigning tpInsc writes 0 instead of leaving the
        ''' element out.
        ''' </summary>
        Private tpInscField As UInteger

        ''' <summary>
        ''' The number is kept as text, so leading zeros survive a round trip. A Nothing value is
        ''' not written even when its flag is True.
        ''' </summary>
        Private nrInscField As String

        Private tpInscFieldSpecified As Boolean

        Private nrInscFieldSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.tpInscFieldSpecified = False
            Me.nrInscFieldSpecified = False
        End Sub

        Public Property tpInsc() As UInteger
            Get
                Return Me.tpInscField
            End Get
            Set
                Me.tpInscField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpInscSpecified() As Boolean
            Get
                Return Me.tpInscFieldSpecified
            End Get
            Set
                Me.tpInscFieldSpecified = value
            End Set
        End Property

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
    ''' Four gated members: two strings and two unsigned integers. The code applies no range or
    ''' format checks to any of them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtFechaEvPerIdeEvento

        ''' <summary>
        ''' As a String, the stored text is written as element content with XML escaping, exactly as
        ''' given.
        ''' </summary>
        Private perApurField As String

        ''' <summary>
        ''' Starts at 0. UInteger cannot hold a negative number, so text read from XML must parse to
        ''' a value from 0 to 4294967295 or deserialization fails.
        ''' </summary>
        Private tpAmbField As UInteger

        Private procEmiField As UInteger

        Private verProcField As String

        Private perApurFieldSpecified As Boolean

        Private tpAmbFieldSpecified As Boolean

        Private procEmiFieldSpecified As Boolean

        Private verProcFieldSpecified As Boolean

        ''' <summary>
        ''' Clears all four gates, so this object writes no children until flags are set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.perApurFieldSpecified = False
            Me.tpAmbFieldSpecified = False
            Me.procEmiFieldSpecified = False
            Me.verProcFieldSpecified = False
        End Sub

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

        Public Property tpAmb() As UInteger
            Get
                Return Me.tpAmbField
            End Get
            Set
                Me.tpAmbField = value
            End Set
        End Property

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
        ''' Same rule as tpAmb: a flag set without a value writes 0.
        ''' </summary>
        Public Property procEmi() As UInteger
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

        Public Property verProc() As String
            Get
                Return Me.verProcField
            End Get
            Set
                Me.verProcField = value
            End Set
        End Property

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

    ''' <summary>
    ''' Four strings, each gated separately. The code does not check their length or content, so
    ''' those rules rest with the caller.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtFechaEvPerIdeRespInf

        Private nmRespField As String

        Private cpfRespField As String

        Private telefoneField As String

        Private emailField As String

        Private nmRespFieldSpecified As Boolean

        Private cpfRespFieldSpecified As Boolean

        Private telefoneFieldSpecified As Boolean

        Private emailFieldSpecified As Boolean

        ''' <summary>
        ''' With every gate False, assigning this object to ideRespInf and setting
        ''' ideRespInfSpecified produces an empty element.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.nmRespFieldSpecified = False
            Me.cpfRespFieldSpecified = False
            Me.telefoneFieldSpecified = False
            Me.emailFieldSpecified = False
        End Sub

        Public Property nmResp() As String
            Get
                Return Me.nmRespField
            End Get
            Set
                Me.nmRespField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nmRespSpecified() As Boolean
            Get
                Return Me.nmRespFieldSpecified
            End Get
            Set
                Me.nmRespFieldSpecified = value
            End Set
        End Property

        Public Property cpfResp() As String
            Get
                Return Me.cpfRespField
            End Get
            Set
                Me.cpfRespField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cpfRespSpecified() As Boolean
            Get
                Return Me.cpfRespFieldSpecified
            End Get
            Set
                Me.cpfRespFieldSpecified = value
            End Set
        End Property

        Public Property telefone() As String
            Get
                Return Me.telefoneField
            End Get
            Set
                Me.telefoneField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property telefoneSpecified() As Boolean
            Get
                Return Me.telefoneFieldSpecified
            End Get
            Set
                Me.telefoneFieldSpecified = value
            End Set
        End Property

        Public Property email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property emailSpecified() As Boolean
            Get
                Return Me.emailFieldSpecified
            End Get
            Set
                Me.emailFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Seven enumeration members and one string. Each enum field starts at its type's zero value,
    ''' so only its Specified flag tells "not sent" apart from that value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtFechaEvPerInfoFech

        ''' <summary>
        ''' The serializer writes an enum as the text its member maps to. When reading, text that
        ''' matches no member makes deserialization fail.
        ''' </summary>
        Private evtServTmField As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtServTm

        Private evtServPrField As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtServPr

        Private evtAssDespRecField As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtAssDespRec

        Private evtAssDespRepField As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtAssDespRep

        Private evtComProdField As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtComProd

        Private evtCPRBField As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtCPRB

        Private evtPgtosField As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtPgtos

        ''' <summary>
        ''' Unlike the other members of this class, this one is free text, so no enumeration limits
        ''' the values it accepts.
        ''' </summary>
        Private compSemMovtoField As String

        Private evtServTmFieldSpecified As Boolean

        Private evtServPrFieldSpecified As Boolean

        Private evtAssDespRecFieldSpecified As Boolean

        Private evtAssDespRepFieldSpecified As Boolean

        Private evtComProdFieldSpecified As Boolean

        Private evtCPRBFieldSpecified As Boolean

        Private evtPgtosFieldSpecified As Boolean

        Private compSemMovtoFieldSpecified As Boolean

        ''' <summary>
        ''' Clearing all eight flags means a new instance writes no children. After reading XML,
        ''' check a flag before trusting its enum value, because an absent member still reads as
        ''' that enum's zero value.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.evtServTmFieldSpecified = False
            Me.evtServPrFieldSpecified = False
            Me.evtAssDespRecFieldSpecified = False
            Me.evtAssDespRepFieldSpecified = False
            Me.evtComProdFieldSpecified = False
            Me.evtCPRBFieldSpecified = False
            Me.evtPgtosFieldSpecified = False
            Me.compSemMovtoFieldSpecified = False
        End Sub

        ''' <summary>
        ''' Setting this value alone changes nothing in the output. evtServTmSpecified must also be
        ''' True, and the same pairing holds for the six other enum properties below.
        ''' </summary>
        Public Property evtServTm() As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtServTm
            Get
                Return Me.evtServTmField
            End Get
            Set
                Me.evtServTmField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property evtServTmSpecified() As Boolean
            Get
                Return Me.evtServTmFieldSpecified
            End Get
            Set
                Me.evtServTmFieldSpecified = value
            End Set
        End Property

        Public Property evtServPr() As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtServPr
            Get
                Return Me.evtServPrField
            End Get
            Set
                Me.evtServPrField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property evtServPrSpecified() As Boolean
            Get
                Return Me.evtServPrFieldSpecified
            End Get
            Set
                Me.evtServPrFieldSpecified = value
            End Set
        End Property

        Public Property evtAssDespRec() As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtAssDespRec
            Get
                Return Me.evtAssDespRecField
            End Get
            Set
                Me.evtAssDespRecField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property evtAssDespRecSpecified() As Boolean
            Get
                Return Me.evtAssDespRecFieldSpecified
            End Get
            Set
                Me.evtAssDespRecFieldSpecified = value
            End Set
        End Property

        Public Property evtAssDespRep() As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtAssDespRep
            Get
                Return Me.evtAssDespRepField
            End Get
            Set
                Me.evtAssDespRepField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property evtAssDespRepSpecified() As Boolean
            Get
                Return Me.evtAssDespRepFieldSpecified
            End Get
            Set
                Me.evtAssDespRepFieldSpecified = value
            End Set
        End Property

        Public Property evtComProd() As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtComProd
            Get
                Return Me.evtComProdField
            End Get
            Set
                Me.evtComProdField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property evtComProdSpecified() As Boolean
            Get
                Return Me.evtComProdFieldSpecified
            End Get
            Set
                Me.evtComProdFieldSpecified = value
            End Set
        End Property

        Public Property evtCPRB() As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtCPRB
            Get
                Return Me.evtCPRBField
            End Get
            Set
                Me.evtCPRBField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property evtCPRBSpecified() As Boolean
            Get
                Return Me.evtCPRBFieldSpecified
            End Get
            Set
                Me.evtCPRBFieldSpecified = value
            End Set
        End Property

        Public Property evtPgtos() As Enumeradores.ReinfEvtFechaEvPerInfoFechEvtPgtos
            Get
                Return Me.evtPgtosField
            End Get
            Set
                Me.evtPgtosField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property evtPgtosSpecified() As Boolean
            Get
                Return Me.evtPgtosFieldSpecified
            End Get
            Set
                Me.evtPgtosFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' A Nothing value is not written even when compSemMovtoSpecified is True. An assigned
        ''' string is written only while that flag is True.
        ''' </summary>
        Public Property compSemMovto() As String
            Get
                Return Me.compSemMovtoField
            End Get
            Set
                Me.compSemMovtoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property compSemMovtoSpecified() As Boolean
            Get
                Return Me.compSemMovtoFieldSpecified
            End Get
            Set
                Me.compSemMovtoFieldSpecified = value
            End Set
        End Property
    End Class
End Namespace
