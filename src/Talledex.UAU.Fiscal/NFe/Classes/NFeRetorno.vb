#Region "Imports"

Imports System.Xml
Imports System.Xml.Serialization
Imports System.Collections.Generic
Imports System
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar

#End Region

Namespace NFe.Classes

    ''' <summary>
    ''' Root element retCancNFe; DebuggerStepThrough makes the debugger step over these trivial
    ''' accessors, and ComVisible(False) keeps the type out of COM.
    ''' </summary>
    <Serializable(), _
    System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.5420"), _
    DebuggerStepThrough(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    XmlType(Namespace:="http://www.portalfiscal.inf.br/nfe"), _
    XmlRoot("retCancNFe", Namespace:="http://www.portalfiscal.inf.br/nfe", IsNullable:=False), _
    ComVisible(False)> _
    Public Class TRetCancNFe
        ''' <summary>
        ''' Created in the constructor, so callers can fill its fields at once, but it is written
        ''' only when infCancSpecified is True.
        ''' </summary>
        Private _infCanc As TRetCancNFeInfCanc
        ''' <summary>
        ''' Backing field for the XmlSerializer presence flag of infCanc; a Boolean starts False,
        ''' and the constructor also sets it explicitly.
        ''' </summary>
        Private _infCancSpecified As Boolean
        ''' <summary>
        ''' Holds a TVerNFe; its meaning is decided by that type, not here.
        ''' </summary>
        Private _versao As TVerNFe
        Private _versaoSpecified As Boolean

        ''' <summary>
        ''' Leaves both presence flags False, so serializing a fresh instance writes only the bare
        ''' root element even though infCanc already exists.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.infCanc = New TRetCancNFeInfCanc
            Me.infCancSpecified = False
            Me.versaoSpecified = False
        End Sub

        ''' <summary>
        ''' With no XmlElement markup, XmlSerializer maps this property to a child element named
        ''' infCanc in the class namespace.
        ''' </summary>
        Public Property infCanc As TRetCancNFeInfCanc
            Get
                Return Me._infCanc
            End Get
            Set(value As TRetCancNFeInfCanc)
                Me._infCanc = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore stops the flag itself from becoming XML; XmlSerializer pairs it with infCanc
        ''' purely by the Specified suffix, so renaming either side breaks the pairing.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property infCancSpecified As Boolean
            Get
                Return Me._infCancSpecified
            End Get
            Set(value As Boolean)
                Me._infCancSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Without XmlAttribute markup, XmlSerializer maps this property to a child element named
        ''' versao rather than to an attribute.
        ''' </summary>
        Public Property versao As TVerNFe
            Get
                Return Me._versao
            End Get
            Set(value As TVerNFe)
                Me._versao = value
            End Set
        End Property

        ''' <summary>
        ''' Set this to True before serializing, or versao is left out even when it holds a value.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property versaoSpecified As Boolean
            Get
                Return Me._versaoSpecified
            End Get
            Set(value As Boolean)
                Me._versaoSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Root element retConsCad; it carries one infCons block and a version attribute.
    ''' </summary>
    <Serializable(), _
    System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.5420"), _
    DebuggerStepThrough(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    XmlType(Namespace:="http://www.portalfiscal.inf.br/nfe"), _
    XmlRoot("retConsCad", Namespace:="http://www.portalfiscal.inf.br/nfe", IsNullable:=False), _
    ComVisible(False)> _
    Public Class TRetConsCad
             Inherits Object
        ''' <summary>
        ''' Uses the Field-suffixed naming style for its backing fields, unlike the underscore style
        ''' of the other classes; only the public property names reach the XML.
        ''' </summary>
        Private infConsField As TRetConsCadInfCons
        Private infConsFieldSpecified As Boolean
        ''' <summary>
        ''' Stored as plain text; XmlSerializer applies the token data type to the versao attribute
        ''' declared below.
        ''' </summary>
        Private versaoField As String
        Private versaoFieldSpecified As Boolean

        ''' <summary>
        ''' Pre-creates infCons so nested fields can be assigned without a null check; both flags
        ''' start False.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.infConsField = New TRetConsCadInfCons
            Me.infConsFieldSpecified = false
            Me.versaoFieldSpecified = false
        End Sub

        Public Property infCons As TRetConsCadInfCons
            Get
                Return Me.infConsField
            End Get
            Set(value As TRetConsCadInfCons)
                Me.infConsField = value
            End Set
        End Property

        ''' <summary>
        ''' The pairing is by public property name, so this flag controls infCons even though its
        ''' backing field is named infConsFieldSpecified.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property infConsSpecified As Boolean
            Get
                Return Me.infConsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.infConsFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an attribute of the root element with the xs:token type, which collapses runs
        ''' of whitespace; it is emitted only while versaoSpecified is True.
        ''' </summary>
        <XmlAttributeAttribute(DataType:="token")> _
        Public Property versao As String
            Get
                Return Me.versaoField
            End Get
            Set(value As String)
                Me.versaoField = value
            End Set
        End Property

        ''' <summary>
        ''' Because versao is an attribute, setting this False drops the attribute rather than a
        ''' child element.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property versaoSpecified As Boolean
            Get
                Return Me.versaoFieldSpecified
            End Get
            Set(value As Boolean)
                Me.versaoFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Root element retConsReciNFe, with scalar status fields followed by any number of protNFe
    ''' entries and a versao attribute.
    ''' </summary>
    <Serializable(), _
    System.CodeDom.Compiler.GeneratedCode("System.Xml", "2.0.50727.5420"), _
    DebuggerStepThrough(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    XmlType(Namespace:="http://www.portalfiscal.inf.br/nfe"), _
    XmlRoot("retConsReciNFe", Namespace:="http://www.portalfiscal.inf.br/nfe", IsNullable:=False), _
    ComVisible(False)> _
    Public Class TRetConsReciNFe

        ''' <summary>
        ''' Each scalar field below has its own presence flag, so every element can be omitted
        ''' independently of the others.
        ''' </summary>
        Private _tpAmb As TAmb
        Private _tpAmbSpecified As Boolean
        Private _verAplic As String
        Private _verAplicSpecified As Boolean
        ''' <summary>
        ''' Text is stored exactly as read, with no format check.
        ''' </summary>
        Private _nRec As String
        Private _nRecSpecified As Boolean
        ''' <summary>
        ''' Held as a string, so any numeric comparison needs an explicit conversion by the caller.
        ''' </summary>
        Private _cStat As String
        Private _cStatSpecified As Boolean
        Private _xMotivo As String
        Private _xMotivoSpecified As Boolean
        Private _cUF As TCodUfIBGE
        Private _cUFSpecified As Boolean
        Private _dhRecbto As String
        Private _dhRecbtoSpecified As Boolean
        Private _cMsg As String
        Private _cMsgSpecified As Boolean
        Private _xMsg As String
        Private _xMsgSpecified As Boolean
        ''' <summary>
        ''' Never Nothing after construction, so callers can Add entries directly.
        ''' </summary>
        Private _protNFe As List(Of TProtNFe)
        Private _protNFeSpecified As Boolean
        Private _versao As String
        Private _versaoSpecified As Boolean

        ''' <summary>
        ''' Leaves protNFe as an empty list and all eleven presence flags False, so a fresh instance
        ''' writes only the root element and its namespace.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' Assigning Nothing gives the type's default, which is null for a reference type or
            ' the zero value for an enum or structure.
            Dim tpAmb As TAmb = Nothing
            Me.tpAmb = tpAmb
            Me.tpAmbSpecified = False
            Me.verAplicSpecified = False
            Me.nRecSpecified = False
            Me.cStatSpecified = False
            Me.xMotivoSpecified = False
            Me.dhRecbtoSpecified = False
            Me.cUFSpecified = False
            Me.cMsgSpecified = False
            Me.xMsgSpecified = False
            ' During deserialization XmlSerializer appends each protNFe element it reads to this
            ' list instead of replacing it, so a reused instance keeps earlier entries.
            Me.protNFe = New List(Of TProtNFe)
            Me.protNFeSpecified = False
            Me.versaoSpecified = False
        End Sub

        ''' <summary>
        ''' Being typed as TAmb, this element is read and written through that type's own XML
        ''' mapping.
        ''' </summary>
        Public Property tpAmb As TAmb
            Get
                Return Me._tpAmb
            End Get
            Set(value As TAmb)
                Me._tpAmb = value
            End Set
        End Property

        ''' <summary>
        ''' When tpAmb is a value type, its default value is still written unless this flag stays
        ''' False.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property tpAmbSpecified As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(value As Boolean)
                Me._tpAmbSpecified = value
            End Set
        End Property

        Public Property verAplic As String
            Get
                Return Me._verAplic
            End Get
            Set(value As String)
                Me._verAplic = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property verAplicSpecified As Boolean
            Get
                Return Me._verAplicSpecified
            End Get
            Set(value As Boolean)
                Me._verAplicSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Leaving nRecSpecified False keeps the element out of the output even when the string is
        ''' set.
        ''' </summary>
        Public Property nRec As String
            Get
                Return Me._nRec
            End Get
            Set(value As String)
                Me._nRec = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property nRecSpecified As Boolean
            Get
                Return Me._nRecSpecified
            End Get
            Set(value As Boolean)
                Me._nRecSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' As with every string member here, an empty string with the flag True still produces an
        ''' empty cStat element.
        ''' </summary>
        Public Property cStat As String
            Get
                Return Me._cStat
            End Get
            Set(value As String)
                Me._cStat = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property cStatSpecified As Boolean
            Get
                Return Me._cStatSpecified
            End Get
            Set(value As Boolean)
                Me._cStatSpecified = value
            End Set
        End Property

        Public Property xMotivo As String
            Get
                Return Me._xMotivo
            End Get
            Set(value As String)
                Me._xMotivo = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property xMotivoSpecified As Boolean
            Get
                Return Me._xMotivoSpecified
            End Get
            Set(value As Boolean)
                Me._xMotivoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Read and written through the mapping of TCodUfIBGE, so accepted values depend on that
        ''' type.
        ''' </summary>
        Public Property cUF As TCodUfIBGE
            Get
                Return Me._cUF
            End Get
            Set(value As TCodUfIBGE)
                Me._cUF = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property cUFSpecified As Boolean
            Get
                Return Me._cUFSpecified
            End Get
            Set(value As Boolean)
                Me._cUFSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as raw text, so no date parsing or time-zone conversion happens during
        ''' serialization.
        ''' </summary>
        Public Property dhRecbto As String
            Get
                Return Me._dhRecbto
            End Get
            Set(value As String)
                Me._dhRecbto = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property dhRecbtoSpecified As Boolean
            Get
                Return Me._dhRecbtoSpecified
            End Get
            Set(value As Boolean)
                Me._dhRecbtoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Pairs with xMsg, and each has its own flag, so one can be written without the other.
        ''' </summary>
        Public Property cMsg As String
            Get
                Return Me._cMsg
            End Get
            Set(value As String)
                Me._cMsg = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property cMsgSpecified As Boolean
            Get
                Return Me._cMsgSpecified
            End Get
            Set(value As Boolean)
                Me._cMsgSpecified = value
            End Set
        End Property

        Public Property xMsg As String
            Get
                Return Me._xMsg
            End Get
            Set(value As String)
                Me._xMsg = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property xMsgSpecified As Boolean
            Get
                Return Me._xMsgSpecified
            End Get
            Set(value As Boolean)
                Me._xMsgSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement on a list makes each entry a repeated protNFe element directly under the
        ''' root, with no wrapping container element; an empty list with the flag True writes
        ''' nothing.
        ''' </summary>
        <XmlElementAttribute("protNFe")> _
        Public Property protNFe As List(Of TProtNFe)
            Get
                Return Me._protNFe
            End Get
            Set(value As List(Of TProtNFe))
                Me._protNFe = value
            End Set
        End Property

        ''' <summary>
        ''' Controls the whole sequence: False omits every protNFe entry, whatever the list holds.
        ''' </summary>
        <XmlIgnoreAttribute()> _
        Public Property protNFeSpecified As Boolean
            Get
                Return Me._protNFeSpecified
            End Get
            Set(value As Boolean)
                Me._protNFeSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an attribute of retConsReciNFe, unlike versao in TRetCancNFe, which is
        ''' written as an element.
        ''' </summary>
        <XmlAttributeAttribute()> _
        Public Property versao As String
            Get
                Return Me._versao
            End Get
            Set(value As String)
                Me._versao = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property versaoSpecified As Boolean
            Get
                Return Me._versaoSpecified
            End Get
            Set(value As Boolean)
                Me._versaoSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Root element retConsSitNFe; it carries no XmlType namespace of its own, so the namespace
    ''' here comes only from XmlRoot.
    ''' </summary>
    <XmlRoot("retConsSitNFe", Namespace:="http://www.portalfiscal.inf.br/nfe", IsNullable:=False), _
    ComVisible(False)> _
    Public Class TRetConsSitNFe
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
        Private _dhRecbto As String
        Private _dhRecbtoSpecified As Boolean
        ''' <summary>
        ''' Stored as plain text, with no length or digit check.
        ''' </summary>
        Private _chNFe As String
        Private _chNFeSpecified As Boolean
        ''' <summary>
        ''' A single protocol entry here, unlike the list held by TRetConsReciNFe.
        ''' </summary>
        Private _protNFe As TProtNFe
        Private _protNFeSpecified As Boolean
        ''' <summary>
        ''' Kept in a separate field from retCancNFe because the two map to different element names
        ''' and types.
        ''' </summary>
        Private _retCancNFe_v200107 As TRetCancNFe_v200107
        Private _retCancNFe_v200107Specified As Boolean
        ''' <summary>
        ''' Reuses TRetCancNFe, so the flags and defaults of that class apply inside this nested
        ''' element too.
        ''' </summary>
        Private _retCancNFe As TRetCancNFe
        Private _retCancNFeSpecified As Boolean
        ''' <summary>
        ''' Holds any number of event records, each written as its own procEventoNFe element.
        ''' </summary>
        Private _procEventoNFe As List(Of TProcEvento)
        Private _procEventoNFeSpecified As Boolean
        Private _versao As TVerNFe
        Private _versaoSpecified As Boolean

        ''' <summary>
        ''' Creates both cancellation objects, the protocol object and the event list, and clears
        ''' all twelve flags, so none of these children appears in the output until its flag is set.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            ' Creating the child here means it is never Nothing on a fresh instance; whether it is
            ' written depends only on its flag.
            Me.retCancNFe_v200107 = New TRetCancNFe_v200107
            Me.retCancNFe = New TRetCancNFe
            ' On read, XmlSerializer assigns the protNFe object it parses and sets
            ' protNFeSpecified to True, so the flag tells whether the response really held a
            ' protocol.
            Me.protNFe = New TProtNFe
            ' As with protNFe in TRetConsReciNFe, deserialization appends to this pre-created
            ' list.
            Me.procEventoNFe = New List(Of TProcEvento)
            Me.tpAmbSpecified = False
            Me.verAplicSpecified = False
            Me.cStatSpecified = False
            Me.xMotivoSpecified = False
            Me.cUFSpecified = False
            Me.dhRecbtoSpecified = False
            Me.chNFeSpecified = False
            ' Clearing this flag is redundant with the Boolean default but keeps every flag
            ' visible in one place.
            Me.protNFeSpecified = False
            Me.retCancNFeSpecified = False
            Me.retCancNFe_v200107Specified = False
            Me.versaoSpecified = False
            Me.procEventoNFeSpecified = False
        End Sub

        Public Property tpAmb As TAmb
            Get
                Return Me._tpAmb
            End Get
            Set(value As TAmb)
                Me._tpAmb = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property tpAmbSpecified As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(value As Boolean)
                Me._tpAmbSpecified = value
            End Set
        End Property

        Public Property verAplic As String
            Get
                Return Me._verAplic
            End Get
            Set(value As String)
                Me._verAplic = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property verAplicSpecified As Boolean
            Get
                Return Me._verAplicSpecified
            End Get
            Set(value As Boolean)
                Me._verAplicSpecified = value
            End Set
        End Property

        Public Property cStat As String
            Get
                Return Me._cStat
            End Get
            Set(value As String)
                Me._cStat = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property cStatSpecified As Boolean
            Get
                Return Me._cStatSpecified
            End Get
            Set(value As Boolean)
                Me._cStatSpecified = value
            End Set
        End Property

        Public Property xMotivo As String
            Get
                Return Me._xMotivo
            End Get
            Set(value As String)
                Me._xMotivo = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property xMotivoSpecified As Boolean
            Get
                Return Me._xMotivoSpecified
            End Get
            Set(value As Boolean)
                Me._xMotivoSpecified = value
            End Set
        End Property

        Public Property cUF As TCodUfIBGE
            Get
                Return Me._cUF
            End Get
            Set(value As TCodUfIBGE)
                Me._cUF = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property cUFSpecified As Boolean
            Get
                Return Me._cUFSpecified
            End Get
            Set(value As Boolean)
                Me._cUFSpecified = value
            End Set
        End Property

        Public Property dhRecbto As String
            Get
                Return Me._dhRecbto
            End Get
            Set(value As String)
                Me._dhRecbto = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property dhRecbtoSpecified As Boolean
            Get
                Return Me._dhRecbtoSpecified
            End Get
            Set(value As Boolean)
                Me._dhRecbtoSpecified = value
            End Set
        End Property

        Public Property chNFe As String
            Get
                Return Me._chNFe
            End Get
            Set(value As String)
                Me._chNFe = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property chNFeSpecified As Boolean
            Get
                Return Me._chNFeSpecified
            End Get
            Set(value As Boolean)
                Me._chNFeSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Without XmlElement markup, the element name is taken from the property, protNFe.
        ''' </summary>
        Public Property protNFe As TProtNFe
            Get
                Return Me._protNFe
            End Get
            Set(value As TProtNFe)
                Me._protNFe = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property protNFeSpecified As Boolean
            Get
                Return Me._protNFeSpecified
            End Get
            Set(value As Boolean)
                Me._protNFeSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The element name starts with a capital R, and since XML names are case-sensitive, input
        ''' must use exactly RetCancNFe_v200107 for this property to fill.
        ''' </summary>
        <XmlElementAttribute("RetCancNFe_v200107")> _
        Public Property retCancNFe_v200107 As TRetCancNFe_v200107
            Get
                Return Me._retCancNFe_v200107
            End Get
            Set(value As TRetCancNFe_v200107)
                Me._retCancNFe_v200107 = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property retCancNFe_v200107Specified As Boolean
            Get
                Return Me._retCancNFe_v200107Specified
            End Get
            Set(value As Boolean)
                Me._retCancNFe_v200107Specified = value
            End Set
        End Property

        ''' <summary>
        ''' Explicitly named retCancNFe, so its lowercase name sets it apart from the
        ''' RetCancNFe_v200107 element above.
        ''' </summary>
        <XmlElementAttribute("retCancNFe")> _
        Public Property retCancNFe As TRetCancNFe
            Get
                Return Me._retCancNFe
            End Get
            Set(value As TRetCancNFe)
                Me._retCancNFe = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property retCancNFeSpecified As Boolean
            Get
                Return Me._retCancNFeSpecified
            End Get
            Set(value As Boolean)
                Me._retCancNFeSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Repeated procEventoNFe elements sit directly under the root, one per list entry, with no
        ''' wrapping element.
        ''' </summary>
        <XmlElementAttribute("procEventoNFe")> _
        Public Property procEventoNFe As List(Of TProcEvento)
            Get
                Return Me._procEventoNFe
            End Get
            Set(value As List(Of TProcEvento))
                Me._procEventoNFe = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property procEventoNFeSpecified As Boolean
            Get
                Return Me._procEventoNFeSpecified
            End Get
            Set(value As Boolean)
                Me._procEventoNFeSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Typed as TVerNFe and mapped as a child element named versao, matching TRetCancNFe rather
        ''' than the attribute form in the other two classes.
        ''' </summary>
        Public Property versao As TVerNFe
            Get
                Return Me._versao
            End Get
            Set(value As TVerNFe)
                Me._versao = value
            End Set
        End Property

        <XmlIgnoreAttribute()> _
        Public Property versaoSpecified As Boolean
            Get
                Return Me._versaoSpecified
            End Get
            Set(value As Boolean)
                Me._versaoSpecified = value
            End Set
        End Property
    End Class

End Namespace
