' Carries another group of item-level values for XmlSerializer to write or read, all as text
' except orig and CST. Each value has a companion Specified flag that decides whether its element
' is emitted. The constructor sets every flag False, so the caller must raise the flag for each
' value it wants in the output, and on reading the serializer raises the flag for each element
' present. Nothing is calculated here: the class only stores what the caller or the serializer
' puts into it.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
Public Class TNFeInfNFeDetImpostoICMSICMS60
    ''' <summary>
    ''' Fields come in pairs of a value and its flag. A value is written only while its flag is
    ''' True, so clearing a flag drops the element without erasing the stored text.
    ''' </summary>
    Private _orig As Torig
    Private _origSpecified As Boolean
    Private _CST As TNFeInfNFeDetImpostoICMSICMS60CST
    Private _CSTSpecified As Boolean
    ''' <summary>
    ''' The values that follow are Strings, so their numeric format is whatever text the caller
    ''' supplies. For example, "12.50" and "12.5" would appear in the XML exactly as given.
    ''' </summary>
    Private _vBCSTRet As String
    Private _vBCSTRetSpecified As Boolean
    Private _pST As String
    Private _pSTSpecified As Boolean
    Private _vICMSSubstituto As String
    Private _vICMSSubstitutoSpecified As Boolean
    Private _vICMSSTRet As String
    Private _vICMSSTRetSpecified As Boolean
    Private _vBCFCPSTRet As String
    Private _vBCFCPSTRetSpecified As Boolean
    Private _pFCPSTRet As String
    Private _pFCPSTRetSpecified As Boolean
    Private _vFCPSTRet As String
    Private _vFCPSTRetSpecified As Boolean
    Private _pRedBCEfet As String
    Private _pRedBCEfetSpecified As Boolean
    Private _vBCEfet As String
    Private _vBCEfetSpecified As Boolean
    Private _pICMSEfet As String
    Private _pICMSEfetSpecified As Boolean
    Private _vICMSEfet As String
    Private _vICMSEfetSpecified As Boolean

    ''' <summary>
    ''' Every flag starts False, which matches the Boolean default, so a new instance writes none of
    ''' these optional elements. The order of assignment is irrelevant, because no flag depends on
    ''' another.
    ''' </summary>
    Public Sub New()
        Me.origSpecified = False
        Me.CSTSpecified = False
        Me.vBCSTRetSpecified = False
        Me.vICMSSubstitutoSpecified = False
        Me.vICMSSTRetSpecified = False
        Me.pSTSpecified = False
        Me.vBCFCPSTRetSpecified = False
        Me.pFCPSTRetSpecified = False
        Me.vFCPSTRetSpecified = False
        Me.pRedBCEfetSpecified = False
        Me.vBCEfetSpecified = False
        Me.pICMSEfetSpecified = False
        Me.vICMSEfetSpecified = False
    End Sub
    ''' <summary>
    ''' Element names come from the property names, since no attribute renames them. Changing a name
    ''' alters the XML that is produced and the XML that can be read back.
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
    ''' XmlIgnore stops the flag from being written as an element of its own. The serializer finds
    ''' it by the Specified suffix, so its name must stay exactly the value name plus Specified.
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
    ''' The brackets escape the identifier only, and the element name is still CST.
    ''' </summary>
    Public Property [CST]() As TNFeInfNFeDetImpostoICMSICMS60CST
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
    ''' <summary>
    ''' vBCSTRet is written only when vBCSTRetSpecified is True. After reading, a True flag with an
    ''' empty string means the element was present but empty, while a False flag means the element
    ''' was absent.
    ''' </summary>
    Public Property vBCSTRet() As String
        Get
            Return Me._vBCSTRet
        End Get
        Set
            Me._vBCSTRet = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property vBCSTRetSpecified() As Boolean
        Get
            Return Me._vBCSTRetSpecified
        End Get
        Set
            Me._vBCSTRetSpecified = value
        End Set
    End Property
    Public Property pST() As String
        Get
            Return Me._pST
        End Get
        Set
            Me._pST = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property pSTSpecified() As Boolean
        Get
            Return Me._pSTSpecified
        End Get
        Set
            Me._pSTSpecified = value
        End Set
    End Property
    ''' <summary>
    ''' Each value is handled independently. Setting vICMSSubstitutoSpecified does not raise or
    ''' check the flags of any related value.
    ''' </summary>
    Public Property vICMSSubstituto() As String
        Get
            Return Me._vICMSSubstituto
        End Get
        Set
            Me._vICMSSubstituto = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property vICMSSubstitutoSpecified() As Boolean
        Get
            Return Me._vICMSSubstitutoSpecified
        End Get
        Set
            Me._vICMSSubstitutoSpecified = value
        End Set
    End Property
    Public Property vICMSSTRet() As String
        Get
            Return Me._vICMSSTRet
        End Get
        Set
            Me._vICMSSTRet = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property vICMSSTRetSpecified() As Boolean
        Get
            Return Me._vICMSSTRetSpecified
        End Get
        Set
            Me._vICMSSTRetSpecified = value
        End Set
    End Property
    Public Property vBCFCPSTRet() As String
        Get
            Return Me._vBCFCPSTRet
        End Get
        Set
            Me._vBCFCPSTRet = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property vBCFCPSTRetSpecified() As Boolean
        Get
            Return Me._vBCFCPSTRetSpecified
        End Get
        Set
            Me._vBCFCPSTRetSpecified = value
        End Set
    End Property
    Public Property pFCPSTRet() As String
        Get
            Return Me._pFCPSTRet
        End Get
        Set
            Me._pFCPSTRet = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property pFCPSTRetSpecified() As Boolean
        Get
            Return Me._pFCPSTRetSpecified
        End Get
        Set
            Me._pFCPSTRetSpecified = value
        End Set
    End Property
    Public Property vFCPSTRet() As String
        Get
            Return Me._vFCPSTRet
        End Get
        Set
            Me._vFCPSTRet = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property vFCPSTRetSpecified() As Boolean
        Get
            Return Me._vFCPSTRetSpecified
        End Get
        Set
            Me._vFCPSTRetSpecified = value
        End Set
    End Property
    ''' <summary>
    ''' The fields ending in Efet follow the same pair pattern as the rest. The class enforces no
    ''' rule that they appear together, so the caller must set each of their flags.
    ''' </summary>
    Public Property pRedBCEfet() As String
        Get
            Return Me._pRedBCEfet
        End Get
        Set
            Me._pRedBCEfet = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property pRedBCEfetSpecified() As Boolean
        Get
            Return Me._pRedBCEfetSpecified
        End Get
        Set
            Me._pRedBCEfetSpecified = value
        End Set
    End Property
    Public Property vBCEfet() As String
        Get
            Return Me._vBCEfet
        End Get
        Set
            Me._vBCEfet = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property vBCEfetSpecified() As Boolean
        Get
            Return Me._vBCEfetSpecified
        End Get
        Set
            Me._vBCEfetSpecified = value
        End Set
    End Property
    Public Property pICMSEfet() As String
        Get
            Return Me._pICMSEfet
        End Get
        Set
            Me._pICMSEfet = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property pICMSEfetSpecified() As Boolean
        Get
            Return Me._pICMSEfetSpecified
        End Get
        Set
            Me._pICMSEfetSpecified = value
        End Set
    End Property
    Public Property vICMSEfet() As String
        Get
            Return Me._vICMSEfet
        End Get
        Set
            Me._vICMSEfet = value
        End Set
    End Property
    ''' <summary>
    ''' This is the last pair. A new element needs its own field pair, a value property, a flag
    ''' property marked XmlIgnore, and a line in the constructor that clears the flag.
    ''' </summary>
    <XmlIgnore()> _
    Public Property vICMSEfetSpecified() As Boolean
        Get
            Return Me._vICMSEfetSpecified
        End Get
        Set
            Me._vICMSEfetSpecified = value
        End Set
    End Property

End Class
End Namespace
