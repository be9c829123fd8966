' Classes that XmlSerializer maps to and from XML for a second event. The root class Reinf, bound
' to the event's schema namespace, wraps one ReinfEvtCPRB and an optional XML-DSig signature.
' ReinfEvtCPRB carries event identification of type TIdeEventoRecibo, the taxpayer, the event body
' and an id attribute, and its constructor clears all four gates. Callers fill the event, set the
' flags for the members they want written, and may attach a Signature, which has no flag.
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.Certificado

Namespace EFDREINF.Eventos.Classes.v1_04_02.InfoCPRB
    ''' <summary>
    ''' XmlRoot makes Reinf the document element in the event's schema namespace, and AnonymousType
    ''' places its type in that same namespace.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/evtInfoCPRB/v1_04_00"),
     System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/evtInfoCPRB/v1_04_00", IsNullable:=False)>
    Public Class Reinf

        ''' <summary>
        ''' Created eagerly, so evtCPRB is not Nothing on a new instance and callers can fill its
        ''' members directly. It is still left out of the XML until evtCPRBSpecified is set to True.
        ''' </summary>
        Private evtCPRBField As ReinfEvtCPRB = New ReinfEvtCPRB()

        Private signatureField As SignatureType

        Private evtCPRBFieldSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.evtCPRBFieldSpecified = False
        End Sub

        Public Property evtCPRB() As ReinfEvtCPRB
            Get
                Return Me.evtCPRBField
            End Get
            Set
                Me.evtCPRBField = value
            End Set
        End Property

        ''' <summary>
        ''' Placed in the XML-DSig namespace rather than the event namespace. With no Specified
        ''' partner, it is written whenever it is not Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>
        Public Property Signature() As SignatureType
            Get
                Return Me.signatureField
            End Get
            Set
                Me.signatureField = value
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
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtCPRB

        ''' <summary>
        ''' Uses TIdeEventoRecibo, while the class in the closing-event file uses
        ''' TIdeEventoPeriodico, so identification objects cannot be moved between the two event
        ''' classes.
        ''' </summary>
        Private ideEventoField As Eventos.Classes.Tipos.TIdeEventoRecibo

        Private ideContriField As Eventos.Classes.Tipos.TIdeContribuinte

        Private infoCPRBField As ReinfEvtCPRBInfoCPRB

        Private idField As String

        Private ideEventoFieldSpecified As Boolean

        Private ideContriFieldSpecified As Boolean

        Private infoCPRBFieldSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.ideEventoFieldSpecified = False
            Me.ideContriFieldSpecified = False
            Me.infoCPRBFieldSpecified = False
            ' Clears the id gate through its property, which writes idFieldSpecified declared at
            ' the end of the class. VB fields exist before the constructor runs, whatever their
            ' position in the source.
            Me.idSpecified = False
        End Sub

        Public Property ideEvento() As Eventos.Classes.Tipos.TIdeEventoRecibo
            Get
                Return Me.ideEventoField
            End Get
            Set
                Me.ideEventoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideEventoSpecified() As Boolean
            Get
                Return Me.ideEventoFieldSpecified
            End Get
            Set
                Me.ideEventoFieldSpecified = value
            End Set
        End Property

        Public Property ideContri() As Eventos.Classes.Tipos.TIdeContribuinte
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

        Public Property infoCPRB() As ReinfEvtCPRBInfoCPRB
            Get
                Return Me.infoCPRBField
            End Get
            Set
                Me.infoCPRBField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoCPRBSpecified() As Boolean
            Get
                Return Me.infoCPRBFieldSpecified
            End Get
            Set
                Me.infoCPRBFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an attribute of schema type ID, which must be unique in the document and must
        ''' not start with a digit. It is written only while idSpecified is True.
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

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property idSpecified() As Boolean
            Get
                Return Me.idFieldSpecified
            End Get
            Set
                Me.idFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Backing field for idSpecified. XmlSerializer ignores private fields, so declaring it
        ''' after the properties has no effect on the XML.
        ''' </summary>
        Private idFieldSpecified As Boolean
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtCPRBIdeContri

        ''' <summary>
        ''' A UInteger starts at 0, so setting tpInscSpecified without assigning a value writes 0
        ''' instead of leaving the element out.
        ''' </summary>
        Private tpInscField As UInteger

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

End Namespace
