' Maps the consSitMDFe root element of the MDFe namespace to a plain class for XmlSerializer, with
' four members, each paired with an XSpecified flag. The serializer writes a member only while its
' flag is True, and sets the flag when it reads that member. A caller must therefore raise the
' flags, for example with New(True), and assign values before serializing.
Imports System.Xml
Imports System.Xml.Serialization
Imports System.ComponentModel

Namespace MDFe.Comunicacao.Classes.v3_0_0.ConsultaSituacao.Consulta


    ''' <summary>
    ''' If an object built with New() is serialized with no flags raised, the result is an empty
    ''' consSitMDFe element, since the versao attribute is also guarded by its flag.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe"),  _
     System.Xml.Serialization.XmlRootAttribute("consSitMDFe", [Namespace]:="http://www.portalfiscal.inf.br/mdfe", IsNullable:=false)>  _
    Public Class TConsSitMDFe
        Inherits Object

        Private _tpAmb As Enumeradores.TAmb

        Private _tpAmbSpecified As Boolean

        Private _xServ As String

        Private _xServSpecified As Boolean

        Private _chMDFe As String

        Private _chMDFeSpecified As Boolean

        Private _versao As String

        Private _versaoSpecified As Boolean

        ''' <summary>
        ''' XmlSerializer uses this form when reading, so every flag starts False and becomes True
        ''' only for members found in the XML.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.tpAmbSpecified = false
            Me.xServSpecified = false
            Me.chMDFeSpecified = false
            Me.versaoSpecified = false
        End Sub

        ''' <summary>
        ''' New(True) marks tpAmb, xServ, chMDFe and versao for output together; their values are
        ''' still unset.
        ''' </summary>
        Public Sub New(Byval specified as boolean)
            MyBase.New()
            Me.tpAmbSpecified = specified
            Me.xServSpecified = specified
            Me.chMDFeSpecified = specified
            Me.versaoSpecified = specified
        End Sub

        ''' <summary>
        ''' Enum member; its zero default is written only when tpAmbSpecified is True.
        ''' </summary>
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

        Public Property xServ() As String
            Get
                Return Me._xServ
            End Get
            Set
                Me._xServ = Value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property xServSpecified() As Boolean
            Get
                Return Me._xServSpecified
            End Get
            Set
                Me._xServSpecified = Value
            End Set
        End Property

        ''' <summary>
        ''' Plain text with no length or format check here.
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
        ''' Written as an attribute of the consSitMDFe root rather than as a child element.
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
