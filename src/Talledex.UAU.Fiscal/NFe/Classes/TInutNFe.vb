' Models the inutNFe root element for XmlSerializer, with an infInut child and a versao token
' attribute. The constructor creates an empty TInutNFeInfInut and clears both Specified flags. The
' child therefore exists in memory but is omitted from the output until infInutSpecified is True.
' On reading, XmlSerializer sets each flag to True when its member is present.
Imports Talledex.UAU.Fiscal.NFe.Classes.Serializar

Namespace NFe.Classes
    <Global.System.Xml.Serialization.XmlRootAttribute("inutNFe", Namespace:="http://www.portalfiscal.inf.br/nfe", IsNullable:=False),
     Global.System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class TInutNFe

        ''' <summary>
        ''' Never Nothing on a new object, so its members can be filled directly.
        ''' </summary>
        Private _infInut As TInutNFeInfInut

        Private _infInutSpecified As Boolean

        ''' <summary>
        ''' Kept as a String, so the attribute text is written exactly as assigned.
        ''' </summary>
        Private _versao As String

        Private _versaoSpecified As Boolean

        ''' <summary>
        ''' Both flags start False. Until they are raised, serialization yields a bare inutNFe root.
        ''' </summary>
        Public Sub New()
            ' Creating the child here saves callers from allocating it before setting its members.
            Me.infInut = New TInutNFeInfInut
            Me.infInutSpecified = False
            Me.versaoSpecified = False
        End Sub

        '''<remarks/>
        Public Property infInut() As TInutNFeInfInut
            Get
                Return Me._infInut
            End Get
            Set(ByVal value As TInutNFeInfInut)
                Me._infInut = value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property infInutSpecified() As Boolean
            Get
                Return Me._infInutSpecified
            End Get
            Set(ByVal value As Boolean)
                Me._infInutSpecified = value
            End Set
        End Property

        '''<remarks/>
        <Global.System.Xml.Serialization.XmlAttributeAttribute(DataType:="token")>
        Public Property versao() As String
            Get
                Return Me._versao
            End Get
            Set(ByVal value As String)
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
    End Class
End Namespace
