' Models the unloading location inside the lotação data. It has the same shape as the loading
' location: one string written as CEP, latitude or longitude, as chosen by ItemElementName. It
' also shares the same enum type, ItemChoiceType5. ItemSpecified gates the output, and the
' constructors set only the two flags.
Imports System.Xml.Serialization


Namespace MDFe.Comunicacao.Classes.v3_0_0.TiposGerais
<System.Serializable(),  _
System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.7.2558.0"),  _
System.Diagnostics.DebuggerStepThroughAttribute(),  _
System.ComponentModel.DesignerCategoryAttribute("code"),  _
System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.portalfiscal.inf.br/mdfe")>  _
Public Class TMDFeInfMDFeProdPredInfLotacaoInfLocalDescarrega
    
    ''' <summary>
    ''' One string holds either the postal code or a single coordinate. ItemElementName tells which
    ''' one it is.
    ''' </summary>
    Private _Item As String
    
    Private _ItemSpecified As Boolean
    
    ''' <summary>
    ''' Excluded from the XML by XmlIgnore. It picks the element name for Item on write and is
    ''' filled from the element name on read.
    ''' </summary>
    Private _ItemElementName As Enumeradores.ItemChoiceType5
    
    Private _ItemElementNameSpecified As Boolean
    
    ''' <summary>
    ''' Used by XmlSerializer on read. ItemSpecified becomes True only if one of the three choice
    ''' elements is present.
    ''' </summary>
    Public Sub New()
        Me.ItemSpecified = False
        Me.ItemElementNameSpecified = False
    End Sub
    
    ''' <summary>
    ''' Sets both flags together. Passing True does not assign ItemElementName, so the caller must
    ''' still choose the element name.
    ''' </summary>
    Public Sub New(ByVal specified As Boolean)
        Me.ItemSpecified = specified
        Me.ItemElementNameSpecified = specified
    End Sub
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("CEP", GetType(String), Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute("latitude", GetType(String), Order:=0),  _
     System.Xml.Serialization.XmlElementAttribute("longitude", GetType(String), Order:=0),  _
     System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")>  _
    Public Property Item() As String
        Get
            ' The three XmlElement attributes all use Order 0. This satisfies XmlSerializer's rule
            ' that ordering, once used on a type, is given for every serialized member.
            Return Me._Item
        End Get
        Set
            Me._Item = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemSpecified() As Boolean
        Get
            Return Me._ItemSpecified
        End Get
        Set
            Me._ItemSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemElementName() As Enumeradores.ItemChoiceType5
        Get
            Return Me._ItemElementName
        End Get
        Set
            Me._ItemElementName = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ItemElementNameSpecified() As Boolean
        Get
            Return Me._ItemElementNameSpecified
        End Get
        Set
            Me._ItemElementNameSpecified = value
        End Set
    End Property
End Class
End Namespace
