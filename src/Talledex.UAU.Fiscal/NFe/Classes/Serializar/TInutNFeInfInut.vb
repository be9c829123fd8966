' Maps one request body to XML through XmlSerializer: ten child elements and an Id attribute, each
' backed by a private field and a matching Specified flag. XmlSerializer emits an element or the
' attribute only while its flag is True, and it sets the flag True for each one it reads back.
' XmlIgnore keeps the flags themselves out of the XML. The constructor sets tpAmb, xServ and cUF
' to Nothing and clears every flag, so a new instance writes no children until the caller fills in
' values and raises their flags.
Imports System.Xml.Serialization
Namespace NFe.Classes.Serializar
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class TInutNFeInfInut

    ''' <summary>
    ''' Stored separately from tpAmbSpecified; a value here is written only while that flag is True.
    ''' </summary>
    Private _tpAmb As TAmb

    Private _tpAmbSpecified As Boolean

    Private _xServ As TInutNFeInfInutXServ

    Private _xServSpecified As Boolean

    Private _cUF As TCodUfIBGE

    Private _cUFSpecified As Boolean

    Private _ano As String

    Private _anoSpecified As Boolean

    Private _CNPJ As String

    Private _CNPJSpecified As Boolean

    ''' <summary>
    ''' Backs mMod, which the XML names mod; code that reads or writes the element must use that
    ''' name, not the property name.
    ''' </summary>
    Private _mMod As TMod

    Private _mModSpecified As Boolean

    Private _serie As String

    Private _serieSpecified As Boolean

    ''' <summary>
    ''' nNFIni and nNFFin are kept as strings, so nothing here checks that they are numeric or that
    ''' the start does not exceed the end.
    ''' </summary>
    Private _nNFIni As String

    Private _nNFIniSpecified As Boolean

    Private _nNFFin As String

    Private _nNFFinSpecified As Boolean

    Private _xJust As String

    Private _xJustSpecified As Boolean

    ''' <summary>
    ''' Id is written as an attribute, not an element, yet it follows the same flag rule through
    ''' IdSpecified.
    ''' </summary>
    Private _Id As String

    Private _IdSpecified As Boolean

    Public Sub New()
        MyBase.New
        ' Nothing gives the default of TAmb, whether that is a zero value or a null reference; the
        ' field is set through the property rather than directly.
        Dim value As TAmb = Nothing
        Me.tpAmb = value
        Me.tpAmbSpecified = false
        ' The same default-then-assign pattern applies to xServ; ano, CNPJ and the other string
        ' fields get no assignment and stay Nothing.
        Dim value1 As TInutNFeInfInutXServ = Nothing
        Me.xServ = value1
        Me.xServSpecified = false
        Dim value2 As TCodUfIBGE = Nothing
        Me.cUF = value2
        Me.cUFSpecified = false
        ' From here on only flags are cleared; all eleven end False, so even the three fields set
        ' above are omitted until flagged.
        Me.anoSpecified = false
        Me.CNPJSpecified = false
        Me.mModSpecified = false
        Me.serieSpecified = false
        Me.nNFIniSpecified = false
        Me.nNFFinSpecified = false
        Me.xJustSpecified = false
        Me.IdSpecified = false
    End Sub

    '''<remarks/>
    Public Property tpAmb() As TAmb
        Get
            Return Me._tpAmb
        End Get
        Set
            ' Stores the value as given, with no check.
            Me._tpAmb = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tpAmbSpecified() As Boolean
        Get
            Return Me._tpAmbSpecified
        End Get
        Set
            Me._tpAmbSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property xServ() As TInutNFeInfInutXServ
        Get
            Return Me._xServ
        End Get
        Set
            Me._xServ = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property xServSpecified() As Boolean
        Get
            Return Me._xServSpecified
        End Get
        Set
            Me._xServSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property cUF() As TCodUfIBGE
        Get
            Return Me._cUF
        End Get
        Set
            Me._cUF = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property cUFSpecified() As Boolean
        Get
            Return Me._cUFSpecified
        End Get
        Set
            Me._cUFSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property ano() As String
        Get
            Return Me._ano
        End Get
        Set
            Me._ano = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property anoSpecified() As Boolean
        Get
            Return Me._anoSpecified
        End Get
        Set
            Me._anoSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property CNPJ() As String
        Get
            Return Me._CNPJ
        End Get
        Set
            Me._CNPJ = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property CNPJSpecified() As Boolean
        Get
            Return Me._CNPJSpecified
        End Get
        Set
            Me._CNPJSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("mod", GetType(TMod))> _
    Public Property mMod() As TMod
        Get
            Return Me._mMod
        End Get
        Set
            Me._mMod = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property mModSpecified() As Boolean
        Get
            Return Me._mModSpecified
        End Get
        Set
            Me._mModSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property serie() As String
        Get
            Return Me._serie
        End Get
        Set
            Me._serie = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property serieSpecified() As Boolean
        Get
            Return Me._serieSpecified
        End Get
        Set
            Me._serieSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property nNFIni() As String
        Get
            Return Me._nNFIni
        End Get
        Set
            Me._nNFIni = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nNFIniSpecified() As Boolean
        Get
            Return Me._nNFIniSpecified
        End Get
        Set
            Me._nNFIniSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property nNFFin() As String
        Get
            Return Me._nNFFin
        End Get
        Set
            ' nNFFin follows the same pattern as nNFIni; a reader that finds only one of the two
            ' elements leaves the other one's flag False.
            Me._nNFFin = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nNFFinSpecified() As Boolean
        Get
            Return Me._nNFFinSpecified
        End Get
        Set
            Me._nNFFinSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property xJust() As String
        Get
            Return Me._xJust
        End Get
        Set
            ' The justification text is stored whole; its length is not limited here.
            Me._xJust = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property xJustSpecified() As Boolean
        Get
            Return Me._xJustSpecified
        End Get
        Set
            Me._xJustSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
    Public Property Id() As String
        Get
            Return Me._Id
        End Get
        Set
            ' Stored as given; the XmlAttribute mapping marks it with the schema type ID, the type
            ' used for a document-unique identifier.
            Me._Id = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IdSpecified() As Boolean
        Get
            Return Me._IdSpecified
        End Get
        Set
            ' Clearing this drops the Id attribute from the output even when Id holds a value.
            Me._IdSpecified = value
        End Set
    End Property
End Class
End Namespace
