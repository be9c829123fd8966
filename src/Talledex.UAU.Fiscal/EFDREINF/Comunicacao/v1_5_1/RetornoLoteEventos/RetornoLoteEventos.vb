' Maps the XML returned for a submitted batch of Reinf events, in the retornoLoteEventos v1_05_01
' namespace, onto objects for XmlSerializer. ReinfRetornoLoteEventos holds the transmitter
' identity, a batch status and a container whose evento list carries one TArquivoReinf per event.
' Each TArquivoReinf keeps its inner content as a raw XmlElement, which other code parses. TStatus
' and TRegistroOcorrencias both reuse TRegistroOcorrenciasOcorrencias for individual error or
' warning entries. Constructors create child objects and lists up front, so after deserialization
' a missing element leaves an empty object or list in place rather than Nothing.
Imports System.Xml.Serialization


Namespace EFDREINF.Comunicacao.v1_5_1.RetornoLoteEventos

''' <summary>
''' AnonymousType means this class stands for an inline element type of the schema rather than a
''' named type. Its child elements are written in the Order values given below: ideTransmissor, then
''' status, then retornoEventos.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_05_01")>  _
Public Class ReinfRetornoLoteEventos
    
    Private ideTransmissorField As TIdeTransmissor
    
    Private statusField As TStatus
    
    Private retornoEventosField As ReinfRetornoLoteEventosRetornoEventos
    
    Private idField As String
    
    ''' <summary>
    ''' Creating all three children here has two effects. A fresh instance serializes with empty
    ''' child elements instead of omitting them, and a reply that lacks one of them still yields a
    ''' non-null property.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Me.retornoEventosField = New ReinfRetornoLoteEventosRetornoEventos()
        Me.statusField = New TStatus()
        Me.ideTransmissorField = New TIdeTransmissor()
    End Sub
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
    Public Property ideTransmissor() As TIdeTransmissor
        Get
            Return Me.ideTransmissorField
        End Get
        Set
            Me.ideTransmissorField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
    Public Property status() As TStatus
        Get
            Return Me.statusField
        End Get
        Set
            Me.statusField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
    Public Property retornoEventos() As ReinfRetornoLoteEventosRetornoEventos
        Get
            Return Me.retornoEventosField
        End Get
        Set
            Me.retornoEventosField = value
        End Set
    End Property
    
    ''' <summary>
    ''' This value is written as an attribute, not an element, so it takes no part in the Order
    ''' sequence; DataType ID ties it to the schema's xs:ID type.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_05_01")>  _
Public Class ReinfRetornoLoteEventosRetornoEventos
    
    Private eventoField As List(Of TArquivoReinf)
    
    Public Sub New()
        MyBase.New
        Me.eventoField = New List(Of TArquivoReinf)
    End Sub
    
    ''' <summary>
    ''' With XmlElement on a list, each event is a sibling evento element directly under
    ''' retornoEventos, with no wrapper element. A reply with no events leaves the list from the
    ''' constructor empty rather than Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("evento", Order:=0)>  _
    Public Property evento() As List(Of TArquivoReinf)
        Get
            Return Me.eventoField
        End Get
        Set
            Me.eventoField = value
        End Set
    End Property
End Class

''' <summary>
''' Unlike the anonymous types, this class has an XmlRoot, so it can also be serialized on its own
''' as a root element. IsNullable true lets a Nothing instance be written as an xsi:nil element.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_05_01"),  _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_05_01", IsNullable:=true)>  _
Public Class TArquivoReinf
    
    Private anyField As System.Xml.XmlElement
    
    Private idField As String
    
    ''' <summary>
    ''' XmlAnyElement accepts a child element whatever its name or namespace. The event's own XML
    ''' therefore arrives here unparsed, and the caller reads it with the XmlElement API or a second
    ''' serializer.
    ''' </summary>
    <System.Xml.Serialization.XmlAnyElementAttribute(Order:=0)>  _
    Public Property Any() As System.Xml.XmlElement
        Get
            Return Me.anyField
        End Get
        Set
            Me.anyField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>  _
    Public Property id() As String
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_05_01"),  _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_05_01", IsNullable:=true)>  _
Public Class TIdeTransmissor
    
    Private idTransmissorField As String
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
    Public Property IdTransmissor() As String
        Get
            Return Me.idTransmissorField
        End Get
        Set
            Me.idTransmissorField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_05_01"),  _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_05_01", IsNullable:=true)>  _
Public Class TRegistroOcorrencias
    
    Private ocorrenciasField As List(Of TRegistroOcorrenciasOcorrencias)
    
    Public Sub New()
        MyBase.New
        Me.ocorrenciasField = New List(Of TRegistroOcorrenciasOcorrencias)
    End Sub
    
    ''' <summary>
    ''' Each item is written as an ocorrencias element directly inside this type's element, again
    ''' without a wrapper.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("ocorrencias", Order:=0)>  _
    Public Property ocorrencias() As List(Of TRegistroOcorrenciasOcorrencias)
        Get
            Return Me.ocorrenciasField
        End Get
        Set
            Me.ocorrenciasField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_05_01")>  _
Public Class TRegistroOcorrenciasOcorrencias
    
    Private tipoField As String
    
    Private localizacaoErroAvisoField As String
    
    Private codigoField As String
    
    Private descricaoField As String
    
    ''' <summary>
    ''' DataType integer labels the element as xs:integer, but the value stays a String. Convert it
    ''' before comparing it numerically or using it as a type code.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(DataType:="integer", Order:=0)>  _
    Public Property tipo() As String
        Get
            Return Me.tipoField
        End Get
        Set
            Me.tipoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
    Public Property localizacaoErroAviso() As String
        Get
            Return Me.localizacaoErroAvisoField
        End Get
        Set
            Me.localizacaoErroAvisoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
    Public Property codigo() As String
        Get
            Return Me.codigoField
        End Get
        Set
            Me.codigoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
    Public Property descricao() As String
        Get
            Return Me.descricaoField
        End Get
        Set
            Me.descricaoField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_05_01"),  _
 System.Xml.Serialization.XmlRootAttribute(Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_05_01", IsNullable:=true)>  _
Public Class TStatus
    
    Private cdStatusField As String
    
    Private descRetornoField As String
    
    Private dadosRegistroOcorrenciaLoteField As List(Of TRegistroOcorrenciasOcorrencias)
    
    Public Sub New()
        MyBase.New
        Me.dadosRegistroOcorrenciaLoteField = New List(Of TRegistroOcorrenciasOcorrencias)
    End Sub
    
    ''' <summary>
    ''' The status code is kept as text, so a numeric test on it needs a conversion first.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
    Public Property cdStatus() As String
        Get
            Return Me.cdStatusField
        End Get
        Set
            Me.cdStatusField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
    Public Property descRetorno() As String
        Get
            Return Me.descRetornoField
        End Get
        Set
            Me.descRetornoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlArray plus XmlArrayItem wraps the entries: one dadosRegistroOcorrenciaLote element
    ''' contains one ocorrencias element per item. Because the constructor fills the property with
    ''' an empty list, serializing a fresh TStatus writes an empty dadosRegistroOcorrenciaLote
    ''' element, while setting the property to Nothing omits it.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayAttribute(Order:=2),  _
     System.Xml.Serialization.XmlArrayItemAttribute("ocorrencias", IsNullable:=false)>  _
    Public Property dadosRegistroOcorrenciaLote() As List(Of TRegistroOcorrenciasOcorrencias)
        Get
            Return Me.dadosRegistroOcorrenciaLoteField
        End Get
        Set
            Me.dadosRegistroOcorrenciaLoteField = value
        End Set
    End Property
End Class

End Namespace
