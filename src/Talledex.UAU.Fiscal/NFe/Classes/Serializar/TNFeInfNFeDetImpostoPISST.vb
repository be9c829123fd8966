' Holds the values of one XML element for XmlSerializer: six optional members (five text values
' and one enum), each paired with a Boolean flag. XmlSerializer writes a member only when its
' matching flag, named with the Specified suffix, is True, and it sets that flag when it reads the
' member back. The constructor clears all six flags, so a caller must assign a value and then set
' its flag for the value to appear in the output. Numbers are held as strings, so their formatting
' is up to whoever fills them in.
Namespace NFe.Classes.Serializar
''' <summary>
''' ComVisible(False) keeps this type out of COM type libraries even when the assembly itself is
''' COM-visible.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class TNFeInfNFeDetImpostoPISST
    Private _vBC As String

    Private _vBCSpecified As Boolean

    Private _pPIS As String

    Private _pPISSpecified As Boolean

    Private _qBCProd As String

    Private _qBCProdSpecified As Boolean

    Private _vAliqProd As String

    Private _vAliqProdSpecified As Boolean

    Private _vPIS As String

    Private _vPISSpecified As Boolean

    Private _indSomaPISST As TNFeInfNFeDetImpostoPISSTIndSoma

    Private _indSomaPISSTSpecified As Boolean

    ''' <summary>
    ''' Clearing the flags here means a fresh instance serializes with none of its members; Boolean
    ''' fields already default to False, so these lines only make that starting state explicit.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.pPISSpecified = False
        Me.qBCProdSpecified = False
        Me.vAliqProdSpecified = False
        Me.vBCSpecified = False
        Me.vPISSpecified = False
        Me.indSomaPISSTSpecified = False
    End Sub

    ''' <summary>
    ''' The text is stored and written exactly as given, with no parsing, rounding or range check in
    ''' this class.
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
    ''' XmlIgnore keeps the flag itself out of the XML; XmlSerializer finds it only by its name, vBC
    ''' followed by Specified.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property vBCSpecified() As Boolean
        Get
            Return Me._vBCSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vBCSpecified = value
        End Set
    End Property

    Public Property pPIS() As String
        Get
            Return Me._pPIS
        End Get
        Set(ByVal value As String)
            Me._pPIS = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property pPISSpecified() As Boolean
        Get
            Return Me._pPISSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._pPISSpecified = value
        End Set
    End Property

    Public Property qBCProd() As String
        Get
            Return Me._qBCProd
        End Get
        Set(ByVal value As String)
            Me._qBCProd = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property qBCProdSpecified() As Boolean
        Get
            Return Me._qBCProdSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._qBCProdSpecified = value
        End Set
    End Property

    Public Property vAliqProd() As String
        Get
            Return Me._vAliqProd
        End Get
        Set(ByVal value As String)
            Me._vAliqProd = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property vAliqProdSpecified() As Boolean
        Get
            Return Me._vAliqProdSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vAliqProdSpecified = value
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

    <System.Xml.Serialization.XmlIgnore()> _
    Public Property vPISSpecified() As Boolean
        Get
            Return Me._vPISSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vPISSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' For this enum member the flag is the only way to leave it out, because a value type always
    ''' holds some value; while the flag is False the element is omitted whatever indSomaPISST
    ''' contains.
    ''' </summary>
    Public Property indSomaPISST() As TNFeInfNFeDetImpostoPISSTIndSoma
        Get
            Return Me._indSomaPISST
        End Get
        Set(ByVal value As TNFeInfNFeDetImpostoPISSTIndSoma)
            Me._indSomaPISST = value
        End Set
    End Property

    ''' <summary>
    ''' Set this True after assigning indSomaPISST; otherwise the assigned value is never written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    Public Property indSomaPISSTSpecified() As Boolean
        Get
            Return Me._indSomaPISSTSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._indSomaPISSTSpecified = value
        End Set
    End Property

End Class
End Namespace
