' Holds plain data classes that System.Xml.Serialization.XmlSerializer maps to and from XML
' elements, one private field behind each public property. Most data properties are paired with a
' Boolean XxxSpecified property, which the serializer reads by name to decide whether to write the
' element and sets to True when it reads that element back. Every such flag starts False, so a
' property that is set without also setting its flag is left out of the output. TRetConsCadInfCons
' nests a list of TRetConsCadInfConsInfCad, while the other classes stand alone. Properties marked
' XmlIgnore hold control data or side values and never appear in the XML themselves.
Namespace NFe.Classes.Serializar

''' <summary>
''' ComVisible(False) keeps this type out of the COM type library when the assembly is exposed to
''' COM; serialization is unaffected. The class carries two optional text elements, nRec and tMed,
''' each gated by its own flag.
''' </summary>
<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
Public Class TRetEnviNFeInfRec

    ''' <summary>
    ''' Kept as text exactly as read or assigned; nothing here checks its format or length.
    ''' </summary>
    Private _nRec As String

    ''' <summary>
    ''' Controls emission of nRec. For example, with nRec = "123" and this flag False, no nRec
    ''' element is written; after setting it to True, &lt;nRec&gt;123&lt;/nRec&gt; appears.
    ''' </summary>
    Private _nRecSpecified As Boolean

    Private _tMed As String

    Private _tMedSpecified As Boolean

    ''' <summary>
    ''' Both flags are cleared explicitly, so a freshly built instance serializes to an empty
    ''' element until a caller opts each value in.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._nRecSpecified = False
        Me._tMedSpecified = False
    End Sub

    Public Property nRec() As String
        Get
            Return Me._nRec
        End Get
        Set(ByVal value As String)
            Me._nRec = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore stops the flag itself from being written as an element, while the serializer still
    ''' finds it by its name pattern next to nRec.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property nRecSpecified() As Boolean
        Get
            Return Me._nRecSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._nRecSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Although its content may look numeric, it is stored as a String, so whatever text arrives is
    ''' kept without parsing and cannot fail conversion on read.
    ''' </summary>
    Public Property tMed() As String
        Get
            Return Me._tMed
        End Get
        Set(ByVal value As String)
            Me._tMed = value
        End Set
    End Property

    ''' <summary>
    ''' Same gate as nRecSpecified, applied to tMed; the two flags are independent, so either
    ''' element can be written without the other.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public Property tMedSpecified() As Boolean
        Get
            Return Me._tMedSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._tMedSpecified = value
        End Set
    End Property
End Class


''' <summary>
''' Models one consultation result: status fields, the queried document under one of three element
''' names, a timestamp, state codes, and zero or more infCad entries. Each optional member is gated
''' by its own Specified flag.
''' </summary>
<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
Public Class TRetConsCadInfCons

    Private verAplicField As String

    Private verAplicFieldSpecified As Boolean

    Private cStatField As String

    Private cStatFieldSpecified As Boolean

    Private xMotivoField As String

    Private xMotivoFieldSpecified As Boolean

    Private UFField As TUfCons

    Private UFFieldSpecified As Boolean

    Private ItemField As String

    Private ItemFieldSpecified As Boolean

    ''' <summary>
    ''' Tells the serializer which element name Item uses. It is a value type, so it always holds
    ''' some member of ItemChoiceType even when never assigned.
    ''' </summary>
    Private ItemElementNameField As ItemChoiceType

    Private ItemElementNameFieldSpecified As Boolean

    ''' <summary>
    ''' Date is a value type with no empty state, so the Specified flag is the only way to omit the
    ''' element instead of writing the default date.
    ''' </summary>
    Private dhConsField As Date

    Private dhConsFieldSpecified As Boolean

    Private cUFField As TCodUfIBGE

    Private cUFFieldSpecified As Boolean

    ''' <summary>
    ''' Each list entry becomes its own infCad element directly under this one, with no wrapping
    ''' element.
    ''' </summary>
    Private infCadField As List(Of TRetConsCadInfConsInfCad)

    Private infCadFieldSpecified As Boolean

    ''' <summary>
    ''' Every flag is reset to False, so serializing a new instance writes none of the optional
    ''' elements until callers set them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.verAplicFieldSpecified = False
        Me.cStatFieldSpecified = False
        Me.xMotivoFieldSpecified = False
        ' Assigning Nothing in Visual Basic gives the type's default value: zero for a value type,
        ' a null reference for a class. The same applies to cUFField below.
        Me.UFField = Nothing
        Me.UFFieldSpecified = False
        Me.ItemFieldSpecified = False
        Me.ItemElementNameFieldSpecified = False
        Me.dhConsFieldSpecified = False
        Me.cUFField = Nothing
        Me.cUFFieldSpecified = False
        ' The list starts empty rather than Nothing, so callers can Add entries at once without a
        ' null check.
        Me.infCadField = New List(Of TRetConsCadInfConsInfCad)()
        Me.infCadFieldSpecified = False
    End Sub

    Public Property verAplic() As String
        Get
            Return Me.verAplicField
        End Get
        Set(ByVal value As String)
            Me.verAplicField = value
        End Set
    End Property

    ''' <summary>
    ''' Gates verAplic. It is never set as a side effect of assigning verAplic, so callers must set
    ''' both.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property verAplicSpecified() As Boolean
        Get
            Return Me.verAplicFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.verAplicFieldSpecified = value
        End Set
    End Property

    Public Property cStat() As String
        Get
            Return Me.cStatField
        End Get
        Set(ByVal value As String)
            Me.cStatField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property cStatSpecified() As Boolean
        Get
            Return Me.cStatFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.cStatFieldSpecified = value
        End Set
    End Property

    Public Property xMotivo() As String
        Get
            Return Me.xMotivoField
        End Get
        Set(ByVal value As String)
            Me.xMotivoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property xMotivoSpecified() As Boolean
        Get
            Return Me.xMotivoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.xMotivoFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the state field as a TUfCons. Whether it is written depends only on UFSpecified, not
    ''' on the value held.
    ''' </summary>
    Public Property UF() As TUfCons
        Get
            Return Me.UFField
        End Get
        Set(ByVal value As TUfCons)
            Me.UFField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property UFSpecified() As Boolean
        Get
            Return Me.UFFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.UFFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' A choice element: the same String is written as CNPJ, CPF or IE, depending on
    ''' ItemElementName. For example, a number with ItemElementName set to the member mapped to CPF
    ''' is written as &lt;CPF&gt;number&lt;/CPF&gt;. On read, the serializer fills Item from
    ''' whichever of the three elements it finds and records which one in ItemElementName.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String)),
     System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String)),
     System.Xml.Serialization.XmlElementAttribute("IE", GetType(String)),
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>
    Public Property Item() As String
        Get
            Return Me.ItemField
        End Get
        Set(ByVal value As String)
            Me.ItemField = value
        End Set
    End Property

    ''' <summary>
    ''' Gates Item as a whole. When it is True, ItemElementName must also hold the member for the
    ''' wanted element name, because the serializer uses that value to pick the tag.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property ItemSpecified() As Boolean
        Get
            Return Me.ItemFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.ItemFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Not an element of its own. The serializer reads it to name the Item element and writes it
    ''' back after reading, which is why it carries XmlIgnore and stays public and settable.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property ItemElementName() As ItemChoiceType
        Get
            Return Me.ItemElementNameField
        End Get
        Set(ByVal value As ItemChoiceType)
            Me.ItemElementNameField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property ItemElementNameSpecified() As Boolean
        Get
            Return Me.ItemElementNameFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.ItemElementNameFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Written in the serializer's default xs:dateTime form. For example, an unassigned value with
    ''' dhConsSpecified True comes out as 0001-01-01T00:00:00.
    ''' </summary>
    Public Property dhCons() As Date
        Get
            Return Me.dhConsField
        End Get
        Set(ByVal value As Date)
            Me.dhConsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property dhConsSpecified() As Boolean
        Get
            Return Me.dhConsFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.dhConsFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Numeric state code, kept separate from the text state in UF; each has its own flag and can
    ''' be sent alone.
    ''' </summary>
    Public Property cUF() As TCodUfIBGE
        Get
            Return Me.cUFField
        End Get
        Set(ByVal value As TCodUfIBGE)
            Me.cUFField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property cUFSpecified() As Boolean
        Get
            Return Me.cUFFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.cUFFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Replacing the list swaps the whole collection, and any reference a caller held to the old
    ''' list no longer reflects this object.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("infCad")>
    Public Property infCad() As List(Of TRetConsCadInfConsInfCad)
        Get
            Return Me.infCadField
        End Get
        Set(ByVal value As List(Of TRetConsCadInfConsInfCad))
            Me.infCadField = value
        End Set
    End Property

    ''' <summary>
    ''' Gates the whole infCad sequence. Adding entries to the list does not set this flag.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property infCadSpecified() As Boolean
        Get
            Return Me.infCadFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.infCadFieldSpecified = value
        End Set
    End Property
End Class


''' <summary>
''' One registration entry returned inside TRetConsCadInfCons.infCad. It carries identifiers,
''' situation codes, names, dates and an address, each optional through its own Specified flag.
''' </summary>
<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
Public Class TRetConsCadInfConsInfCad


    Private _IE As String

    Private _IESpecified As Boolean

    Private _CpfCnpj As String

    Private _CpfCnpjSpecified As Boolean

    ''' <summary>
    ''' Chooses between CNPJ and CPF for CpfCnpj. Unlike ItemElementName in TRetConsCadInfCons, it
    ''' has no Specified companion.
    ''' </summary>
    Private _CpfCnpjElementName As ItemChoiceType

    Private _UF As TUf

    Private _UFSpecified As Boolean

    Private _cSit As TRetConsCadInfConsInfCadCSit

    Private _cSitSpecified As Boolean

    Private _indCredNFe As TRetConsCadInfConsInfCadIndCredNFe

    Private _indCredNFeSpecified As Boolean

    Private _indCredCTe As TRetConsCadInfConsInfCadIndCredCTe

    Private _indCredCTeSpecified As Boolean

    Private _xNome As String

    Private _xNomeSpecified As Boolean

    Private _xFant As String

    Private _xFantSpecified As Boolean

    Private _xRegApur As String

    Private _xRegApurSpecified As Boolean

    Private _CNAE As String

    Private _CNAESpecified As Boolean

    Private _dIniAtiv As Date

    Private _dIniAtivSpecified As Boolean

    Private _dUltSit As Date

    Private _dUltSitSpecified As Boolean

    Private _dBaixa As Date

    Private _dBaixaSpecified As Boolean

    Private _IEUnica As String

    Private _IEUnicaSpecified As Boolean

    Private _IEAtual As String

    Private _IEAtualSpecified As Boolean

    Private _ender As TEndereco

    Private _enderSpecified As Boolean

    ''' <summary>
    ''' Besides clearing every flag, this gives UF, cSit, indCredNFe, indCredCTe and ender
    ''' default-constructed values instead of Nothing. Code that reads them after deserialization
    ''' therefore gets a value even when the element was absent, so their flags, not null checks,
    ''' show presence.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._IESpecified = False
        ' Built here so that UF never starts as Nothing, even though UFSpecified keeps it out of
        ' the output by default.
        Me._UF = New TUf()
        Me._CpfCnpjSpecified = False
        Me._UFSpecified = False
        Me._cSit = New TRetConsCadInfConsInfCadCSit()
        Me._cSitSpecified = False
        Me._indCredNFe = New TRetConsCadInfConsInfCadIndCredNFe()
        Me._indCredNFeSpecified = False
        Me._indCredCTe = New TRetConsCadInfConsInfCadIndCredCTe()
        Me._indCredCTeSpecified = False
        Me._xNomeSpecified = False
        Me._xFantSpecified = False
        Me._xRegApurSpecified = False
        Me._CNAESpecified = False
        Me._dIniAtivSpecified = False
        Me._dUltSitSpecified = False
        Me._dBaixaSpecified = False
        Me._IEUnicaSpecified = False
        Me._IEAtualSpecified = False
        ' ender is the only nested object in this class. It starts as a fresh TEndereco, so it is
        ' only written when enderSpecified is set.
        Me._ender = New TEndereco()
        Me._enderSpecified = False
    End Sub

    ''' <summary>
    ''' IE is a plain element here, not part of the CpfCnpj choice, which lists only CNPJ and CPF. A
    ''' document number and an IE can therefore be carried together.
    ''' </summary>
    Public Property IE() As String
        Get
            Return Me._IE
        End Get
        Set(ByVal value As String)
            Me._IE = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property IESpecified() As Boolean
        Get
            Return Me._IESpecified
        End Get
        Set(ByVal value As Boolean)
            Me._IESpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The choice covers only CNPJ and CPF. With CpfCnpjSpecified True, the element name comes from
    ''' CpfCnpjElementName, so that property must hold the member mapped to one of those two names.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("CNPJ", GetType(String))>
    <System.Xml.Serialization.XmlElementAttribute("CPF", GetType(String))>
    <System.Xml.Serialization.XmlChoiceIdentifierAttribute("CpfCnpjElementName")>
    Public Property CpfCnpj() As String
        Get
            Return Me._CpfCnpj
        End Get
        Set(ByVal value As String)
            Me._CpfCnpj = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property CpfCnpjSpecified() As Boolean
        Get
            Return Me._CpfCnpjSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._CpfCnpjSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this out of the XML. The serializer uses it as the choice identifier for
    ''' CpfCnpj and fills it when reading.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property CpfCnpjElementName() As ItemChoiceType
        Get
            Return Me._CpfCnpjElementName
        End Get
        Set(ByVal value As ItemChoiceType)
            Me._CpfCnpjElementName = value
        End Set
    End Property

    Public Property UF() As TUf
        Get
            Return Me._UF
        End Get
        Set(ByVal value As TUf)
            Me._UF = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property UFSpecified() As Boolean
        Get
            Return Me._UFSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._UFSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The situation code starts as a default value from the constructor, and cSitSpecified alone
    ''' decides whether it is written.
    ''' </summary>
    Public Property cSit() As TRetConsCadInfConsInfCadCSit
        Get
            Return Me._cSit
        End Get
        Set(ByVal value As TRetConsCadInfConsInfCadCSit)
            Me._cSit = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property cSitSpecified() As Boolean
        Get
            Return Me._cSitSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._cSitSpecified = value
        End Set
    End Property

    Public Property indCredNFe() As TRetConsCadInfConsInfCadIndCredNFe
        Get
            Return Me._indCredNFe
        End Get
        Set(ByVal value As TRetConsCadInfConsInfCadIndCredNFe)
            Me._indCredNFe = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property indCredNFeSpecified() As Boolean
        Get
            Return Me._indCredNFeSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._indCredNFeSpecified = value
        End Set
    End Property

    Public Property indCredCTe() As TRetConsCadInfConsInfCadIndCredCTe
        Get
            Return Me._indCredCTe
        End Get
        Set(ByVal value As TRetConsCadInfConsInfCadIndCredCTe)
            Me._indCredCTe = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property indCredCTeSpecified() As Boolean
        Get
            Return Me._indCredCTeSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._indCredCTeSpecified = value
        End Set
    End Property

    Public Property xNome() As String
        Get
            Return Me._xNome
        End Get
        Set(ByVal value As String)
            Me._xNome = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property xNomeSpecified() As Boolean
        Get
            Return Me._xNomeSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._xNomeSpecified = value
        End Set
    End Property

    Public Property xFant() As String
        Get
            Return Me._xFant
        End Get
        Set(ByVal value As String)
            Me._xFant = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property xFantSpecified() As Boolean
        Get
            Return Me._xFantSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._xFantSpecified = value
        End Set
    End Property

    Public Property xRegApur() As String
        Get
            Return Me._xRegApur
        End Get
        Set(ByVal value As String)
            Me._xRegApur = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property xRegApurSpecified() As Boolean
        Get
            Return Me._xRegApurSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._xRegApurSpecified = value
        End Set
    End Property

    Public Property CNAE() As String
        Get
            Return Me._CNAE
        End Get
        Set(ByVal value As String)
            Me._CNAE = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property CNAESpecified() As Boolean
        Get
            Return Me._CNAESpecified
        End Get
        Set(ByVal value As Boolean)
            Me._CNAESpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Like the other Date members here, it has no empty value, so dIniAtivSpecified is what tells
    ''' a real date from the default one.
    ''' </summary>
    Public Property dIniAtiv() As Date
        Get
            Return Me._dIniAtiv
        End Get
        Set(ByVal value As Date)
            Me._dIniAtiv = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property dIniAtivSpecified() As Boolean
        Get
            Return Me._dIniAtivSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._dIniAtivSpecified = value
        End Set
    End Property

    Public Property dUltSit() As Date
        Get
            Return Me._dUltSit
        End Get
        Set(ByVal value As Date)
            Me._dUltSit = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property dUltSitSpecified() As Boolean
        Get
            Return Me._dUltSitSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._dUltSitSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same pattern as dIniAtiv and dUltSit: leave dBaixaSpecified False to omit the
    ''' element rather than write the default date.
    ''' </summary>
    Public Property dBaixa() As Date
        Get
            Return Me._dBaixa
        End Get
        Set(ByVal value As Date)
            Me._dBaixa = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property dBaixaSpecified() As Boolean
        Get
            Return Me._dBaixaSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._dBaixaSpecified = value
        End Set
    End Property

    Public Property IEUnica() As String
        Get
            Return Me._IEUnica
        End Get
        Set(ByVal value As String)
            Me._IEUnica = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property IEUnicaSpecified() As Boolean
        Get
            Return Me._IEUnicaSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._IEUnicaSpecified = value
        End Set
    End Property

    Public Property IEAtual() As String
        Get
            Return Me._IEAtual
        End Get
        Set(ByVal value As String)
            Me._IEAtual = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property IEAtualSpecified() As Boolean
        Get
            Return Me._IEAtualSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._IEAtualSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Assigning Nothing replaces the default address built in the constructor, and the flag stays
    ''' as it was.
    ''' </summary>
    Public Property ender() As TEndereco
        Get
            Return Me._ender
        End Get
        Set(ByVal value As TEndereco)
            Me._ender = value
        End Set
    End Property

    ''' <summary>
    ''' Gates the whole address subtree; none of its content is written while this is False.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property enderSpecified() As Boolean
        Get
            Return Me._enderSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._enderSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Holds the fields of a cancellation result, most of them optional elements plus an Id attribute.
''' It also keeps two XmlIgnore side values that travel with the object but never reach the XML.
''' </summary>
<System.Runtime.InteropServices.ComVisibleAttribute(False)> _
Public Class TRetCancNFeInfCanc

    Private _tpAmb As TAmb

    Private _tpAmbSpecified As Boolean

    Private _verAplic As String

    Private _verAplicSpecified As Boolean

    Private _cStat As String

    Private _cStatSpecified As Boolean

    Private _xMotivo As String

    Private _xMotivoSpecified As Boolean

    Private _cUF As TCodUfIBGE

    Private _cUFSpecified As Boolean

    Private _chNFe As String

    Private _chNFeSpecified As Boolean

    Private _dhRecbto As Date

    Private _dhRecbtoSpecified As Boolean

    Private _nProt As String

    Private _nProtSpecified As Boolean

    Private _Id As String

    Private _IdSpecified As Boolean

    ''' <summary>
    ''' Holds an XML node kept alongside the serialized data. No constructor assignment touches it,
    ''' so it stays Nothing until a caller sets it.
    ''' </summary>
    Private _ArquivoCancelamento As System.Xml.XmlNode

    ''' <summary>
    ''' Free text kept with the object; nothing in this class reads it.
    ''' </summary>
    Private _MotivoUsuario As String

    ''' <summary>
    ''' Only the Specified flags are cleared. ArquivoCancelamento and MotivoUsuario keep their
    ''' default of Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tpAmbSpecified = False
        Me._verAplicSpecified = False
        Me._cStatSpecified = False
        Me._xMotivoSpecified = False
        Me._cUFSpecified = False
        Me._chNFeSpecified = False
        Me._dhRecbtoSpecified = False
        Me._nProtSpecified = False
        Me._IdSpecified = False
    End Sub

    ''' <summary>
    ''' tpAmb is only written when tpAmbSpecified is True, whatever value it holds.
    ''' </summary>
    Public Property tpAmb() As TAmb
        Get
            Return Me._tpAmb
        End Get
        Set(ByVal value As TAmb)
            Me._tpAmb = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tpAmbSpecified() As Boolean
        Get
            Return Me._tpAmbSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._tpAmbSpecified = value
        End Set
    End Property

    Public Property verAplic() As String
        Get
            Return Me._verAplic
        End Get
        Set(ByVal value As String)
            Me._verAplic = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property verAplicSpecified() As Boolean
        Get
            Return Me._verAplicSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._verAplicSpecified = value
        End Set
    End Property

    Public Property cStat() As String
        Get
            Return Me._cStat
        End Get
        Set(ByVal value As String)
            Me._cStat = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property cStatSpecified() As Boolean
        Get
            Return Me._cStatSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._cStatSpecified = value
        End Set
    End Property

    Public Property xMotivo() As String
        Get
            Return Me._xMotivo
        End Get
        Set(ByVal value As String)
            Me._xMotivo = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property xMotivoSpecified() As Boolean
        Get
            Return Me._xMotivoSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._xMotivoSpecified = value
        End Set
    End Property

    Public Property cUF() As TCodUfIBGE
        Get
            Return Me._cUF
        End Get
        Set(ByVal value As TCodUfIBGE)
            Me._cUF = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property cUFSpecified() As Boolean
        Get
            Return Me._cUFSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._cUFSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as text; the code places no length or digit check on the key.
    ''' </summary>
    Public Property chNFe() As String
        Get
            Return Me._chNFe
        End Get
        Set(ByVal value As String)
            Me._chNFe = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property chNFeSpecified() As Boolean
        Get
            Return Me._chNFeSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._chNFeSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same Date rule as elsewhere in this file: leave dhRecbtoSpecified False to omit
    ''' it rather than write 0001-01-01T00:00:00.
    ''' </summary>
    Public Property dhRecbto() As Date
        Get
            Return Me._dhRecbto
        End Get
        Set(ByVal value As Date)
            Me._dhRecbto = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property dhRecbtoSpecified() As Boolean
        Get
            Return Me._dhRecbtoSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._dhRecbtoSpecified = value
        End Set
    End Property

    Public Property nProt() As String
        Get
            Return Me._nProt
        End Get
        Set(ByVal value As String)
            Me._nProt = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property nProtSpecified() As Boolean
        Get
            Return Me._nProtSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._nProtSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Written as an XML attribute on the enclosing element, not as a child element. DataType ID
    ''' makes the serializer treat it as xs:ID, whose values must follow NCName syntax, so a value
    ''' such as one starting with a digit can make serialization fail.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
    Public Property Id() As String
        Get
            Return Me._Id
        End Get
        Set(ByVal value As String)
            Me._Id = value
        End Set
    End Property

    ''' <summary>
    ''' Gates the Id attribute the same way the other flags gate elements; with it False, no Id
    ''' attribute is written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property IdSpecified() As Boolean
        Get
            Return Me._IdSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._IdSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the node out of serialization entirely, so it is neither written nor filled
    ''' when this class is read from XML.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property ArquivoCancelamento() As System.Xml.XmlNode
        Get
            Return Me._ArquivoCancelamento
        End Get
        Set(ByVal value As System.Xml.XmlNode)
            Me._ArquivoCancelamento = value
        End Set
    End Property

    ''' <summary>
    ''' Also ignored by the serializer, so it exists only in memory and has no Specified flag.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property MotivoUsuario() As String
        Get
            Return Me._MotivoUsuario
        End Get
        Set(ByVal value As String)
            Me._MotivoUsuario = value
        End Set
    End Property
End Class

End Namespace
