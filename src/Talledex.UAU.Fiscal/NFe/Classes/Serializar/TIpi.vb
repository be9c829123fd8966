' Models a tax group for XmlSerializer: TIpi holds several optional text codes and one choice
' member, IPI, whose content is either a TIpiIPINT or a TIpiIPITrib written under the element name
' IPINT or IPITrib. Each optional member has a Specified flag marked XmlIgnore that the serializer
' consults by name, omitting the member while the flag is False. To write IPI, a caller assigns
' the object, sets IPIElementName to the matching ItemChoiceIPI value and sets IPISpecified.
' TIpiIPINT carries only a CST, and TIpiIPITrib carries a CST plus amounts and quantities kept as
' strings.
Imports System.Xml.Serialization

Namespace NFe.Classes.Serializar
<System.Runtime.InteropServices.ComVisible(False)>
Public Class TIpi

    Private _clEnq As String
    Private _clEnqSpecified As Boolean

    Private _CNPJProd As String
    Private _CNPJProdSpecified As Boolean

    Private _cSelo As String
    Private _cSeloSpecified As Boolean

    Private _qSelo As String
    Private _qSeloSpecified As Boolean

    Private _cEnq As String
    Private _cEnqSpecified As Boolean

    Private _IPI As Object
    Private _IPISpecified As Boolean

    Private _IPIElementName As ItemChoiceIPI

    ''' <summary>
    ''' Flags start False, so a new TIpi produces no child elements until values and flags are set.
    ''' IPIElementName is left at the default value of ItemChoiceIPI.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.clEnqSpecified = False
        Me.CNPJProdSpecified = False
        Me.cSeloSpecified = False
        Me.qSeloSpecified = False
        Me.cEnqSpecified = False
        Me.IPISpecified = False
    End Sub

    ''' <summary>
    ''' All codes are plain strings, written verbatim with no length or format check in this class.
    ''' </summary>
    Public Property clEnq() As String
        Get
            Return Me._clEnq
        End Get
        Set(ByVal value As String)
            Me._clEnq = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property clEnqSpecified() As Boolean
        Get
            Return Me._clEnqSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._clEnqSpecified = value
        End Set
    End Property

    Public Property CNPJProd() As String
        Get
            Return Me._CNPJProd
        End Get
        Set(ByVal value As String)
            Me._CNPJProd = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property CNPJProdSpecified() As Boolean
        Get
            Return Me._CNPJProdSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._CNPJProdSpecified = value
        End Set
    End Property

    Public Property cSelo() As String
        Get
            Return Me._cSelo
        End Get
        Set(ByVal value As String)
            Me._cSelo = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property cSeloSpecified() As Boolean
        Get
            Return Me._cSeloSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._cSeloSpecified = value
        End Set
    End Property

    Public Property qSelo() As String
        Get
            Return Me._qSelo
        End Get
        Set(ByVal value As String)
            Me._qSelo = value
        End Set
    End Property
    <XmlIgnoreAttribute()>
    Public Property qSeloSpecified() As Boolean
        Get
            Return Me._qSeloSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._qSeloSpecified = value
        End Set
    End Property

    Public Property cEnq() As String
        Get
            Return Me._cEnq
        End Get
        Set(ByVal value As String)
            Me._cEnq = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property cEnqSpecified() As Boolean
        Get
            Return Me._cEnqSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._cEnqSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Only the two listed types are accepted. On writing, the serializer takes the element name
    ''' from IPIElementName and needs it to agree with the runtime type of the object, so assigning
    ''' a TIpiIPITrib while IPIElementName names IPINT does not serialize, and neither does an
    ''' object of any other type. On reading, IPI receives whichever of the two objects the XML
    ''' holds, and IPIElementName is set to tell them apart.
    ''' </summary>
    <XmlElement("IPINT", GetType(TIpiIPINT)),
     XmlElement("IPITrib", GetType(TIpiIPITrib)),
     XmlChoiceIdentifier("IPIElementName")>
    Public Property IPI() As Object
        Get
            Return Me._IPI
        End Get
        Set(ByVal value As Object)
            Me._IPI = value
        End Set
    End Property

    ''' <summary>
    ''' Gates IPI like the other flags: while it stays False the chosen element is omitted, even
    ''' when IPI and IPIElementName are set.
    ''' </summary>
    <XmlIgnoreAttribute()>
    Public Property IPISpecified() As Boolean
        Get
            Return Me._IPISpecified
        End Get
        Set(ByVal value As Boolean)
            Me._IPISpecified = value
        End Set
    End Property

    ''' <summary>
    ''' XmlChoiceIdentifier above names this member by string, so a rename must keep the two in
    ''' step. XmlIgnore keeps the selector itself from appearing in the XML.
    ''' </summary>
    <XmlIgnoreAttribute()>
    Public Property IPIElementName() As ItemChoiceIPI
        Get
            Return Me._IPIElementName
        End Get
        Set(ByVal value As ItemChoiceIPI)
            Me._IPIElementName = value
        End Set
    End Property
End Class

''' <summary>
''' Content of the IPINT choice. CSTSpecified starts False, so an IPINT element is written empty
''' unless the caller sets it.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class TIpiIPINT

    Private _CST As TIpiIPINTCST
    Private _CSTSpecified As Boolean

    Public Sub New()
        MyBase.New()
        Me.CSTSpecified = False
    End Sub

    Public Property CST() As TIpiIPINTCST
        Get
            Return Me._CST
        End Get
        Set(ByVal value As TIpiIPINTCST)
            Me._CST = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property CSTSpecified() As Boolean
        Get
            Return Me._CSTSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._CSTSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Content of the IPITrib choice. Each of its six members is gated only by its own Specified flag,
''' and this class enforces no rule about which ones appear together.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class TIpiIPITrib

    Private _CST As TIpiIPITribCST
    Private _CSTSpecified As Boolean

    Private _vBC As String
    Private _vBCSpecified As Boolean

    Private _vUnid As String
    Private _vUnidSpecified As Boolean

    Private _pIPI As String
    Private _pIPISpecified As Boolean

    Private _qUnid As String
    Private _qUnidSpecified As Boolean

    Private _vIPI As String
    Private _vIPISpecified As Boolean

    ''' <summary>
    ''' The order of these assignments has no effect; what matters is that each flag starts False.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.CSTSpecified = False
        Me.pIPISpecified = False
        Me.qUnidSpecified = False
        Me.vBCSpecified = False
        Me.vUnidSpecified = False
        Me.vIPISpecified = False
    End Sub

    Public Property CST() As TIpiIPITribCST
        Get
            Return Me._CST
        End Get
        Set(ByVal value As TIpiIPITribCST)
            Me._CST = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property CSTSpecified() As Boolean
        Get
            Return Me._CSTSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._CSTSpecified = value
        End Set
    End Property
    ''' <summary>
    ''' Amounts, rates and quantities are strings, so the caller decides decimal places and
    ''' separator. For example, a value formatted as "100.00" is written as exactly that text.
    ''' </summary>
    Public Property vBC() As String
        Get
            Return Me._vBC
        End Get
        Set(ByVal value As String)
            Me._vBC = value
        End Set
    End Property
    <XmlIgnoreAttribute()>
    Public Property vBCSpecified() As Boolean
        Get
            Return Me._vBCSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vBCSpecified = value
        End Set
    End Property
    Public Property vUnid() As String
        Get
            Return Me._vUnid
        End Get
        Set(ByVal value As String)
            Me._vUnid = value
        End Set
    End Property
    <XmlIgnoreAttribute()>
    Public Property vUnidSpecified() As Boolean
        Get
            Return Me._vUnidSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vUnidSpecified = value
        End Set
    End Property

    Public Property pIPI() As String
        Get
            Return Me._pIPI
        End Get
        Set(ByVal value As String)
            Me._pIPI = value
        End Set
    End Property

    <XmlIgnoreAttribute()>
    Public Property pIPISpecified() As Boolean
        Get
            Return Me._pIPISpecified
        End Get
        Set(ByVal value As Boolean)
            Me._pIPISpecified = value
        End Set
    End Property

    Public Property qUnid() As String
        Get
            Return Me._qUnid
        End Get
        Set(ByVal value As String)
            Me._qUnid = value
        End Set
    End Property
    <XmlIgnoreAttribute()>
    Public Property qUnidSpecified() As Boolean
        Get
            Return Me._qUnidSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._qUnidSpecified = value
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
    <XmlIgnoreAttribute()>
    Public Property vIPISpecified() As Boolean
        Get
            Return Me._vIPISpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vIPISpecified = value
        End Set
    End Property
End Class
End Namespace
