' Defines the object model that XmlSerializer maps to and from two kinds of REINF XML: the
' status-and-occurrence block of a batch-events return, and the full contributor-totalizer return
' with its Reinf root. Reading runs from Reinf through evtTotal into identification, receipt,
' processing and totals sections, and from there to per-revenue-type lists and the RComl and RCPRB
' totals. Nearly every member has a paired XmlIgnore Boolean named with the Specified suffix,
' which the serializer uses to decide whether to write the member. Constructors set every such
' flag to False and pre-create child objects and lists. A new graph therefore never holds Nothing
' where a child is expected, but writes almost nothing until the caller raises the flags.
Imports System.Xml.Serialization

Namespace EFDREINF.Comunicacao.v1_3_0.RetornoLoteEventos

    ''' <summary>
    ''' One occurrence (error or warning) inside a status block, written as an ocorrencias element
    ''' by TStatus. Every element carries an Order, and XmlSerializer requires that: once one member
    ''' of a class has Order, every element member must have it, or building the serializer fails.
    ''' The order 0 to 3 fixes the sequence tipo, localizacaoErroAviso, codigo, descricao when
    ''' writing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_00")>
    Public Class TRegistroOcorrenciasOcorrencias
        Private tipoField As String

        Private localizacaoErroAvisoField As String

        Private codigoField As String

        Private descricaoField As String

        ''' <summary>
        ''' DataType integer makes the serializer treat the text as xs:integer while keeping it in a
        ''' String, so the digits pass through unparsed and a value too big for Long is not lost;
        ''' non-integer text can be rejected at the XML level.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=0)>
        Public Property tipo() As String
            Get
                Return Me.tipoField
            End Get
            Set(ByVal value As String)
                Me.tipoField = value
            End Set
        End Property

        ''' <summary>
        ''' No DataType here or on the next two members, so any text is accepted and kept as read.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property localizacaoErroAviso() As String
            Get
                Return Me.localizacaoErroAvisoField
            End Get
            Set(ByVal value As String)
                Me.localizacaoErroAvisoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>
        Public Property codigo() As String
            Get
                Return Me.codigoField
            End Get
            Set(ByVal value As String)
                Me.codigoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>
        Public Property descricao() As String
            Get
                Return Me.descricaoField
            End Get
            Set(ByVal value As String)
                Me.descricaoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Status block of the batch-events return: a code, a description and the list of occurrences.
    ''' The XmlRoot has IsNullable True, so when this type is the document root, a Nothing instance
    ''' is written as an element marked xsi:nil instead of failing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(
        Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_00"
    ),
     System.Xml.Serialization.XmlRootAttribute(
        Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_00",
        IsNullable:=True
    )>
    Public Class TStatus

        Private cdStatusField As String

        Private descRetornoField As String

        ''' <summary>
        ''' Holds the occurrences; the constructor fills it with an empty list so it is Nothing only
        ''' if a caller assigns Nothing.
        ''' </summary>
        Private dadosRegistroOcorrenciaLoteField As List(Of TRegistroOcorrenciasOcorrencias)

        ''' <summary>
        ''' XmlSerializer calls this parameterless constructor before reading. If the XML has no
        ''' dadosRegistroOcorrenciaLote element, the pre-built empty list stays in place, so callers
        ''' can loop over it without a null check.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.dadosRegistroOcorrenciaLoteField = New List(Of TRegistroOcorrenciasOcorrencias)
        End Sub

        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property cdStatus() As String
            Get
                Return Me.cdStatusField
            End Get
            Set(ByVal value As String)
                Me.cdStatusField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>
        Public Property descRetorno() As String
            Get
                Return Me.descRetornoField
            End Get
            Set(ByVal value As String)
                Me.descRetornoField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlArray plus XmlArrayItem gives a wrapper element named dadosRegistroOcorrenciaLote
        ''' holding one ocorrencias child per item; for example three items produce one wrapper with
        ''' three ocorrencias children. IsNullable False on the item means no xsi:nil item is
        ''' written for a Nothing entry.
        ''' </summary>
        <System.Xml.Serialization.XmlArray(Order:=2),
        System.Xml.Serialization.XmlArrayItem("ocorrencias", IsNullable:=False)>
        Public Property dadosRegistroOcorrenciaLote() As List(Of TRegistroOcorrenciasOcorrencias)
            Get
                Return Me.dadosRegistroOcorrenciaLoteField
            End Get
            Set(ByVal value As List(Of TRegistroOcorrenciasOcorrencias))
                Me.dadosRegistroOcorrenciaLoteField = value
            End Set
        End Property
    End Class

End Namespace

Namespace EFDREINF.Comunicacao.v1_3_0.RetornoTotalizadorContribuinte

    ''' <summary>
    ''' Root element of the contributor-totalizer return, in the retornoTotalizadorContribuinte
    ''' namespace. It carries the totalizer event and an optional XML digital signature. IsNullable
    ''' False on the root means a Nothing root is not written as an xsi:nil element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoTotalizadorContribuinte/v1_03_00"),
     System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoTotalizadorContribuinte/v1_03_00", IsNullable:=False)>
    Public Class Reinf

        ''' <summary>
        ''' Backing field of evtTotal; the constructor gives it a new instance.
        ''' </summary>
        Private _evtTotal As ReinfEvtTotalContrib

        ''' <summary>
        ''' Stays Nothing until a caller or the serializer sets it; a Nothing Signature is simply
        ''' not written.
        ''' </summary>
        Private _Signature As Certificado.SignatureType

        ''' <summary>
        ''' Assigning through the property instead of the field gives the same result here, because
        ''' the setter only stores the value.
        ''' </summary>
        Public Sub New()
            MyBase.New()

            Me.evtTotal = New ReinfEvtTotalContrib()
        End Sub
        ''' <summary>
        ''' No XML attribute and no Specified partner, so the element takes the property name
        ''' evtTotal and is always written when serializing. For example, serializing a fresh Reinf
        ''' yields an evtTotal element with no children, because all of the event's own flags start
        ''' False.
        ''' </summary>
        Public Property evtTotal() As ReinfEvtTotalContrib
            Get
                Return _evtTotal
            End Get
            Set(ByVal value As ReinfEvtTotalContrib)
                _evtTotal = value
            End Set
        End Property

        ''' <summary>
        ''' The signature element is placed in the W3C xmldsig namespace rather than the REINF
        ''' namespace, which is how an enveloped signature appears as a child of Reinf.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>
        Public Property Signature() As Certificado.SignatureType
            Get
                Return Me._Signature
            End Get
            Set(ByVal value As Certificado.SignatureType)
                Me._Signature = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The totalizer event itself. Each section property has a Specified flag, and each element is
    ''' written only when its flag is True. When reading, the serializer sets a flag to True only if
    ''' its element appears, so the flags tell which sections the return actually contained.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtTotalContrib

        Private _ideEvento As ReinfEvtTotalContribIdeEvento

        Public Property ideEvento() As ReinfEvtTotalContribIdeEvento
            Get
                Return Me._ideEvento
            End Get
            Set(ByVal value As ReinfEvtTotalContribIdeEvento)
                Me._ideEvento = value
            End Set
        End Property

        ''' <summary>
        ''' The Specified suffix is the XmlSerializer convention that links this flag to ideEvento;
        ''' XmlIgnore keeps the flag itself out of the XML. Example: setting ideEventoSpecified True
        ''' writes ideEvento, but its perApur stays out until perApurSpecified is also True.
        ''' </summary>
        Private _ideEventoSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideEventoSpecified() As Boolean
            Get
                Return Me._ideEventoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideEventoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The contributor identification type comes from Eventos.Classes.Tipos, shared with the
        ''' event classes, not from ReinfEvtTotalContribIdeContri below.
        ''' </summary>
        Private _ideContri As Eventos.Classes.Tipos.TIdeContribuinte

        Public Property ideContri() As Eventos.Classes.Tipos.TIdeContribuinte
            Get
                Return Me._ideContri
            End Get
            Set(ByVal value As Eventos.Classes.Tipos.TIdeContribuinte)
                Me._ideContri = value
            End Set
        End Property

        Private _ideContriSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideContriSpecified() As Boolean
            Get
                Return Me._ideContriSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideContriSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Receipt and return status of the event; its own ideStatus flag governs whether the
        ''' status inside it is written.
        ''' </summary>
        Private _ideRecRetorno As ReinfEvtTotalContribIdeRecRetorno

        Public Property ideRecRetorno() As ReinfEvtTotalContribIdeRecRetorno
            Get
                Return Me._ideRecRetorno
            End Get
            Set(ByVal value As ReinfEvtTotalContribIdeRecRetorno)
                Me._ideRecRetorno = value
            End Set
        End Property

        Private _ideRecRetornoSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideRecRetornoSpecified() As Boolean
            Get
                Return Me._ideRecRetornoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideRecRetornoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Processing data of the event, typed from Eventos.Classes.Tipos and gated by
        ''' infoRecEvSpecified like the other sections.
        ''' </summary>
        Private _infoRecEv As Eventos.Classes.Tipos.TDadosProcessamentoEvento

        Public Property infoRecEv() As Eventos.Classes.Tipos.TDadosProcessamentoEvento
            Get
                Return Me._infoRecEv
            End Get
            Set(ByVal value As Eventos.Classes.Tipos.TDadosProcessamentoEvento)
                Me._infoRecEv = value
            End Set
        End Property

        Private _infoRecEvSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoRecEvSpecified() As Boolean
            Get
                Return Me._infoRecEvSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infoRecEvSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Totals section; it holds the per-type lists and the RComl and RCPRB totals.
        ''' </summary>
        Private _infoTotalContrib As ReinfEvtTotalContribInfoTotalContrib

        Public Property infoTotalContrib() As ReinfEvtTotalContribInfoTotalContrib
            Get
                Return Me._infoTotalContrib
            End Get
            Set(ByVal value As ReinfEvtTotalContribInfoTotalContrib)
                Me._infoTotalContrib = value
            End Set
        End Property

        Private _infoTotalContribSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoTotalContribSpecified() As Boolean
            Get
                Return Me._infoTotalContribSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infoTotalContribSpecified = value
            End Set
        End Property

        Private _id As String

        ''' <summary>
        ''' XmlAttribute makes id an attribute of the event element rather than a child element;
        ''' with idSpecified False the attribute is left out even when id holds text.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property id() As String
            Get
                Return Me._id
            End Get
            Set(ByVal value As String)
                Me._id = value
            End Set
        End Property

        Private _idSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property idSpecified() As Boolean
            Get
                Return Me._idSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._idSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Flags are cleared first and children built afterwards. Assigning a child does not touch
        ''' its flag, so the object ends with every section present in memory but none marked for
        ''' output.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ideEventoSpecified = False
            ideContriSpecified = False
            ideRecRetornoSpecified = False
            infoRecEvSpecified = False
            infoTotalContribSpecified = False
            idSpecified = False

            ' Pre-building the children lets callers set nested values such as ideEvento.perApur
            ' directly. When reading, sections absent from the XML keep these empty instances
            ' rather than becoming Nothing, so test the flag, not Nothing, to see whether a
            ' section arrived.
            Me.ideEvento = New ReinfEvtTotalContribIdeEvento
            Me.ideContri = New Eventos.Classes.Tipos.TIdeContribuinte
            Me.ideRecRetorno = New ReinfEvtTotalContribIdeRecRetorno
            Me.infoRecEv = New Eventos.Classes.Tipos.TDadosProcessamentoEvento
            Me.infoTotalContrib = New ReinfEvtTotalContribInfoTotalContrib
        End Sub

    End Class

    ''' <summary>
    ''' Contributor identification with an inscription type and number, each gated by its own
    ''' Specified flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtTotalContribIdeContri

        ''' <summary>
        ''' A Long defaults to 0, so without the flag there would be no way to tell a real 0 from a
        ''' missing value; tpInscSpecified marks which case applies.
        ''' </summary>
        Private _tpInsc As Long

        Public Property tpInsc() As Long
            Get
                Return Me._tpInsc
            End Get
            Set(ByVal value As Long)
                Me._tpInsc = value
            End Set
        End Property

        Private _tpInscSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpInscSpecified() As Boolean
            Get
                Return Me._tpInscSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpInscSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as a String so leading zeros in the number survive a round trip.
        ''' </summary>
        Private _nrInsc As String

        Public Property nrInsc() As String
            Get
                Return Me._nrInsc
            End Get
            Set(ByVal value As String)
                Me._nrInsc = value
            End Set
        End Property

        Private _nrInscSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrInscSpecified() As Boolean
            Get
                Return Me._nrInscSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrInscSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Both flags start False, so a new instance writes an empty element until the caller
        ''' raises them.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            tpInscSpecified = False
            nrInscSpecified = False
        End Sub
    End Class

    ''' <summary>
    ''' Event identification holding only the assessment period, which is kept as text in the format
    ''' the XML carries.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtTotalContribIdeEvento

        Private _perApur As String

        Public Property perApur() As String
            Get
                Return Me._perApur
            End Get
            Set(ByVal value As String)
                Me._perApur = value
            End Set
        End Property

        Private _perApurSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property perApurSpecified() As Boolean
            Get
                Return Me._perApurSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._perApurSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' perApurSpecified starts False, so a period assigned without raising the flag is not
        ''' written.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            perApurSpecified = False
        End Sub
    End Class

    ''' <summary>
    ''' Receipt block wrapping the status of the processed event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtTotalContribIdeRecRetorno

        ''' <summary>
        ''' The status type used here is Eventos.Classes.Tipos.TStatus, not the TStatus declared in
        ''' the RetornoLoteEventos namespace above, so changes to that class do not affect this
        ''' member.
        ''' </summary>
        Private _ideStatus As Eventos.Classes.Tipos.TStatus

        Public Property ideStatus() As Eventos.Classes.Tipos.TStatus
            Get
                Return Me._ideStatus
            End Get
            Set(ByVal value As Eventos.Classes.Tipos.TStatus)
                Me._ideStatus = value
            End Set
        End Property

        Private _ideStatusSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideStatusSpecified() As Boolean
            Get
                Return Me._ideStatusSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideStatusSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The status object is built up front so callers can read or fill it without a null check;
        ''' its flag still starts False.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ideStatusSpecified = False

            Me.ideStatus = New Eventos.Classes.Tipos.TStatus()
        End Sub
    End Class

    ''' <summary>
    ''' Totals of the event: a receipt number, an existence indicator, three repeated groups, one
    ''' RComl group and a repeated RCPRB group.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtTotalContribInfoTotalContrib

        Private _nrRecArqBase As String

        Public Property nrRecArqBase() As String
            Get
                Return Me._nrRecArqBase
            End Get
            Set(ByVal value As String)
                Me._nrRecArqBase = value
            End Set
        End Property

        Private _nrRecArqBaseSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrRecArqBaseSpecified() As Boolean
            Get
                Return Me._nrRecArqBaseSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrRecArqBaseSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' UInteger defaults to 0; the indExistInfoSpecified flag separates a real 0 read from the
        ''' XML from an element that was never present.
        ''' </summary>
        Private _indExistInfo As UInteger

        Public Property indExistInfo() As UInteger
            Get
                Return Me._indExistInfo
            End Get
            Set(ByVal value As UInteger)
                Me._indExistInfo = value
            End Set
        End Property

        Private _indExistInfoSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indExistInfoSpecified() As Boolean
            Get
                Return Me._indExistInfoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._indExistInfoSpecified = value
            End Set
        End Property

        Private _RTom As List(Of ReinfEvtTotalContribInfoTotalContribRTom)

        ''' <summary>
        ''' XmlElementAttribute on a list makes each item a repeated RTom element directly under
        ''' infoTotalContrib, with no wrapper. For example, XML with two RTom elements reads into a
        ''' list of two, and an empty list writes no RTom at all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("RTom")>
        Public Property RTom As List(Of ReinfEvtTotalContribInfoTotalContribRTom)
            Get
                Return _RTom
            End Get
            Set(ByVal value As List(Of ReinfEvtTotalContribInfoTotalContribRTom))
                _RTom = value
            End Set
        End Property

        Private _RTomSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property RTomSpecified() As Boolean
            Get
                Return Me._RTomSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._RTomSpecified = value
            End Set
        End Property

        Private _RPrest As List(Of ReinfEvtTotalContribInfoTotalContribRPrest)

        ''' <summary>
        ''' Same repeated-element mapping as RTom, one RPrest element per list item.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("RPrest")>
        Public Property RPrest As List(Of ReinfEvtTotalContribInfoTotalContribRPrest)
            Get
                Return _RPrest
            End Get
            Set(ByVal value As List(Of ReinfEvtTotalContribInfoTotalContribRPrest))
                _RPrest = value
            End Set
        End Property

        Private _RPrestSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property RPrestSpecified() As Boolean
            Get
                Return Me._RPrestSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._RPrestSpecified = value
            End Set
        End Property

        Private _RRecRepAD As List(Of ReinfEvtTotalContribInfoTotalContribRRecRepAD)

        ''' <summary>
        ''' Same repeated-element mapping, one RRecRepAD element per list item.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("RRecRepAD")>
        Public Property RRecRepAD As List(Of ReinfEvtTotalContribInfoTotalContribRRecRepAD)
            Get
                Return _RRecRepAD
            End Get
            Set(ByVal value As List(Of ReinfEvtTotalContribInfoTotalContribRRecRepAD))
                _RRecRepAD = value
            End Set
        End Property

        Private _RRecRepADSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property RRecRepADSpecified() As Boolean
            Get
                Return Me._RRecRepADSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._RRecRepADSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike its neighbours, RComl is a single object, so at most one RComl element maps to
        ''' it.
        ''' </summary>
        Private _RComl As ReinfEvtTotalContribInfoTotalContribRComl

        Public Property RComl() As ReinfEvtTotalContribInfoTotalContribRComl
            Get
                Return Me._RComl
            End Get
            Set(ByVal value As ReinfEvtTotalContribInfoTotalContribRComl)
                Me._RComl = value
            End Set
        End Property

        Private _RComlSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property RComlSpecified() As Boolean
            Get
                Return Me._RComlSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._RComlSpecified = value
            End Set
        End Property

        Private _RCPRB As List(Of ReinfEvtTotalContribInfoTotalContribRCPRB)

        ''' <summary>
        ''' Repeated RCPRB elements, one per item, each carrying its own revenue code and totals.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("RCPRB")>
        Public Property RCPRB As List(Of ReinfEvtTotalContribInfoTotalContribRCPRB)
            Get
                Return _RCPRB
            End Get
            Set(ByVal value As List(Of ReinfEvtTotalContribInfoTotalContribRCPRB))
                _RCPRB = value
            End Set
        End Property

        Private _RCPRBSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property RCPRBSpecified() As Boolean
            Get
                Return Me._RCPRBSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._RCPRBSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Every flag starts False and every list starts empty, so a fresh instance writes only
        ''' what the caller marks. When reading, the lists stay empty rather than Nothing if the XML
        ''' has no matching elements.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            nrRecArqBaseSpecified = False
            indExistInfoSpecified = False
            RTomSpecified = False
            RPrestSpecified = False
            RRecRepADSpecified = False
            RComlSpecified = False
            RCPRBSpecified = False

            Me.RTom = New List(Of ReinfEvtTotalContribInfoTotalContribRTom)
            Me.RPrest = New List(Of ReinfEvtTotalContribInfoTotalContribRPrest)
            Me.RRecRepAD = New List(Of ReinfEvtTotalContribInfoTotalContribRRecRepAD)
            ' RComl is pre-built like the lists, so reading nested values never meets Nothing even
            ' when the XML had no RComl.
            Me.RComl = New ReinfEvtTotalContribInfoTotalContribRComl
            Me.RCPRB = New List(Of ReinfEvtTotalContribInfoTotalContribRCPRB)
        End Sub

    End Class

    ''' <summary>
    ''' One group of contribution totals: three assessed values and three suspended values, each
    ''' with its own Specified flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtTotalContribInfoTotalContribRComl

        ''' <summary>
        ''' Amounts are held as String, so the text from the XML is kept exactly, separators
        ''' included, and nothing here parses or rounds it; callers must convert before doing
        ''' arithmetic.
        ''' </summary>
        Private _vlrCPApur As String

        Public Property vlrCPApur() As String
            Get
                Return Me._vlrCPApur
            End Get
            Set(ByVal value As String)
                Me._vlrCPApur = value
            End Set
        End Property

        Private _vlrCPApurSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrCPApurSpecified() As Boolean
            Get
                Return Me._vlrCPApurSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrCPApurSpecified = value
            End Set
        End Property

        Private _vlrRatApur As String

        Public Property vlrRatApur() As String
            Get
                Return Me._vlrRatApur
            End Get
            Set(ByVal value As String)
                Me._vlrRatApur = value
            End Set
        End Property

        Private _vlrRatApurSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrRatApurSpecified() As Boolean
            Get
                Return Me._vlrRatApurSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrRatApurSpecified = value
            End Set
        End Property

        Private _vlrSenarApur As String

        Public Property vlrSenarApur() As String
            Get
                Return Me._vlrSenarApur
            End Get
            Set(ByVal value As String)
                Me._vlrSenarApur = value
            End Set
        End Property

        Private _vlrSenarApurSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrSenarApurSpecified() As Boolean
            Get
                Return Me._vlrSenarApurSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrSenarApurSpecified = value
            End Set
        End Property

        Private _vlrCPSusp As String

        Public Property vlrCPSusp() As String
            Get
                Return Me._vlrCPSusp
            End Get
            Set(ByVal value As String)
                Me._vlrCPSusp = value
            End Set
        End Property

        Private _vlrCPSuspSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrCPSuspSpecified() As Boolean
            Get
                Return Me._vlrCPSuspSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrCPSuspSpecified = value
            End Set
        End Property

        Private _vlrRatSusp As String

        Public Property vlrRatSusp() As String
            Get
                Return Me._vlrRatSusp
            End Get
            Set(ByVal value As String)
                Me._vlrRatSusp = value
            End Set
        End Property

        Private _vlrRatSuspSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrRatSuspSpecified() As Boolean
            Get
                Return Me._vlrRatSuspSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrRatSuspSpecified = value
            End Set
        End Property

        Private _vlrSenarSusp As String

        Public Property vlrSenarSusp() As String
            Get
                Return Me._vlrSenarSusp
            End Get
            Set(ByVal value As String)
                Me._vlrSenarSusp = value
            End Set
        End Property

        Private _vlrSenarSuspSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrSenarSuspSpecified() As Boolean
            Get
                Return Me._vlrSenarSuspSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrSenarSuspSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' All six flags start False, so a caller filling only some amounts must raise the matching
        ''' flags for just those to be written.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            vlrCPApurSpecified = False
            vlrRatApurSpecified = False
            vlrSenarApurSpecified = False
            vlrCPSuspSpecified = False
            vlrRatSuspSpecified = False
            vlrSenarSuspSpecified = False
        End Sub
    End Class

    ''' <summary>
    ''' One RCPRB entry of the totals, keyed by a revenue code, with an assessed total and a
    ''' suspended amount.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtTotalContribInfoTotalContribRCPRB

        Private _codRec As String

        Public Property codRec() As String
            Get
                Return Me._codRec
            End Get
            Set(ByVal value As String)
                Me._codRec = value
            End Set
        End Property

        Private _codRecSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property codRecSpecified() As Boolean
            Get
                Return Me._codRecSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._codRecSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text like the RComl amounts, so no numeric format is enforced by this class.
        ''' </summary>
        Private _vlrCPApurTotal As String

        Public Property vlrCPApurTotal() As String
            Get
                Return Me._vlrCPApurTotal
            End Get
            Set(ByVal value As String)
                Me._vlrCPApurTotal = value
            End Set
        End Property

        Private _vlrCPApurTotalSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrCPApurTotalSpecified() As Boolean
            Get
                Return Me._vlrCPApurTotalSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrCPApurTotalSpecified = value
            End Set
        End Property

        Private _vlrCPRBSusp As String

        Public Property vlrCPRBSusp() As String
            Get
                Return Me._vlrCPRBSusp
            End Get
            Set(ByVal value As String)
                Me._vlrCPRBSusp = value
            End Set
        End Property

        Private _vlrCPRBSuspSpecified As Boolean

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrCPRBSuspSpecified() As Boolean
            Get
                Return Me._vlrCPRBSuspSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrCPRBSuspSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' All three flags start False; reading the XML raises only those whose elements appear.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            codRecSpecified = False
            vlrCPApurTotalSpecified = False
            vlrCPRBSuspSpecified = False
        End Sub
    End Class
End Namespace
