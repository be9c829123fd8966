' Reads the retornoLoteEventos response for a submitted batch through XmlSerializer. Reinf is the
' root and owns one ReinfRetornoLoteEventos, which carries the transmitter, the status, a
' retornoEventos list of evento entries and an id attribute. Each returned event is a
' TArquivoReinf that keeps its inner element as a raw XmlElement, so the caller must parse that
' element. Constructors pre-create the nested objects and the list, so a response that lacks those
' elements yields empty objects rather than Nothing.
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Classes.Tipos

Namespace EFDREINF.Comunicacao.v1_4_0.RetornoLoteEventos

    ''' <summary>
    ''' The root is named Reinf after the class and is bound to the retornoLoteEventos v1_04_00
    ''' namespace. A document whose root is in another namespace makes Deserialize throw instead of
    ''' binding.
    ''' </summary>
    <XmlRoot(Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_04_00", IsNullable:=False), Serializable(),
    System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_04_00")>
    Public Class Reinf
        Private retornoLoteEventosField As ReinfRetornoLoteEventos

        ''' <summary>
        ''' Pre-creating the child keeps retornoLoteEventos non-null even when the XML has no such
        ''' element.
        ''' </summary>
        Public Sub New()
            Me.retornoLoteEventosField = New ReinfRetornoLoteEventos()
        End Sub

        <XmlElement(Order:=0)>
        Public Property retornoLoteEventos() As ReinfRetornoLoteEventos
            Get
                Return Me.retornoLoteEventosField
            End Get
            Set(ByVal value As ReinfRetornoLoteEventos)
                Me.retornoLoteEventosField = value
            End Set
        End Property
    End Class


    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), Serializable(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_04_00")>
    Public Class ReinfRetornoLoteEventos
        Private ideTransmissorField As TIdeTransmissor
        Private statusField As TStatus
        Private retornoEventosField As ReinfRetornoLoteEventosRetornoEventos
        Private idField As String

        ''' <summary>
        ''' Deserialization assigns newly parsed objects over these defaults only when the matching
        ''' element is present. Missing elements therefore leave empty instances here, never
        ''' Nothing.
        ''' </summary>
        Public Sub New()
            Me.retornoEventosField = New ReinfRetornoLoteEventosRetornoEventos()
            Me.statusField = New TStatus()
            Me.ideTransmissorField = New TIdeTransmissor()
        End Sub

        ''' <summary>
        ''' Order 0 to 2 fixes the element sequence as ideTransmissor, status, retornoEventos. Once
        ''' one element in a class has an Order, XmlSerializer requires every element in that class
        ''' to have one.
        ''' </summary>
        <XmlElement(Order:=0)>
        Public Property ideTransmissor() As TIdeTransmissor
            Get
                Return Me.ideTransmissorField
            End Get
            Set(ByVal value As TIdeTransmissor)
                Me.ideTransmissorField = value
            End Set
        End Property

        <XmlElement(Order:=1)>
        Public Property status() As TStatus
            Get
                Return Me.statusField
            End Get
            Set(ByVal value As TStatus)
                Me.statusField = value
            End Set
        End Property

        <XmlElement(Order:=2)>
        Public Property retornoEventos() As ReinfRetornoLoteEventosRetornoEventos
            Get
                Return Me.retornoEventosField
            End Get
            Set(ByVal value As ReinfRetornoLoteEventosRetornoEventos)
                Me.retornoEventosField = value
            End Set
        End Property

        ''' <summary>
        ''' The id comes from an attribute typed xs:ID. It stays Nothing when the response has no id
        ''' attribute.
        ''' </summary>
        <XmlAttribute(DataType:="ID")>
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set(ByVal value As String)
                Me.idField = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' This wrapper's only content is the repeated evento elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), Serializable(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, Namespace:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_04_00")>
    Public Class ReinfRetornoLoteEventosRetornoEventos
        Private eventoField As List(Of TArquivoReinf)

        ''' <summary>
        ''' Because the list already exists, the serializer adds each parsed evento to it. A
        ''' response with no events leaves an empty list rather than Nothing.
        ''' </summary>
        Public Sub New()
            Me.eventoField = New List(Of TArquivoReinf)
        End Sub

        <XmlElement("evento", Order:=0)>
        Public Property evento() As List(Of TArquivoReinf)
            Get
                Return Me.eventoField
            End Get
            Set(ByVal value As List(Of TArquivoReinf))
                Me.eventoField = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Unlike the anonymous types above, this is a named type in the response namespace with its
    ''' own XmlRoot. Its content is not bound to any event class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), Serializable(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_04_00"),
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_04_00", IsNullable:=True)>
    Public Class TArquivoReinf
        Private anyField As Xml.XmlElement

        Private idField As String

        ''' <summary>
        ''' XmlAnyElement takes the child element of evento whatever its name or namespace and keeps
        ''' it as a DOM node. Any event layout passes through unchanged, and reading its fields is
        ''' left to the caller.
        ''' </summary>
        <XmlAnyElement(Order:=0)>
        Public Property Any() As System.Xml.XmlElement
            Get
                Return Me.anyField
            End Get
            Set(ByVal value As Xml.XmlElement)
                Me.anyField = value
            End Set
        End Property

        ''' <summary>
        ''' This is the evento element's own id attribute, read separately from anything inside the
        ''' wrapped element.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="ID")>
        Public Property id() As String
            Get
                Return Me.idField
            End Get
            Set(ByVal value As String)
                Me.idField = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' The ideTransmissor property above resolves to this type, because VB finds names in the
    ''' current namespace before imported ones.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"), Serializable(),
    System.ComponentModel.DesignerCategory("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_04_00"),
    System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_04_00", IsNullable:=True)>
    Public Class TIdeTransmissor
        Private idTransmissorField As String

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' With no explicit name, the element name is the property name IdTransmissor, and it is
        ''' matched case-sensitively against the response.
        ''' </summary>
        <Xml.Serialization.XmlElementAttribute(Order:=0)>
        Public Property IdTransmissor() As String
            Get
                Return Me.idTransmissorField
            End Get
            Set(ByVal value As String)
                Me.idTransmissorField = value
            End Set
        End Property
    End Class

End Namespace
