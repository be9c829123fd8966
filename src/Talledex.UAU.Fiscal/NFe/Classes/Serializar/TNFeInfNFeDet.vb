' Holds item-level data that XmlSerializer converts to and from XML: four ICMS tax groups with
' different sets of amounts, and an item observation holder with two text-and-field children. Each
' value sits in a private field behind a plain property and is paired with a Boolean property
' named the same plus Specified. The serializer writes an element only when its flag is True, and
' it sets the flag to True when it reads that element back. Every constructor starts all flags at
' False, so a caller must set both the value and its flag before serializing. Amounts are strings
' and are written exactly as assigned, so any number formatting must happen before they reach
' these classes.
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.NFe.Classes.Global
Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' Group for one ICMS variant carrying origin, CST and three amounts. ComVisible(False) hides
    ''' the class from COM clients.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class TNFeInfNFeDetImpostoICMSICMS02

        ''' <summary>
        ''' Typed Torig rather than text. It reaches the XML only while origSpecified is True,
        ''' whatever value it holds.
        ''' </summary>
        Private _orig As Torig
        Private _origSpecified As Boolean

        ''' <summary>
        ''' CST is kept as text and is written verbatim when its flag is set.
        ''' </summary>
        Private _CST As String
        Private _CSTSpecified As Boolean

        ''' <summary>
        ''' Quantities and amounts are strings, so the serializer writes exactly what was assigned.
        ''' A value formatted as 100,0000 under a comma-decimal culture goes out with the comma, so
        ''' format it before assigning.
        ''' </summary>
        Private _qBCMono As String
        Private _qBCMonoSpecified As Boolean

        ''' <summary>
        ''' Rate-style value; it is paired by name with adRemICMSSpecified, so the two must be set
        ''' together.
        ''' </summary>
        Private _adRemICMS As String
        Private _adRemICMSSpecified As Boolean

        Private _vICMSMono As String
        Private _vICMSMonoSpecified As Boolean

        ''' <summary>
        ''' Starts with every flag False, so a freshly built group serializes none of its five
        ''' elements until the caller opts each one in.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.origSpecified = False
            Me.CSTSpecified = False
            Me.qBCMonoSpecified = False
            Me.adRemICMSSpecified = False
            Me.vICMSMonoSpecified = False
        End Sub

        Public Property orig() As Torig
            Get
                Return Me._orig
            End Get
            Set(value As Torig)
                Me._orig = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer still finds it by name to
        ''' decide whether orig is written, and sets it True when orig is found while reading.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property origSpecified() As Boolean
            Get
                Return Me._origSpecified
            End Get
            Set(value As Boolean)
                Me._origSpecified = value
            End Set
        End Property

        Public Property CST() As String
            Get
                Return Me._CST
            End Get
            Set(value As String)
                Me._CST = value
            End Set
        End Property

        ''' <summary>
        ''' Governs CST the same way: a CST assigned while this flag stays False is dropped from the
        ''' output without any error.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CSTSpecified() As Boolean
            Get
                Return Me._CSTSpecified
            End Get
            Set(value As Boolean)
                Me._CSTSpecified = value
            End Set
        End Property

        Public Property qBCMono() As String
            Get
                Return Me._qBCMono
            End Get
            Set(value As String)
                Me._qBCMono = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qBCMonoSpecified() As Boolean
            Get
                Return Me._qBCMonoSpecified
            End Get
            Set(value As Boolean)
                Me._qBCMonoSpecified = value
            End Set
        End Property

        Public Property adRemICMS() As String
            Get
                Return Me._adRemICMS
            End Get
            Set(value As String)
                Me._adRemICMS = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property adRemICMSSpecified() As Boolean
            Get
                Return Me._adRemICMSSpecified
            End Get
            Set(value As Boolean)
                Me._adRemICMSSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Example: vICMSMono set to 12.50 with vICMSMonoSpecified left False gives no vICMSMono
        ''' element. Setting the flag True writes the element with the text 12.50, under the default
        ''' element name vICMSMono.
        ''' </summary>
        Public Property vICMSMono() As String
            Get
                Return Me._vICMSMono
            End Get
            Set(value As String)
                Me._vICMSMono = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vICMSMonoSpecified() As Boolean
            Get
                Return Me._vICMSMonoSpecified
            End Get
            Set(value As Boolean)
                Me._vICMSMonoSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Extends the variant above with retained amounts, a reduction percentage and its reason. Two
    ''' of its flags are exposed under two property names each.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class TNFeInfNFeDetImpostoICMSICMS15

        Private _orig As Torig
        Private _origSpecified As Boolean

        Private _CST As String
        Private _CSTSpecified As Boolean

        Private _qBCMono As String
        ''' <summary>
        ''' One flag for qBCMono, reached through both qBCMonopecified and qBCMonoSpecified; a write
        ''' through either name is seen by both.
        ''' </summary>
        Private _qBCMonopecified As Boolean

        Private _adRemICMS As String
        ''' <summary>
        ''' One flag for adRemICMS, reached through both adRemICMSpecified and adRemICMSSpecified.
        ''' </summary>
        Private _adRemICMSpecified As Boolean

        Private _vICMSMono As String
        Private _vICMSMonoSpecified As Boolean

        ''' <summary>
        ''' The retained quantity, rate and amount mirror qBCMono, adRemICMS and vICMSMono. Each has
        ''' its own flag, so the retained set can be emitted alone or alongside the operation's own
        ''' set.
        ''' </summary>
        Private _qBCMonoReten As String
        Private _qBCMonoRetenSpecified As Boolean

        Private _adRemICMSReten As String
        Private _adRemICMSRetenSpecified As Boolean

        Private _vICMSMonoReten As String
        Private _vICMSMonoRetenSpecified As Boolean

        ''' <summary>
        ''' The percentage and motRedAdRem carry independent flags, so nothing here forces the
        ''' reason to appear when a percentage does.
        ''' </summary>
        Private _pRedAdRem As String
        Private _pRedAdRemSpecified As Boolean

        ''' <summary>
        ''' Reason for the reduction, typed as its own class. It is written only while
        ''' motRedAdRemSpecified is True.
        ''' </summary>
        Private _motRedAdRem As TNFeInfNFeDetImpostoICMSICMS15MotRedAdRem
        Private _motRedAdRemSpecified As Boolean

        ''' <summary>
        ''' Clears all ten flags. Clearing qBCMonopecified and adRemICMSpecified also clears
        ''' qBCMonoSpecified and adRemICMSSpecified, because each pair shares one field.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.origSpecified = False
            Me.CSTSpecified = False
            Me.qBCMonopecified = False
            Me.adRemICMSpecified = False
            Me.vICMSMonoSpecified = False
            Me.qBCMonoRetenSpecified = False
            Me.adRemICMSRetenSpecified = False
            Me.vICMSMonoRetenSpecified = False
            Me.pRedAdRemSpecified = False
            Me.motRedAdRemSpecified = False
        End Sub

        Public Property orig() As Torig
            Get
                Return Me._orig
            End Get
            Set(value As Torig)
                Me._orig = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property origSpecified() As Boolean
            Get
                Return Me._origSpecified
            End Get
            Set(value As Boolean)
                Me._origSpecified = value
            End Set
        End Property

        Public Property CST() As String
            Get
                Return Me._CST
            End Get
            Set(value As String)
                Me._CST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CSTSpecified() As Boolean
            Get
                Return Me._CSTSpecified
            End Get
            Set(value As Boolean)
                Me._CSTSpecified = value
            End Set
        End Property

        Public Property qBCMono() As String
            Get
                Return Me._qBCMono
            End Get
            Set(value As String)
                Me._qBCMono = value
            End Set
        End Property

        ''' <summary>
        ''' Its name matches no value property in this class, so the serializer pairs nothing with
        ''' it. It is simply a second handle on the qBCMono flag.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qBCMonopecified() As Boolean
            Get
                Return Me._qBCMonopecified
            End Get
            Set(value As Boolean)
                Me._qBCMonopecified = value
            End Set
        End Property

        ''' <summary>
        ''' This is the name the serializer matches to qBCMono. It reads and writes the same field
        ''' as qBCMonopecified, so setting that one False and then this one True leaves the flag
        ''' True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qBCMonoSpecified() As Boolean
            Get
                Return Me._qBCMonopecified
            End Get
            Set(value As Boolean)
                Me._qBCMonopecified = value
            End Set
        End Property

        Public Property adRemICMS() As String
            Get
                Return Me._adRemICMS
            End Get
            Set(value As String)
                Me._adRemICMS = value
            End Set
        End Property

        ''' <summary>
        ''' A second handle on the adRemICMS flag. No adRemICM property exists in this class, so the
        ''' serializer pairs nothing with this name.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property adRemICMSpecified() As Boolean
            Get
                Return Me._adRemICMSpecified
            End Get
            Set(value As Boolean)
                Me._adRemICMSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The name the serializer matches to adRemICMS, backed by the same field as
        ''' adRemICMSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property adRemICMSSpecified() As Boolean
            Get
                Return Me._adRemICMSpecified
            End Get
            Set(value As Boolean)
                Me._adRemICMSpecified = value
            End Set
        End Property

        Public Property vICMSMono() As String
            Get
                Return Me._vICMSMono
            End Get
            Set(value As String)
                Me._vICMSMono = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vICMSMonoSpecified() As Boolean
            Get
                Return Me._vICMSMonoSpecified
            End Get
            Set(value As Boolean)
                Me._vICMSMonoSpecified = value
            End Set
        End Property

        Public Property qBCMonoReten() As String
            Get
                Return Me._qBCMonoReten
            End Get
            Set(value As String)
                Me._qBCMonoReten = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qBCMonoRetenSpecified() As Boolean
            Get
                Return Me._qBCMonoRetenSpecified
            End Get
            Set(value As Boolean)
                Me._qBCMonoRetenSpecified = value
            End Set
        End Property

        Public Property adRemICMSReten() As String
            Get
                Return Me._adRemICMSReten
            End Get
            Set(value As String)
                Me._adRemICMSReten = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property adRemICMSRetenSpecified() As Boolean
            Get
                Return Me._adRemICMSRetenSpecified
            End Get
            Set(value As Boolean)
                Me._adRemICMSRetenSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The retained amount is emitted only with vICMSMonoRetenSpecified True, regardless of the
        ''' flags on the non-retained amounts.
        ''' </summary>
        Public Property vICMSMonoReten() As String
            Get
                Return Me._vICMSMonoReten
            End Get
            Set(value As String)
                Me._vICMSMonoReten = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vICMSMonoRetenSpecified() As Boolean
            Get
                Return Me._vICMSMonoRetenSpecified
            End Get
            Set(value As Boolean)
                Me._vICMSMonoRetenSpecified = value
            End Set
        End Property

        Public Property pRedAdRem() As String
            Get
                Return Me._pRedAdRem
            End Get
            Set(value As String)
                Me._pRedAdRem = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pRedAdRemSpecified() As Boolean
            Get
                Return Me._pRedAdRemSpecified
            End Get
            Set(value As Boolean)
                Me._pRedAdRemSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Replaceable with another instance; its own fields are serialized inside this element
        ''' only when this group's flag lets it out.
        ''' </summary>
        Public Property motRedAdRem() As TNFeInfNFeDetImpostoICMSICMS15MotRedAdRem
            Get
                Return Me._motRedAdRem
            End Get
            Set(value As TNFeInfNFeDetImpostoICMSICMS15MotRedAdRem)
                Me._motRedAdRem = value
            End Set
        End Property

        ''' <summary>
        ''' Like every flag here, XmlIgnore keeps it out of the XML while its name still decides
        ''' whether motRedAdRem is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property motRedAdRemSpecified() As Boolean
            Get
                Return Me._motRedAdRemSpecified
            End Get
            Set(value As Boolean)
                Me._motRedAdRemSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Variant holding operation, deferred and final amounts. It carries two similarly named rate
    ''' properties, adRemICMS and adRemICM, each with its own flag.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class TNFeInfNFeDetImpostoICMSICMS53

        Private _orig As Torig
        Private _origSpecified As Boolean

        Private _CST As String
        Private _CSTSpecified As Boolean

        Private _qBCMono As String
        Private _qBCMonoSpecified As Boolean

        Private _adRemICMS As String
        Private _adRemICMSSpecified As Boolean

        ''' <summary>
        ''' Amount of the operation. Together with pDif and vICMSMonoDif it is only stored; this
        ''' class does no arithmetic linking them.
        ''' </summary>
        Private _vICMSMonoOp As String
        Private _vICMSMonoOpSpecified As Boolean

        ''' <summary>
        ''' Deferral percentage, held as text and flagged like the rest.
        ''' </summary>
        Private _pDif As String
        Private _pDifSpecified As Boolean

        Private _vICMSMonoDif As String
        Private _vICMSMonoDifSpecified As Boolean

        ''' <summary>
        ''' The final amount has its own flag, separate from the operation and deferred amounts
        ''' above, so any subset of the three can be sent.
        ''' </summary>
        Private _vICMSMono As String
        Private _vICMSMonoSpecified As Boolean

        Private _qBCMonoDif As String
        Private _qBCMonoDifSpecified As Boolean

        ''' <summary>
        ''' Separate from _adRemICMS. The name adRemICM plus Specified gives adRemICMSpecified,
        ''' which is the spelling of the flag field beside it.
        ''' </summary>
        Private _adRemICM As String
        Private _adRemICMSpecified As Boolean

        ''' <summary>
        ''' Clears all ten flags, so none of the ten elements is written until set.
        ''' adRemICMSSpecified and adRemICMSpecified start False independently, since they are
        ''' different fields here.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.origSpecified = False
            Me.CSTSpecified = False
            Me.qBCMonoSpecified = False
            Me.adRemICMSSpecified = False
            Me.vICMSMonoOpSpecified = False
            Me.pDifSpecified = False
            Me.vICMSMonoDifSpecified = False
            Me.vICMSMonoSpecified = False
            Me.qBCMonoDifSpecified = False
            Me.adRemICMSpecified = False
        End Sub

        Public Property orig() As Torig
            Get
                Return Me._orig
            End Get
            Set(value As Torig)
                Me._orig = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property origSpecified() As Boolean
            Get
                Return Me._origSpecified
            End Get
            Set(value As Boolean)
                Me._origSpecified = value
            End Set
        End Property

        Public Property CST() As String
            Get
                Return Me._CST
            End Get
            Set(value As String)
                Me._CST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CSTSpecified() As Boolean
            Get
                Return Me._CSTSpecified
            End Get
            Set(value As Boolean)
                Me._CSTSpecified = value
            End Set
        End Property

        Public Property qBCMono() As String
            Get
                Return Me._qBCMono
            End Get
            Set(value As String)
                Me._qBCMono = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qBCMonoSpecified() As Boolean
            Get
                Return Me._qBCMonoSpecified
            End Get
            Set(value As Boolean)
                Me._qBCMonoSpecified = value
            End Set
        End Property

        Public Property adRemICMS() As String
            Get
                Return Me._adRemICMS
            End Get
            Set(value As String)
                Me._adRemICMS = value
            End Set
        End Property

        ''' <summary>
        ''' Controls adRemICMS only. Example: setting adRemICMS to 1.5000 and adRemICMSpecified to
        ''' True writes no adRemICMS element, because that flag belongs to adRemICM.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property adRemICMSSpecified() As Boolean
            Get
                Return Me._adRemICMSSpecified
            End Get
            Set(value As Boolean)
                Me._adRemICMSSpecified = value
            End Set
        End Property

        Public Property vICMSMonoOp() As String
            Get
                Return Me._vICMSMonoOp
            End Get
            Set(value As String)
                Me._vICMSMonoOp = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vICMSMonoOpSpecified() As Boolean
            Get
                Return Me._vICMSMonoOpSpecified
            End Get
            Set(value As Boolean)
                Me._vICMSMonoOpSpecified = value
            End Set
        End Property

        Public Property pDif() As String
            Get
                Return Me._pDif
            End Get
            Set(value As String)
                Me._pDif = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property pDifSpecified() As Boolean
            Get
                Return Me._pDifSpecified
            End Get
            Set(value As Boolean)
                Me._pDifSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Deferred amount, emitted only with vICMSMonoDifSpecified True, regardless of the pDif
        ''' flag.
        ''' </summary>
        Public Property vICMSMonoDif() As String
            Get
                Return Me._vICMSMonoDif
            End Get
            Set(value As String)
                Me._vICMSMonoDif = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vICMSMonoDifSpecified() As Boolean
            Get
                Return Me._vICMSMonoDifSpecified
            End Get
            Set(value As Boolean)
                Me._vICMSMonoDifSpecified = value
            End Set
        End Property

        Public Property vICMSMono() As String
            Get
                Return Me._vICMSMono
            End Get
            Set(value As String)
                Me._vICMSMono = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vICMSMonoSpecified() As Boolean
            Get
                Return Me._vICMSMonoSpecified
            End Get
            Set(value As Boolean)
                Me._vICMSMonoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Deferred quantity base, flagged separately from qBCMono, so either base can be sent
        ''' without the other.
        ''' </summary>
        Public Property qBCMonoDif() As String
            Get
                Return Me._qBCMonoDif
            End Get
            Set(value As String)
                Me._qBCMonoDif = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qBCMonoDifSpecified() As Boolean
            Get
                Return Me._qBCMonoDifSpecified
            End Get
            Set(value As Boolean)
                Me._qBCMonoDifSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Rate value that the serializer pairs with adRemICMSpecified below. With default naming
        ''' it is written under the element name adRemICM.
        ''' </summary>
        Public Property adRemICM() As String
            Get
                Return Me._adRemICM
            End Get
            Set(value As String)
                Me._adRemICM = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property adRemICMSpecified() As Boolean
            Get
                Return Me._adRemICMSpecified
            End Get
            Set(value As Boolean)
                Me._adRemICMSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Variant carrying only origin, CST and three amounts, each behind its own flag.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class TNFeInfNFeDetImpostoICMSICMS61

        Private _orig As Torig
        Private _origSpecified As Boolean

        Private _CST As String
        Private _CSTSpecified As Boolean

        ''' <summary>
        ''' The three Ret values are independent of one another; each appears only when its own flag
        ''' is True.
        ''' </summary>
        Private _qBCMonoRet As String
        Private _qBCMonoRetSpecified As Boolean

        Private _adRemICMSRet As String
        Private _adRemICMSRetSpecified As Boolean

        Private _vICMSMonoRet As String
        Private _vICMSMonoRetSpecified As Boolean

        ''' <summary>
        ''' Clears all five flags. qBCMonoRet is also set to Nothing, its default, so it starts both
        ''' unset and unflagged.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.origSpecified = False
            Me.CSTSpecified = False
            Me.qBCMonoRet = Nothing
            Me.qBCMonoRetSpecified = False
            Me.adRemICMSRetSpecified = False
            Me.vICMSMonoRetSpecified = False
        End Sub

        Public Property orig() As Torig
            Get
                Return Me._orig
            End Get
            Set(value As Torig)
                Me._orig = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property origSpecified() As Boolean
            Get
                Return Me._origSpecified
            End Get
            Set(value As Boolean)
                Me._origSpecified = value
            End Set
        End Property

        Public Property CST() As String
            Get
                Return Me._CST
            End Get
            Set(value As String)
                Me._CST = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property CSTSpecified() As Boolean
            Get
                Return Me._CSTSpecified
            End Get
            Set(value As Boolean)
                Me._CSTSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' If a caller sets the flag but leaves this Nothing, the serializer writes nothing for it,
        ''' because null strings are omitted by default.
        ''' </summary>
        Public Property qBCMonoRet() As String
            Get
                Return Me._qBCMonoRet
            End Get
            Set(value As String)
                Me._qBCMonoRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qBCMonoRetSpecified() As Boolean
            Get
                Return Me._qBCMonoRetSpecified
            End Get
            Set(value As Boolean)
                Me._qBCMonoRetSpecified = value
            End Set
        End Property

        Public Property adRemICMSRet() As String
            Get
                Return Me._adRemICMSRet
            End Get
            Set(value As String)
                Me._adRemICMSRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property adRemICMSRetSpecified() As Boolean
            Get
                Return Me._adRemICMSRetSpecified
            End Get
            Set(value As Boolean)
                Me._adRemICMSRetSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Example: vICMSMonoRet assigned without vICMSMonoRetSpecified leaves it out of the XML;
        ''' once the flag is True, the text is written as given.
        ''' </summary>
        Public Property vICMSMonoRet() As String
            Get
                Return Me._vICMSMonoRet
            End Get
            Set(value As String)
                Me._vICMSMonoRet = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vICMSMonoRetSpecified() As Boolean
            Get
                Return Me._vICMSMonoRetSpecified
            End Get
            Set(value As Boolean)
                Me._vICMSMonoRetSpecified = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Holds two observation children, obsCont and obsFisco, each emitted only when its own flag is
    ''' set.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class TNFeInfNFeDetObsItem

        Private _obsCont As TNFeInfNFeDetObsItemObsCont
        Private _obsContSpecified As Boolean

        Private _obsFisco As TNFeInfNFeDetObsItemObsFisco
        Private _obsFiscoSpecified As Boolean

        ''' <summary>
        ''' Builds both children up front, so callers can fill xTexto and xCampo without a null
        ''' check. Both flags stay False, so neither child is written until chosen.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' Assigns the fields directly rather than through the properties; the effect is the
            ' same, since the setters only store the value.
            _obsContSpecified = False
            _obsFiscoSpecified = False
            Me.obsFisco = New TNFeInfNFeDetObsItemObsFisco
            Me.obsCont = New TNFeInfNFeDetObsItemObsCont
        End Sub

        Public Property obsCont() As TNFeInfNFeDetObsItemObsCont
            Get
                Return Me._obsCont
            End Get
            Set(value As TNFeInfNFeDetObsItemObsCont)
                Me._obsCont = value
            End Set
        End Property

        ''' <summary>
        ''' Because obsCont is not Nothing after construction, this flag alone decides whether it
        ''' appears. Set it True while the child's own flags are False and an empty obsCont element
        ''' is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property obsContSpecified() As Boolean
            Get
                Return Me._obsContSpecified
            End Get
            Set(value As Boolean)
                Me._obsContSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Can be replaced with another instance or with Nothing. If it is set to Nothing while
        ''' obsFiscoSpecified is True, the serializer writes no element for it.
        ''' </summary>
        Public Property obsFisco() As TNFeInfNFeDetObsItemObsFisco
            Get
                Return Me._obsFisco
            End Get
            Set(value As TNFeInfNFeDetObsItemObsFisco)
                Me._obsFisco = value
            End Set
        End Property

        ''' <summary>
        ''' Same rule as obsContSpecified, applied to obsFisco.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property obsFiscoSpecified() As Boolean
            Get
                Return Me._obsFiscoSpecified
            End Get
            Set(value As Boolean)
                Me._obsFiscoSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Text-and-field pair used under obsCont; both strings start unflagged.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class TNFeInfNFeDetObsItemObsCont

        Private _xTexto As String
        Private _xTextoSpecified As Boolean

        Private _xCampo As String
        Private _xCampoSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.xTextoSpecified = False
            Me.xCampoSpecified = False
        End Sub

        ''' <summary>
        ''' Written verbatim when xTextoSpecified is True; no length or character check happens in
        ''' this class.
        ''' </summary>
        Public Property xTexto() As String
            Get
                Return Me._xTexto
            End Get
            Set(value As String)
                Me._xTexto = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xTextoSpecified() As Boolean
            Get
                Return Me._xTextoSpecified
            End Get
            Set(value As Boolean)
                Me._xTextoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Field label paired with xTexto. The two flags are independent, so either one can be
        ''' emitted without the other.
        ''' </summary>
        Public Property xCampo() As String
            Get
                Return Me._xCampo
            End Get
            Set(value As String)
                Me._xCampo = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag out of the output while its name governs xCampo.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xCampoSpecified() As Boolean
            Get
                Return Me._xCampoSpecified
            End Get
            Set(value As Boolean)
                Me._xCampoSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Same shape as the obsCont pair, kept as a separate type so obsFisco and obsCont have
    ''' distinct types in TNFeInfNFeDetObsItem.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class TNFeInfNFeDetObsItemObsFisco

        Private _xTexto As String
        Private _xTextoSpecified As Boolean

        Private _xCampo As String
        Private _xCampoSpecified As Boolean

        ''' <summary>
        ''' Starts both flags False, matching the obsCont pair.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.xTextoSpecified = False
            Me.xCampoSpecified = False
        End Sub

        ''' <summary>
        ''' Example: xTexto assigned with xTextoSpecified True, and xCampo left unflagged, gives an
        ''' obsFisco element holding only xTexto, provided obsFiscoSpecified is also True.
        ''' </summary>
        Public Property xTexto() As String
            Get
                Return Me._xTexto
            End Get
            Set(value As String)
                Me._xTexto = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xTextoSpecified() As Boolean
            Get
                Return Me._xTextoSpecified
            End Get
            Set(value As Boolean)
                Me._xTextoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning xCampo does not touch xCampoSpecified; the flag must be set on its own.
        ''' </summary>
        Public Property xCampo() As String
            Get
                Return Me._xCampo
            End Get
            Set(value As String)
                Me._xCampo = value
            End Set
        End Property

        ''' <summary>
        ''' As with every flag here, the serializer sets it True when reading XML that contains
        ''' xCampo, so a deserialized object carries the flags needed to write the same elements
        ''' back.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xCampoSpecified() As Boolean
            Get
                Return Me._xCampoSpecified
            End Get
            Set(value As Boolean)
                Me._xCampoSpecified = value
            End Set
        End Property
    End Class

End Namespace
