' Describes the retornoLoteEventos v1_03_02 reply so that XmlSerializer can read it into objects.
' Reinf wraps ReinfRetornoLoteEventos, which carries the transmitter id, a TStatus for the whole
' batch and a list of returned events. Each returned event is a TArquivoReinf that keeps its inner
' element as a raw XmlElement instead of binding it to a class here. Status occurrences are
' TRegistroOcorrenciasOcorrencias items, each holding type, location, code and description text.
' Constructors pre-create nested objects and lists, so after a read, a section absent from the
' reply is an empty object or empty list rather than Nothing.
Namespace EFDREINF.Comunicacao.v1_3_2.RetornoLoteEventos

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_02"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_02", IsNullable:=false)>  _
    Public Class Reinf
        
        Private retornoLoteEventosField As ReinfRetornoLoteEventos
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property retornoLoteEventos() As ReinfRetornoLoteEventos
            Get
                Return Me.retornoLoteEventosField
            End Get
            Set
                Me.retornoLoteEventosField = value
            End Set
        End Property
        
        Public Sub New()
            MyBase.New
            ' XmlSerializer builds Reinf through this constructor and then assigns only the
            ' elements it finds, so a reply without retornoLoteEventos still leaves a non-null,
            ' empty ReinfRetornoLoteEventos.
            Me.retornoLoteEventosField = New ReinfRetornoLoteEventos
        End Sub
    End Class

    ''' <summary>
    ''' Children are read in the Order 0 to 2 sequence ideTransmissor, status, retornoEventos; id is
    ''' an attribute and takes no position in that sequence.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_02")>  _
    Public Class ReinfRetornoLoteEventos
        
        Private ideTransmissorField As TIdeTransmissor
        
        Private statusField As TStatus
        
        Private retornoEventosField As ReinfRetornoLoteEventosRetornoEventos
        
        Private idField As String
        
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
        ''' DataType ID maps id to an xs:ID attribute, and the value is held as plain text.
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
        
        ''' <summary>
        ''' All three children start non-null, so code that reads status.cdStatus after
        ''' deserialization gets Nothing for a missing code, not a null-reference failure on status.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.retornoEventosField = New ReinfRetornoLoteEventosRetornoEventos
            Me.statusField = New TStatus
            Me.ideTransmissorField = New TIdeTransmissor
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_02")>  _
    Public Class ReinfRetornoLoteEventosRetornoEventos
        
        Private eventoField As Generic.List(Of TArquivoReinf)
        
        ''' <summary>
        ''' Repeated evento elements go straight into this list with no wrapper element; a reply
        ''' with no events leaves it empty, never Nothing, because of the constructor.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("evento", Order:=0)>  _
        Public Property evento() As Generic.List(Of TArquivoReinf)
            Get
                Return Me.eventoField
            End Get
            Set
                Me.eventoField = value
            End Set
        End Property
        
        Public Sub New()
            MyBase.New
            Me.eventoField = New Generic.List(Of TArquivoReinf)
        End Sub
    End Class
    
    ''' <summary>
    ''' This is a named type rather than an anonymous one, and its XmlRoot lets it be serialized on
    ''' its own as a root element; IsNullable True makes a Nothing root be written with xsi:nil.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_02"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_02", IsNullable:=true)>  _
    Public Class TArquivoReinf
        
        Private anyField As System.Xml.XmlElement
        Private idField As String
                
        ''' <summary>
        ''' XmlAnyElement takes the child element that no property claims and keeps it as an
        ''' XmlElement node, so the inner event XML is kept as received and must be parsed
        ''' separately.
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
        
        ''' <summary>
        ''' Like ReinfRetornoLoteEventos.id, this is an xs:ID attribute kept as text; no constructor
        ''' sets it, so it is Nothing until a read assigns it.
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_02"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_02", IsNullable:=true)>  _
    Public Class TIdeTransmissor
        
        Private idTransmissorField As String
        
        ''' <summary>
        ''' The element name comes from the property name, so the reply must use IdTransmissor with
        ''' a capital I; element names are matched case-sensitively.
        ''' </summary>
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_02"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_02", IsNullable:=true)>  _
    Public Class TRegistroOcorrencias
        
        Private ocorrenciasField As Generic.List(Of TRegistroOcorrenciasOcorrencias)
        
        ''' <summary>
        ''' Unlike dadosRegistroOcorrenciaLote in TStatus, these ocorrencias items appear as
        ''' repeated siblings with no wrapper element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ocorrencias", Order:=0)>  _
        Public Property ocorrencias() As Generic.List(Of TRegistroOcorrenciasOcorrencias)
            Get
                Return Me.ocorrenciasField
            End Get
            Set
                Me.ocorrenciasField = value
            End Set
        End Property
        
        Public Sub New()
            MyBase.New
            Me.ocorrenciasField = New Generic.List(Of TRegistroOcorrenciasOcorrencias)
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_02")>  _
    Public Class TRegistroOcorrenciasOcorrencias

        Private tipoField As String

        Private localizacaoErroAvisoField As String

        Private codigoField As String

        Private descricaoField As String

        ''' <summary>
        ''' DataType integer keeps the xs:integer value in a String, so the digits are taken as text
        ''' with no Integer range limit; XmlSerializer maps that DataType only to String, so the
        ''' property type has to stay String.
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

        ''' <summary>
        ''' The location is free text and, like codigo and descricao, is read as written with no
        ''' checks.
        ''' </summary>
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
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_02"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.reinf.esocial.gov.br/schemas/retornoLoteEventos/v1_03_02", IsNullable:=true)>  _
    Public Class TStatus
        
        Private cdStatusField As String
        
        Private descRetornoField As String
        
        Private dadosRegistroOcorrenciaLoteField As Generic.List(Of TRegistroOcorrenciasOcorrencias)
        
        ''' <summary>
        ''' cdStatus is text, so checking a status code needs a string comparison or an explicit
        ''' conversion.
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
        ''' XmlArray with XmlArrayItem writes a dadosRegistroOcorrenciaLote wrapper holding one
        ''' ocorrencias element per item; for example, two items give one wrapper with two
        ''' ocorrencias children. IsNullable False means a Nothing item is skipped rather than
        ''' written with xsi:nil.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Order:=2),  _
         System.Xml.Serialization.XmlArrayItemAttribute("ocorrencias", IsNullable:=false)>  _
        Public Property dadosRegistroOcorrenciaLote() As Generic.List(Of TRegistroOcorrenciasOcorrencias)
            Get
                Return Me.dadosRegistroOcorrenciaLoteField
            End Get
            Set
                Me.dadosRegistroOcorrenciaLoteField = value
            End Set
        End Property
        
        Public Sub New()
            MyBase.New
            ' Because the list is created here, serializing a new TStatus writes an empty
            ' dadosRegistroOcorrenciaLote wrapper, and reading a reply without one still yields an
            ' empty list.
            Me.dadosRegistroOcorrenciaLoteField = New Generic.List(Of TRegistroOcorrenciasOcorrencias)
        End Sub
    End Class
End Namespace
