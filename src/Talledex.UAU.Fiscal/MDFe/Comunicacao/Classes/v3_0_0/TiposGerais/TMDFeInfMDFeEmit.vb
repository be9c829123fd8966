' Models the issuer element of infMDFe: CNPJ, IE, legal name xNome, trade name xFant and the
' address enderEmit. All five members follow the same pattern. Each is paired with an XmlIgnore
' flag ending in Specified, which XmlSerializer checks before writing and raises after reading.
' The constructors only initialize these flags, so values assigned after New() stay out of the XML
' until their flags are set.
Imports System.Xml.Serialization


Namespace MDFe.Comunicacao.Classes.v3_0_0.TiposGerais
<System.Serializable(),  _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
System.Diagnostics.DebuggerStepThroughAttribute(),  _
System.ComponentModel.DesignerCategoryAttribute("code"),  _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.portalfiscal.inf.br/mdfe")>  _
Public Class TMDFeInfMDFeEmit
    
    ''' <summary>
    ''' Written as a CNPJ child element. It is emitted only while CNPJSpecified is True.
    ''' </summary>
    Private _CNPJ As String
    
    Private _CNPJSpecified As Boolean
    
    ''' <summary>
    ''' Written as an IE child element, gated by IESpecified.
    ''' </summary>
    Private _IE As String
    
    Private _IESpecified As Boolean
    
    ''' <summary>
    ''' Written as an xNome element, gated by xNomeSpecified.
    ''' </summary>
    Private _xNome As String
    
    Private _xNomeSpecified As Boolean
    
    ''' <summary>
    ''' Written as an xFant element, gated by xFantSpecified. It is handled independently of xNome,
    ''' so either can appear alone.
    ''' </summary>
    Private _xFant As String
    
    Private _xFantSpecified As Boolean
    
    ''' <summary>
    ''' Uses the address type TEndeEmi. Its own members carry their own rules, and this flag only
    ''' decides whether enderEmit appears at all.
    ''' </summary>
    Private _enderEmit As TEndeEmi
    
    Private _enderEmitSpecified As Boolean
    
    ''' <summary>
    ''' XmlSerializer uses this constructor on read. All five flags start False and become True only
    ''' for elements present in the input.
    ''' </summary>
    Public Sub New()
        Me.CNPJSpecified = False
        Me.IESpecified = False
        Me.xNomeSpecified = False
        Me.xFantSpecified = False
        Me.enderEmitSpecified = False
    End Sub
    
    ''' <summary>
    ''' Sets all five flags at once. New(True) marks every issuer element for output, whether or not
    ''' each value has been filled.
    ''' </summary>
    Public Sub New(ByVal specified As Boolean)
        Me.CNPJSpecified = specified
        Me.IESpecified = specified
        Me.xNomeSpecified = specified
        Me.xFantSpecified = specified
        Me.enderEmitSpecified = specified
    End Sub
    
    '''<remarks/>
    Public Property CNPJ() As String
        Get
            Return Me._CNPJ
        End Get
        Set
            Me._CNPJ = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property CNPJSpecified() As Boolean
        Get
            Return Me._CNPJSpecified
        End Get
        Set
            Me._CNPJSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property IE() As String
        Get
            Return Me._IE
        End Get
        Set
            Me._IE = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IESpecified() As Boolean
        Get
            Return Me._IESpecified
        End Get
        Set
            Me._IESpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property xNome() As String
        Get
            Return Me._xNome
        End Get
        Set
            Me._xNome = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property xNomeSpecified() As Boolean
        Get
            Return Me._xNomeSpecified
        End Get
        Set
            Me._xNomeSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property xFant() As String
        Get
            Return Me._xFant
        End Get
        Set
            Me._xFant = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property xFantSpecified() As Boolean
        Get
            Return Me._xFantSpecified
        End Get
        Set
            Me._xFantSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property enderEmit() As TEndeEmi
        Get
            Return Me._enderEmit
        End Get
        Set
            Me._enderEmit = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property enderEmitSpecified() As Boolean
        Get
            Return Me._enderEmitSpecified
        End Get
        Set
            Me._enderEmitSpecified = value
        End Set
    End Property
End Class
End Namespace
