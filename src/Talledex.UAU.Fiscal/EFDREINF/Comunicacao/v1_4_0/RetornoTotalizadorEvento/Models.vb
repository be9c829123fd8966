' Maps a signed per-event totalizer XML document for XmlSerializer, with the same outer layout as
' the contributor totalizer model. A Reinf root holds one ReinfEvtTotal and a Signature in the XML
' signature namespace, and the event holds identification, status, processing and totals sections
' in Order 0 to 4. Unlike that model, the processing section here is the local
' ReinfEvtTotalInfoRecEv, which has a typed Date and text fields. Constructors pre-create child
' objects, so a read graph has no Nothing sections even where the input lacked them. This Reinf is
' a distinct class from the contributor one, so each needs its own serializer.
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.v1_4_0.RetornoTotalizadorEvento

    ''' <summary>
    ''' XmlRoot names no element, so the root is called Reinf after the class, in this event
    ''' namespace. IsNullable False means a Nothing root is not written as an xsi:nil element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_04_00"),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_04_00", IsNullable:=False)>
    Public Class Reinf

        Private evtTotalField As ReinfEvtTotal

        Private signatureField As Global.Talledex.UAU.Fiscal.Certificado.SignatureType

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property evtTotal() As ReinfEvtTotal
            Get
                Return Me.evtTotalField
            End Get
            Set(value As ReinfEvtTotal)
                Me.evtTotalField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#", Order:=1)>
        Public Property Signature() As Global.Talledex.UAU.Fiscal.Certificado.SignatureType
            Get
                Return Me.signatureField
            End Get
            Set(value As Global.Talledex.UAU.Fiscal.Certificado.SignatureType)
                Me.signatureField = value
            End Set
        End Property

        ''' <summary>
        ''' An empty SignatureType is set here, so a Signature element is written unless the
        ''' property is set to Nothing first. After reading input without a signature, the property
        ''' still holds this empty object.
        ''' </summary>
        Public Sub New()
            Me.signatureField = New Global.Talledex.UAU.Fiscal.Certificado.SignatureType()
            Me.evtTotalField = New ReinfEvtTotal()
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_04_00")>
    Public Class ReinfEvtTotal

        Private ideEventoField As ReinfEvtTotalIdeEvento

        Private ideContriField As ReinfEvtTotalIdeContri

        Private ideRecRetornoField As ReinfEvtTotalIdeRecRetorno

        Private infoRecEvField As ReinfEvtTotalInfoRecEv

        Private infoTotalField As ReinfEvtTotalInfoTotal

        Private idField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property ideEvento() As ReinfEvtTotalIdeEvento
            Get
                Return Me.ideEventoField
            End Get
            Set(value As ReinfEvtTotalIdeEvento)
                Me.ideEventoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property ideContri() As ReinfEvtTotalIdeContri
            Get
                Return Me.ideContriField
            End Get
            Set(value As ReinfEvtTotalIdeContri)
                Me.ideContriField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property ideRecRetorno() As ReinfEvtTotalIdeRecRetorno
            Get
                Return Me.ideRecRetornoField
            End Get
            Set(value As ReinfEvtTotalIdeRecRetorno)
                Me.ideRecRetornoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property infoRecEv() As ReinfEvtTotalInfoRecEv
            Get
                Return Me.infoRecEvField
            End Get
            Set(value As ReinfEvtTotalInfoRecEv)
                Me.infoRecEvField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property infoTotal() As ReinfEvtTotalInfoTotal
            Get
                Return Me.infoTotalField
            End Get
            Set(value As ReinfEvtTotalInfoTotal)
                Me.infoTotalField = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as an ID-typed attribute on the evtTotal element; a Nothing value is not
        ''' written.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set(value As String)
                Me.idField = value
            End Set
        End Property

        ''' <summary>
        ''' Every section is created here, so a new instance serializes all five in Order sequence.
        ''' Sections missing from read input keep these defaults.
        ''' </summary>
        Public Sub New()
            Me.infoTotalField = New ReinfEvtTotalInfoTotal()
            Me.infoRecEvField = New ReinfEvtTotalInfoRecEv()
            Me.ideRecRetornoField = New ReinfEvtTotalIdeRecRetorno()
            Me.ideContriField = New ReinfEvtTotalIdeContri()
            Me.ideEventoField = New ReinfEvtTotalIdeEvento()
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_04_00")>
    Public Class ReinfEvtTotalIdeContri

        Private tpInscField As Byte

        Private nrInscField As String

        ''' <summary>
        ''' A Byte, so it is always written, as 0 when unset, and text above 255 fails
        ''' deserialization.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property tpInsc() As Byte
            Get
                Return Me.tpInscField
            End Get
            Set(value As Byte)
                Me.tpInscField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property nrInsc() As String
            Get
                Return Me.nrInscField
            End Get
            Set(value As String)
                Me.nrInscField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_04_00")>
    Public Class ReinfEvtTotalIdeEvento

        Private perApurField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property perApur() As String
            Get
                Return Me.perApurField
            End Get
            Set(value As String)
                Me.perApurField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_04_00")>
    Public Class ReinfEvtTotalIdeRecRetorno

        Private ideStatusField As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TStatus

        ''' <summary>
        ''' Typed by Eventos.Classes.Tipos.TStatus, not the TStatus of RetornoLoteEventos. The
        ''' constructor creates it, so its members can be read without a null check.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property ideStatus() As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TStatus
            Get
                Return Me.ideStatusField
            End Get
            Set(value As Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TStatus)
                Me.ideStatusField = value
            End Set
        End Property

        Public Sub New()
            Me.ideStatusField = New Global.Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos.TStatus()
        End Sub
    End Class

    ''' <summary>
    ''' Five members in fixed order. Four of them are text stored verbatim, and one is a Date, which
    ''' is the only member here whose text is converted on reading.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2558.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtTotal/v1_04_00")>
    Public Class ReinfEvtTotalInfoRecEv

        Private nrProtEntrField As String

        Private dhProcessField As Date

        Private tpEvField As String

        Private idEvField As String

        Private hashField As String

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property nrProtEntr() As String
            Get
                Return Me.nrProtEntrField
            End Get
            Set(value As String)
                Me.nrProtEntrField = value
            End Set
        End Property

        ''' <summary>
        ''' dhProcess is a Date, a value type: it is always written, as the minimum Date when never
        ''' set. Text that is not a valid xs:dateTime makes deserialization fail instead of being
        ''' stored.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property dhProcess() As Date
            Get
                Return Me.dhProcessField
            End Get
            Set(value As Date)
                Me.dhProcessField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property tpEv() As String
            Get
                Return Me.tpEvField
            End Get
            Set(value As String)
                Me.tpEvField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property idEv() As String
            Get
                Return Me.idEvField
            End Get
            Set(value As String)
                Me.idEvField = value
            End Set
        End Property

        ''' <summary>
        ''' The hash text is stored exactly as received; nothing here checks or recomputes it.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>
        Public Property hash() As String
            Get
                Return Me.hashField
            End Get
            Set(value As String)
                Me.hashField = value
            End Set
        End Property
    End Class

End Namespace
