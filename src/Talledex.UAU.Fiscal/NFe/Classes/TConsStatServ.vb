' Models the consStatServ root element for XmlSerializer, with tpAmb, cUF and xServ children plus
' a versao token attribute. Each member has a Specified flag that decides whether XmlSerializer
' writes it, and that XmlSerializer sets to True when it reads the member. The constructor resets
' the three typed members to their type defaults and every flag to False. A new instance therefore
' produces a bare root until the caller assigns values and raises the matching flags.
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar

Namespace NFe.Classes

    '''<remarks/>
    <Global.System.Xml.Serialization.XmlRootAttribute("consStatServ", Namespace:="http://www.portalfiscal.inf.br/nfe", IsNullable:=False), _
     Global.System.Runtime.InteropServices.ComVisibleAttribute(False)> _
    Public Class TConsStatServ

        ''' <summary>
        ''' Written as a child element only while _tpAmbSpecified is True.
        ''' </summary>
        Private _tpAmb As TAmb

        Private _tpAmbSpecified As Boolean

        ''' <summary>
        ''' The constructor sets this to TCodUfIBGE's default value. cUFSpecified must be True
        ''' before it is written.
        ''' </summary>
        Private _cUF As TCodUfIBGE

        Private _cUFSpecified As Boolean

        Private _xServ As TConsStatServXServ

        Private _xServSpecified As Boolean

        ''' <summary>
        ''' Stored as a String rather than TVerNFe as in some sibling classes, so any text passes
        ''' through. The token data type maps it to xs:token.
        ''' </summary>
        Private _versao As String

        Private _versaoSpecified As Boolean

        ''' <summary>
        ''' Each value is set before its flag, but the order has no effect because the setters only
        ''' store the value.
        ''' </summary>
        Public Sub New()
            ' Assigning Nothing through a typed local gives TAmb's default value, the same as an
            ' untouched field, so this step and the two like it only make the starting state
            ' explicit.
            Dim amb As TAmb = Nothing
            Me.tpAmb = amb
            Me.tpAmbSpecified = False
            ' Same pattern as tpAmb: cUF starts at TCodUfIBGE's default value.
            Dim codUf As TCodUfIBGE = Nothing
            Me.cUF = codUf
            Me.cUFSpecified = False
            ' xServ likewise starts at the default value of TConsStatServXServ.
            Dim servico As TConsStatServXServ = Nothing
            Me.xServ = servico
            Me.xServSpecified = False
            ' versao is not reset here. As a String it starts as Nothing, and with versaoSpecified
            ' False no attribute is written.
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
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._tpAmbSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property cUF() As TCodUfIBGE
            Get
                Return Me._cUF
            End Get
            Set(ByVal value As TCodUfIBGE)
                Me._cUF = value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property cUFSpecified() As Boolean
            Get
                Return Me._cUFSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._cUFSpecified = value
            End Set
        End Property

        '''<remarks/>
        Public Property xServ() As TConsStatServXServ
            Get
                Return Me._xServ
            End Get
            Set(ByVal value As TConsStatServXServ)
                Me._xServ = value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property xServSpecified() As Boolean
            Get
                Return Me._xServSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._xServSpecified = value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")> _
        Public Property versao() As String
            Get
                Return Me._versao
            End Get
            Set(ByVal value As String)
                Me._versao = value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property versaoSpecified() As Boolean
            Get
                Return Me._versaoSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._versaoSpecified = value
            End Set
        End Property
    End Class

End Namespace
