' Holds one group of item-level values, mostly as plain text, and lets XmlSerializer decide field
' by field whether each value appears in the XML. Every value property is paired with a Boolean
' property that has the same name plus Specified. The serializer writes a value only when its flag
' is True, and when reading it sets the flag True for each element it finds. The constructor
' clears every flag, so a new instance produces none of these elements until the caller assigns a
' value and raises its flag. Nothing here computes, validates or formats a value.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
''' <summary>
''' ComVisibleAttribute(False) hides the class from COM clients, so only .NET code can create or
''' read it.
''' </summary>
<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
Public Class TNFeInfNFeDetImpostoICMSICMS51
    ''' <summary>
    ''' Each backing field is followed by its flag, and the two must be kept together. A value whose
    ''' flag stays False is skipped on output even when it holds text.
    ''' </summary>
    Private _orig As Torig
    Private _origSpecified As Boolean
    Private _CST As TNFeInfNFeDetImpostoICMSICMS51CST
    Private _CSTSpecified As Boolean
    Private _modBC As TNFeInfNFeDetImpostoICMSICMS51ModBC
    Private _modBCSpecified As Boolean
    ''' <summary>
    ''' Most values are Strings, so the serializer writes whatever text the caller stores,
    ''' unchanged. This class checks no length, pattern or range.
    ''' </summary>
    Private _cBenefRBC As String
    Private _cBenefRBCSpecified As Boolean
    Private _pRedBC As String
    Private _pRedBCSpecified As Boolean
    ''' <summary>
    ''' Because vBC and the other amounts are Strings rather than Decimals, the caller fixes the
    ''' decimal separator and the number of places. For example, a base stored as "1000.00" is
    ''' written exactly as that text, and "1000" would be written as "1000".
    ''' </summary>
    Private _vBC As String
    Private _vBCSpecified As Boolean
    Private _pICMS As String
    Private _pICMSSpecified As Boolean
    Private _vICMSOp As String
    Private _vICMSOpSpecified As Boolean
    Private _pDif As String
    Private _pDifSpecified As Boolean
    Private _vICMSDif As String
    Private _vICMSDifSpecified As Boolean
    Private _vICMS As String
    Private _vICMSSpecified As Boolean
    Private _vBCFCP As String
    Private _vBCFCPSpecified As Boolean
    Private _pFCP As String
    Private _pFCPSpecified As Boolean
    Private _vFCP As String
    Private _vFCPSpecified As Boolean
    Private _pFCPDif As String
    Private _pFCPDifSpecified As Boolean
    Private _vFCPDif As String
    Private _vFCPDifSpecified As Boolean
    Private _vFCPEfet As String
    Private _vFCPEfetSpecified As Boolean

    ''' <summary>
    ''' Boolean fields already start as False, so these assignments state the default rather than
    ''' change it. Their order does not matter, because each one touches a different field. Any new
    ''' flag should be cleared here in the same way.
    ''' </summary>
    Public Sub New()
        Me.origSpecified = False
        Me.CSTSpecified = False
        Me.modBCSpecified = False
        Me.pRedBCSpecified = False
        Me.vBCSpecified = False
        Me.pICMSSpecified = False
        Me.vICMSOpSpecified = False
        Me.pDifSpecified = False
        Me.vICMSDifSpecified = False
        Me.vICMSSpecified = False
        Me.vBCFCPSpecified = False
        Me.pFCPSpecified = False
        Me.vFCPSpecified = False
        Me.cBenefRBCSpecified = False
        Me.pFCPDifSpecified = False
        Me.vFCPDifSpecified = False
        Me.vFCPEfetSpecified = False
    End Sub
    ''' <summary>
    ''' No XmlElement attribute renames this property, so its element takes the property name.
    ''' Renaming a property therefore changes both the XML that is written and the XML that can be
    ''' read back.
    ''' </summary>
    Public Property orig() As Torig
        Get
            Return Me._orig
        End Get
        Set
            Me._orig = value
        End Set
    End Property
    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. The serializer links the flag to orig only
    ''' through the Specified suffix on the same name, so renaming either side means the flag no
    ''' longer controls the element.
    ''' </summary>
    <XmlIgnore()> _
    Public Property origSpecified() As Boolean
        Get
            Return Me._origSpecified
        End Get
        Set
            Me._origSpecified = value
        End Set
    End Property
    ''' <summary>
    ''' The square brackets only escape the identifier, so the element is still named CST.
    ''' </summary>
    Public Property [CST]() As TNFeInfNFeDetImpostoICMSICMS51CST
        Get
            Return Me._CST
        End Get
        Set
            Me._CST = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property CSTSpecified() As Boolean
        Get
            Return Me._CSTSpecified
        End Get
        Set
            Me._CSTSpecified = value
        End Set
    End Property
    Public Property modBC() As TNFeInfNFeDetImpostoICMSICMS51ModBC
        Get
            Return Me._modBC
        End Get
        Set
            Me._modBC = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property modBCSpecified() As Boolean
        Get
            Return Me._modBCSpecified
        End Get
        Set
            Me._modBCSpecified = value
        End Set
    End Property
    Public Property cBenefRBC() As String
        Get
            Return Me._cBenefRBC
        End Get
        Set
            Me._cBenefRBC = value
        End Set
    End Property
    ''' <summary>
    ''' This flag is cleared near the end of the constructor rather than next to its neighbours.
    ''' That placement has no effect, since each flag is independent.
    ''' </summary>
    <XmlIgnore()> _
    Public Property cBenefRBCSpecified() As Boolean
        Get
            Return Me._cBenefRBCSpecified
        End Get
        Set
            Me._cBenefRBCSpecified = value
        End Set
    End Property
    Public Property pRedBC() As String
        Get
            Return Me._pRedBC
        End Get
        Set
            Me._pRedBC = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property pRedBCSpecified() As Boolean
        Get
            Return Me._pRedBCSpecified
        End Get
        Set
            Me._pRedBCSpecified = value
        End Set
    End Property
    ''' <summary>
    ''' Setting vBC without also setting vBCSpecified to True leaves it out of the output. After
    ''' deserialization the flag shows whether the element was present in the input, which separates
    ''' a missing element from one that was present but empty.
    ''' </summary>
    Public Property vBC() As String
        Get
            Return Me._vBC
        End Get
        Set
            Me._vBC = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property vBCSpecified() As Boolean
        Get
            Return Me._vBCSpecified
        End Get
        Set
            Me._vBCSpecified = value
        End Set
    End Property
    Public Property pICMS() As String
        Get
            Return Me._pICMS
        End Get
        Set
            Me._pICMS = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property pICMSSpecified() As Boolean
        Get
            Return Me._pICMSSpecified
        End Get
        Set
            Me._pICMSSpecified = value
        End Set
    End Property
    Public Property vICMSOp() As String
        Get
            Return Me._vICMSOp
        End Get
        Set
            Me._vICMSOp = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property vICMSOpSpecified() As Boolean
        Get
            Return Me._vICMSOpSpecified
        End Get
        Set
            Me._vICMSOpSpecified = value
        End Set
    End Property
    Public Property pDif() As String
        Get
            Return Me._pDif
        End Get
        Set
            Me._pDif = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property pDifSpecified() As Boolean
        Get
            Return Me._pDifSpecified
        End Get
        Set
            Me._pDifSpecified = value
        End Set
    End Property
    Public Property vICMSDif() As String
        Get
            Return Me._vICMSDif
        End Get
        Set
            Me._vICMSDif = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property vICMSDifSpecified() As Boolean
        Get
            Return Me._vICMSDifSpecified
        End Get
        Set
            Me._vICMSDifSpecified = value
        End Set
    End Property
    ''' <summary>
    ''' The class keeps no link between vICMS, vICMSOp and vICMSDif. If these values depend on one
    ''' another, the caller must compute them and set each value and flag itself.
    ''' </summary>
    Public Property vICMS() As String
        Get
            Return Me._vICMS
        End Get
        Set
            Me._vICMS = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property vICMSSpecified() As Boolean
        Get
            Return Me._vICMSSpecified
        End Get
        Set
            Me._vICMSSpecified = value
        End Set
    End Property
    Public Property vBCFCP() As String
        Get
            Return Me._vBCFCP
        End Get
        Set
            Me._vBCFCP = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property vBCFCPSpecified() As Boolean
        Get
            Return Me._vBCFCPSpecified
        End Get
        Set
            Me._vBCFCPSpecified = value
        End Set
    End Property
    Public Property pFCP() As String
        Get
            Return Me._pFCP
        End Get
        Set
            Me._pFCP = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property pFCPSpecified() As Boolean
        Get
            Return Me._pFCPSpecified
        End Get
        Set
            Me._pFCPSpecified = value
        End Set
    End Property
    Public Property vFCP() As String
        Get
            Return Me._vFCP
        End Get
        Set
            Me._vFCP = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property vFCPSpecified() As Boolean
        Get
            Return Me._vFCPSpecified
        End Get
        Set
            Me._vFCPSpecified = value
        End Set
    End Property
    Public Property pFCPDif() As String
        Get
            Return Me._pFCPDif
        End Get
        Set
            Me._pFCPDif = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property pFCPDifSpecified() As Boolean
        Get
            Return Me._pFCPDifSpecified
        End Get
        Set
            Me._pFCPDifSpecified = value
        End Set
    End Property
    Public Property vFCPDif() As String
        Get
            Return Me._vFCPDif
        End Get
        Set
            Me._vFCPDif = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property vFCPDifSpecified() As Boolean
        Get
            Return Me._vFCPDifSpecified
        End Get
        Set
            Me._vFCPDifSpecified = value
        End Set
    End Property
    ''' <summary>
    ''' To add another element, follow the pattern of vFCPEfet: add a field pair, a value property,
    ''' a flag property marked XmlIgnore, and a line in the constructor that clears the flag.
    ''' </summary>
    Public Property vFCPEfet() As String
        Get
            Return Me._vFCPEfet
        End Get
        Set
            Me._vFCPEfet = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property vFCPEfetSpecified() As Boolean
        Get
            Return Me._vFCPEfetSpecified
        End Get
        Set
            Me._vFCPEfetSpecified = value
        End Set
    End Property

End Class
End Namespace
