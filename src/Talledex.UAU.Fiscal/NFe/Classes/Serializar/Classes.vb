' Defines XmlSerializer-mapped data classes for four things: a carrier block, a volume block with
' its list entries, a cancellation return with its inner info block, and a protocol with its inner
' info block. Nearly every serialized value is paired with an XmlIgnore'd Boolean named after it
' plus Specified. XmlSerializer reads that flag to decide whether to write the element or
' attribute, and sets it when it reads one back. Constructors lower these flags, so a new object
' serializes almost nothing until a caller assigns values and raises their flags. The two outer
' classes create their inner block up front, so callers fill it in place.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.CodeDom.Compiler

Namespace NFe.Classes.Serializar

    ''' <summary>
    ''' Carrier block holding one tax identifier, written under either of two element names, plus
    ''' xNome, IE, xEnder, xMun and UF. Each of these is emitted only when its own flag is raised.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TNFeInfNFeTranspTransporta
        Private _CpfCnpj As String
        ''' <summary>
        ''' XmlSerializer writes this single string as a CNPJ or a CPF element according to
        ''' CpfCnpjElementName, so that member must be set to the matching ItemChoiceType value
        ''' together with the string. When reading, the serializer fills both from whichever of the
        ''' two elements appears.
        ''' </summary>
        <XmlChoiceIdentifierAttribute("CpfCnpjElementName")>
        <XmlElementAttribute("CNPJ", GetType(String))>
        <XmlElementAttribute("CPF", GetType(String))>
        Public Property CpfCnpj() As String
            Get
                Return Me._CpfCnpj
            End Get
            Set(ByVal value As String)
                Me._CpfCnpj = value
            End Set
        End Property

        ''' <summary>
        ''' Both this flag and the element name are needed; with the flag False, neither CNPJ nor
        ''' CPF is written, whatever CpfCnpj holds.
        ''' </summary>
        Private _CpfCnpjSpecified As Boolean
        <XmlIgnoreAttribute()>
        Public Property CpfCnpjSpecified() As Boolean
            Get
                Return Me._CpfCnpjSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._CpfCnpjSpecified = value
            End Set
        End Property

        Private _CpfCnpjElementName As ItemChoiceType
        <XmlIgnoreAttribute()>
        Public Property CpfCnpjElementName() As ItemChoiceType
            Get
                Return Me._CpfCnpjElementName
            End Get
            Set(ByVal value As ItemChoiceType)
                Me._CpfCnpjElementName = value
            End Set
        End Property

        ''' <summary>
        ''' Plain element named after the property. Its text goes out verbatim when xNomeSpecified
        ''' is True, and a Nothing string produces no element even with the flag raised.
        ''' </summary>
        Private _xNome As String
        Public Property xNome() As String
            Get
                Return Me._xNome
            End Get
            Set(ByVal value As String)
                Me._xNome = value
            End Set
        End Property

        Private _xNomeSpecified As Boolean
        <XmlIgnoreAttribute()>
        Public Property xNomeSpecified() As Boolean
            Get
                Return Me._xNomeSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._xNomeSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Stored and written as raw text; no format or length check happens in this class.
        ''' </summary>
        Private _IE As String
        Public Property IE() As String
            Get
                Return Me._IE
            End Get
            Set(ByVal value As String)
                Me._IE = value
            End Set
        End Property

        Private _IESpecified As Boolean
        <XmlIgnoreAttribute()>
        Public Property IESpecified() As Boolean
            Get
                Return Me._IESpecified
            End Get
            Set(ByVal value As Boolean)
                Me._IESpecified = value
            End Set
        End Property

        Private _xEnder As String
        Public Property xEnder() As String
            Get
                Return Me._xEnder
            End Get
            Set(ByVal value As String)
                Me._xEnder = value
            End Set
        End Property

        Private _xEnderSpecified As Boolean
        <XmlIgnoreAttribute()>
        Public Property xEnderSpecified() As Boolean
            Get
                Return Me._xEnderSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._xEnderSpecified = value
            End Set
        End Property

        Private _xMun As String
        Public Property xMun() As String
            Get
                Return Me._xMun
            End Get
            Set(ByVal value As String)
                Me._xMun = value
            End Set
        End Property

        Private _xMunSpecified As Boolean
        <XmlIgnoreAttribute()>
        Public Property xMunSpecified() As Boolean
            Get
                Return Me._xMunSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._xMunSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as TUf's XML form. If TUf is a value type, an unassigned UF still holds a
        ''' default, so UFSpecified is what keeps that default out of the output.
        ''' </summary>
        Private _UF As TUf
        Public Property UF() As TUf
            Get
                Return Me._UF
            End Get
            Set(ByVal value As TUf)
                Me._UF = value
            End Set
        End Property

        Private _UFSpecified As Boolean
        <XmlIgnoreAttribute()>
        Public Property UFSpecified() As Boolean
            Get
                Return Me._UFSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._UFSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Leaves every value unset and lowers all six flags, so a new instance serializes to an
        ''' empty carrier element until fields are filled and flagged one by one.
        ''' </summary>
        Public Sub New()
            Me.CpfCnpjSpecified = False
            Me.xNomeSpecified = False
            Me.IESpecified = False
            Me.xEnderSpecified = False
            Me.xMunSpecified = False
            Me.UFSpecified = False
        End Sub

    End Class

    ''' <summary>
    ''' Volume block whose qVol, esp, marca, nVol, pesoL and pesoB are all strings, so any numeric
    ''' formatting is the caller's job. It also carries a list of TNFeInfNFeTranspVolLacres entries.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TNFeInfNFeTranspVol
        Private _qVol As String
        Public Property qVol() As String
            Get
                Return Me._qVol
            End Get
            Set(ByVal value As String)
                Me._qVol = value
            End Set
        End Property

        Private _qVolSpecified As Boolean
        <XmlIgnoreAttribute()>
        Public Property qVolSpecified() As Boolean
            Get
                Return Me._qVolSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._qVolSpecified = value
            End Set
        End Property

        Private _esp As String
        Public Property esp() As String
            Get
                Return Me._esp
            End Get
            Set(ByVal value As String)
                Me._esp = value
            End Set
        End Property

        Private _espSpecified As Boolean
        <XmlIgnoreAttribute()>
        Public Property espSpecified() As Boolean
            Get
                Return Me._espSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._espSpecified = value
            End Set
        End Property

        Private _marca As String
        Public Property marca() As String
            Get
                Return Me._marca
            End Get
            Set(ByVal value As String)
                Me._marca = value
            End Set
        End Property

        Private _marcaSpecified As Boolean
        <XmlIgnoreAttribute()>
        Public Property marcaSpecified() As Boolean
            Get
                Return Me._marcaSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._marcaSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text like the other counts here, so values such as leading zeros survive
        ''' unchanged into the XML.
        ''' </summary>
        Private _nVol As String
        Public Property nVol() As String
            Get
                Return Me._nVol
            End Get
            Set(ByVal value As String)
                Me._nVol = value
            End Set
        End Property

        Private _nVolSpecified As Boolean
        <XmlIgnoreAttribute()>
        Public Property nVolSpecified() As Boolean
            Get
                Return Me._nVolSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nVolSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written exactly as given with no parsing or rounding, so "1.500" goes out as "1.500" and
        ''' "1,5" as "1,5".
        ''' </summary>
        Private _pesoL As String
        Public Property pesoL() As String
            Get
                Return Me._pesoL
            End Get
            Set(ByVal value As String)
                Me._pesoL = value
            End Set
        End Property

        Private _pesoLSpecified As Boolean
        <XmlIgnoreAttribute()>
        Public Property pesoLSpecified() As Boolean
            Get
                Return Me._pesoLSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pesoLSpecified = value
            End Set
        End Property

        Private _pesoB As String
        Public Property pesoB() As String
            Get
                Return Me._pesoB
            End Get
            Set(ByVal value As String)
                Me._pesoB = value
            End Set
        End Property

        Private _pesoBSpecified As Boolean
        <XmlIgnoreAttribute()>
        Public Property pesoBSpecified() As Boolean
            Get
                Return Me._pesoBSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._pesoBSpecified = value
            End Set
        End Property

        Private _lacres As List(Of TNFeInfNFeTranspVolLacres)
        ''' <summary>
        ''' XmlElement on a List makes the serializer write each entry as its own lacres element
        ''' directly inside the volume, with no wrapping element. Three entries give three sibling
        ''' lacres elements.
        ''' </summary>
        <XmlElementAttribute("lacres")>
        Public Property lacres() As List(Of TNFeInfNFeTranspVolLacres)
            Get
                Return Me._lacres
            End Get
            Set(ByVal value As List(Of TNFeInfNFeTranspVolLacres))
                Me._lacres = value
            End Set
        End Property

        ''' <summary>
        ''' Must be raised for the list to be written even when it holds entries; adding items to
        ''' the list does not change this flag.
        ''' </summary>
        Private _lacresSpecified As Boolean
        <XmlIgnoreAttribute()>
        Public Property lacresSpecified() As Boolean
            Get
                Return Me._lacresSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._lacresSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Creates an empty list so callers can Add without a null check. An empty list with its
        ''' flag False produces nothing.
        ''' </summary>
        Public Sub New()
            Me.qVolSpecified = False
            Me.espSpecified = False
            Me.marcaSpecified = False
            Me.nVolSpecified = False
            Me.pesoLSpecified = False
            Me.pesoBSpecified = False
            Me.lacres = New List(Of TNFeInfNFeTranspVolLacres)
            Me.lacresSpecified = False
        End Sub

    End Class

    ''' <summary>
    ''' Single list entry holding only nLacre. An entry whose nLacre flag stays False is still
    ''' written, but as an empty lacres element.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TNFeInfNFeTranspVolLacres
        Private _nLacre As String
        Public Property nLacre() As String
            Get
                Return Me._nLacre
            End Get
            Set(ByVal value As String)
                Me._nLacre = value
            End Set
        End Property

        ''' <summary>
        ''' Governs only nLacre inside the entry; whether the entry appears at all is decided by the
        ''' owning list and lacresSpecified.
        ''' </summary>
        Private _nLacreSpecified As Boolean
        <XmlIgnoreAttribute()>
        Public Property nLacreSpecified() As Boolean
            Get
                Return Me._nLacreSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nLacreSpecified = value
            End Set
        End Property

        Public Sub New()
            Me.nLacreSpecified = False
        End Sub
    End Class

    ''' <summary>
    ''' Cancellation return root with an infCanc child element and a versao attribute, placed in the
    ''' namespace given by XmlType.
    ''' </summary>
    <System.Serializable()>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18060")>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.portalfiscal.inf.br/nfe")>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TRetCancNFe_v200107

        ''' <summary>
        ''' Filled in the constructor, so infCanc is not Nothing on a new instance. infCancSpecified
        ''' still starts False and must be raised before the block is written.
        ''' </summary>
        Private infCancField As TRetCancNFe_v200107InfCanc

        Private _infCancSpecified As Boolean

        Private versaoField As TVerNFe

        Private _versaoSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.infCancField = New TRetCancNFe_v200107InfCanc()
            Me.infCancSpecified = False
            Me.versaoSpecified = False
        End Sub

        Public Property infCanc() As TRetCancNFe_v200107InfCanc
            Get
                Return Me.infCancField
            End Get
            Set(ByVal value As TRetCancNFe_v200107InfCanc)
                Me.infCancField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infCancSpecified() As Boolean
            Get
                Return Me._infCancSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infCancSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as a versao attribute on this element rather than as a child, and only when
        ''' versaoSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property versao() As TVerNFe
            Get
                Return Me.versaoField
            End Get
            Set(ByVal value As TVerNFe)
                Me.versaoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property versaoSpecified() As Boolean
            Get
                Return Me._versaoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._versaoSpecified = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Anonymous type, so it maps to an inline schema type rather than a named one. Besides the
    ''' serialized values and the Id attribute, it holds two XmlIgnore'd members that travel with
    ''' the object but never reach the XML.
    ''' </summary>
    <System.Serializable()>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.18060")>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    <System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.portalfiscal.inf.br/nfe")>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TRetCancNFe_v200107InfCanc

        Private tpAmbField As TAmb

        Private _tpAmbSpecified As Boolean

        Private verAplicField As String

        Private _verAplicSpecified As Boolean

        Private cStatField As String

        Private _cStatSpecified As Boolean

        Private xMotivoField As String

        Private _xMotivoSpecified As Boolean

        Private cUFField As TCodUfIBGE

        Private _cUFSpecified As Boolean

        Private chNFeField As String

        Private _chNFeSpecified As Boolean

        ''' <summary>
        ''' Nullable backing store: dhRecbtoSpecified is derived from HasValue rather than from a
        ''' separate Boolean, so the flag and the value cannot disagree.
        ''' </summary>
        Private dhRecbtoField As System.Nullable(Of Date)

        ''' <summary>
        ''' Dim at class level makes this Private. It backs the XmlIgnore'd ArquivoCancelamento and
        ''' is never serialized.
        ''' </summary>
        Dim _ArquivoCancelamento As XmlNode

        ''' <summary>
        ''' Backs MotivoUsuario, which is XmlIgnore'd, so this text is neither written nor filled by
        ''' the serializer.
        ''' </summary>
        Dim _MotivoUsuario As String

        Private nProtField As String

        Private _nProtSpecified As Boolean

        Private idField As String

        Private _IdSpecified As Boolean

        ''' <summary>
        ''' Every flag assignment goes through its property. For dhRecbtoSpecified that empties the
        ''' nullable, which a new object already has empty; the other eight calls store False.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpAmbSpecified = False
            Me.verAplicSpecified = False
            Me.cStatSpecified = False
            Me.xMotivoSpecified = False
            Me.cUFSpecified = False
            Me.chNFeSpecified = False
            Me.dhRecbtoSpecified = False
            Me.nProtSpecified = False
            Me.IdSpecified = False
        End Sub

        Public Property tpAmb() As TAmb
            Get
                Return Me.tpAmbField
            End Get
            Set(ByVal value As TAmb)
                Me.tpAmbField = value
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

        ''' <summary>
        ''' Holds an XmlNode beside the parsed values. Because XmlIgnore keeps the serializer from
        ''' writing or filling it, callers must set and read it themselves.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ArquivoCancelamento() As XmlNode
            Get
                Return Me._ArquivoCancelamento
            End Get
            Set(ByVal value As XmlNode)
                Me._ArquivoCancelamento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property MotivoUsuario() As String
            Get
                Return Me._MotivoUsuario
            End Get
            Set(ByVal value As String)
                Me._MotivoUsuario = value
            End Set
        End Property

        Public Property verAplic() As String
            Get
                Return Me.verAplicField
            End Get
            Set(ByVal value As String)
                Me.verAplicField = value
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

        ''' <summary>
        ''' Kept as a string, so a status code keeps any leading zeros and is compared as text by
        ''' anyone checking it.
        ''' </summary>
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
                Return Me._cStatSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cStatSpecified = value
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
                Return Me._xMotivoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._xMotivoSpecified = value
            End Set
        End Property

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
                Return Me._cUFSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cUFSpecified = value
            End Set
        End Property

        Public Property chNFe() As String
            Get
                Return Me.chNFeField
            End Get
            Set(ByVal value As String)
                Me.chNFeField = value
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
        ''' Unwraps the nullable. When empty, the getter returns Nothing, which for DateTime is
        ''' DateTime.MinValue, so readers should check dhRecbtoSpecified before trusting the value.
        ''' </summary>
        Public Property dhRecbto() As System.DateTime
            Get
                If (Me.dhRecbtoField.HasValue) Then
                    Return Me.dhRecbtoField.Value
                Else
                    Return Nothing
                End If
            End Get
            Set(ByVal value As System.DateTime)
                ' Any assignment, including DateTime.MinValue, fills the nullable and so makes
                ' dhRecbtoSpecified True. A value cannot be stored while keeping the element
                ' hidden.
                Me.dhRecbtoField = New System.Nullable(Of Date)(value)
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dhRecbtoSpecified() As Boolean
            Get
                ' True exactly when a date has been assigned or read from XML.
                Return Me.dhRecbtoField.HasValue
            End Get
            Set(ByVal value As Boolean)
                ' Only False has an effect: it drops the stored date. Setting True is ignored, so
                ' raising the flag without assigning dhRecbto leaves it False and the element
                ' unwritten.
                If Not value Then
                    Me.dhRecbtoField = Nothing
                End If
            End Set
        End Property

        Public Property nProt() As String
            Get
                Return Me.nProtField
            End Get
            Set(ByVal value As String)
                Me.nProtField = value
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
        ''' Written as an Id attribute typed xs:ID rather than as an element, and only when
        ''' IdSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set(ByVal value As String)
                Me.idField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property IdSpecified() As Boolean
            Get
                Return Me._IdSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._IdSpecified = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Protocol root with an infProt child element and a versao attribute, built on the same
    ''' pattern as the cancellation return.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TProtNFe

        Private infProtField As TProtNFeInfProt

        Private _infProtSpecified As Boolean


        Private versaoField As TVerNFe

        Private _versaoSpecified As Boolean

        ''' <summary>
        ''' Child element named infProt. Assigning Nothing removes the block from the output
        ''' regardless of infProtSpecified.
        ''' </summary>
        Public Property infProt() As TProtNFeInfProt
            Get
                Return Me.infProtField
            End Get
            Set(ByVal value As TProtNFeInfProt)
                Me.infProtField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infProtSpecified() As Boolean
            Get
                Return Me._infProtSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infProtSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property versao() As TVerNFe
            Get
                Return Me.versaoField
            End Get
            Set(ByVal value As TVerNFe)
                Me.versaoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property versaoSpecified() As Boolean
            Get
                Return Me._versaoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._versaoSpecified = value
            End Set
        End Property

        Public Sub New()
            MyBase.New()
            ' Assigns through the property, so a new protocol starts with an empty TProtNFeInfProt
            ' instead of Nothing. The lowered flag that follows keeps that empty block out of the
            ' XML.
            Me.infProt = New TProtNFeInfProt()
            Me.infProtSpecified = False
            Me.versaoSpecified = False
        End Sub

    End Class

    ''' <summary>
    ''' Unlike the cancellation info block, dhRecbto here is a plain Date with its own independent
    ''' flag. Assigning a date does not raise the flag, and lowering the flag does not erase the
    ''' date.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class TProtNFeInfProt


        Private _tpAmb As TAmb

        Private _tpAmbSpecified As Boolean


        Private _verAplic As String

        Private _verAplicSpecified As Boolean


        Private _chNFe As String

        Private _chNFeSpecified As Boolean


        ''' <summary>
        ''' Plain Date field: with nothing assigned it holds DateTime.MinValue, and only
        ''' _dhRecbtoSpecified distinguishes a real date from that default.
        ''' </summary>
        Private _dhRecbto As Date

        Private _dhRecbtoSpecified As Boolean


        Private _nProt As String

        Private _nProtSpecified As Boolean


        Private _digVal As Byte()

        Private _digValSpecified As Boolean


        Private _cStat As String

        Private _cStatSpecified As Boolean


        Private _xMotivo As String

        Private _xMotivoSpecified As Boolean


        Private _Id As String

        Private _IdSpecified As Boolean

        Public Sub New()
            MyBase.New()
            ' Nothing converted to TAmb yields that type's default. Assigning it makes the
            ' starting value explicit, while the lowered tpAmbSpecified stops it being written.
            Dim ambiente As TAmb = Nothing
            Me.tpAmb = ambiente
            Me.tpAmbSpecified = False
            Me.verAplicSpecified = False
            Me.chNFeSpecified = False
            Me.dhRecbtoSpecified = False
            Me.nProtSpecified = False
            Me.digValSpecified = False
            Me.cStatSpecified = False
            Me.xMotivoSpecified = False
            Me.IdSpecified = False
        End Sub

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
        ''' The base64Binary data type makes the serializer write the byte array as base64 text and
        ''' decode such text back into bytes when reading.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(dataType:="base64Binary")>
        Public Property digVal() As Byte()
            Get
                Return Me._digVal
            End Get
            Set(ByVal value As Byte())
                Me._digVal = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property digValSpecified() As Boolean
            Get
                Return Me._digValSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._digValSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Held as text, so the returned code is kept exactly as it appeared in the XML, leading
        ''' zeros included.
        ''' </summary>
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

        ''' <summary>
        ''' Written as an Id attribute typed xs:ID, separate from the child elements, and emitted
        ''' only when IdSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(dataType:="ID")>
        Public Property Id() As String
            Get
                Return Me._Id
            End Get
            Set(ByVal value As String)
                Me._Id = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property IdSpecified() As Boolean
            Get
                Return Me._IdSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._IdSpecified = value
            End Set
        End Property
    End Class

End Namespace
