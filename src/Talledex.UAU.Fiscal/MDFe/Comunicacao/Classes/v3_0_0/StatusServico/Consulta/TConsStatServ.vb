' Defines TConsStatServ, which XmlSerializer turns into a consStatServMDFe status-query document.
' The document carries an environment type, a service name and a versao attribute, and each is
' written only when its Specified flag is True.
Namespace MDFe.Comunicacao.Classes.v3_0_0.StatusServico.Consulta
    
    <System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe"), _
     System.Xml.Serialization.XmlRootAttribute("consStatServMDFe", [Namespace]:="http://www.portalfiscal.inf.br/mdfe", IsNullable:=false)> _
    Public Class TConsStatServ

        Private _tpAmb As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TAmb

        Private _tpAmbSpecified As Boolean

        Private _xServ As String

        Private _xServSpecified As Boolean

        Private _versao As String

        Private _versaoSpecified As Boolean

        ''' <summary>
        ''' With the parameterless constructor nothing is flagged, so the query comes out as a bare
        ''' root. A caller sets tpAmb, xServ and versao along with their flags, or uses New(True).
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.tpAmbSpecified = false
            Me.xServSpecified = false
            Me.versaoSpecified = false
        End Sub
        
        ''' <summary>
        ''' New(True) flags all three members. tpAmb is then always written, going out as the enum's
        ''' zero value if never assigned, while xServ or versao left as Nothing are still omitted.
        ''' </summary>
        Public Sub New(ByVal specified As Boolean)
            MyBase.New
            Me.tpAmbSpecified = specified
            Me.xServSpecified = specified
            Me.versaoSpecified = specified
        End Sub
        
        Public Property tpAmb() As Talledex.UAU.Fiscal.MDFe.Comunicacao.Classes.v3_0_0.Enumeradores.TAmb
            Get
                Return Me._tpAmb
            End Get
            Set
                Me._tpAmb = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tpAmbSpecified() As Boolean
            Get
                Return Me._tpAmbSpecified
            End Get
            Set
                Me._tpAmbSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Plain text with no check on its content in this class.
        ''' </summary>
        Public Property xServ() As String
            Get
                Return Me._xServ
            End Get
            Set
                Me._xServ = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property xServSpecified() As Boolean
            Get
                Return Me._xServSpecified
            End Get
            Set
                Me._xServSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Goes out as an attribute on consStatServMDFe rather than as a child element, and only
        ''' while versaoSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property versao() As String
            Get
                Return Me._versao
            End Get
            Set
                Me._versao = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property versaoSpecified() As Boolean
            Get
                Return Me._versaoSpecified
            End Get
            Set
                Me._versaoSpecified = value
            End Set
        End Property
        
    End Class
    
End Namespace
