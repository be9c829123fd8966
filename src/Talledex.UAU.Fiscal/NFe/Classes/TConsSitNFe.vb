' Models the consSitNFe root element, with tpAmb, xServ and chNFe children and a versao attribute,
' for writing and reading by XmlSerializer. Every serialized member has a companion Specified flag
' marked XmlIgnore. XmlSerializer writes the member only when its flag is True, and raises the
' flag when the member is found on reading. The constructor clears the four flags but assigns no
' values, so each field keeps its type default. Empresa_nf, Num_nf and EmpresaEscr_nf are excluded
' from the XML and exist only for code that handles the object in memory.
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar

Namespace NFe.Classes


    '''<remarks/>
    <Global.System.Xml.Serialization.XmlRootAttribute("consSitNFe", Namespace:="http://www.portalfiscal.inf.br/nfe", IsNullable:=False), _
     Global.System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class TConsSitNFe

        ''' <summary>
        ''' Left at the default value of TAmb because the constructor never assigns it. Only
        ''' tpAmbSpecified decides whether it is written.
        ''' </summary>
        Private _tpAmb As TAmb

        Private _tpAmbSpecified As Boolean

        ''' <summary>
        ''' Also never assigned by the constructor, so it holds the default value of
        ''' TConsSitNFeXServ until a caller sets it.
        ''' </summary>
        Private _xServ As TConsSitNFeXServ

        Private _xServSpecified As Boolean

        ''' <summary>
        ''' The text is stored as given, with no length or format check.
        ''' </summary>
        Private _chNFe As String

        ''' <summary>
        ''' When False, the chNFe element is omitted regardless of what _chNFe holds.
        ''' </summary>
        Private _chNFeSpecified As Boolean

        Private _versao As TVerNFe

        Private _versaoSpecified As Boolean

        ''' <summary>
        ''' XmlIgnore keeps this field and the two after it out of the XML in both directions.
        ''' </summary>
        Private _Empresa_nf As String

        Private _Num_nf As String

        Private _EmpresaEscr_nf As String

        ''' <summary>
        ''' Unlike several sibling message classes, no member is given an initial value here, so
        ''' chNFe stays Nothing until set.
        ''' </summary>
        Public Sub New()
            ' Clearing the flags means a new object serializes as an empty consSitNFe root until a
            ' caller enables each member.
            Me.tpAmbSpecified = False
            Me.xServSpecified = False
            Me.chNFeSpecified = False
            Me.versaoSpecified = False
        End Sub

        '''<remarks/>
        Public Property tpAmb() As TAmb
            Get
                Return Me._tpAmb
            End Get
            Set(ByVal value As TAmb)
                Me._tpAmb = value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpAmbSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property xServ() As TConsSitNFeXServ
            Get
                Return Me._xServ
            End Get
            Set(ByVal value As TConsSitNFeXServ)
                Me._xServ = value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property xServSpecified() As Boolean
            Get
                Return Me._xServSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._xServSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property chNFe() As String
            Get
                Return Me._chNFe
            End Get
            Set(ByVal value As String)
                Me._chNFe = value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property chNFeSpecified() As Boolean
            Get
                Return Me._chNFeSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._chNFeSpecified = value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property versao() As TVerNFe
            Get
                Return Me._versao
            End Get
            Set(ByVal value As TVerNFe)
                Me._versao = value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property versaoSpecified() As Boolean
            Get
                Return Me._versaoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._versaoSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Because of XmlIgnore, a deserialized object has this as Nothing until code assigns it.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property Empresa_nf As String
            Get
                Return _Empresa_nf
            End Get
            Set(value As String)
                _Empresa_nf = value
            End Set
        End Property

        ''' <summary>
        ''' Like Empresa_nf, this value is never read from or written to the XML.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property Num_nf As String
            Get
                Return _Num_nf
            End Get
            Set(value As String)
                _Num_nf = value
            End Set
        End Property

        ''' <summary>
        ''' Same handling as the two properties above: kept only in memory.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property EmpresaEscr_nf As String
            Get
                Return _EmpresaEscr_nf
            End Get
            Set(value As String)
                _EmpresaEscr_nf = value
            End Set
        End Property
    End Class

End Namespace
