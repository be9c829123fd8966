' Defines the object model that XmlSerializer writes to, and reads from, the EFD-REINF
' rural-production XML: a Reinf root holding an evtComProd body and a Signature, with the body
' holding event identification, contributor identification and the production information. A
' caller builds the leaf objects, assigns them to their parent's properties, and serializes the
' Reinf instance. For each member of ReinfEvtComProd and its two identification classes, a
' matching ...Specified Boolean decides whether that member is written, so the value and its flag
' must both be set. On deserialization the serializer sets each flag to True when the element or
' attribute is present, which separates an absent value from a default 0 or Date.MinValue.
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.Certificado

Namespace EFDREINF.Eventos.Classes.InfoProdutorRural

    ''' <summary>
    ''' Root element of the rural-production event. XmlRoot and XmlType bind it to the
    ''' evtInfoProdRural schema namespace.
    ''' </summary>
    <Serializable(),
    System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234"),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtInfoProdRural/v2_01_02"),
    System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/evtInfoProdRural/v2_01_02", IsNullable:=False)>
    Public Class Reinf

        ''' <summary>
        ''' evtComProd and Signature have no Specified flags. A value left as Nothing is simply not
        ''' written.
        ''' </summary>
        Private _evtComProd As ReinfEvtComProd

        ''' <summary>
        ''' The signature is written as a sibling element after evtComProd, because the serializer
        ''' emits elements in the order the properties are declared.
        ''' </summary>
        Private _Signature As SignatureType

        ''' <summary>
        ''' Without a namespace override, the element takes the property name and the root's
        ''' evtInfoProdRural namespace. Setting the body is enough for it to be written, because no
        ''' flag applies at this level.
        ''' </summary>
        Public Property evtComProd() As ReinfEvtComProd
            Get
                Return Me._evtComProd
            End Get
            Set(value As ReinfEvtComProd)
                Me._evtComProd = value
            End Set
        End Property

        ''' <summary>
        ''' Signature is written in the XML-DSig namespace rather than the event's namespace, as XML
        ''' signature elements require.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>
        Public Property Signature() As SignatureType
            Get
                Return Me._Signature
            End Get
            Set(value As SignatureType)
                Me._Signature = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Event body. Each child is written only when its ...Specified flag is True, even if the
    ''' object itself has been set.
    ''' </summary>
    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtComProd

        ''' <summary>
        ''' Paired with _ideEventoSpecified: the object can be assigned while the flag is still
        ''' False, and the element is then left out of the output.
        ''' </summary>
        Private _ideEvento As ReinfEvtComProdIdeEvento

        ''' <summary>
        ''' The serializer also writes this flag during deserialization, setting it to True only
        ''' when an ideEvento element was read.
        ''' </summary>
        Private _ideEventoSpecified As Boolean

        Private _ideContri As ReinfEvtComProdIdeContri

        Private _ideContriSpecified As Boolean

        Private _infoComProd As ReinfEvtComProdInfoComProd

        Private _infoComProdSpecified As Boolean

        ''' <summary>
        ''' With the XmlAttribute marker on its property, id is serialized as an attribute of
        ''' evtComProd, not as a child element named id.
        ''' </summary>
        Private _id As String

        Private _idSpecified As Boolean

        ''' <summary>
        ''' New events start with every flag False, so an instance nobody configured writes an empty
        ''' evtComProd element.
        ''' </summary>
        Public Sub New()
            ' Boolean fields already start as False. These assignments go through the properties,
            ' so each flag is known to be False before any caller sets a value.
            Me.ideEventoSpecified = False
            Me.ideContriSpecified = False
            Me.infoComProdSpecified = False
            Me.idSpecified = False
        End Sub

        ''' <summary>
        ''' The children are emitted in declaration order: ideEvento, then ideContri, then
        ''' infoComProd. Reordering these properties reorders the XML.
        ''' </summary>
        Public Property ideEvento() As ReinfEvtComProdIdeEvento
            Get
                Return Me._ideEvento
            End Get
            Set(value As ReinfEvtComProdIdeEvento)
                Me._ideEvento = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer still finds it by the
        ''' "member name + Specified" convention and uses it to gate ideEvento.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideEventoSpecified() As Boolean
            Get
                Return Me._ideEventoSpecified
            End Get
            Set(value As Boolean)
                Me._ideEventoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written only when ideContriSpecified is True. A contributor object assigned without the
        ''' flag is silently dropped.
        ''' </summary>
        Public Property ideContri() As ReinfEvtComProdIdeContri
            Get
                Return Me._ideContri
            End Get
            Set(value As ReinfEvtComProdIdeContri)
                Me._ideContri = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideContriSpecified() As Boolean
            Get
                Return Me._ideContriSpecified
            End Get
            Set(value As Boolean)
                Me._ideContriSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Gated by infoComProdSpecified in the same way as the other two child elements.
        ''' </summary>
        Public Property infoComProd() As ReinfEvtComProdInfoComProd
            Get
                Return Me._infoComProd
            End Get
            Set(value As ReinfEvtComProdInfoComProd)
                Me._infoComProd = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoComProdSpecified() As Boolean
            Get
                Return Me._infoComProdSpecified
            End Get
            Set(value As Boolean)
                Me._infoComProdSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Example: with id = "ABC" and idSpecified = False, the output is an evtComProd start tag
        ''' with no id attribute at all.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property id() As String
            Get
                Return Me._id
            End Get
            Set(value As String)
                Me._id = value
            End Set
        End Property

        ''' <summary>
        ''' After reading XML, this is True only if the evtComProd element carried an id attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property idSpecified() As Boolean
            Get
                Return Me._idSpecified
            End Get
            Set(value As Boolean)
                Me._idSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Contributor identification, holding the registration type and number.
    ''' </summary>
    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtComProdIdeContri

        ''' <summary>
        ''' tpInsc is a UInteger while the other codes in this event are Byte. No range is enforced,
        ''' so any UInteger is written as it is.
        ''' </summary>
        Private _tpInsc As UInteger

        ''' <summary>
        ''' Gates tpInsc. Because tpInsc is a value type defaulting to 0, this flag is the only way
        ''' to tell "not set" from an explicit 0.
        ''' </summary>
        Private _tpInscSpecified As Boolean

        ''' <summary>
        ''' The registration number is a String, so leading zeros are kept.
        ''' </summary>
        Private _nrInsc As String

        ''' <summary>
        ''' Gates nrInsc. A Nothing string is also omitted because the element is not nullable, so
        ''' writing nrInsc requires a non-Nothing value and a True flag.
        ''' </summary>
        Private _nrInscSpecified As Boolean

        ''' <summary>
        ''' The flags start False, so a fresh ReinfEvtComProdIdeContri serializes as an empty
        ''' ideContri element if its parent flag is set.
        ''' </summary>
        Public Sub New()
            Me.tpInscSpecified = False
            Me.nrInscSpecified = False
        End Sub

        ''' <summary>
        ''' Example: setting tpInsc = 1 and tpInscSpecified = True writes a tpInsc element
        ''' containing 1. With the flag left False, nothing is written, whatever the value.
        ''' </summary>
        Public Property tpInsc() As UInteger
            Get
                Return Me._tpInsc
            End Get
            Set(value As UInteger)
                Me._tpInsc = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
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

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrInscSpecified() As Boolean
            Get
                Return Me._nrInscSpecified
            End Get
            Set(value As Boolean)
                Me._nrInscSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Event identification: rectification indicator, receipt number, period, environment, issuing
    ''' process and its version.
    ''' </summary>
    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34234")>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtComProdIdeEvento

        ''' <summary>
        ''' As a Byte, indRetif holds only 0 to 255. Converting a larger Integer into it, for
        ''' example CByte(256), raises an OverflowException in VB before the value reaches the
        ''' serializer.
        ''' </summary>
        Private _indRetif As Byte

        ''' <summary>
        ''' Required before indRetif is written. Without it, even a deliberately set nonzero value
        ''' never appears in the XML.
        ''' </summary>
        Private _indRetifSpecified As Boolean

        ''' <summary>
        ''' A receipt number held as a String, gated by nrReciboSpecified. It is also omitted when
        ''' left as Nothing.
        ''' </summary>
        Private _nrRecibo As String

        Private _nrReciboSpecified As Boolean

        ''' <summary>
        ''' perApur is a Date with no DataType set on the element, so the serializer writes it as a
        ''' full xs:dateTime including the time part.
        ''' </summary>
        Private _perApur As Date

        ''' <summary>
        ''' Without this flag, an unset perApur would default to Date.MinValue. The flag keeps that
        ''' placeholder date out of the output.
        ''' </summary>
        Private _perApurSpecified As Boolean

        ''' <summary>
        ''' A Byte code with the same 0 to 255 range as indRetif. It is written only when
        ''' tpAmbSpecified is True.
        ''' </summary>
        Private _tpAmb As Byte

        Private _tpAmbSpecified As Boolean

        ''' <summary>
        ''' Also a Byte. The procEmiSpecified flag distinguishes "not provided" from an explicit 0.
        ''' </summary>
        Private _procEmi As Byte

        Private _procEmiSpecified As Boolean

        ''' <summary>
        ''' A free-text String for the version, written only when verProcSpecified is True and the
        ''' value is not Nothing.
        ''' </summary>
        Private _verProc As String

        Private _verProcSpecified As Boolean

        ''' <summary>
        ''' All six flags start False, so a caller must opt in to each field of the identification
        ''' block one by one.
        ''' </summary>
        Public Sub New()
            Me.indRetifSpecified = False
            Me.nrReciboSpecified = False
            Me.perApurSpecified = False
            Me.tpAmbSpecified = False
            Me.procEmiSpecified = False
            Me.verProcSpecified = False
        End Sub

        Public Property indRetif() As Byte
            Get
                Return Me._indRetif
            End Get
            Set(value As Byte)
                Me._indRetif = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indRetifSpecified() As Boolean
            Get
                Return Me._indRetifSpecified
            End Get
            Set(value As Boolean)
                Me._indRetifSpecified = value
            End Set
        End Property

        Public Property nrRecibo() As String
            Get
                Return Me._nrRecibo
            End Get
            Set(value As String)
                Me._nrRecibo = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrReciboSpecified() As Boolean
            Get
                Return Me._nrReciboSpecified
            End Get
            Set(value As Boolean)
                Me._nrReciboSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Example: assigning a date with a time part and setting perApurSpecified = True writes
        ''' that full timestamp, not only the year and month.
        ''' </summary>
        Public Property perApur() As Date
            Get
                Return Me._perApur
            End Get
            Set(value As Date)
                Me._perApur = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property perApurSpecified() As Boolean
            Get
                Return Me._perApurSpecified
            End Get
            Set(value As Boolean)
                Me._perApurSpecified = value
            End Set
        End Property

        Public Property tpAmb() As Byte
            Get
                Return Me._tpAmb
            End Get
            Set(value As Byte)
                Me._tpAmb = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(value As Boolean)
                Me._tpAmbSpecified = value
            End Set
        End Property

        Public Property procEmi() As Byte
            Get
                Return Me._procEmi
            End Get
            Set(value As Byte)
                Me._procEmi = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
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

        ''' <summary>
        ''' The last flag in the event. As with the others, the serializer sets it to True on
        ''' reading when a verProc element is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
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
