' Holds an issuer address as optional XML child elements for XmlSerializer. Each value sits in a
' private field paired with a Boolean flag whose property name ends in Specified. XmlSerializer
' writes a value's element only while its flag is True, and when reading it sets the flag True for
' each element it finds. The flag properties carry XmlIgnore, so they never appear in the XML
' themselves. The constructor clears every flag, so a new instance serializes to an empty element
' until a caller sets both a value and its flag.
Imports System.Xml.Serialization
Namespace NFe.Classes.Serializar
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class TEnderEmi

    ''' <summary>
    ''' Street text; it reaches the XML only while _xLgrSpecified is True, so setting xLgr alone
    ''' does not change the output.
    ''' </summary>
    Private _xLgr As String

    ''' <summary>
    ''' Backing flag for xLgrSpecified; the same value-plus-flag pairing repeats for every field
    ''' below.
    ''' </summary>
    Private _xLgrSpecified As Boolean

    Private _nro As String

    Private _nroSpecified As Boolean

    Private _xCpl As String

    Private _xCplSpecified As Boolean

    Private _xBairro As String

    Private _xBairroSpecified As Boolean

    Private _cMun As String

    Private _cMunSpecified As Boolean

    Private _xMun As String

    Private _xMunSpecified As Boolean

    ''' <summary>
    ''' UF is typed TUf rather than String, so the text written for it comes from how TUf is mapped,
    ''' not from a free string.
    ''' </summary>
    Private _UF As TUf

    Private _UFSpecified As Boolean

    Private _CEP As String

    Private _CEPSpecified As Boolean

    ''' <summary>
    ''' cPais and xPais use the dedicated types TEnderEmiCPais and TEnderEmiXPais, whereas TLocal
    ''' uses plain strings for the same element names.
    ''' </summary>
    Private _cPais As TEnderEmiCPais

    Private _cPaisSpecified As Boolean

    Private _xPais As TEnderEmiXPais

    Private _xPaisSpecified As Boolean

    Private _fone As String

    Private _foneSpecified As Boolean

    Public Sub New()
        MyBase.New
        ' Every flag starts False, so each element is omitted until set; Boolean already defaults
        ' to False, so these lines make the starting state explicit rather than change it.
        Me.xLgrSpecified = false
        Me.nroSpecified = false
        Me.xCplSpecified = false
        Me.xBairroSpecified = false
        Me.cMunSpecified = false
        Me.xMunSpecified = false
        Me.UFSpecified = false
        Me.CEPSpecified = false
        Me.cPaisSpecified = false
        Me.xPaisSpecified = false
        ' This is the last flag cleared; after it, fone is not written even if a caller later
        ' assigns it without also setting foneSpecified.
        Me.foneSpecified = false
    End Sub

    '''<remarks/>
    Public Property xLgr() As String
        Get
            ' Returns whatever was stored, including Nothing; reading does not consult
            ' xLgrSpecified.
            Return Me._xLgr
        End Get
        Set
            Me._xLgr = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property xLgrSpecified() As Boolean
        Get
            Return Me._xLgrSpecified
        End Get
        Set
            ' Deserialization calls this setter with True for each xLgr element it reads, so after
            ' loading the flag tells whether the street was present.
            Me._xLgrSpecified = Value
        End Set
    End Property

    '''<remarks/>
    Public Property nro() As String
        Get
            Return Me._nro
        End Get
        Set
            Me._nro = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nroSpecified() As Boolean
        Get
            Return Me._nroSpecified
        End Get
        Set
            Me._nroSpecified = Value
        End Set
    End Property

    '''<remarks/>
    Public Property xCpl() As String
        Get
            Return Me._xCpl
        End Get
        Set
            Me._xCpl = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property xCplSpecified() As Boolean
        Get
            Return Me._xCplSpecified
        End Get
        Set
            Me._xCplSpecified = Value
        End Set
    End Property

    '''<remarks/>
    Public Property xBairro() As String
        Get
            Return Me._xBairro
        End Get
        Set
            Me._xBairro = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property xBairroSpecified() As Boolean
        Get
            Return Me._xBairroSpecified
        End Get
        Set
            Me._xBairroSpecified = Value
        End Set
    End Property

    '''<remarks/>
    Public Property cMun() As String
        Get
            Return Me._cMun
        End Get
        Set
            Me._cMun = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property cMunSpecified() As Boolean
        Get
            Return Me._cMunSpecified
        End Get
        Set
            Me._cMunSpecified = Value
        End Set
    End Property

    '''<remarks/>
    Public Property xMun() As String
        Get
            Return Me._xMun
        End Get
        Set
            Me._xMun = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property xMunSpecified() As Boolean
        Get
            Return Me._xMunSpecified
        End Get
        Set
            Me._xMunSpecified = Value
        End Set
    End Property

    '''<remarks/>
    Public Property UF() As TUf
        Get
            ' Reading UF before any assignment returns the default for TUf, because the
            ' constructor does not set it.
            Return Me._UF
        End Get
        Set
            Me._UF = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property UFSpecified() As Boolean
        Get
            Return Me._UFSpecified
        End Get
        Set
            Me._UFSpecified = Value
        End Set
    End Property

    '''<remarks/>
    Public Property CEP() As String
        Get
            Return Me._CEP
        End Get
        Set
            Me._CEP = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property CEPSpecified() As Boolean
        Get
            Return Me._CEPSpecified
        End Get
        Set
            Me._CEPSpecified = Value
        End Set
    End Property

    '''<remarks/>
    Public Property cPais() As TEnderEmiCPais
        Get
            Return Me._cPais
        End Get
        Set
            Me._cPais = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property cPaisSpecified() As Boolean
        Get
            Return Me._cPaisSpecified
        End Get
        Set
            Me._cPaisSpecified = Value
        End Set
    End Property

    '''<remarks/>
    Public Property xPais() As TEnderEmiXPais
        Get
            Return Me._xPais
        End Get
        Set
            Me._xPais = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property xPaisSpecified() As Boolean
        Get
            Return Me._xPaisSpecified
        End Get
        Set
            Me._xPaisSpecified = Value
        End Set
    End Property

    '''<remarks/>
    Public Property fone() As String
        Get
            Return Me._fone
        End Get
        Set
            ' Assigning fone leaves foneSpecified unchanged; both must be set for the phone to be
            ' written.
            Me._fone = Value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property foneSpecified() As Boolean
        Get
            Return Me._foneSpecified
        End Get
        Set
            ' Clearing this flag drops the phone element on the next serialization without erasing
            ' the stored number.
            Me._foneSpecified = Value
        End Set
    End Property
End Class
End Namespace
