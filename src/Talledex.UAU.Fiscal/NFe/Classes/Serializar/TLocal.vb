' Maps one record of identification, name, address, phone, email and IE fields to XML through
' XmlSerializer, each held in a private field with a matching Specified flag. CpfCnpj is a choice:
' a single string written as either a CNPJ or a CPF element, with the name picked by
' CpfCnpjElementName. XmlSerializer writes each element only while its flag is True and raises the
' flag for each element it reads. XmlIgnore keeps the flags and the selector out of the XML. The
' constructor clears all fifteen flags, so a new instance writes nothing until a caller sets
' values, flags and the element name.
Imports System.Xml.Serialization
Namespace NFe.Classes.Serializar
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class TLocal

    ''' <summary>
    ''' One string holds the CPF or the CNPJ; which element it becomes is decided only by
    ''' _CpfCnpjElementName, not by its length or content.
    ''' </summary>
    Private _CpfCnpj As String

    Private _CpfCnpjSpecified As Boolean

    ''' <summary>
    ''' Selector for the CpfCnpj element; the constructor does not reset it, so it starts at the
    ''' ItemChoiceType default, and setting CpfCnpj without also setting this writes the value under
    ''' whichever element that default selects.
    ''' </summary>
    Private _CpfCnpjElementName As ItemChoiceType

    Private _xNome As String

    Private _xNomeSpecified As Boolean

    Private _xLgr As String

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
    ''' UF is typed TUf while the other address parts are strings, so its XML text comes from the
    ''' mapping of TUf.
    ''' </summary>
    Private _UF As TUf

    Private _UFSpecified As Boolean

    Private _CEP As String

    Private _CEPSpecified As Boolean

    ''' <summary>
    ''' Unlike TEnderEmi, which uses TEnderEmiCPais and TEnderEmiXPais, cPais and xPais here are
    ''' plain strings and accept any text.
    ''' </summary>
    Private _cPais As String

    Private _cPaisSpecified As Boolean

    Private _xPais As String

    Private _xPaisSpecified As Boolean

    Private _fone As String

    Private _foneSpecified As Boolean

    Private _email As String

    Private _emailSpecified As Boolean

    ''' <summary>
    ''' IE is stored as free text and, like every other field, is dropped from the output while
    ''' IESpecified is False.
    ''' </summary>
    Private _IE As String

    Private _IESpecified As Boolean

    Public Sub New()
        MyBase.New
        ' Every flag starts False, matching the Boolean default; CpfCnpjElementName and all values
        ' are left untouched.
        Me.CpfCnpjSpecified = false
        Me.xNomeSpecified = false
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
        Me.foneSpecified = false
        Me.emailSpecified = false
        Me.IESpecified = false
    End Sub

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String))>  _
    <System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String))>  _
    <System.Xml.Serialization.XmlChoiceIdentifierAttribute("CpfCnpjElementName")>  _
    Public Property CpfCnpj() As String
        Get
            ' XmlSerializer reads this one property for both the CNPJ and CPF mappings and writes
            ' it once, under the name given by CpfCnpjElementName.
            Return Me._CpfCnpj
        End Get
        Set
            ' Stores the number only; switching between CPF and CNPJ also means assigning
            ' CpfCnpjElementName.
            Me._CpfCnpj = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property CpfCnpjSpecified() As Boolean
        Get
            Return Me._CpfCnpjSpecified
        End Get
        Set
            ' When this is True, the serializer needs CpfCnpjElementName to name one of the two
            ' declared elements; the value of that selector picks CNPJ or CPF.
            Me._CpfCnpjSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property CpfCnpjElementName() As ItemChoiceType
        Get
            ' On reading, XmlSerializer sets this to the member that matches the element it found,
            ' so callers can tell a CPF from a CNPJ afterward.
            Return Me._CpfCnpjElementName
        End Get
        Set
            ' ItemChoiceType must supply members matching the element names CNPJ and CPF for the
            ' XmlChoiceIdentifier mapping to resolve.
            Me._CpfCnpjElementName = value
        End Set
    End Property

    '''<remarks/>
    Public Property xNome() As String
        Get
            Return Me._xNome
        End Get
        Set
            ' xNome is plain text with its own flag, so a record can carry a name without any
            ' address elements, or the reverse.
            Me._xNome = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property xNomeSpecified() As Boolean
        Get
            Return Me._xNomeSpecified
        End Get
        Set
            Me._xNomeSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property xLgr() As String
        Get
            Return Me._xLgr
        End Get
        Set
            Me._xLgr = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property xLgrSpecified() As Boolean
        Get
            Return Me._xLgrSpecified
        End Get
        Set
            Me._xLgrSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property nro() As String
        Get
            Return Me._nro
        End Get
        Set
            Me._nro = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nroSpecified() As Boolean
        Get
            Return Me._nroSpecified
        End Get
        Set
            Me._nroSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property xCpl() As String
        Get
            Return Me._xCpl
        End Get
        Set
            Me._xCpl = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property xCplSpecified() As Boolean
        Get
            Return Me._xCplSpecified
        End Get
        Set
            Me._xCplSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property xBairro() As String
        Get
            Return Me._xBairro
        End Get
        Set
            Me._xBairro = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property xBairroSpecified() As Boolean
        Get
            Return Me._xBairroSpecified
        End Get
        Set
            Me._xBairroSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property cMun() As String
        Get
            Return Me._cMun
        End Get
        Set
            ' cMun is kept as a string, so any leading zeros a caller supplies survive into the
            ' XML.
            Me._cMun = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property cMunSpecified() As Boolean
        Get
            Return Me._cMunSpecified
        End Get
        Set
            Me._cMunSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property xMun() As String
        Get
            Return Me._xMun
        End Get
        Set
            Me._xMun = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property xMunSpecified() As Boolean
        Get
            Return Me._xMunSpecified
        End Get
        Set
            Me._xMunSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property UF() As TUf
        Get
            ' Reading UF before it is assigned yields the TUf default, because the constructor
            ' does not set it.
            Return Me._UF
        End Get
        Set
            Me._UF = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property UFSpecified() As Boolean
        Get
            Return Me._UFSpecified
        End Get
        Set
            Me._UFSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property CEP() As String
        Get
            Return Me._CEP
        End Get
        Set
            Me._CEP = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property CEPSpecified() As Boolean
        Get
            Return Me._CEPSpecified
        End Get
        Set
            Me._CEPSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property cPais() As String
        Get
            Return Me._cPais
        End Get
        Set
            ' Stored as given, with no length or format check.
            Me._cPais = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property cPaisSpecified() As Boolean
        Get
            Return Me._cPaisSpecified
        End Get
        Set
            Me._cPaisSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property xPais() As String
        Get
            Return Me._xPais
        End Get
        Set
            Me._xPais = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property xPaisSpecified() As Boolean
        Get
            Return Me._xPaisSpecified
        End Get
        Set
            Me._xPaisSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property fone() As String
        Get
            Return Me._fone
        End Get
        Set
            Me._fone = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property foneSpecified() As Boolean
        Get
            Return Me._foneSpecified
        End Get
        Set
            Me._foneSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property email() As String
        Get
            Return Me._email
        End Get
        Set
            ' The email is stored as given; its address format is not checked.
            Me._email = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property emailSpecified() As Boolean
        Get
            Return Me._emailSpecified
        End Get
        Set
            Me._emailSpecified = value
        End Set
    End Property

    '''<remarks/>
    Public Property IE() As String
        Get
            Return Me._IE
        End Get
        Set
            Me._IE = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property IESpecified() As Boolean
        Get
            Return Me._IESpecified
        End Get
        Set
            ' Clearing this flag omits the IE element while keeping the stored text.
            Me._IESpecified = value
        End Set
    End Property
End Class
End Namespace
