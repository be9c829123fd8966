' Plain data classes that XmlSerializer maps to and from XML in the MDFe namespace. TConsReciMDFe
' and TRetConsReciMDFe are root elements. TRetConsReciMDFe holds a TProtMDFe, which in turn holds
' a TProtMDFeInfProt, a TProtMDFeInfFisco and a signature. Each member is paired with an
' XSpecified Boolean: the serializer reads it to decide whether to write the member, and sets it
' to True when it reads that member. The parameterless constructor clears every flag and
' New(specified) sets all of them to one value, so a caller building XML must raise the flags of
' the members it wants written before serializing.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.ComponentModel

Namespace MDFe.Comunicacao.Classes.v3_0_0.ConsultaManifesto


    ''' <summary>
    ''' Root type written and read as the consReciMDFe element. If an object built with New() is
    ''' serialized with no flags raised, the result is an empty consReciMDFe element with no versao
    ''' attribute, because versao is also guarded by its flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe"),  _
     System.Xml.Serialization.XmlRootAttribute("consReciMDFe", [Namespace]:="http://www.portalfiscal.inf.br/mdfe", IsNullable:=false)>  _
    Public Class TConsReciMDFe
        Inherits Object

        ''' <summary>
        ''' Enum backing field; left unassigned it holds the enum's zero value, and only
        ''' tpAmbSpecified staying False keeps that default out of the XML.
        ''' </summary>
        Private _tpAmb As Enumeradores.TAmb

        Private _tpAmbSpecified As Boolean

        Private _nRec As String

        Private _nRecSpecified As Boolean

        Private _versao As String

        Private _versaoSpecified As Boolean

        ''' <summary>
        ''' XmlSerializer uses this constructor when reading, so a freshly read object starts with
        ''' every flag False and only members present in the XML end up True. For example, XML
        ''' holding tpAmb and versao but no nRec leaves nRecSpecified False and nRec Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpAmbSpecified = false
            Me.nRecSpecified = false
            Me.versaoSpecified = false
        End Sub

        ''' <summary>
        ''' New(True) marks all three members for output in one call, and New(False) behaves like
        ''' New(). No values are assigned here, so tpAmb, nRec and versao must still be set before
        ''' serializing.
        ''' </summary>
        Public Sub New(Byval specified as boolean)
            MyBase.New()
            Me.tpAmbSpecified = specified
            Me.nRecSpecified = specified
            Me.versaoSpecified = specified
        End Sub

        ''' <summary>
        ''' Written as a child element named tpAmb, but only while tpAmbSpecified is True.
        ''' </summary>
        Public Property tpAmb() As Enumeradores.TAmb
            Get
                Return Me._tpAmb
            End Get
            Set
                Me._tpAmb = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer still finds it by the
        ''' Specified suffix on the name and uses it to decide whether tpAmb is written; every other
        ''' flag in this file follows the same pattern.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set
                Me._tpAmbSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text, so leading zeros or any other formatting are written and read back
        ''' unchanged; nothing here checks its length or content.
        ''' </summary>
        Public Property nRec() As String
            Get
                Return Me._nRec
            End Get
            Set
                Me._nRec = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nRecSpecified() As Boolean
            Get
                Return Me._nRecSpecified
            End Get
            Set
                Me._nRecSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Written as an attribute on the root element rather than as a child element, and still
        ''' only when versaoSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me._versao
            End Get
            Set
                Me._versao = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property versaoSpecified() As Boolean
            Get
                Return Me._versaoSpecified
            End Get
            Set
                Me._versaoSpecified = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Nested type with no XmlRoot, used as the protMDFe member of TRetConsReciMDFe, so its element
    ''' name comes from that member. Three of its four members are objects rather than scalars.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
    Public Class TProtMDFe
        Inherits Object

        Private _infProt As TProtMDFeInfProt

        Private _infProtSpecified As Boolean

        Private _infFisco As TProtMDFeInfFisco

        Private _infFiscoSpecified As Boolean

        ''' <summary>
        ''' Backing field for the signature object; it stays Nothing until a caller assigns it or
        ''' the serializer reads a Signature element.
        ''' </summary>
        Private _Signature As Certificado.SignatureType

        Private _SignatureSpecified As Boolean

        Private _versao As String

        Private _versaoSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.infProtSpecified = false
            Me.infFiscoSpecified = false
            Me.SignatureSpecified = false
            Me.versaoSpecified = false
        End Sub

        ''' <summary>
        ''' Raises or clears all four flags, but creates no objects: infProt, infFisco and Signature
        ''' stay Nothing until they are assigned.
        ''' </summary>
        Public Sub New(Byval specified as boolean)
            MyBase.New()
            Me.infProtSpecified = specified
            Me.infFiscoSpecified = specified
            Me.SignatureSpecified = specified
            Me.versaoSpecified = specified
        End Sub

        ''' <summary>
        ''' Holds a TProtMDFeInfProt whose flags are separate from this one. Raising
        ''' infProtSpecified here does not raise any flag inside that object, and each member there
        ''' still needs its own flag.
        ''' </summary>
        Public Property infProt() As TProtMDFeInfProt
            Get
                Return Me._infProt
            End Get
            Set
                Me._infProt = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property infProtSpecified() As Boolean
            Get
                Return Me._infProtSpecified
            End Get
            Set
                Me._infProtSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Same pattern as infProt: the TProtMDFeInfFisco instance and its two inner flags are set
        ''' independently of infFiscoSpecified.
        ''' </summary>
        Public Property infFisco() As TProtMDFeInfFisco
            Get
                Return Me._infFisco
            End Get
            Set
                Me._infFisco = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property infFiscoSpecified() As Boolean
            Get
                Return Me._infFiscoSpecified
            End Get
            Set
                Me._infFiscoSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' The Signature element is placed in the XML digital signature namespace instead of the
        ''' MDFe namespace, and on reading it is matched only in that namespace.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
        Public Property Signature() As Certificado.SignatureType
            Get
                Return Me._Signature
            End Get
            Set
                Me._Signature = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property SignatureSpecified() As Boolean
            Get
                Return Me._SignatureSpecified
            End Get
            Set
                Me._SignatureSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' As in TConsReciMDFe, written as an attribute of this element and guarded by
        ''' versaoSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me._versao
            End Get
            Set
                Me._versao = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property versaoSpecified() As Boolean
            Get
                Return Me._versaoSpecified
            End Get
            Set
                Me._versaoSpecified = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' AnonymousType True means the schema gives this type no name of its own; here it is reached
    ''' only through the infFisco member of TProtMDFe. Both of its members are strings guarded by
    ''' their flags.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
    Public Class TProtMDFeInfFisco
        Inherits Object

        Private _cMsg As String

        Private _cMsgSpecified As Boolean

        Private _xMsg As String

        Private _xMsgSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.cMsgSpecified = false
            Me.xMsgSpecified = false
        End Sub

        ''' <summary>
        ''' Sets the flags for cMsg and xMsg together; the strings themselves still have to be
        ''' assigned.
        ''' </summary>
        Public Sub New(Byval specified as boolean)
            MyBase.New()
            Me.cMsgSpecified = specified
            Me.xMsgSpecified = specified
        End Sub

        ''' <summary>
        ''' Kept as text with no format check, so any value read from the XML is stored exactly as
        ''' written.
        ''' </summary>
        Public Property cMsg() As String
            Get
                Return Me._cMsg
            End Get
            Set
                Me._cMsg = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property cMsgSpecified() As Boolean
            Get
                Return Me._cMsgSpecified
            End Get
            Set
                Me._cMsgSpecified = Value
            End Set
        End Property

        Public Property xMsg() As String
            Get
                Return Me._xMsg
            End Get
            Set
                Me._xMsg = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property xMsgSpecified() As Boolean
            Get
                Return Me._xMsgSpecified
            End Get
            Set
                Me._xMsgSpecified = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Anonymous type reached through TProtMDFe.infProt, holding nine members, each with its own
    ''' flag. After reading through New(), a flag shows whether its element was present. For the
    ''' value-typed tpAmb and dhRecbto, the flag is the only way to tell a missing element from a
    ''' default value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.portalfiscal.inf.br/mdfe")>  _
    Public Class TProtMDFeInfProt
        Inherits Object

        Private _tpAmb As Enumeradores.TAmb

        Private _tpAmbSpecified As Boolean

        Private _verAplic As String

        Private _verAplicSpecified As Boolean

        Private _chMDFe As String

        Private _chMDFeSpecified As Boolean

        ''' <summary>
        ''' Date is a value type, so with nothing assigned this field holds Date.MinValue. If
        ''' dhRecbtoSpecified were True, that default would be written as if it were a real
        ''' timestamp.
        ''' </summary>
        Private _dhRecbto As Date

        Private _dhRecbtoSpecified As Boolean

        Private _nProt As String

        Private _nProtSpecified As Boolean

        ''' <summary>
        ''' Raw bytes in memory; the base64 form exists only in the XML text.
        ''' </summary>
        Private _digVal() As Byte

        Private _digValSpecified As Boolean

        Private _cStat As String

        Private _cStatSpecified As Boolean

        Private _xMotivo As String

        Private _xMotivoSpecified As Boolean

        Private _Id As String

        Private _IdSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.tpAmbSpecified = false
            Me.verAplicSpecified = false
            Me.chMDFeSpecified = false
            Me.dhRecbtoSpecified = false
            Me.nProtSpecified = false
            Me.digValSpecified = false
            Me.cStatSpecified = false
            Me.xMotivoSpecified = false
            Me.IdSpecified = false
        End Sub

        ''' <summary>
        ''' New(True) raises all nine flags, including those for tpAmb and dhRecbto. Their default
        ''' values would then be written unless real values are assigned first.
        ''' </summary>
        Public Sub New(Byval specified as boolean)
            MyBase.New()
            Me.tpAmbSpecified = specified
            Me.verAplicSpecified = specified
            Me.chMDFeSpecified = specified
            Me.dhRecbtoSpecified = specified
            Me.nProtSpecified = specified
            Me.digValSpecified = specified
            Me.cStatSpecified = specified
            Me.xMotivoSpecified = specified
            Me.IdSpecified = specified
        End Sub

        Public Property tpAmb() As Enumeradores.TAmb
            Get
                Return Me._tpAmb
            End Get
            Set
                Me._tpAmb = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set
                Me._tpAmbSpecified = Value
            End Set
        End Property

        Public Property verAplic() As String
            Get
                Return Me._verAplic
            End Get
            Set
                Me._verAplic = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property verAplicSpecified() As Boolean
            Get
                Return Me._verAplicSpecified
            End Get
            Set
                Me._verAplicSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Stored as plain text; this class does not check its length, digits or any check digit.
        ''' </summary>
        Public Property chMDFe() As String
            Get
                Return Me._chMDFe
            End Get
            Set
                Me._chMDFe = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property chMDFeSpecified() As Boolean
            Get
                Return Me._chMDFeSpecified
            End Get
            Set
                Me._chMDFeSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as xs:dateTime text through XmlSerializer's default handling of Date. The
        ''' time zone part of that text depends on the Kind of the assigned value.
        ''' </summary>
        Public Property dhRecbto() As Date
            Get
                Return Me._dhRecbto
            End Get
            Set
                Me._dhRecbto = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dhRecbtoSpecified() As Boolean
            Get
                Return Me._dhRecbtoSpecified
            End Get
            Set
                Me._dhRecbtoSpecified = Value
            End Set
        End Property

        Public Property nProt() As String
            Get
                Return Me._nProt
            End Get
            Set
                Me._nProt = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nProtSpecified() As Boolean
            Get
                Return Me._nProtSpecified
            End Get
            Set
                Me._nProtSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' DataType base64Binary makes the serializer write the byte array as base64 text, and
        ''' decode that text back into bytes when reading.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property digVal() As Byte()
            Get
                Return Me._digVal
            End Get
            Set
                Me._digVal = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property digValSpecified() As Boolean
            Get
                Return Me._digValSpecified
            End Get
            Set
                Me._digValSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Kept as a string, so callers must compare it as text, and a value with leading zeros is
        ''' kept exactly as it appeared.
        ''' </summary>
        Public Property cStat() As String
            Get
                Return Me._cStat
            End Get
            Set
                Me._cStat = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property cStatSpecified() As Boolean
            Get
                Return Me._cStatSpecified
            End Get
            Set
                Me._cStatSpecified = Value
            End Set
        End Property

        Public Property xMotivo() As String
            Get
                Return Me._xMotivo
            End Get
            Set
                Me._xMotivo = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property xMotivoSpecified() As Boolean
            Get
                Return Me._xMotivoSpecified
            End Get
            Set
                Me._xMotivoSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Written as the Id attribute of the infProt element with the XML ID data type, and
        ''' guarded by IdSpecified like the other members.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
        Public Property Id() As String
            Get
                Return Me._Id
            End Get
            Set
                Me._Id = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property IdSpecified() As Boolean
            Get
                Return Me._IdSpecified
            End Get
            Set
                Me._IdSpecified = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Second root type, written and read as the retConsReciMDFe element. Besides its own scalar
    ''' members it nests one TProtMDFe in protMDFe, which nests infProt, infFisco and Signature;
    ''' each level keeps its own Specified flags.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe"),  _
     System.Xml.Serialization.XmlRootAttribute("retConsReciMDFe", [Namespace]:="http://www.portalfiscal.inf.br/mdfe", IsNullable:=false)>  _
    Public Class TRetConsReciMDFe
        Inherits Object

        Private _tpAmb As Enumeradores.TAmb

        Private _tpAmbSpecified As Boolean

        Private _verAplic As String

        Private _verAplicSpecified As Boolean

        Private _nRec As String

        Private _nRecSpecified As Boolean

        Private _cStat As String

        Private _cStatSpecified As Boolean

        Private _xMotivo As String

        Private _xMotivoSpecified As Boolean

        Private _cUF As Enumeradores.TCodUfIBGE

        Private _cUFSpecified As Boolean

        ''' <summary>
        ''' Reference to the nested TProtMDFe; Nothing until it is assigned or read.
        ''' </summary>
        Private _protMDFe As TProtMDFe

        Private _protMDFeSpecified As Boolean

        Private _versao As String

        Private _versaoSpecified As Boolean

        Public Sub New()
            MyBase.New()
            Me.tpAmbSpecified = false
            Me.verAplicSpecified = false
            Me.nRecSpecified = false
            Me.cStatSpecified = false
            Me.xMotivoSpecified = false
            Me.cUFSpecified = false
            Me.protMDFeSpecified = false
            Me.versaoSpecified = false
        End Sub

        ''' <summary>
        ''' New(True) raises all eight flags of this object only. The nested TProtMDFe is not
        ''' created here and keeps its own flags.
        ''' </summary>
        Public Sub New(Byval specified as boolean)
            MyBase.New()
            Me.tpAmbSpecified = specified
            Me.verAplicSpecified = specified
            Me.nRecSpecified = specified
            Me.cStatSpecified = specified
            Me.xMotivoSpecified = specified
            Me.cUFSpecified = specified
            Me.protMDFeSpecified = specified
            Me.versaoSpecified = specified
        End Sub

        Public Property tpAmb() As Enumeradores.TAmb
            Get
                Return Me._tpAmb
            End Get
            Set
                Me._tpAmb = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set
                Me._tpAmbSpecified = Value
            End Set
        End Property

        Public Property verAplic() As String
            Get
                Return Me._verAplic
            End Get
            Set
                Me._verAplic = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property verAplicSpecified() As Boolean
            Get
                Return Me._verAplicSpecified
            End Get
            Set
                Me._verAplicSpecified = Value
            End Set
        End Property

        Public Property nRec() As String
            Get
                Return Me._nRec
            End Get
            Set
                Me._nRec = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nRecSpecified() As Boolean
            Get
                Return Me._nRecSpecified
            End Get
            Set
                Me._nRecSpecified = Value
            End Set
        End Property

        Public Property cStat() As String
            Get
                Return Me._cStat
            End Get
            Set
                Me._cStat = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property cStatSpecified() As Boolean
            Get
                Return Me._cStatSpecified
            End Get
            Set
                Me._cStatSpecified = Value
            End Set
        End Property

        Public Property xMotivo() As String
            Get
                Return Me._xMotivo
            End Get
            Set
                Me._xMotivo = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property xMotivoSpecified() As Boolean
            Get
                Return Me._xMotivoSpecified
            End Get
            Set
                Me._xMotivoSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Enum member; like tpAmb, its zero default is written only if cUFSpecified is True.
        ''' </summary>
        Public Property cUF() As Enumeradores.TCodUfIBGE
            Get
                Return Me._cUF
            End Get
            Set
                Me._cUF = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property cUFSpecified() As Boolean
            Get
                Return Me._cUFSpecified
            End Get
            Set
                Me._cUFSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' When reading, the serializer creates this object with TProtMDFe's parameterless
        ''' constructor, so its flags also start False and are raised one by one as members are
        ''' found.
        ''' </summary>
        Public Property protMDFe() As TProtMDFe
            Get
                Return Me._protMDFe
            End Get
            Set
                Me._protMDFe = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property protMDFeSpecified() As Boolean
            Get
                Return Me._protMDFeSpecified
            End Get
            Set
                Me._protMDFeSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Attribute on the retConsReciMDFe root, written only while versaoSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me._versao
            End Get
            Set
                Me._versao = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property versaoSpecified() As Boolean
            Get
                Return Me._versaoSpecified
            End Get
            Set
                Me._versaoSpecified = Value
            End Set
        End Property
    End Class
End Namespace
