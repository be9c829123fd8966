' Models the infMDFe element: identification, issuer, modal, unloading documents, insurance,
' predominant product, totals, seals, authorized parties, additional info, technical contact and
' an NFF request. It also carries versao and Id as XML attributes. Each member is paired with an
' XmlIgnore flag ending in Specified. XmlSerializer emits the member only when that flag is True,
' and raises the flag when the member is read. A caller filling this object must therefore set
' both the value and its flag, or start from New(True), before serializing.
Imports System.Xml.Serialization


Namespace MDFe.Comunicacao.Classes.v3_0_0.TiposGerais
''' <summary>
''' AnonymousType true means this type has no named schema type of its own. Its element name comes
''' from the property that holds it, infMDFe on TMDFe.
''' </summary>
<System.Serializable(),  _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
System.Diagnostics.DebuggerStepThroughAttribute(),  _
System.ComponentModel.DesignerCategoryAttribute("code"),  _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.portalfiscal.inf.br/mdfe")>  _
Public Class TMDFeInfMDFe
    
    Private _ide As TMDFeInfMDFeIde
    
    Private _ideSpecified As Boolean
    
    Private _emit As TMDFeInfMDFeEmit
    
    Private _emitSpecified As Boolean
    
    Private _infModal As TMDFeInfMDFeInfModal
    
    Private _infModalSpecified As Boolean
    
    ''' <summary>
    ''' XmlArrayItem makes this array a single infDoc wrapper element. Each entry is written inside
    ''' it as an infMunDescarga child.
    ''' </summary>
    Private _infDoc() As TMDFeInfMDFeInfMunDescarga
    
    Private _infDocSpecified As Boolean
    
    ''' <summary>
    ''' With a plain XmlElement attribute the array has no wrapper. Each entry becomes its own seg
    ''' element directly under infMDFe, so one entry gives one seg and three entries give three.
    ''' </summary>
    Private _seg() As TMDFeInfMDFeSeg
    
    Private _segSpecified As Boolean
    
    ''' <summary>
    ''' Serialized under the element name prodPred, not infProdPred. Code that reads or writes the
    ''' XML by hand must use prodPred. Like seg, each array entry is a separate, unwrapped element.
    ''' </summary>
    Private _infProdPred() As TMDFeInfMDFeProdPred
    
    Private _infProdPredSpecified As Boolean
    
    ''' <summary>
    ''' A single complex child. It is written only when totSpecified is True and the object is set.
    ''' </summary>
    Private _tot As TMDFeInfMDFeTot
    
    Private _totSpecified As Boolean
    
    ''' <summary>
    ''' Unwrapped repeated lacres elements, one per array entry. An empty or Nothing array writes
    ''' none.
    ''' </summary>
    Private _lacres() As TMDFeInfMDFeLacres
    
    Private _lacresSpecified As Boolean
    
    ''' <summary>
    ''' Unwrapped repeated autXML elements, one per entry. Each entry holds its own CNPJ-or-CPF
    ''' choice.
    ''' </summary>
    Private _autXML() As TMDFeInfMDFeAutXML
    
    Private _autXMLSpecified As Boolean
    
    ''' <summary>
    ''' Optional single element. It is left out of the output while infAdicSpecified stays False,
    ''' even if this field is filled.
    ''' </summary>
    Private _infAdic As TMDFeInfMDFeInfAdic
    
    Private _infAdicSpecified As Boolean
    
    ''' <summary>
    ''' Uses the shared TRespTec type rather than a type nested under infMDFe. The element name is
    ''' still taken from the property, infRespTec.
    ''' </summary>
    Private _infRespTec As TRespTec
    
    Private _infRespTecSpecified As Boolean
    
    ''' <summary>
    ''' Optional single element. Its content type carries only one text child, xSolic.
    ''' </summary>
    Private _infSolicNFF As TMDFeInfMDFeInfSolicNFF
    
    Private _infSolicNFFSpecified As Boolean
    
    ''' <summary>
    ''' XmlAttribute makes this an attribute of infMDFe rather than a child element. Like the
    ''' elements, it is written only while versaoSpecified is True.
    ''' </summary>
    Private _versao As String
    
    Private _versaoSpecified As Boolean
    
    ''' <summary>
    ''' Written as an Id attribute with the xsd ID data type. IdSpecified gates it the same way as
    ''' the other members.
    ''' </summary>
    Private _Id As String
    
    Private _IdSpecified As Boolean
    
    ''' <summary>
    ''' XmlSerializer uses this constructor on read. All fourteen flags start False and become True
    ''' only for members found in the input.
    ''' </summary>
    Public Sub New()
        Me.ideSpecified = False
        Me.emitSpecified = False
        Me.infModalSpecified = False
        Me.infDocSpecified = False
        Me.segSpecified = False
        Me.infProdPredSpecified = False
        Me.totSpecified = False
        Me.lacresSpecified = False
        Me.autXMLSpecified = False
        Me.infAdicSpecified = False
        Me.infRespTecSpecified = False
        Me.infSolicNFFSpecified = False
        Me.versaoSpecified = False
        Me.IdSpecified = False
    End Sub
    
    ''' <summary>
    ''' Sets all fourteen flags to the same value. New(True) marks every member for output, so any
    ''' member left unset is handled as a Nothing value rather than skipped by its flag.
    ''' </summary>
    Public Sub New(ByVal specified As Boolean)
        Me.ideSpecified = specified
        Me.emitSpecified = specified
        Me.infModalSpecified = specified
        Me.infDocSpecified = specified
        Me.segSpecified = specified
        Me.infProdPredSpecified = specified
        Me.totSpecified = specified
        Me.lacresSpecified = specified
        Me.autXMLSpecified = specified
        Me.infAdicSpecified = specified
        Me.infRespTecSpecified = specified
        Me.infSolicNFFSpecified = specified
        Me.versaoSpecified = specified
        Me.IdSpecified = specified
    End Sub
    
    '''<remarks/>
    Public Property ide() As TMDFeInfMDFeIde
        Get
            Return Me._ide
        End Get
        Set
            Me._ide = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ideSpecified() As Boolean
        Get
            Return Me._ideSpecified
        End Get
        Set
            Me._ideSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property emit() As TMDFeInfMDFeEmit
        Get
            Return Me._emit
        End Get
        Set
            Me._emit = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property emitSpecified() As Boolean
        Get
            Return Me._emitSpecified
        End Get
        Set
            Me._emitSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property infModal() As TMDFeInfMDFeInfModal
        Get
            Return Me._infModal
        End Get
        Set
            Me._infModal = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infModalSpecified() As Boolean
        Get
            Return Me._infModalSpecified
        End Get
        Set
            Me._infModalSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("infMunDescarga", IsNullable:=false)>  _
    Public Property infDoc() As TMDFeInfMDFeInfMunDescarga()
        Get
            Return Me._infDoc
        End Get
        Set
            Me._infDoc = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infDocSpecified() As Boolean
        Get
            Return Me._infDocSpecified
        End Get
        Set
            Me._infDocSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("seg")>  _
    Public Property seg() As TMDFeInfMDFeSeg()
        Get
            Return Me._seg
        End Get
        Set
            Me._seg = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property segSpecified() As Boolean
        Get
            Return Me._segSpecified
        End Get
        Set
            Me._segSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("prodPred")>  _
    Public Property infProdPred() As TMDFeInfMDFeProdPred()
        Get
            ' Returns the array behind the prodPred elements. The serializer reads this getter on
            ' write and assigns through the setter on read.
            Return Me._infProdPred
        End Get
        Set
            Me._infProdPred = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infProdPredSpecified() As Boolean
        Get
            Return Me._infProdPredSpecified
        End Get
        Set
            Me._infProdPredSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property tot() As TMDFeInfMDFeTot
        Get
            Return Me._tot
        End Get
        Set
            Me._tot = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property totSpecified() As Boolean
        Get
            Return Me._totSpecified
        End Get
        Set
            Me._totSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("lacres")>  _
    Public Property lacres() As TMDFeInfMDFeLacres()
        Get
            Return Me._lacres
        End Get
        Set
            Me._lacres = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property lacresSpecified() As Boolean
        Get
            Return Me._lacresSpecified
        End Get
        Set
            Me._lacresSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("autXML")>  _
    Public Property autXML() As TMDFeInfMDFeAutXML()
        Get
            Return Me._autXML
        End Get
        Set
            Me._autXML = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property autXMLSpecified() As Boolean
        Get
            Return Me._autXMLSpecified
        End Get
        Set
            Me._autXMLSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property infAdic() As TMDFeInfMDFeInfAdic
        Get
            Return Me._infAdic
        End Get
        Set
            Me._infAdic = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infAdicSpecified() As Boolean
        Get
            Return Me._infAdicSpecified
        End Get
        Set
            Me._infAdicSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property infRespTec() As TRespTec
        Get
            Return Me._infRespTec
        End Get
        Set
            Me._infRespTec = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infRespTecSpecified() As Boolean
        Get
            Return Me._infRespTecSpecified
        End Get
        Set
            Me._infRespTecSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property infSolicNFF() As TMDFeInfMDFeInfSolicNFF
        Get
            Return Me._infSolicNFF
        End Get
        Set
            Me._infSolicNFF = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property infSolicNFFSpecified() As Boolean
        Get
            Return Me._infSolicNFFSpecified
        End Get
        Set
            Me._infSolicNFFSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property versao() As String
        Get
            Return Me._versao
        End Get
        Set
            Me._versao = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property versaoSpecified() As Boolean
        Get
            Return Me._versaoSpecified
        End Get
        Set
            Me._versaoSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
    Public Property Id() As String
        Get
            Return Me._Id
        End Get
        Set
            Me._Id = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property IdSpecified() As Boolean
        Get
            Return Me._IdSpecified
        End Get
        Set
            Me._IdSpecified = value
        End Set
    End Property
End Class
End Namespace
