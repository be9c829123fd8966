' Maps the information block of an event result for XmlSerializer: twelve values, eleven written
' as child elements and Id as an attribute. Each value has an XmlIgnore'd Specified flag that
' decides whether the serializer writes it, and the serializer sets that flag True for each
' element it reads. Code consuming a deserialized result can therefore check flags such as
' cStatSpecified or nProtSpecified to see which fields the XML actually carried.
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar

Namespace CTe.Classes.Serializar

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"), _
     System.SerializableAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.portalfiscal.inf.br/cte", IsNullable:=True)> _
    Public Class TretEventoInfEventoCTe

        Private _tpAmb As TAmb

        Private _tpAmbSpecified As Boolean

        Private _verAplic As String

        Private _verAplicSpecified As Boolean

        Private _cOrgao As TCOrgaoIBGE

        Private _cOrgaoSpecified As Boolean

        Private _cStat As String

        Private _cStatSpecified As Boolean

        Private _xMotivo As String

        Private _xMotivoSpecified As Boolean

        Private _chCTe As String

        Private _chCTeSpecified As Boolean

        Private _tpEvento As String

        Private _tpEventoSpecified As Boolean

        Private _xEvento As String

        Private _xEventoSpecified As Boolean

        Private _nSeqEvento As String

        Private _nSeqEventoSpecified As Boolean

        Private _dhRegEvento As String

        Private _dhRegEventoSpecified As Boolean

        Private _nProt As String

        Private _nProtSpecified As Boolean

        Private _Id As String

        Private _IdSpecified As Boolean

        ''' <summary>
        ''' Only the flags are set, and every String stays Nothing. Because all flags start False, a
        ''' new instance serializes with no children and no Id, and a field assigned without its
        ''' flag is silently dropped.
        ''' </summary>
        Public Sub New()
            Me.tpAmbSpecified = False
            Me.verAplicSpecified = False
            Me.cOrgaoSpecified = False
            Me.cStatSpecified = False
            Me.xMotivoSpecified = False
            Me.chCTeSpecified = False
            Me.tpEventoSpecified = False
            Me.xEventoSpecified = False
            Me.nSeqEventoSpecified = False
            Me.dhRegEventoSpecified = False
            Me.nProtSpecified = False
            Me.IdSpecified = False
        End Sub

        ''' <summary>
        ''' Typed with TAmb rather than String; whatever it holds, only tpAmbSpecified decides
        ''' whether its value reaches the XML. No Order is given on any member, so the written
        ''' element sequence comes from how the serializer enumerates the properties, and reordering
        ''' the declarations can change the output.
        ''' </summary>
        Public Property tpAmb() As TAmb
            Get
                Return Me._tpAmb
            End Get
            Set(ByVal value As TAmb)
                Me._tpAmb = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpAmbSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' As with the other String members, an empty string with the flag True still writes an
        ''' empty element, while Nothing with the flag True writes none.
        ''' </summary>
        Public Property verAplic() As String
            Get
                Return Me._verAplic
            End Get
            Set(ByVal value As String)
                Me._verAplic = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property verAplicSpecified() As Boolean
            Get
                Return Me._verAplicSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._verAplicSpecified = value
            End Set
        End Property

        Public Property cOrgao() As TCOrgaoIBGE
            Get
                Return Me._cOrgao
            End Get
            Set(ByVal value As TCOrgaoIBGE)
                Me._cOrgao = value
            End Set
        End Property

        ''' <summary>
        ''' Setting this False after reading drops cOrgao from any rewrite of this object, even
        ''' though the value is still held.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property cOrgaoSpecified() As Boolean
            Get
                Return Me._cOrgaoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cOrgaoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Kept as text, so a value such as "007" keeps its leading zeros through a read and write,
        ''' and any comparison against it is a string comparison.
        ''' </summary>
        Public Property cStat() As String
            Get
                Return Me._cStat
            End Get
            Set(ByVal value As String)
                Me._cStat = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property cStatSpecified() As Boolean
            Get
                Return Me._cStatSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cStatSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Free text written as given; the serializer escapes XML special characters itself, so
        ''' callers pass it unescaped.
        ''' </summary>
        Public Property xMotivo() As String
            Get
                Return Me._xMotivo
            End Get
            Set(ByVal value As String)
                Me._xMotivo = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property xMotivoSpecified() As Boolean
            Get
                Return Me._xMotivoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._xMotivoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' No length or digit check happens here; whatever string is read is handed back unchanged.
        ''' </summary>
        Public Property chCTe() As String
            Get
                Return Me._chCTe
            End Get
            Set(ByVal value As String)
                Me._chCTe = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property chCTeSpecified() As Boolean
            Get
                Return Me._chCTeSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._chCTeSpecified = value
            End Set
        End Property

        Public Property tpEvento() As String
            Get
                Return Me._tpEvento
            End Get
            Set(ByVal value As String)
                Me._tpEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpEventoSpecified() As Boolean
            Get
                Return Me._tpEventoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpEventoSpecified = value
            End Set
        End Property

        Public Property xEvento() As String
            Get
                Return Me._xEvento
            End Get
            Set(ByVal value As String)
                Me._xEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property xEventoSpecified() As Boolean
            Get
                Return Me._xEventoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._xEventoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Held as a string, so any padding is kept exactly as read; for example "01" stays "01"
        ''' rather than becoming 1.
        ''' </summary>
        Public Property nSeqEvento() As String
            Get
                Return Me._nSeqEvento
            End Get
            Set(ByVal value As String)
                Me._nSeqEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nSeqEventoSpecified() As Boolean
            Get
                Return Me._nSeqEventoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nSeqEventoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' A plain string rather than a date, so no parsing or time zone conversion happens on
        ''' read; callers that need a DateTime must parse it themselves.
        ''' </summary>
        Public Property dhRegEvento() As String
            Get
                Return Me._dhRegEvento
            End Get
            Set(ByVal value As String)
                Me._dhRegEvento = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property dhRegEventoSpecified() As Boolean
            Get
                Return Me._dhRegEventoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._dhRegEventoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' On reading, nProtSpecified is True only if the element was present, which separates a
        ''' result that carries this value from one that does not.
        ''' </summary>
        Public Property nProt() As String
            Get
                Return Me._nProt
            End Get
            Set(ByVal value As String)
                Me._nProt = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nProtSpecified() As Boolean
            Get
                Return Me._nProtSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._nProtSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as an xs:ID-typed attribute on the block's element, not as a child, and only
        ''' when IdSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")> _
        Public Property Id() As String
            Get
                Return Me._Id
            End Get
            Set(ByVal value As String)
                Me._Id = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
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
