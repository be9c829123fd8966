' Holds one event document as a tree of classes shaped for XmlSerializer. Reinf is the root and
' holds the event plus its XML-DSig Signature. ReinfEvtComProd carries an id attribute and three
' child blocks, and InfoComProd nests establishment totals, per-type lists and invoice lists.
' Callers build the tree from the top down and pass the root to XmlSerializer, or get a filled
' tree back from deserialization. Below the root, every member has an XmlIgnore'd Specified flag,
' and each constructor starts those flags at False, so a filled object writes nothing until the
' caller also sets each flag it needs.
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.Certificado

Namespace EFDREINF.Eventos.Classes.v1_03_02.InfoProdutorRural

    ''' <summary>
    ''' Root of the tree. Neither member has a Specified flag, so XmlSerializer writes each one when
    ''' it is not Nothing and skips it when it is Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class Reinf

        ''' <summary>
        ''' Backing field for the single event this root carries. A Reinf holds exactly one
        ''' evtComProd, never a list.
        ''' </summary>
        Private _evtComProd As ReinfEvtComProd

        Private _Signature As SignatureType

        ''' <summary>
        ''' This member has no namespace attribute, so the evtComProd element takes whatever default
        ''' namespace the XmlSerializer is built with.
        ''' </summary>
        Public Property evtComProd As ReinfEvtComProd
            Get
                Return Me._evtComProd
            End Get
            Set(ByVal value As ReinfEvtComProd)
                Me._evtComProd = value
            End Set
        End Property

        ''' <summary>
        ''' Signature is the only member here with an explicit namespace. It is written in the
        ''' XML-DSig namespace whatever default namespace the rest of the document uses, and it must
        ''' be in that namespace to be matched on reading.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Namespace:="http://www.w3.org/2000/09/xmldsig#")>
        Public Property Signature As SignatureType
            Get
                Return Me._Signature
            End Get
            Set(ByVal value As SignatureType)
                Me._Signature = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' The event body: an id attribute plus three optional child blocks. Each block is written only
    ''' when both its object and its Specified flag are set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtComProd

        ''' <summary>
        ''' Backing field for ideEvento. It stays Nothing until a caller assigns it or
        ''' deserialization finds the element.
        ''' </summary>
        Private _ideEvento As ReinfEvtComProdIdeEvento

        ''' <summary>
        ''' The serializer reads this flag through the ideEventoSpecified property to decide whether
        ''' the ideEvento element is written.
        ''' </summary>
        Private _ideEventoSpecified As Boolean

        Private _ideContri As ReinfEvtComProdIdeContri

        Private _ideContriSpecified As Boolean

        Private _infoComProd As ReinfEvtComProdInfoComProd

        Private _infoComProdSpecified As Boolean

        ''' <summary>
        ''' Backing field for the id attribute. It is a plain string with no format check here.
        ''' </summary>
        Private _id As String

        Private _idSpecified As Boolean

        ''' <summary>
        ''' Sets all four flags False, so a fresh instance serializes to an empty evtComProd element
        ''' until the caller sets the flags it needs.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.ideEventoSpecified = False
            Me.ideContriSpecified = False
            Me.infoComProdSpecified = False
            Me.idSpecified = False
        End Sub

        ''' <summary>
        ''' Setting only this property changes nothing in the output. If ideEventoSpecified stays
        ''' False, evtComProd is written without this child.
        ''' </summary>
        Public Property ideEvento As ReinfEvtComProdIdeEvento
            Get
                Return Me._ideEvento
            End Get
            Set(ByVal value As ReinfEvtComProdIdeEvento)
                Me._ideEvento = value
            End Set
        End Property


        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer still finds it by its
        ''' Specified suffix, uses it to decide whether ideEvento is written, and sets it to True
        ''' when it reads a document that contains the element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideEventoSpecified As Boolean
            Get
                Return Me._ideEventoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideEventoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Like ideEvento, this child is written only when ideContriSpecified is True.
        ''' </summary>
        Public Property ideContri As ReinfEvtComProdIdeContri
            Get
                Return Me._ideContri
            End Get
            Set(ByVal value As ReinfEvtComProdIdeContri)
                Me._ideContri = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideContriSpecified As Boolean
            Get
                Return Me._ideContriSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideContriSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the establishment and process data. It is written only when infoComProdSpecified
        ''' is True.
        ''' </summary>
        Public Property infoComProd As ReinfEvtComProdInfoComProd
            Get
                Return Me._infoComProd
            End Get
            Set(ByVal value As ReinfEvtComProdInfoComProd)
                Me._infoComProd = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoComProdSpecified As Boolean
            Get
                Return Me._infoComProdSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infoComProdSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an attribute on evtComProd rather than as a child element, and only when
        ''' idSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property id As String
            Get
                Return Me._id
            End Get
            Set(ByVal value As String)
                Me._id = value
            End Set
        End Property

        ''' <summary>
        ''' Controls the id attribute the same way the other flags control elements. When reading,
        ''' the serializer sets it to True only if the attribute was present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property idSpecified As Boolean
            Get
                Return Me._idSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._idSpecified = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Contributor identification: a numeric type code and a registration number.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtComProdIdeContri

        ''' <summary>
        ''' An unsigned field, so negative codes cannot be stored, and a new instance starts at 0.
        ''' </summary>
        Private _tpInsc As UInteger

        Private _tpInscSpecified As Boolean

        Private _nrInsc As String

        Private _nrInscSpecified As Boolean

        ''' <summary>
        ''' Both flags start False, so an ideContri element built this way is empty until its flags
        ''' are set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpInscSpecified = False
            Me.nrInscSpecified = False
        End Sub

        ''' <summary>
        ''' If tpInscSpecified is True but this was never assigned, the serializer writes 0. The
        ''' flag controls whether the element appears, not whether the value was set.
        ''' </summary>
        Public Property tpInsc As UInteger
            Get
                Return Me._tpInsc
            End Get
            Set(ByVal value As UInteger)
                Me._tpInsc = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpInscSpecified As Boolean
            Get
                Return Me._tpInscSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpInscSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The string is written exactly as given. No padding, digit stripping or length check
        ''' happens in this class, so the caller must format the number.
        ''' </summary>
        Public Property nrInsc As String
            Get
                Return Me._nrInsc
            End Get
            Set(ByVal value As String)
                Me._nrInsc = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrInscSpecified As Boolean
            Get
                Return Me._nrInscSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrInscSpecified = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Event header: correction indicator, receipt number, period, environment, emitter process and
    ''' process version, each with its own Specified flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtComProdIdeEvento

        ''' <summary>
        ''' Byte holds 0 to 255, so any code stored here must fit that range. A larger value fails
        ''' at assignment, not at serialization.
        ''' </summary>
        Private _indRetif As Byte

        Private _indRetifSpecified As Boolean

        Private _nrRecibo As String

        Private _nrReciboSpecified As Boolean

        ''' <summary>
        ''' No DataType is given for perApur, so the serializer writes it in full xs:dateTime form
        ''' with the time part. dtEmissaoNF below is written as a date only.
        ''' </summary>
        Private _perApur As Date

        Private _perApurSpecified As Boolean

        Private _tpAmb As Byte

        Private _tpAmbSpecified As Boolean

        Private _procEmi As Byte

        Private _procEmiSpecified As Boolean

        Private _verProc As String

        Private _verProcSpecified As Boolean

        ''' <summary>
        ''' All six header flags start False. A caller that fills the header must also set each
        ''' flag, or the header element is written empty.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.indRetifSpecified = False
            Me.nrReciboSpecified = False
            Me.perApurSpecified = False
            Me.tpAmbSpecified = False
            Me.procEmiSpecified = False
            Me.verProcSpecified = False
        End Sub

        ''' <summary>
        ''' On reading, this defaults to 0 when the element is absent, and indRetifSpecified stays
        ''' False. Check the flag to tell a missing value from a real 0.
        ''' </summary>
        Public Property indRetif As Byte
            Get
                Return Me._indRetif
            End Get
            Set(ByVal value As Byte)
                Me._indRetif = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indRetifSpecified As Boolean
            Get
                Return Me._indRetifSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._indRetifSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as text exactly as given, and only when nrReciboSpecified is True.
        ''' </summary>
        Public Property nrRecibo As String
            Get
                Return Me._nrRecibo
            End Get
            Set(ByVal value As String)
                Me._nrRecibo = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrReciboSpecified As Boolean
            Get
                Return Me._nrReciboSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrReciboSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' If perApurSpecified is True while this was never assigned, the serializer writes the
        ''' default Date value rather than leaving the element out.
        ''' </summary>
        Public Property perApur As Date
            Get
                Return Me._perApur
            End Get
            Set(ByVal value As Date)
                Me._perApur = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property perApurSpecified As Boolean
            Get
                Return Me._perApurSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._perApurSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same Byte range and default-0 rule as indRetif.
        ''' </summary>
        Public Property tpAmb As Byte
            Get
                Return Me._tpAmb
            End Get
            Set(ByVal value As Byte)
                Me._tpAmb = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpAmbSpecified As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpAmbSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same Byte range and default-0 rule as indRetif.
        ''' </summary>
        Public Property procEmi As Byte
            Get
                Return Me._procEmi
            End Get
            Set(ByVal value As Byte)
                Me._procEmi = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property procEmiSpecified As Boolean
            Get
                Return Me._procEmiSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._procEmiSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as text exactly as given. It carries no version logic.
        ''' </summary>
        Public Property verProc As String
            Get
                Return Me._verProc
            End Get
            Set(ByVal value As String)
                Me._verProc = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verProcSpecified As Boolean
            Get
                Return Me._verProcSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._verProcSpecified = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Groups one establishment block with a list of infoProc entries. Each is gated by its own
    ''' flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtComProdInfoComProd

        Private _ideEstab As ReinfEvtComProdInfoComProdIdeEstab

        Private _ideEstabSpecified As Boolean

        ''' <summary>
        ''' Stays Nothing until assigned. The serializer handles Nothing as "no infoProc elements".
        ''' </summary>
        Private _infoProc As List(Of ReinfEvtComProdInfoComProdInfoProc)

        Private _infoProcSpecified As Boolean

        ''' <summary>
        ''' Both flags start False, so neither ideEstab nor any infoProc entry is written until its
        ''' flag is set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.ideEstabSpecified = False
            Me.infoProcSpecified = False
        End Sub

        ''' <summary>
        ''' Written only when ideEstabSpecified is True.
        ''' </summary>
        Public Property ideEstab As ReinfEvtComProdInfoComProdIdeEstab
            Get
                Return Me._ideEstab
            End Get
            Set(ByVal value As ReinfEvtComProdInfoComProdIdeEstab)
                Me._ideEstab = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ideEstabSpecified As Boolean
            Get
                Return Me._ideEstabSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._ideEstabSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The list elements are repeated directly inside infoComProd with no wrapping element. For
        ''' example, a list of three items gives three infoProc siblings, while an empty list or
        ''' Nothing gives none. Even a full list is left out while infoProcSpecified is False.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("infoProc")>
        Public Property infoProc As List(Of ReinfEvtComProdInfoComProdInfoProc)
            Get
                Return Me._infoProc
            End Get
            Set(ByVal value As List(Of ReinfEvtComProdInfoComProdInfoProc))
                Me._infoProc = value
            End Set
        End Property


        ''' <summary>
        ''' Also gates the whole infoProc list. When reading, it is set to True only if at least one
        ''' infoProc element was found.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infoProcSpecified As Boolean
            Get
                Return Me._infoProcSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infoProcSpecified = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' One establishment: registration type and number, four amount totals, and the list of
    ''' commercialization types.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtComProdInfoComProdIdeEstab

        ''' <summary>
        ''' Unsigned, and starts at 0 like tpInsc in ideContri.
        ''' </summary>
        Private _tpInscEstab As UInteger

        Private _tpInscEstabSpecified As Boolean

        Private _nrInscEstab As String

        Private _nrInscEstabSpecified As Boolean

        ''' <summary>
        ''' Amounts are kept as strings and written as-is, with no numeric conversion. For example,
        ''' a caller passing "1234,56" gets exactly that text, so the decimal separator and digit
        ''' count are decided by the caller.
        ''' </summary>
        Private _vlrRecBrutaTotal As String

        Private _vlrRecBrutaTotalSpecified As Boolean

        ''' <summary>
        ''' Same string-as-written rule as vlrRecBrutaTotal.
        ''' </summary>
        Private _vlrCPApur As String

        Private _vlrCPApurSpecified As Boolean

        ''' <summary>
        ''' Same string-as-written rule as vlrRecBrutaTotal.
        ''' </summary>
        Private _vlrRatApur As String

        Private _vlrRatApurSpecified As Boolean

        ''' <summary>
        ''' Same string-as-written rule as vlrRecBrutaTotal.
        ''' </summary>
        Private _vlrSenarApur As String

        Private _vlrSenarApurSpecified As Boolean

        ''' <summary>
        ''' Stays Nothing until assigned. A tipoCom entry is written only while tipoComSpecified is
        ''' True.
        ''' </summary>
        Private _tipoCom As List(Of ReinfEvtComProdInfoComProdIdeEstabTipoCom)

        Private _tipoComSpecified As Boolean

        ''' <summary>
        ''' All seven flags start False, so every total and the tipoCom list are left out until
        ''' explicitly enabled.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpInscEstabSpecified = False
            Me.nrInscEstabSpecified = False
            Me.vlrRecBrutaTotalSpecified = False
            Me.vlrCPApurSpecified = False
            Me.vlrRatApurSpecified = False
            Me.vlrSenarApurSpecified = False
            Me.tipoComSpecified = False
        End Sub

        ''' <summary>
        ''' Written only when tpInscEstabSpecified is True, and written as 0 if it was never
        ''' assigned.
        ''' </summary>
        Public Property tpInscEstab As UInteger
            Get
                Return Me._tpInscEstab
            End Get
            Set(ByVal value As UInteger)
                Me._tpInscEstab = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpInscEstabSpecified As Boolean
            Get
                Return Me._tpInscEstabSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpInscEstabSpecified = value
            End Set
        End Property

        Public Property nrInscEstab As String
            Get
                Return Me._nrInscEstab
            End Get
            Set(ByVal value As String)
                Me._nrInscEstab = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nrInscEstabSpecified As Boolean
            Get
                Return Me._nrInscEstabSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nrInscEstabSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' No check ties this total to the per-type vlrRecBruta values in tipoCom. Any consistency
        ''' between them is up to the caller.
        ''' </summary>
        Public Property vlrRecBrutaTotal As String
            Get
                Return Me._vlrRecBrutaTotal
            End Get
            Set(ByVal value As String)
                Me._vlrRecBrutaTotal = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrRecBrutaTotalSpecified As Boolean
            Get
                Return Me._vlrRecBrutaTotalSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrRecBrutaTotalSpecified = value
            End Set
        End Property

        Public Property vlrCPApur As String
            Get
                Return Me._vlrCPApur
            End Get
            Set(ByVal value As String)
                Me._vlrCPApur = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrCPApurSpecified As Boolean
            Get
                Return Me._vlrCPApurSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrCPApurSpecified = value
            End Set
        End Property

        Public Property vlrRatApur As String
            Get
                Return Me._vlrRatApur
            End Get
            Set(ByVal value As String)
                Me._vlrRatApur = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrRatApurSpecified As Boolean
            Get
                Return Me._vlrRatApurSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrRatApurSpecified = value
            End Set
        End Property

        Public Property vlrSenarApur As String
            Get
                Return Me._vlrSenarApur
            End Get
            Set(ByVal value As String)
                Me._vlrSenarApur = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrSenarApurSpecified As Boolean
            Get
                Return Me._vlrSenarApurSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrSenarApurSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Like infoProc, each list item becomes its own tipoCom element directly under ideEstab,
        ''' with no wrapper.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("tipoCom")>
        Public Property tipoCom As List(Of ReinfEvtComProdInfoComProdIdeEstabTipoCom)
            Get
                Return Me._tipoCom
            End Get
            Set(ByVal value As List(Of ReinfEvtComProdInfoComProdIdeEstabTipoCom))
                Me._tipoCom = value
            End Set
        End Property


        ''' <summary>
        ''' Gates the whole tipoCom list, whatever the list holds.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tipoComSpecified As Boolean
            Get
                Return Me._tipoComSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tipoComSpecified = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' One commercialization type with its gross amount, an optional account code and its invoice
    ''' list.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtComProdInfoComProdIdeEstabTipoCom

        ''' <summary>
        ''' An unsigned code that starts at 0. It is written only when indComSpecified is True.
        ''' </summary>
        Private _indCom As UInteger

        Private _indComSpecified As Boolean

        ''' <summary>
        ''' Amount text written exactly as given, like the establishment totals.
        ''' </summary>
        Private _vlrRecBruta As String

        Private _vlrRecBrutaSpecified As Boolean

        ''' <summary>
        ''' Written only when both the string is set and codAnaContSpecified is True. When reading,
        ''' an absent element leaves the flag False.
        ''' </summary>
        Private _codAnaCont As String

        Private _codAnaContSpecified As Boolean

        ''' <summary>
        ''' Stays Nothing until assigned. Invoices are written only when nfsSpecified is True.
        ''' </summary>
        Private _nfs As List(Of ReinfEvtComProdInfoComProdIdeEstabTipoComNfs)

        Private _nfsSpecified As Boolean

        ''' <summary>
        ''' All four flags start False, so a new tipoCom entry is written as an empty element until
        ''' its flags are set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.indComSpecified = False
            Me.vlrRecBrutaSpecified = False
            Me.codAnaContSpecified = False
            Me.nfsSpecified = False
        End Sub

        Public Property indCom As UInteger
            Get
                Return Me._indCom
            End Get
            Set(ByVal value As UInteger)
                Me._indCom = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indComSpecified As Boolean
            Get
                Return Me._indComSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._indComSpecified = value
            End Set
        End Property

        Public Property vlrRecBruta As String
            Get
                Return Me._vlrRecBruta
            End Get
            Set(ByVal value As String)
                Me._vlrRecBruta = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrRecBrutaSpecified As Boolean
            Get
                Return Me._vlrRecBrutaSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrRecBrutaSpecified = value
            End Set
        End Property

        Public Property codAnaCont As String
            Get
                Return Me._codAnaCont
            End Get
            Set(ByVal value As String)
                Me._codAnaCont = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property codAnaContSpecified As Boolean
            Get
                Return Me._codAnaContSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._codAnaContSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Each invoice becomes its own nfs element directly under tipoCom. For example, two
        ''' invoices give two nfs siblings, and Nothing or an empty list gives none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("nfs")>
        Public Property nfs As List(Of ReinfEvtComProdInfoComProdIdeEstabTipoComNfs)
            Get
                Return Me._nfs
            End Get
            Set(ByVal value As List(Of ReinfEvtComProdInfoComProdIdeEstabTipoComNfs))
                Me._nfs = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nfsSpecified As Boolean
            Get
                Return Me._nfsSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nfsSpecified = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' One invoice: series, document number, issue date and gross amount, each with its own flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
     System.SerializableAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Public Class ReinfEvtComProdInfoComProdIdeEstabTipoComNfs

        ''' <summary>
        ''' Series text written exactly as given, only when serieSpecified is True.
        ''' </summary>
        Private _serie As String

        Private _serieSpecified As Boolean

        ''' <summary>
        ''' Document number text written exactly as given. No format or length check happens here.
        ''' </summary>
        Private _numDocto As String

        Private _numDoctoSpecified As Boolean

        ''' <summary>
        ''' Backing field for the issue date. Its time part is dropped when written, because of the
        ''' DataType on the property.
        ''' </summary>
        Private _dtEmissaoNF As Date

        Private _dtEmissaoNFSpecified As Boolean

        ''' <summary>
        ''' Gross amount as text, written exactly as given, like the other amount fields.
        ''' </summary>
        Private _vlrBruto As String

        Private _vlrBrutoSpecified As Boolean

        ''' <summary>
        ''' All four invoice flags start False.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.serieSpecified = False
            Me.numDoctoSpecified = False
            Me.dtEmissaoNFSpecified = False
            Me.vlrBrutoSpecified = False
        End Sub

        Public Property serie As String
            Get
                Return Me._serie
            End Get
            Set(ByVal value As String)
                Me._serie = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property serieSpecified As Boolean
            Get
                Return Me._serieSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._serieSpecified = value
            End Set
        End Property

        Public Property numDocto As String
            Get
                Return Me._numDocto
            End Get
            Set(ByVal value As String)
                Me._numDocto = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property numDoctoSpecified As Boolean
            Get
                Return Me._numDoctoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._numDoctoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' DataType "date" makes the serializer write only the year-month-day part and drop the
        ''' time. When reading, the value comes back with a midnight time.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
        Public Property dtEmissaoNF As Date
            Get
                Return Me._dtEmissaoNF
            End Get
            Set(ByVal value As Date)
                Me._dtEmissaoNF = value
            End Set
        End Property


        ''' <summary>
        ''' If this is True while dtEmissaoNF was never assigned, the default Date value's date part
        ''' is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dtEmissaoNFSpecified As Boolean
            Get
                Return Me._dtEmissaoNFSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._dtEmissaoNFSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written only when vlrBrutoSpecified is True.
        ''' </summary>
        Public Property vlrBruto As String
            Get
                Return Me._vlrBruto
            End Get
            Set(ByVal value As String)
                Me._vlrBruto = value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vlrBrutoSpecified As Boolean
            Get
                Return Me._vlrBrutoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vlrBrutoSpecified = value
            End Set
        End Property
    End Class
End Namespace
