' Groups 21 optional string elements for XmlSerializer, each with a Boolean flag deciding whether
' it is written, arranged as a base set of quantity, rate and amount values, Reten, Ret and Dif
' suffixed sets, and two item totals. No amount is computed or checked here: a value such as
' vIBSMono is whatever text the caller stored, even if it disagrees with qBCMono and adRemIBS. The
' serializer writes only the elements whose flags are True, in property declaration order, and on
' reading sets the flag of each element it finds. The constructor starts with every flag False.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TMonofasia
        ''' <summary>
        ''' Each value field sits next to its flag field; the base-set fields use plain names and
        ''' the later sets repeat the shape under suffixed names.
        ''' </summary>
        Private _qBCMono As String

        Private _qBCMonoSpecified As Boolean

        Private _adRemIBS As String

        Private _adRemIBSSpecified As Boolean

        Private _adRemCBS As String

        Private _adRemCBSSpecified As Boolean

        Private _vIBSMono As String

        Private _vIBSMonoSpecified As Boolean

        Private _vCBSMono As String

        Private _vCBSMonoSpecified As Boolean

        ''' <summary>
        ''' Start of the Reten fields, which repeat the quantity, rate and amount shape of the
        ''' fields above under their own names and flags.
        ''' </summary>
        Private _qBCMonoReten As String

        Private _qBCMonoRetenSpecified As Boolean

        Private _adRemIBSReten As String

        Private _adRemIBSRetenSpecified As Boolean

        Private _vIBSMonoReten As String

        Private _vIBSMonoRetenSpecified As Boolean

        Private _adRemCBSReten As String

        Private _adRemCBSRetenSpecified As Boolean

        Private _vCBSMonoReten As String

        Private _vCBSMonoRetenSpecified As Boolean

        ''' <summary>
        ''' Start of the Ret fields, a third set of the same shape kept apart from the Reten set
        ''' despite the similar suffix; mixing the two up writes the wrong element.
        ''' </summary>
        Private _qBCMonoRet As String

        Private _qBCMonoRetSpecified As Boolean

        Private _adRemIBSRet As String

        Private _adRemIBSRetSpecified As Boolean

        Private _vIBSMonoRet As String

        Private _vIBSMonoRetSpecified As Boolean

        Private _adRemCBSRet As String

        Private _adRemCBSRetSpecified As Boolean

        Private _vCBSMonoRet As String

        Private _vCBSMonoRetSpecified As Boolean

        ''' <summary>
        ''' The Dif fields hold two value pairs per side and, unlike the sets above, have no
        ''' quantity field.
        ''' </summary>
        Private _pDifIBS As String

        Private _pDifIBSSpecified As Boolean

        Private _vIBSMonoDif As String

        Private _vIBSMonoDifSpecified As Boolean

        Private _pDifCBS As String

        Private _pDifCBSSpecified As Boolean

        Private _vCBSMonoDif As String

        Private _vCBSMonoDifSpecified As Boolean

        ''' <summary>
        ''' Item total fields; this class does not derive their content from any field above.
        ''' </summary>
        Private _vTotIBSMonoItem As String

        Private _vTotIBSMonoItemSpecified As Boolean

        Private _vTotCBSMonoItem As String

        Private _vTotCBSMonoItemSpecified As Boolean

        ''' <summary>
        ''' Sets all 21 flags to False, the same as their Boolean default, so a new instance
        ''' serializes to an empty group until flags are raised.
        ''' </summary>
        Public Sub New()
            qBCMonoSpecified = False
            adRemIBSSpecified = False
            adRemCBSSpecified = False
            vIBSMonoSpecified = False
            vCBSMonoSpecified = False
            qBCMonoRetenSpecified = False
            adRemIBSRetenSpecified = False
            vIBSMonoRetenSpecified = False
            adRemCBSRetenSpecified = False
            vCBSMonoRetenSpecified = False
            qBCMonoRetSpecified = False
            adRemIBSRetSpecified = False
            vIBSMonoRetSpecified = False
            adRemCBSRetSpecified = False
            vCBSMonoRetSpecified = False
            pDifIBSSpecified = False
            vIBSMonoDifSpecified = False
            pDifCBSSpecified = False
            vCBSMonoDifSpecified = False
            vTotIBSMonoItemSpecified = False
            vTotCBSMonoItemSpecified = False
        End Sub

        ''' <summary>
        ''' Example: qBCMono set to "10.0000" with qBCMonoSpecified True writes a qBCMono element
        ''' holding 10.0000; the trailing zeros survive because the string is never parsed.
        ''' </summary>
        Public Property qBCMono() As String
            Get
                Return Me._qBCMono
            End Get
            Set
                Me._qBCMono = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore hides the flag from the XML; the serializer finds it only through the qBCMono
        ''' plus Specified name, so both names must change together.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property qBCMonoSpecified() As Boolean
            Get
                Return Me._qBCMonoSpecified
            End Get
            Set
                Me._qBCMonoSpecified = value
            End Set
        End Property

        Public Property adRemIBS() As String
            Get
                Return Me._adRemIBS
            End Get
            Set
                Me._adRemIBS = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property adRemIBSSpecified() As Boolean
            Get
                Return Me._adRemIBSSpecified
            End Get
            Set
                Me._adRemIBSSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' adRemCBS is declared after adRemIBS, so in output its element follows adRemIBS and comes
        ''' before vIBSMono.
        ''' </summary>
        Public Property adRemCBS() As String
            Get
                Return Me._adRemCBS
            End Get
            Set
                Me._adRemCBS = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property adRemCBSSpecified() As Boolean
            Get
                Return Me._adRemCBSSpecified
            End Get
            Set
                Me._adRemCBSSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Stored independently of qBCMono and adRemIBS; if the caller raises those flags but
        ''' leaves this one False, no vIBSMono element is written, because nothing here computes it.
        ''' </summary>
        Public Property vIBSMono() As String
            Get
                Return Me._vIBSMono
            End Get
            Set
                Me._vIBSMono = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vIBSMonoSpecified() As Boolean
            Get
                Return Me._vIBSMonoSpecified
            End Get
            Set
                Me._vIBSMonoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vCBSMono closes the base set and the Reten set starts right after, so moving properties
        ''' across sets changes the element sequence.
        ''' </summary>
        Public Property vCBSMono() As String
            Get
                Return Me._vCBSMono
            End Get
            Set
                Me._vCBSMono = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vCBSMonoSpecified() As Boolean
            Get
                Return Me._vCBSMonoSpecified
            End Get
            Set
                Me._vCBSMonoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The Reten properties follow the order qBCMonoReten, adRemIBSReten, vIBSMonoReten,
        ''' adRemCBSReten, vCBSMonoReten, interleaving rates and amounts unlike the base set, and
        ''' their elements are written in that declared order.
        ''' </summary>
        Public Property qBCMonoReten() As String
            Get
                Return Me._qBCMonoReten
            End Get
            Set
                Me._qBCMonoReten = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property qBCMonoRetenSpecified() As Boolean
            Get
                Return Me._qBCMonoRetenSpecified
            End Get
            Set
                Me._qBCMonoRetenSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Example: with only qBCMonoRetenSpecified and adRemIBSRetenSpecified True, the Reten part
        ''' writes just those two elements and skips the rest, whatever their stored values.
        ''' </summary>
        Public Property adRemIBSReten() As String
            Get
                Return Me._adRemIBSReten
            End Get
            Set
                Me._adRemIBSReten = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property adRemIBSRetenSpecified() As Boolean
            Get
                Return Me._adRemIBSRetenSpecified
            End Get
            Set
                Me._adRemIBSRetenSpecified = value
            End Set
        End Property

        Public Property vIBSMonoReten() As String
            Get
                Return Me._vIBSMonoReten
            End Get
            Set
                Me._vIBSMonoReten = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vIBSMonoRetenSpecified() As Boolean
            Get
                Return Me._vIBSMonoRetenSpecified
            End Get
            Set
                Me._vIBSMonoRetenSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' adRemCBSReten comes after vIBSMonoReten here, whereas adRemCBS in the base set comes
        ''' before vIBSMono; code copied between sets must keep each set's own order.
        ''' </summary>
        Public Property adRemCBSReten() As String
            Get
                Return Me._adRemCBSReten
            End Get
            Set
                Me._adRemCBSReten = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property adRemCBSRetenSpecified() As Boolean
            Get
                Return Me._adRemCBSRetenSpecified
            End Get
            Set
                Me._adRemCBSRetenSpecified = value
            End Set
        End Property

        Public Property vCBSMonoReten() As String
            Get
                Return Me._vCBSMonoReten
            End Get
            Set
                Me._vCBSMonoReten = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vCBSMonoRetenSpecified() As Boolean
            Get
                Return Me._vCBSMonoRetenSpecified
            End Get
            Set
                Me._vCBSMonoRetenSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The Ret set repeats the Reten layout with separate flags, so raising qBCMonoRetSpecified
        ''' leaves every Reten element untouched.
        ''' </summary>
        Public Property qBCMonoRet() As String
            Get
                Return Me._qBCMonoRet
            End Get
            Set
                Me._qBCMonoRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property qBCMonoRetSpecified() As Boolean
            Get
                Return Me._qBCMonoRetSpecified
            End Get
            Set
                Me._qBCMonoRetSpecified = value
            End Set
        End Property

        Public Property adRemIBSRet() As String
            Get
                Return Me._adRemIBSRet
            End Get
            Set
                Me._adRemIBSRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property adRemIBSRetSpecified() As Boolean
            Get
                Return Me._adRemIBSRetSpecified
            End Get
            Set
                Me._adRemIBSRetSpecified = value
            End Set
        End Property

        Public Property vIBSMonoRet() As String
            Get
                Return Me._vIBSMonoRet
            End Get
            Set
                Me._vIBSMonoRet = value
            End Set
        End Property

        ''' <summary>
        ''' After reading XML this flag is True only if a vIBSMonoRet element was present, which
        ''' separates a missing element from an empty string.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vIBSMonoRetSpecified() As Boolean
            Get
                Return Me._vIBSMonoRetSpecified
            End Get
            Set
                Me._vIBSMonoRetSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Sits in the same position as adRemCBSReten in the Reten set: after the IBS amount and
        ''' before the CBS amount.
        ''' </summary>
        Public Property adRemCBSRet() As String
            Get
                Return Me._adRemCBSRet
            End Get
            Set
                Me._adRemCBSRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property adRemCBSRetSpecified() As Boolean
            Get
                Return Me._adRemCBSRetSpecified
            End Get
            Set
                Me._adRemCBSRetSpecified = value
            End Set
        End Property

        Public Property vCBSMonoRet() As String
            Get
                Return Me._vCBSMonoRet
            End Get
            Set
                Me._vCBSMonoRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vCBSMonoRetSpecified() As Boolean
            Get
                Return Me._vCBSMonoRetSpecified
            End Get
            Set
                Me._vCBSMonoRetSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' pDifIBS and vIBSMonoDif are separate strings with separate flags; nothing links the
        ''' amount to the value declared beside it.
        ''' </summary>
        Public Property pDifIBS() As String
            Get
                Return Me._pDifIBS
            End Get
            Set
                Me._pDifIBS = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pDifIBSSpecified() As Boolean
            Get
                Return Me._pDifIBSSpecified
            End Get
            Set
                Me._pDifIBSSpecified = value
            End Set
        End Property

        Public Property vIBSMonoDif() As String
            Get
                Return Me._vIBSMonoDif
            End Get
            Set
                Me._vIBSMonoDif = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vIBSMonoDifSpecified() As Boolean
            Get
                Return Me._vIBSMonoDifSpecified
            End Get
            Set
                Me._vIBSMonoDifSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' pDifCBS starts the CBS half of the Dif fields; its flag is independent of
        ''' pDifIBSSpecified, so either half can be written alone.
        ''' </summary>
        Public Property pDifCBS() As String
            Get
                Return Me._pDifCBS
            End Get
            Set
                Me._pDifCBS = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pDifCBSSpecified() As Boolean
            Get
                Return Me._pDifCBSSpecified
            End Get
            Set
                Me._pDifCBSSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vCBSMonoDif follows pDifCBS in declaration and therefore in output; like the others it
        ''' is stored text, not a computed result.
        ''' </summary>
        Public Property vCBSMonoDif() As String
            Get
                Return Me._vCBSMonoDif
            End Get
            Set
                Me._vCBSMonoDif = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vCBSMonoDifSpecified() As Boolean
            Get
                Return Me._vCBSMonoDifSpecified
            End Get
            Set
                Me._vCBSMonoDifSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' vTotIBSMonoItem is not summed from the IBS amounts above; the caller must supply the
        ''' total text and raise its flag.
        ''' </summary>
        Public Property vTotIBSMonoItem() As String
            Get
                Return Me._vTotIBSMonoItem
            End Get
            Set
                Me._vTotIBSMonoItem = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vTotIBSMonoItemSpecified() As Boolean
            Get
                Return Me._vTotIBSMonoItemSpecified
            End Get
            Set
                Me._vTotIBSMonoItemSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' As with the IBS total, this holds caller-supplied text, and leaving its flag False omits
        ''' the element even when the other CBS elements are written.
        ''' </summary>
        Public Property vTotCBSMonoItem() As String
            Get
                Return Me._vTotCBSMonoItem
            End Get
            Set
                Me._vTotCBSMonoItem = value
            End Set
        End Property

        ''' <summary>
        ''' Last flag declared, so when it is True its element is written last in the group.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property vTotCBSMonoItemSpecified() As Boolean
            Get
                Return Me._vTotCBSMonoItemSpecified
            End Get
            Set
                Me._vTotCBSMonoItemSpecified = value
            End Set
        End Property
    End Class
End Namespace
