' Holds the per-item tax and product-detail data of an NF-e as plain classes that
' System.Xml.Serialization turns into XML and reads back. Each value has a Boolean partner whose
' name ends in Specified, and the serializer uses that partner to decide whether the element is
' written. Constructors clear every flag, so a new object writes none of its optional elements
' until the caller turns flags on. Child objects are linked only through properties, so the XML
' nesting follows the object graph: item taxes, interstate ICMS, returned-goods IPI, fuel-pump
' readings and export details.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' Groups every tax block of one item, and each block has its own flag. Hiding the class from
    ''' COM keeps it out of any COM type library, even when the assembly itself is COM-visible.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TNFeInfNFeDetImposto

        ''' <summary>
        ''' Kept as a string, so the serializer writes the text exactly as given. Number formatting,
        ''' such as decimal places and the decimal separator, has to be done before assignment.
        ''' </summary>
        Private _vTotTrib As String

        ''' <summary>
        ''' Each flag field below belongs to the field just above it and is reached only through its
        ''' property.
        ''' </summary>
        Private _vTotTribSpecified As Boolean

        Private _ICMS As TNFeInfNFeDetImpostoICMS

        Private _ICMSSpecified As Boolean

        Private _II As TNFeInfNFeDetImpostoII

        Private _IISpecified As Boolean

        ''' <summary>
        ''' Uses the shared TIpi type rather than a class named after this one, so changes to TIpi
        ''' also reach any other place that uses it.
        ''' </summary>
        Private _IPI As TIpi

        Private _IPISpecified As Boolean

        Private _ISSQN As TNFeInfNFeDetImpostoISSQN

        Private _ISSQNSpecified As Boolean

        Private _PIS As TNFeInfNFeDetImpostoPIS

        Private _PISSpecified As Boolean

        Private _PISST As TNFeInfNFeDetImpostoPISST

        Private _PISSTSpecified As Boolean

        Private _COFINS As TNFeInfNFeDetImpostoCOFINS

        Private _COFINSSpecified As Boolean

        Private _COFINSST As TNFeInfNFeDetImpostoCOFINSST

        Private _COFINSSTSpecified As Boolean

        Private _ICMSUFDest As TNFeInfNFeDetImpostoICMSUFDest

        Private _ICMSUFDestSpecified As Boolean

        ''' <summary>
        ''' No field of its own backs the TIS flag. Both ISSpecified and TISSpecified read and write
        ''' _ISSpecified, so the two names cannot disagree.
        ''' </summary>
        Private _TIS As TIS

        Private _ISSpecified As Boolean

        ''' <summary>
        ''' Holds the IBS/CBS block. Like TIS, the constructor does not create it.
        ''' </summary>
        Private _IBSCBS As TTribNFe

        Private _IBSCBSSpecified As Boolean

        ''' <summary>
        ''' Sets up an item with no tax element selected. Some child objects are created empty so
        ''' callers can fill their members straight away, but every flag is cleared, so nothing is
        ''' written until a flag is set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.vTotTribSpecified = False
            ' These six blocks get empty instances now, so code like imposto.ICMS.something does
            ' not hit Nothing. They stay out of the XML while their flags are False.
            Me.ICMS = New TNFeInfNFeDetImpostoICMS
            Me.II = New TNFeInfNFeDetImpostoII
            Me.IPI = New TIpi
            Me.ISSQN = New TNFeInfNFeDetImpostoISSQN
            Me.ICMSSpecified = False
            Me.IISpecified = False
            Me.IPISpecified = False
            Me.ISSQNSpecified = False
            Me.PIS = New TNFeInfNFeDetImpostoPIS
            Me.PISSpecified = False
            Me.PISST = New TNFeInfNFeDetImpostoPISST
            Me.PISSTSpecified = False
            Me.COFINS = New TNFeInfNFeDetImpostoCOFINS
            Me.COFINSSpecified = False
            Me.COFINSST = New TNFeInfNFeDetImpostoCOFINSST
            Me.COFINSSTSpecified = False
            Me.ICMSUFDest = New TNFeInfNFeDetImpostoICMSUFDest
            Me.ICMSUFDestSpecified = False
            ' TIS and IBSCBS are not created here and stay Nothing until assigned. Only their
            ' flags are cleared.
            Me.ISSpecified = False
            Me.IBSCBSSpecified = False
        End Sub

        ''' <summary>
        ''' Written as the vTotTrib element when vTotTribSpecified is True. When that flag is False,
        ''' any value held here is left out of the XML.
        ''' </summary>
        Public Property vTotTrib() As String
            Get
                Return Me._vTotTrib
            End Get
            Set(value As String)
                Me._vTotTrib = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore stops the flag from being written as an element of its own. The serializer
        ''' still finds it by name, as vTotTrib plus Specified. On reading, the serializer sets it
        ''' to True when the element is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vTotTribSpecified() As Boolean
            Get
                Return Me._vTotTribSpecified
            End Get
            Set(value As Boolean)
                Me._vTotTribSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning a new object does not turn on ICMSSpecified; the flag must be set separately.
        ''' </summary>
        Public Property ICMS() As TNFeInfNFeDetImpostoICMS
            Get
                Return Me._ICMS
            End Get
            Set(value As TNFeInfNFeDetImpostoICMS)
                Me._ICMS = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ICMSSpecified() As Boolean
            Get
                Return Me._ICMSSpecified
            End Get
            Set(value As Boolean)
                Me._ICMSSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized under the element name II, and included only when IISpecified is True.
        ''' </summary>
        Public Property II() As TNFeInfNFeDetImpostoII
            Get
                Return Me._II
            End Get
            Set(value As TNFeInfNFeDetImpostoII)
                Me._II = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property IISpecified() As Boolean
            Get
                Return Me._IISpecified
            End Get
            Set(value As Boolean)
                Me._IISpecified = value
            End Set
        End Property

        Public Property IPI() As TIpi
            Get
                Return Me._IPI
            End Get
            Set(value As TIpi)
                Me._IPI = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property IPISpecified() As Boolean
            Get
                Return Me._IPISpecified
            End Get
            Set(value As Boolean)
                Me._IPISpecified = value
            End Set
        End Property

        ''' <summary>
        ''' An ISSQN block is created by the constructor but stays out of the XML until
        ''' ISSQNSpecified is True.
        ''' </summary>
        Public Property ISSQN() As TNFeInfNFeDetImpostoISSQN
            Get
                Return Me._ISSQN
            End Get
            Set(value As TNFeInfNFeDetImpostoISSQN)
                Me._ISSQN = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ISSQNSpecified() As Boolean
            Get
                Return Me._ISSQNSpecified
            End Get
            Set(value As Boolean)
                Me._ISSQNSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The PIS and PISST blocks below each have their own flag, so either, both or neither can
        ''' be written.
        ''' </summary>
        Public Property PIS() As TNFeInfNFeDetImpostoPIS
            Get
                Return Me._PIS
            End Get
            Set(value As TNFeInfNFeDetImpostoPIS)
                Me._PIS = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property PISSpecified() As Boolean
            Get
                Return Me._PISSpecified
            End Get
            Set(value As Boolean)
                Me._PISSpecified = value
            End Set
        End Property

        Public Property PISST() As TNFeInfNFeDetImpostoPISST
            Get
                Return Me._PISST
            End Get
            Set(value As TNFeInfNFeDetImpostoPISST)
                Me._PISST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property PISSTSpecified() As Boolean
            Get
                Return Me._PISSTSpecified
            End Get
            Set(value As Boolean)
                Me._PISSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' COFINS and COFINSST follow the same pattern as PIS and PISST, with separate flags.
        ''' </summary>
        Public Property COFINS() As TNFeInfNFeDetImpostoCOFINS
            Get
                Return Me._COFINS
            End Get
            Set(value As TNFeInfNFeDetImpostoCOFINS)
                Me._COFINS = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property COFINSSpecified() As Boolean
            Get
                Return Me._COFINSSpecified
            End Get
            Set(value As Boolean)
                Me._COFINSSpecified = value
            End Set
        End Property

        Public Property COFINSST() As TNFeInfNFeDetImpostoCOFINSST
            Get
                Return Me._COFINSST
            End Get
            Set(value As TNFeInfNFeDetImpostoCOFINSST)
                Me._COFINSST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property COFINSSTSpecified() As Boolean
            Get
                Return Me._COFINSSTSpecified
            End Get
            Set(value As Boolean)
                Me._COFINSSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the interstate ICMS figures described by TNFeInfNFeDetImpostoICMSUFDest, written
        ''' only when ICMSUFDestSpecified is True.
        ''' </summary>
        Public Property ICMSUFDest() As TNFeInfNFeDetImpostoICMSUFDest
            Get
                Return Me._ICMSUFDest
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSUFDest)
                Me._ICMSUFDest = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ICMSUFDestSpecified() As Boolean
            Get
                Return Me._ICMSUFDestSpecified
            End Get
            Set(value As Boolean)
                Me._ICMSUFDestSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The XmlElement attribute renames the output element to IS, while code uses the name TIS.
        ''' The serializer matches the flag by member name, not by element name.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("IS")>
        Public Property TIS() As TIS
            Get
                Return Me._TIS
            End Get
            Set(value As TIS)
                Me._TIS = value
            End Set
        End Property

        ''' <summary>
        ''' No member is named IS, so the serializer does not pair this flag with anything by name.
        ''' It affects output only because it shares _ISSpecified with TISSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ISSpecified() As Boolean
            Get
                Return Me._ISSpecified
            End Get
            Set(value As Boolean)
                Me._ISSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The serializer pairs the TIS property with this flag by name. It shares its value with
        ''' ISSpecified, so either name controls whether IS is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property TISSpecified() As Boolean
            Get
                Return Me._ISSpecified
            End Get
            Set(value As Boolean)
                Me._ISSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' No XmlElement attribute is given, so the element name is IBSCBS. The object must be
        ''' assigned by the caller before its flag is set to True.
        ''' </summary>
        Public Property IBSCBS() As TTribNFe
            Get
                Return Me._IBSCBS
            End Get
            Set(value As TTribNFe)
                Me._IBSCBS = value
            End Set
        End Property

        ''' <summary>
        ''' Setting this to True while IBSCBS is still Nothing gives the serializer nothing to write
        ''' for this element.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property IBSCBSSpecified() As Boolean
            Get
                Return Me._IBSCBSSpecified
            End Get
            Set(value As Boolean)
                Me._IBSCBSSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds the figures for interstate sales to the destination state. Every value here is
    ''' optional and has its own flag.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TNFeInfNFeDetImpostoICMSUFDest

        Private _vBCUFDest As String

        Private _vBCUFDestSpecified As Boolean

        Private _vBCFCPUFDest As String

        Private _vBCFCPUFDestSpecified As Boolean

        Private _pFCPUFDest As String

        Private _pFCPUFDestSpecified As Boolean

        Private _pICMSUFDest As String

        Private _pICMSUFDestSpecified As Boolean

        ''' <summary>
        ''' Typed as TNFeInfNFeDetImpostoICMSUFDestPICMSInter rather than as text, so its XML form
        ''' comes from that type's own serialization.
        ''' </summary>
        Private _pICMSInter As TNFeInfNFeDetImpostoICMSUFDestPICMSInter

        Private _pICMSInterSpecified As Boolean

        Private _pICMSInterPart As String

        Private _pICMSInterPartSpecified As Boolean

        Private _vFCPUFDest As String

        Private _vFCPUFDestSpecified As Boolean

        Private _vICMSUFDest As String

        Private _vICMSUFDestSpecified As Boolean

        Private _vICMSUFRemet As String

        Private _vICMSUFRemetSpecified As Boolean

        ''' <summary>
        ''' Clears all nine flags and creates no child objects, so pICMSInter stays Nothing until it
        ''' is assigned.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.vBCUFDestSpecified = False
            Me.pFCPUFDestSpecified = False
            Me.pICMSUFDestSpecified = False
            Me.pICMSInterSpecified = False
            Me.pICMSInterPartSpecified = False
            Me.vFCPUFDestSpecified = False
            Me.vICMSUFDestSpecified = False
            Me.vICMSUFRemetSpecified = False
            ' The order in which these flags are cleared does not matter, because each setter only
            ' stores its own field.
            Me.vBCFCPUFDestSpecified = False
        End Sub

        ''' <summary>
        ''' This and the other string values below are written verbatim when their flags are True.
        ''' </summary>
        Public Property vBCUFDest() As String
            Get
                Return Me._vBCUFDest
            End Get
            Set(value As String)
                Me._vBCUFDest = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vBCUFDestSpecified() As Boolean
            Get
                Return Me._vBCUFDestSpecified
            End Get
            Set(value As Boolean)
                Me._vBCUFDestSpecified = value
            End Set
        End Property

        Public Property vBCFCPUFDest() As String
            Get
                Return Me._vBCFCPUFDest
            End Get
            Set(value As String)
                Me._vBCFCPUFDest = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vBCFCPUFDestSpecified() As Boolean
            Get
                Return Me._vBCFCPUFDestSpecified
            End Get
            Set(value As Boolean)
                Me._vBCFCPUFDestSpecified = value
            End Set
        End Property

        Public Property pFCPUFDest() As String
            Get
                Return Me._pFCPUFDest
            End Get
            Set(value As String)
                Me._pFCPUFDest = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pFCPUFDestSpecified() As Boolean
            Get
                Return Me._pFCPUFDestSpecified
            End Get
            Set(value As Boolean)
                Me._pFCPUFDestSpecified = value
            End Set
        End Property

        Public Property pICMSUFDest() As String
            Get
                Return Me._pICMSUFDest
            End Get
            Set(value As String)
                Me._pICMSUFDest = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pICMSUFDestSpecified() As Boolean
            Get
                Return Me._pICMSUFDestSpecified
            End Get
            Set(value As Boolean)
                Me._pICMSUFDestSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' As with the other values, assigning pICMSInter does not set pICMSInterSpecified.
        ''' </summary>
        Public Property pICMSInter() As TNFeInfNFeDetImpostoICMSUFDestPICMSInter
            Get
                Return Me._pICMSInter
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSUFDestPICMSInter)
                Me._pICMSInter = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pICMSInterSpecified() As Boolean
            Get
                Return Me._pICMSInterSpecified
            End Get
            Set(value As Boolean)
                Me._pICMSInterSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' pICMSInterPart is text, unlike pICMSInter just above, so it carries no typed constraint.
        ''' </summary>
        Public Property pICMSInterPart() As String
            Get
                Return Me._pICMSInterPart
            End Get
            Set(value As String)
                Me._pICMSInterPart = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pICMSInterPartSpecified() As Boolean
            Get
                Return Me._pICMSInterPartSpecified
            End Get
            Set(value As Boolean)
                Me._pICMSInterPartSpecified = value
            End Set
        End Property

        Public Property vFCPUFDest() As String
            Get
                Return Me._vFCPUFDest
            End Get
            Set(value As String)
                Me._vFCPUFDest = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vFCPUFDestSpecified() As Boolean
            Get
                Return Me._vFCPUFDestSpecified
            End Get
            Set(value As Boolean)
                Me._vFCPUFDestSpecified = value
            End Set
        End Property

        Public Property vICMSUFDest() As String
            Get
                Return Me._vICMSUFDest
            End Get
            Set(value As String)
                Me._vICMSUFDest = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vICMSUFDestSpecified() As Boolean
            Get
                Return Me._vICMSUFDestSpecified
            End Get
            Set(value As Boolean)
                Me._vICMSUFDestSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vICMSUFRemet is the last value declared. No Order attribute is set, so the serializer's
        ''' member order decides the element sequence, and moving properties may change the output.
        ''' </summary>
        Public Property vICMSUFRemet() As String
            Get
                Return Me._vICMSUFRemet
            End Get
            Set(value As String)
                Me._vICMSUFRemet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vICMSUFRemetSpecified() As Boolean
            Get
                Return Me._vICMSUFRemetSpecified
            End Get
            Set(value As Boolean)
                Me._vICMSUFRemetSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds the data for returned goods: a percentage and a nested IPI block, each with its own
    ''' flag.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TNFeInfNFeDetImpostoDevol

        Private _pDevol As String

        Private _pDevolSpecified As Boolean

        Private _IPI As TNFeInfNFeDetImpostoDevolIPI

        Private _IPISpecified As Boolean

        Public Sub New()
            MyBase.New()
            ' The nested IPI object is created up front, so its vIPIDevol can be set without a
            ' Nothing check. IPISpecified still decides whether it is written.
            Me.IPI = New TNFeInfNFeDetImpostoDevolIPI
            Me.pDevolSpecified = False
            Me.IPISpecified = False
        End Sub

        Public Property pDevol() As String
            Get
                Return Me._pDevol
            End Get
            Set(value As String)
                Me._pDevol = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pDevolSpecified() As Boolean
            Get
                Return Me._pDevolSpecified
            End Get
            Set(value As Boolean)
                Me._pDevolSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Uses TNFeInfNFeDetImpostoDevolIPI, which is different from the TIpi used by
        ''' TNFeInfNFeDetImposto.IPI.
        ''' </summary>
        Public Property IPI() As TNFeInfNFeDetImpostoDevolIPI
            Get
                Return Me._IPI
            End Get
            Set(value As TNFeInfNFeDetImpostoDevolIPI)
                Me._IPI = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property IPISpecified() As Boolean
            Get
                Return Me._IPISpecified
            End Get
            Set(value As Boolean)
                Me._IPISpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds a single value, vIPIDevol, which is written only when its flag is True.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TNFeInfNFeDetImpostoDevolIPI

        Private _vIPIDevol As String

        Private _vIPIDevolSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.vIPIDevolSpecified = False
        End Sub

        Public Property vIPIDevol() As String
            Get
                Return Me._vIPIDevol
            End Get
            Set(value As String)
                Me._vIPIDevol = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vIPIDevolSpecified() As Boolean
            Get
                Return Me._vIPIDevolSpecified
            End Get
            Set(value As Boolean)
                Me._vIPIDevolSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds a set of fuel-dispensing readings. All five values are text with separate flags, so
    ''' any subset can be written.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TNFeInfNFeDetProdCombEncerrante

        Private _nBico As String

        Private _nBicoSpecified As Boolean

        Private _nBomba As String

        Private _nBombaSpecified As Boolean

        Private _nTanque As String

        Private _nTanqueSpecified As Boolean

        Private _vEncIni As String

        Private _vEncIniSpecified As Boolean

        Private _vEncFin As String

        Private _vEncFinSpecified As Boolean

        ''' <summary>
        ''' Clears the five flags. Because no values are assigned, every string stays Nothing until
        ''' it is set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.nBicoSpecified = False
            Me.nBombaSpecified = False
            Me.nTanqueSpecified = False
            Me.vEncIniSpecified = False
            Me.vEncFinSpecified = False
        End Sub

        ''' <summary>
        ''' Kept as text, so a value such as 01 keeps its leading zero in the XML.
        ''' </summary>
        Public Property nBico() As String
            Get
                Return Me._nBico
            End Get
            Set(value As String)
                Me._nBico = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nBicoSpecified() As Boolean
            Get
                Return Me._nBicoSpecified
            End Get
            Set(value As Boolean)
                Me._nBicoSpecified = value
            End Set
        End Property

        Public Property nBomba() As String
            Get
                Return Me._nBomba
            End Get
            Set(value As String)
                Me._nBomba = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nBombaSpecified() As Boolean
            Get
                Return Me._nBombaSpecified
            End Get
            Set(value As Boolean)
                Me._nBombaSpecified = value
            End Set
        End Property

        Public Property nTanque() As String
            Get
                Return Me._nTanque
            End Get
            Set(value As String)
                Me._nTanque = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nTanqueSpecified() As Boolean
            Get
                Return Me._nTanqueSpecified
            End Get
            Set(value As Boolean)
                Me._nTanqueSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vEncIni and vEncFin are independent. Nothing here checks one against the other, so any
        ''' comparison must happen before serialization.
        ''' </summary>
        Public Property vEncIni() As String
            Get
                Return Me._vEncIni
            End Get
            Set(value As String)
                Me._vEncIni = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vEncIniSpecified() As Boolean
            Get
                Return Me._vEncIniSpecified
            End Get
            Set(value As Boolean)
                Me._vEncIniSpecified = value
            End Set
        End Property

        Public Property vEncFin() As String
            Get
                Return Me._vEncFin
            End Get
            Set(value As String)
                Me._vEncFin = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vEncFinSpecified() As Boolean
            Get
                Return Me._vEncFinSpecified
            End Get
            Set(value As Boolean)
                Me._vEncFinSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds export details for a product: the nDraw value and a nested exportInd block.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TNFeInfNFeDetProdDetExport

        Private _nDraw As String

        Private _nDrawSpecified As Boolean

        Private _exportInd As TNFeInfNFeDetProdDetExportExportInd

        Private _exportIndSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.nDrawSpecified = False
            Me.exportIndSpecified = False
            ' exportInd is created after the flags are cleared. The order of these steps does not
            ' matter, because the setters only store values.
            Me.exportInd = New TNFeInfNFeDetProdDetExportExportInd
        End Sub

        Public Property nDraw() As String
            Get
                Return Me._nDraw
            End Get
            Set(value As String)
                Me._nDraw = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nDrawSpecified() As Boolean
            Get
                Return Me._nDrawSpecified
            End Get
            Set(value As Boolean)
                Me._nDrawSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The object created by the constructor is written only after exportIndSpecified is set to
        ''' True.
        ''' </summary>
        Public Property exportInd() As TNFeInfNFeDetProdDetExportExportInd
            Get
                Return Me._exportInd
            End Get
            Set(value As TNFeInfNFeDetProdDetExportExportInd)
                Me._exportInd = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property exportIndSpecified() As Boolean
            Get
                Return Me._exportIndSpecified
            End Get
            Set(value As Boolean)
                Me._exportIndSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The innermost export block, with three optional text values, each guarded by its own flag.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TNFeInfNFeDetProdDetExportExportInd

        Private _nRE As String

        Private _nRESpecified As Boolean

        Private _chNFe As String

        Private _chNFeSpecified As Boolean

        Private _qExport As String

        Private _qExportSpecified As Boolean

        ''' <summary>
        ''' Clears all three flags, so a fresh instance writes an empty exportInd element if its
        ''' parent's flag is on.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.nRESpecified = False
            Me.chNFeSpecified = False
            Me.qExportSpecified = False
        End Sub

        Public Property nRE() As String
            Get
                Return Me._nRE
            End Get
            Set(value As String)
                Me._nRE = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nRESpecified() As Boolean
            Get
                Return Me._nRESpecified
            End Get
            Set(value As Boolean)
                Me._nRESpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Stored as text with no length or digit check, so any formatting rules must be enforced
        ''' by the caller.
        ''' </summary>
        Public Property chNFe() As String
            Get
                Return Me._chNFe
            End Get
            Set(value As String)
                Me._chNFe = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property chNFeSpecified() As Boolean
            Get
                Return Me._chNFeSpecified
            End Get
            Set(value As Boolean)
                Me._chNFeSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' qExport is also text, so quantity formatting is the caller's job, as with the other
        ''' numeric strings in these classes.
        ''' </summary>
        Public Property qExport() As String
            Get
                Return Me._qExport
            End Get
            Set(value As String)
                Me._qExport = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qExportSpecified() As Boolean
            Get
                Return Me._qExportSpecified
            End Get
            Set(value As Boolean)
                Me._qExportSpecified = value
            End Set
        End Property
    End Class
End Namespace
