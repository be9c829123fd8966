' Maps the root of one event and its first levels of children to classes that XmlSerializer reads
' and writes. Reinf holds the event object and an XML-DSig Signature. The event holds
' identification objects and an id attribute, and the contributor object nests a further
' establishment object. Nothing here is created up front, so callers must build each level
' themselves and raise its Specified flag for it to appear. No XmlRoot attribute is applied, so
' the root element is named Reinf and takes whatever default namespace the serializer is given.
Imports System.xml.Serialization
Namespace EFDREINF.Eventos.Classes.v1_03_02.RecursoRecebidoAssociacao


    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"), System.SerializableAttribute(), System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class Reinf

        ''' <summary>
        ''' Nothing until assigned, so serializing a new Reinf writes a root with no event child.
        ''' </summary>
        Private _evtAssocDespRec As ReinfEvtAssocDespRec

        Private _Signature As Certificado.SignatureType

        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor to create the root when
        ''' reading. It builds no children, so _evtAssocDespRec stays Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub

        Public Property evtAssocDespRec() As ReinfEvtAssocDespRec
            Get
                Return Me._evtAssocDespRec
            End Get
            Set(value As ReinfEvtAssocDespRec)
                Me._evtAssocDespRec = value
            End Set
        End Property

        ''' <summary>
        ''' Placed in the XML-DSig namespace. A Nothing value is simply left out of the output.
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
    Partial Public Class ReinfEvtAssocDespRec

        ''' <summary>
        ''' Like ideContri, this starts as Nothing and needs both an assigned object and a True flag
        ''' to be written.
        ''' </summary>
        Private _ideEvento As ReinfEvtAssocDespRecIdeEvento

        Private _ideEventoSpecified As Boolean

        Private _ideContri As ReinfEvtAssocDespRecIdeContri

        Private _ideContriSpecified As Boolean

        Private _id As String

        Private _idSpecified As Boolean

        ''' <summary>
        ''' Clears the three flags, which also covers the id attribute below.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.ideEventoSpecified = False
            Me.ideContriSpecified = False
            Me.idSpecified = False
        End Sub

        Public Property ideEvento() As ReinfEvtAssocDespRecIdeEvento
            Get
                Return Me._ideEvento
            End Get
            Set(value As ReinfEvtAssocDespRecIdeEvento)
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

        Public Property ideContri() As ReinfEvtAssocDespRecIdeContri
            Get
                Return Me._ideContri
            End Get
            Set(value As ReinfEvtAssocDespRecIdeContri)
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
        ''' Mapped to the id attribute of the event element, not written as a child element.
        ''' idSpecified governs it like the other fields.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property id() As String
            Get
                Return Me._id
            End Get
            Set(value As String)
                Me._id = value
            End Set
        End Property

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
    Partial Public Class ReinfEvtAssocDespRecIdeContri

        ''' <summary>
        ''' Byte limits tpInsc to 0 through 255. Converting a larger Integer into it, such as 300,
        ''' raises OverflowException under VB's default overflow checking, and an out-of-range value
        ''' in incoming XML makes deserialization fail.
        ''' </summary>
        Private _tpInsc As Byte

        Private _tpInscSpecified As Boolean

        Private _nrInsc As String

        Private _nrInscSpecified As Boolean

        ''' <summary>
        ''' One more nested level with its own flag here, so it is omitted unless it is both
        ''' assigned and flagged.
        ''' </summary>
        Private _ideEstab As ReinfEvtAssocDespRecIdeContriIdeEstab

        Private _ideEstabSpecified As Boolean

        ''' <summary>
        ''' All three flags start False, including the one for the nested ideEstab.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpInscSpecified = False
            Me.nrInscSpecified = False
            Me.ideEstabSpecified = False
        End Sub

        Public Property tpInsc() As Byte
            Get
                Return Me._tpInsc
            End Get
            Set(value As Byte)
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

        Public Property ideEstab() As ReinfEvtAssocDespRecIdeContriIdeEstab
            Get
                Return Me._ideEstab
            End Get
            Set(value As ReinfEvtAssocDespRecIdeContriIdeEstab)
                Me._ideEstab = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ideEstabSpecified() As Boolean
            Get
                Return Me._ideEstabSpecified
            End Get
            Set(value As Boolean)
                Me._ideEstabSpecified = value
            End Set
        End Property
    End Class

End Namespace
