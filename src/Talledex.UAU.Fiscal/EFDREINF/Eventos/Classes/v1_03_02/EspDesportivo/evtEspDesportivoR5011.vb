' Two plain data classes that XmlSerializer maps to and from XML: an event-identification block
' and a block of amount, process and code fields. Each value is stored in a private field and
' paired with a Boolean …Specified flag. XmlSerializer reads that flag to decide whether to write
' the element, and sets it when the element is read back. The constructors clear every flag, so a
' new instance serializes with none of its optional elements. Callers must set each value and then
' its flag to True for it to appear in the output.
Imports System.Xml.Serialization

Namespace EFDREINF.Eventos.Classes.v1_03_02.EspDesportivo
''' <summary>
''' Identification block of the event: one optional element per property, each gated by its own
''' Specified flag.
''' </summary>
<Serializable(),
System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class ReinfEvtEspDesportivoIdeEvento
    Inherits Object

    ''' <summary>
    ''' Byte limits the value to 0–255 at compile and run time, so an out-of-range code cannot be
    ''' stored, only truncated or rejected by the caller's conversion.
    ''' </summary>
    Private _indRetif As Byte

    Private _nrRecibo As String

    ''' <summary>
    ''' Until assigned this holds the default Date value; with dtApuracaoSpecified left False that
    ''' default never reaches the XML.
    ''' </summary>
    Private _dtApuracao As Date

    Private _tpAmb As Byte

    Private _procEmi As Byte

    Private _verProc As String

    ''' <summary>
    ''' The six flags below mirror the six value fields one to one; a value without its flag set to
    ''' True is silently dropped on serialization.
    ''' </summary>
    Private _indRetifSpecified As Boolean

    Private _nrReciboSpecified As Boolean

    Private _dtApuracaoSpecified As Boolean

    Private _tpAmbSpecified As Boolean

    Private _procEmiSpecified As Boolean

    Private _verProcSpecified As Boolean

    ''' <summary>
    ''' The assignments only restate the Boolean default False, making explicit that a fresh object
    ''' emits an empty identification block.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._indRetifSpecified = False
        Me._nrReciboSpecified = False
        Me._dtApuracaoSpecified = False
        Me._tpAmbSpecified = False
        Me._procEmiSpecified = False
        Me._verProcSpecified = False
    End Sub

    ''' <summary>
    ''' Setting this value does not touch indRetifSpecified, so assigning 1 alone still yields no
    ''' indRetif element until the flag is set too.
    ''' </summary>
    Public Property indRetif() As Byte
        Get
            Return Me._indRetif
        End Get
        Set(ByVal value As Byte)
            Me._indRetif = value
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer treats a public Boolean named &lt;member&gt;Specified as the presence switch
    ''' for that member; XmlIgnore keeps the switch itself out of the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property indRetifSpecified() As Boolean
        Get
            Return Me._indRetifSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._indRetifSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' A Nothing string is omitted by the serializer even when nrReciboSpecified is True, so both a
    ''' value and the flag are needed for output.
    ''' </summary>
    Public Property nrRecibo() As String
        Get
            Return Me._nrRecibo
        End Get
        Set(ByVal value As String)
            Me._nrRecibo = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property nrReciboSpecified() As Boolean
        Get
            Return Me._nrReciboSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._nrReciboSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' DataType date makes the serializer write only the calendar date in xs:date form, dropping
    ''' any time part held in the Date value.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
    Public Property dtApuracao() As Date
        Get
            Return Me._dtApuracao
        End Get
        Set(ByVal value As Date)
            Me._dtApuracao = value
        End Set
    End Property

    ''' <summary>
    ''' On deserialization the serializer sets this to True when the dtApuracao element is present,
    ''' which lets readers tell a real value from the default Date.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property dtApuracaoSpecified() As Boolean
        Get
            Return Me._dtApuracaoSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._dtApuracaoSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Same Byte range and flag rule as indRetif; the serializer writes the number in decimal text.
    ''' </summary>
    Public Property tpAmb() As Byte
        Get
            Return Me._tpAmb
        End Get
        Set(ByVal value As Byte)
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

    ''' <summary>
    ''' Independent of tpAmb: each of these Byte codes is written only when its own flag is True.
    ''' </summary>
    Public Property procEmi() As Byte
        Get
            Return Me._procEmi
        End Get
        Set(ByVal value As Byte)
            Me._procEmi = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property procEmiSpecified() As Boolean
        Get
            Return Me._procEmiSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._procEmiSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Free text copied verbatim into the element; no length or format check is made here.
    ''' </summary>
    Public Property verProc() As String
        Get
            Return Me._verProc
        End Get
        Set(ByVal value As String)
            Me._verProc = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property verProcSpecified() As Boolean
        Get
            Return Me._verProcSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._verProcSpecified = value
        End Set
    End Property
End Class


''' <summary>
''' Block of amounts, a process reference, a numeric code and a text code, all optional and each
''' switched on by its own Specified flag.
''' </summary>
<Serializable(),
System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),
System.ComponentModel.DesignerCategoryAttribute("code")>
Public Class ReinfEvtEspDesportivoIdeContriIdeEstabReceitaTotal
    Inherits Object

    ''' <summary>
    ''' Amounts are kept as String, so the serializer writes exactly the characters given; decimal
    ''' separator and precision are the caller's responsibility.
    ''' </summary>
    Private _vlrReceitaTotal As String

    Private _vlrCP As String

    Private _vlrCPSusp As String

    Private _tpProcesso As Byte

    Private _nrProcesso As String

    ''' <summary>
    ''' ULong allows any non-negative 64-bit code; negative values cannot be stored.
    ''' </summary>
    Private _codSusp As ULong

    Private _vlrReceitaClubes As String

    Private _vlrRetParc As String

    Private _codAnaCont As String

    Private _vlrReceitaTotalSpecified As Boolean

    Private _vlrCPSpecified As Boolean

    Private _vlrCPSuspSpecified As Boolean

    Private _tpProcessoSpecified As Boolean

    Private _nrProcessoSpecified As Boolean

    Private _codSuspSpecified As Boolean

    Private _vlrReceitaClubesSpecified As Boolean

    Private _vlrRetParcSpecified As Boolean

    Private _codAnaContSpecified As Boolean

    ''' <summary>
    ''' Clears all nine flags so a new block starts with no elements selected for output.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._vlrReceitaTotalSpecified = False
        Me._vlrCPSpecified = False
        Me._vlrCPSuspSpecified = False
        Me._tpProcessoSpecified = False
        Me._nrProcessoSpecified = False
        Me._codSuspSpecified = False
        Me._vlrReceitaClubesSpecified = False
        Me._vlrRetParcSpecified = False
        Me._codAnaContSpecified = False
    End Sub

    ''' <summary>
    ''' Assigning, for example, a text amount here has no effect on output until
    ''' vlrReceitaTotalSpecified is also set to True.
    ''' </summary>
    Public Property vlrReceitaTotal() As String
        Get
            Return Me._vlrReceitaTotal
        End Get
        Set(ByVal value As String)
            Me._vlrReceitaTotal = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vlrReceitaTotalSpecified() As Boolean
        Get
            Return Me._vlrReceitaTotalSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vlrReceitaTotalSpecified = value
        End Set
    End Property

    Public Property vlrCP() As String
        Get
            Return Me._vlrCP
        End Get
        Set(ByVal value As String)
            Me._vlrCP = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vlrCPSpecified() As Boolean
        Get
            Return Me._vlrCPSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vlrCPSpecified = value
        End Set
    End Property

    Public Property vlrCPSusp() As String
        Get
            Return Me._vlrCPSusp
        End Get
        Set(ByVal value As String)
            Me._vlrCPSusp = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vlrCPSuspSpecified() As Boolean
        Get
            Return Me._vlrCPSuspSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vlrCPSuspSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Byte code paired with nrProcesso; the class does not enforce that both are set together.
    ''' </summary>
    Public Property tpProcesso() As Byte
        Get
            Return Me._tpProcesso
        End Get
        Set(ByVal value As Byte)
            Me._tpProcesso = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tpProcessoSpecified() As Boolean
        Get
            Return Me._tpProcessoSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._tpProcessoSpecified = value
        End Set
    End Property

    Public Property nrProcesso() As String
        Get
            Return Me._nrProcesso
        End Get
        Set(ByVal value As String)
            Me._nrProcesso = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property nrProcessoSpecified() As Boolean
        Get
            Return Me._nrProcessoSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._nrProcessoSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Zero is a storable code, so only codSuspSpecified, not the value, shows whether a code was
    ''' supplied.
    ''' </summary>
    Public Property codSusp() As ULong
        Get
            Return Me._codSusp
        End Get
        Set(ByVal value As ULong)
            Me._codSusp = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property codSuspSpecified() As Boolean
        Get
            Return Me._codSuspSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._codSuspSpecified = value
        End Set
    End Property

    Public Property vlrReceitaClubes() As String
        Get
            Return Me._vlrReceitaClubes
        End Get
        Set(ByVal value As String)
            Me._vlrReceitaClubes = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vlrReceitaClubesSpecified() As Boolean
        Get
            Return Me._vlrReceitaClubesSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vlrReceitaClubesSpecified = value
        End Set
    End Property

    Public Property vlrRetParc() As String
        Get
            Return Me._vlrRetParc
        End Get
        Set(ByVal value As String)
            Me._vlrRetParc = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property vlrRetParcSpecified() As Boolean
        Get
            Return Me._vlrRetParcSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._vlrRetParcSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Last optional element of the block; like the others it is emitted only with
    ''' codAnaContSpecified True and a non-Nothing value.
    ''' </summary>
    Public Property codAnaCont() As String
        Get
            Return Me._codAnaCont
        End Get
        Set(ByVal value As String)
            Me._codAnaCont = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property codAnaContSpecified() As Boolean
        Get
            Return Me._codAnaContSpecified
        End Get
        Set(ByVal value As Boolean)
            Me._codAnaContSpecified = value
        End Set
    End Property
End Class

End Namespace
