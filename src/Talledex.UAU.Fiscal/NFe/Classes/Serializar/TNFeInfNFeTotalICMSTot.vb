' Holds a flat set of totals as text, each value paired with a Boolean flag that XmlSerializer
' uses, through its name convention, to decide whether that value's element is written or was
' read. A caller fills a value property and sets the matching flag; the serializer then emits one
' element per flagged value, named after the property. Nothing here computes, parses or checks the
' totals, so whatever text is stored is the text that appears in the XML. Each flag starts False,
' so a new instance has no child elements until a caller turns flags on. The qBCMonoRet value has
' two flag properties that share one field, so either can switch that element on or off.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' Marking the class not COM-visible keeps it and its members out of any COM export of the
    ''' assembly, so COM clients cannot create or read it directly.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TNFeInfNFeTotalICMSTot

        ''' <summary>
        ''' Each String field keeps a value exactly as set or as read from XML; no numeric
        ''' conversion happens, so the decimal separator and the number of places are whatever the
        ''' caller supplied.
        ''' </summary>
        Private _vBC As String

        ''' <summary>
        ''' Each Boolean field is the switch for the value field just above it; while False, that
        ''' value stays out of the output even when its text is non-empty.
        ''' </summary>
        Private _vBCSpecified As Boolean

        Private _vICMS As String

        Private _vICMSSpecified As Boolean

        Private _vICMSDeson As String

        Private _vICMSDesonSpecified As Boolean

        Private _vFCPUFDest As String

        Private _vFCPUFDestSpecified As Boolean

        Private _vICMSUFDest As String

        Private _vICMSUFDestSpecified As Boolean

        Private _vICMSUFRemet As String

        Private _vICMSUFRemetSpecified As Boolean

        Private _vFCP As String

        Private _vFCPSpecified As Boolean

        Private _vBCST As String

        Private _vBCSTSpecified As Boolean

        Private _vST As String

        Private _vSTSpecified As Boolean

        Private _vFCPST As String

        Private _vFCPSTSpecified As Boolean

        Private _vFCPSTRet As String

        Private _vFCPSTRetSpecified As Boolean

        ''' <summary>
        ''' Like the tax totals, _vProd is plain text with no relation enforced against the other
        ''' fields; no code here adds anything up.
        ''' </summary>
        Private _vProd As String

        Private _vProdSpecified As Boolean

        Private _vFrete As String

        Private _vFreteSpecified As Boolean

        Private _vSeg As String

        Private _vSegSpecified As Boolean

        Private _vDesc As String

        Private _vDescSpecified As Boolean

        Private _vII As String

        Private _vIISpecified As Boolean

        Private _vIPI As String

        Private _vIPISpecified As Boolean


        Private _vIPIDevol As String

        Private _vIPIDevolSpecified As Boolean


        Private _vPIS As String

        Private _vPISSpecified As Boolean

        Private _vCOFINS As String

        Private _vCOFINSSpecified As Boolean

        Private _vOutro As String

        Private _vOutroSpecified As Boolean

        ''' <summary>
        ''' _vNF is stored independently; nothing derives it from the product, freight, discount or
        ''' tax fields, so keeping them consistent is up to the caller.
        ''' </summary>
        Private _vNF As String

        Private _vNFSpecified As Boolean

        Private _vTotTrib As String

        Private _vTotTribSpecified As Boolean

        Private _qBCMono As String

        Private _qBCMonoSpecified As Boolean

        Private _vICMSMono As String

        Private _vICMSMonoSpecified As Boolean

        Private _qBCMonoReten As String

        Private _qBCMonoRetenSpecified As Boolean

        Private _vICMSMonoReten As String

        Private _vICMSMonoRetenSpecified As Boolean

        Private _qBCMonoRet As String

        ''' <summary>
        ''' This flag field carries an extra leading v compared with its value field and backs two
        ''' public flag properties further down, so it alone decides whether qBCMonoRet is
        ''' serialized.
        ''' </summary>
        Private _vqBCMonoRetSpecified As Boolean

        Private _vICMSMonoRet As String

        Private _vICMSMonoRetSpecified As Boolean


        ''' <summary>
        ''' Booleans already default to False, so these assignments restate the default; the visible
        ''' result is that a fresh instance serializes with no child elements until flags are set.
        ''' </summary>
        Public Sub New()
            Me._vBCSpecified = False
            Me._vICMSSpecified = False
            Me._vICMSDesonSpecified = False
            Me._vFCPUFDestSpecified = False
            Me._vICMSUFDestSpecified = False
            Me._vICMSUFRemetSpecified = False
            Me._vBCSTSpecified = False
            Me._vSTSpecified = False
            Me._vProdSpecified = False
            Me._vFreteSpecified = False
            Me._vSegSpecified = False
            Me._vDescSpecified = False
            Me._vIISpecified = False
            Me._vIPISpecified = False
            Me._vPISSpecified = False
            Me._vCOFINSSpecified = False
            Me._vOutroSpecified = False
            Me._vNFSpecified = False
            Me._vTotTribSpecified = False
            Me._vFCPSpecified = False
            Me._vFCPSTSpecified = False

            Me._vFCPSTRetSpecified = False
            Me._vIPIDevolSpecified = False
            Me._qBCMonoSpecified = False
            Me._vICMSMonoSpecified = False
            Me._qBCMonoRetenSpecified = False
            Me._vICMSMonoRetenSpecified = False

            ' Resetting this one shared field clears both qBCMonoRet flag properties at once.
            Me._vqBCMonoRetSpecified = False
            Me._vICMSMonoRetSpecified = False
        End Sub

        ''' <summary>
        ''' With no element attribute, XmlSerializer writes this as an element named vBC; for
        ''' example vBC = "100.00" with vBCSpecified = True yields &lt;vBC&gt;100.00&lt;/vBC&gt;,
        ''' while leaving the flag False writes nothing for it.
        ''' </summary>
        Public Property vBC() As String
            Get
                Return Me._vBC
            End Get
            Set(ByVal value As String)
                Me._vBC = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore stops the flag from being written as an element of its own, while the
        ''' Specified name convention still links it to vBC; on deserialization the serializer sets
        ''' it True when a vBC element is present.
        ''' </summary>
        <XmlIgnore()>
        Public Property vBCSpecified() As Boolean
            Get
                Return Me._vBCSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vBCSpecified = value
            End Set
        End Property

        Public Property vICMS() As String
            Get
                Return Me._vICMS
            End Get
            Set(ByVal value As String)
                Me._vICMS = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vICMSSpecified() As Boolean
            Get
                Return Me._vICMSSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vICMSSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Setting a value alone does not change the output; the caller must also set
        ''' vICMSDesonSpecified True, and clearing the flag later drops the element without erasing
        ''' the stored text.
        ''' </summary>
        Public Property vICMSDeson() As String
            Get
                Return Me._vICMSDeson
            End Get
            Set(ByVal value As String)
                Me._vICMSDeson = value
            End Set
        End Property

        ''' <summary>
        ''' Because the stored text survives a False flag, toggling this flag back to True re-emits
        ''' the previous value rather than an empty element.
        ''' </summary>
        <XmlIgnore()>
        Public Property vICMSDesonSpecified() As Boolean
            Get
                Return Me._vICMSDesonSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vICMSDesonSpecified = value
            End Set
        End Property

        Public Property vFCPUFDest() As String
            Get
                Return Me._vFCPUFDest
            End Get
            Set(ByVal value As String)
                Me._vFCPUFDest = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vFCPUFDestSpecified() As Boolean
            Get
                Return Me._vFCPUFDestSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vFCPUFDestSpecified = value
            End Set
        End Property

        Public Property vICMSUFDest() As String
            Get
                Return Me._vICMSUFDest
            End Get
            Set(ByVal value As String)
                Me._vICMSUFDest = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vICMSUFDestSpecified() As Boolean
            Get
                Return Me._vICMSUFDestSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vICMSUFDestSpecified = value
            End Set
        End Property

        Public Property vICMSUFRemet() As String
            Get
                Return Me._vICMSUFRemet
            End Get
            Set(ByVal value As String)
                Me._vICMSUFRemet = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vICMSUFRemetSpecified() As Boolean
            Get
                Return Me._vICMSUFRemetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vICMSUFRemetSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vFCP follows the same pairing; its flag is declared and reset separately from vFCPST and
        ''' vFCPSTRet, so each of the three is switched on independently.
        ''' </summary>
        Public Property vFCP() As String
            Get
                Return Me._vFCP
            End Get
            Set(ByVal value As String)
                Me._vFCP = value
            End Set
        End Property

        ''' <summary>
        ''' A document that lacks a vFCP element leaves this flag False after deserialization, which
        ''' lets a caller tell a missing element apart from a present one.
        ''' </summary>
        <XmlIgnore()>
        Public Property vFCPSpecified() As Boolean
            Get
                Return Me._vFCPSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vFCPSpecified = value
            End Set
        End Property

        Public Property vBCST() As String
            Get
                Return Me._vBCST
            End Get
            Set(ByVal value As String)
                Me._vBCST = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vBCSTSpecified() As Boolean
            Get
                Return Me._vBCSTSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vBCSTSpecified = value
            End Set
        End Property

        Public Property vST() As String
            Get
                Return Me._vST
            End Get
            Set(ByVal value As String)
                Me._vST = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vSTSpecified() As Boolean
            Get
                Return Me._vSTSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vSTSpecified = value
            End Set
        End Property

        Public Property vFCPST() As String
            Get
                Return Me._vFCPST
            End Get
            Set(ByVal value As String)
                Me._vFCPST = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vFCPSTSpecified() As Boolean
            Get
                Return Me._vFCPSTSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vFCPSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vFCPSTRet has its own flag below; setting vFCPST or vFCPSTSpecified has no effect on
        ''' whether this element is written.
        ''' </summary>
        Public Property vFCPSTRet() As String
            Get
                Return Me._vFCPSTRet
            End Get
            Set(ByVal value As String)
                Me._vFCPSTRet = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vFCPSTRetSpecified() As Boolean
            Get
                Return Me._vFCPSTRetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vFCPSTRetSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vProd is only text here, so a value such as "1.234,56" is written verbatim and any
        ''' format check happens outside this class.
        ''' </summary>
        Public Property vProd() As String
            Get
                Return Me._vProd
            End Get
            Set(ByVal value As String)
                Me._vProd = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vProdSpecified() As Boolean
            Get
                Return Me._vProdSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vProdSpecified = value
            End Set
        End Property

        Public Property vFrete() As String
            Get
                Return Me._vFrete
            End Get
            Set(ByVal value As String)
                Me._vFrete = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vFreteSpecified() As Boolean
            Get
                Return Me._vFreteSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vFreteSpecified = value
            End Set
        End Property

        Public Property vSeg() As String
            Get
                Return Me._vSeg
            End Get
            Set(ByVal value As String)
                Me._vSeg = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vSegSpecified() As Boolean
            Get
                Return Me._vSegSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vSegSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vDesc follows the same rule: it reaches the XML only when vDescSpecified is True.
        ''' </summary>
        Public Property vDesc() As String
            Get
                Return Me._vDesc
            End Get
            Set(ByVal value As String)
                Me._vDesc = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vDescSpecified() As Boolean
            Get
                Return Me._vDescSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vDescSpecified = value
            End Set
        End Property

        Public Property vII() As String
            Get
                Return Me._vII
            End Get
            Set(ByVal value As String)
                Me._vII = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vIISpecified() As Boolean
            Get
                Return Me._vIISpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vIISpecified = value
            End Set
        End Property

        Public Property vIPI() As String
            Get
                Return Me._vIPI
            End Get
            Set(ByVal value As String)
                Me._vIPI = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vIPISpecified() As Boolean
            Get
                Return Me._vIPISpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vIPISpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vIPIDevol is controlled solely by vIPIDevolSpecified; the neighbouring vIPI flag does
        ''' not affect it.
        ''' </summary>
        Public Property vIPIDevol() As String
            Get
                Return Me._vIPIDevol
            End Get
            Set(ByVal value As String)
                Me._vIPIDevol = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vIPIDevolSpecified() As Boolean
            Get
                Return Me._vIPIDevolSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vIPIDevolSpecified = value
            End Set
        End Property

        Public Property vPIS() As String
            Get
                Return Me._vPIS
            End Get
            Set(ByVal value As String)
                Me._vPIS = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vPISSpecified() As Boolean
            Get
                Return Me._vPISSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vPISSpecified = value
            End Set
        End Property

        Public Property vCOFINS() As String
            Get
                Return Me._vCOFINS
            End Get
            Set(ByVal value As String)
                Me._vCOFINS = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vCOFINSSpecified() As Boolean
            Get
                Return Me._vCOFINSSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vCOFINSSpecified = value
            End Set
        End Property

        Public Property vOutro() As String
            Get
                Return Me._vOutro
            End Get
            Set(ByVal value As String)
                Me._vOutro = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vOutroSpecified() As Boolean
            Get
                Return Me._vOutroSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vOutroSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vNF is a stored value, not a computed one: changing vProd, vDesc or any tax total leaves
        ''' it untouched until a caller sets it again.
        ''' </summary>
        Public Property vNF() As String
            Get
                Return Me._vNF
            End Get
            Set(ByVal value As String)
                Me._vNF = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vNFSpecified() As Boolean
            Get
                Return Me._vNFSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vNFSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vTotTrib is written only when vTotTribSpecified is True; like every value here it keeps
        ''' its text when the flag is False.
        ''' </summary>
        Public Property vTotTrib() As String
            Get
                Return Me._vTotTrib
            End Get
            Set(ByVal value As String)
                Me._vTotTrib = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vTotTribSpecified() As Boolean
            Get
                Return Me._vTotTribSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vTotTribSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' qBCMono is held as text like the other members and follows the same value-and-flag
        ''' pairing with qBCMonoSpecified.
        ''' </summary>
        Public Property qBCMono() As String
            Get
                Return Me._qBCMono
            End Get
            Set(ByVal value As String)
                Me._qBCMono = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property qBCMonoSpecified() As Boolean
            Get
                Return Me._qBCMonoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._qBCMonoSpecified = value
            End Set
        End Property

        Public Property vICMSMono() As String
            Get
                Return Me._vICMSMono
            End Get
            Set(ByVal value As String)
                Me._vICMSMono = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vICMSMonoSpecified() As Boolean
            Get
                Return Me._vICMSMonoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vICMSMonoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' qBCMonoReten and qBCMonoRet are separate members with separate fields, so setting one
        ''' never fills or flags the other.
        ''' </summary>
        Public Property qBCMonoReten() As String
            Get
                Return Me._qBCMonoReten
            End Get
            Set(ByVal value As String)
                Me._qBCMonoReten = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property qBCMonoRetenSpecified() As Boolean
            Get
                Return Me._qBCMonoRetenSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._qBCMonoRetenSpecified = value
            End Set
        End Property

        Public Property vICMSMonoReten() As String
            Get
                Return Me._vICMSMonoReten
            End Get
            Set(ByVal value As String)
                Me._vICMSMonoReten = value
            End Set
        End Property

        <XmlIgnore()>
        Public Property vICMSMonoRetenSpecified() As Boolean
            Get
                Return Me._vICMSMonoRetenSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vICMSMonoRetenSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The serializer's convention pairs this value with qBCMonoRetSpecified below, not with
        ''' vqBCMonoRetSpecified, because only the former matches the member name.
        ''' </summary>
        Public Property qBCMonoRet() As String
            Get
                Return Me._qBCMonoRet
            End Get
            Set(ByVal value As String)
                Me._qBCMonoRet = value
            End Set
        End Property

        ''' <summary>
        ''' No member named vqBCMonoRet exists, so the convention links this flag to no element; it
        ''' reads and writes the same field as qBCMonoRetSpecified, so setting it True still makes
        ''' qBCMonoRet appear in the output.
        ''' </summary>
        <XmlIgnore()>
        Public Property vqBCMonoRetSpecified() As Boolean
            Get
                Return Me._vqBCMonoRetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vqBCMonoRetSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' This is the flag the serializer actually consults for qBCMonoRet; because the field is
        ''' shared, a qBCMonoRet element present on read also makes vqBCMonoRetSpecified return
        ''' True.
        ''' </summary>
        <XmlIgnore()>
        Public Property qBCMonoRetSpecified() As Boolean
            Get
                Return Me._vqBCMonoRetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vqBCMonoRetSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vICMSMonoRet has its own value and flag fields and shares nothing with the qBCMonoRet
        ''' pair above it.
        ''' </summary>
        Public Property vICMSMonoRet() As String
            Get
                Return Me._vICMSMonoRet
            End Get
            Set(ByVal value As String)
                Me._vICMSMonoRet = value
            End Set
        End Property

        ''' <summary>
        ''' Like the other flags, this one starts False from the constructor, so vICMSMonoRet stays
        ''' out of the XML until a caller or the deserializer sets it.
        ''' </summary>
        <XmlIgnore()>
        Public Property vICMSMonoRetSpecified() As Boolean
            Get
                Return Me._vICMSMonoRetSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._vICMSMonoRetSpecified = value
            End Set
        End Property
    End Class
End Namespace
