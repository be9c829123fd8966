' Defines the XML-serializable model of a received-funds association event: the root Reinf holds
' the event body and an optional signature, the body holds ideEvento, ideContri and an id
' attribute, and ideContri holds the registration type, the registration number and a nested
' establishment block. Each optional member is paired with a public Boolean flag named after it
' plus "Specified", which XmlSerializer reads to decide whether to write the member and sets when
' it reads one in. Every flag starts False, so a caller must assign a value and also set its flag.
' The serializer goes through the public properties, so the private field names do not affect the
' XML.
Namespace EFDREINF.Eventos.Classes.v1_04_02.RecursoRecebidoAssociacao
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class Reinf

        ''' <summary>
        ''' Serialized as the evtAssocDespRec child element; it has no Specified flag, so only a
        ''' Nothing value leaves it out.
        ''' </summary>
        Private evtAssocDespRecField As ReinfEvtAssocDespRec

        ''' <summary>
        ''' The XML element takes the name of the public Signature property, not this field name.
        ''' </summary>
        Private SignatureField As Talledex.UAU.Fiscal.Certificado.SignatureType

        ''' <summary>
        ''' The body is not created here. evtAssocDespRec stays Nothing, and no event element is
        ''' written, until the caller assigns one.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Property evtAssocDespRec() As ReinfEvtAssocDespRec
            Get
                Return Me.evtAssocDespRecField
            End Get
            Set
                Me.evtAssocDespRecField = value
            End Set
        End Property

        ''' <summary>
        ''' Signature is written in the XML-DSig namespace; it is omitted while Nothing.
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

    ''' <summary>
    ''' Event body; each of its three members is written only while its paired flag is True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtAssocDespRec

        Private ideEventoField As ReinfEvtAssocDespRecIdeEvento

        Private ideEventoFieldSpecified As Boolean

        Private ideContriField As ReinfEvtAssocDespRecIdeContri

        Private ideContriFieldSpecified As Boolean

        Private idField As String

        Private idFieldSpecified As Boolean

        ''' <summary>
        ''' Boolean fields already default to False, so these assignments leave the same state:
        ''' nothing is written until the caller sets a flag.
        ''' </summary>
        Public Sub New()
            Me.ideEventoFieldSpecified = False
            Me.ideContriFieldSpecified = False
            Me.idFieldSpecified = False
        End Sub

        Public Property ideEvento() As ReinfEvtAssocDespRecIdeEvento
            Get
                Return Me.ideEventoField
            End Get
            Set
                Me.ideEventoField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML, yet the serializer still pairs it with
        ''' ideEvento by name and sets it True when the input contains that element.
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

        ''' <summary>
        ''' A reference-type child; with ideContriSpecified True but ideContri Nothing, no element
        ''' is written.
        ''' </summary>
        Public Property ideContri() As ReinfEvtAssocDespRecIdeContri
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
        ''' Written as an attribute of the event, not a child element, and only when idSpecified is
        ''' True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property

        ''' <summary>
        ''' The serializer matches this flag to id by its exact name, idSpecified, not by its
        ''' backing field, so renaming it would break the pairing.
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
    ''' Contributor identification, in which each of the three members sits behind its own flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Public Class ReinfEvtAssocDespRecIdeContri

        ''' <summary>
        ''' A value type, so unlike nrInsc it can never be Nothing; tpInscSpecified is the only way
        ''' to leave it out.
        ''' </summary>
        Private tpInscField As Byte

        Private tpInscFieldSpecified As Boolean

        Private nrInscField As String

        Private nrInscFieldSpecified As Boolean

        Private ideEstabField As ReinfEvtAssocDespRecIdeContriIdeEstab

        Private ideEstabFieldSpecified As Boolean

        Public Sub New()
            Me.tpInscFieldSpecified = False
            Me.nrInscFieldSpecified = False
            Me.ideEstabFieldSpecified = False
        End Sub

        ''' <summary>
        ''' Byte limits tpInsc to 0 through 255. A checked VB conversion of a value outside that
        ''' range throws OverflowException, for example CByte(256). If the flag is set without a
        ''' value, 0 is written.
        ''' </summary>
        Public Property tpInsc() As Byte
            Get
                Return Me.tpInscField
            End Get
            Set
                Me.tpInscField = value
            End Set
        End Property

        ''' <summary>
        ''' After deserialization this shows whether tpInsc was in the input, since a value of 0
        ''' alone cannot tell an absent element from a written zero.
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
        ''' Not checked for format here; any string that is not Nothing, including an empty one, is
        ''' written while nrInscSpecified is True.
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

        ''' <summary>
        ''' ideEstab is written only when it is non-Nothing and ideEstabSpecified is True; setting
        ''' only one of the two leaves it out.
        ''' </summary>
        Public Property ideEstab() As ReinfEvtAssocDespRecIdeContriIdeEstab
            Get
                Return Me.ideEstabField
            End Get
            Set
                Me.ideEstabField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideEstabSpecified() As Boolean
            Get
                Return Me.ideEstabFieldSpecified
            End Get
            Set
                Me.ideEstabFieldSpecified = value
            End Set
        End Property
    End Class
End Namespace
