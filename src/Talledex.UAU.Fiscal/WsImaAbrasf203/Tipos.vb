' Defines the XmlSerializer mappings for the request and response bodies of several NFS-e
' operations: range queries, queries of services rendered, batch queries, cancellation and the
' synchronous batch submission response. Each operation is a chain of nested wrappers, where an
' outer class holds one envelope element and the envelope holds the payload. Callers build a
' request by filling the nested objects and assigning them upward, and read a response by walking
' down the same chain. Every property passes straight through to a private backing field with no
' checks, so schema rules are enforced only by the remote service or by callers.
Option Strict On
Option Explicit On

Imports System
Imports System.Xml.Serialization

Namespace WsImaAbrasf203
'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
Partial Public Class ConsultarNfseFaixaResponseConsultarNfseFaixaResposta
    
    ''' <summary>
    ''' Stays Nothing when the ListaNfse element is absent from the deserialized XML, so check it
    ''' together with ListaMensagemRetorno before reading any notes.
    ''' </summary>
    Private listaNfseField As ConsultarNfseFaixaResponseConsultarNfseFaixaRespostaListaNfse
    
    ''' <summary>
    ''' Typed as Object, so the serializer fills it with whatever it builds for untyped content.
    ''' Callers must test its runtime type before use, because no member here narrows it.
    ''' </summary>
    Private listaMensagemRetornoField As Object
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property ListaNfse() As ConsultarNfseFaixaResponseConsultarNfseFaixaRespostaListaNfse
        Get
            Return Me.listaNfseField
        End Get
        Set
            ' Stores the reference as given without copying, so later changes to the assigned
            ' object show through this property.
            Me.listaNfseField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property ListaMensagemRetorno() As Object
        Get
            Return Me.listaMensagemRetornoField
        End Get
        Set
            Me.listaMensagemRetornoField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
Partial Public Class ConsultarNfseFaixaResponseConsultarNfseFaixaRespostaListaNfse
    
    ''' <summary>
    ''' Because the attribute is XmlElement rather than XmlArray, each entry is written and read as
    ''' a repeated CompNfse sibling directly inside ListaNfse, with no wrapper element, and array
    ''' order follows document order.
    ''' </summary>
    Private compNfseField() As tcCompNfse
    
    ''' <summary>
    ''' Kept as a String with the nonNegativeInteger data type, so a digit string too long for Int64
    ''' still fits without overflow. It shares this mapping with the request's Pagina, so a value
    ''' can be copied across without conversion.
    ''' </summary>
    Private proximaPaginaField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("CompNfse", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property CompNfse() As tcCompNfse()
        Get
            Return Me.compNfseField
        End Get
        Set
            Me.compNfseField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="nonNegativeInteger")>  _
    Public Property ProximaPagina() As String
        Get
            Return Me.proximaPaginaField
        End Get
        Set
            Me.proximaPaginaField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
Partial Public Class ConsultarNfseFaixa
    
    ''' <summary>
    ''' The only child of the outer request element. While it is Nothing the serializer omits the
    ''' element, because the default IsNullable is False, and the request goes out empty.
    ''' </summary>
    Private consultarNfseFaixaEnvioField As ConsultarNfseFaixaConsultarNfseFaixaEnvio
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property ConsultarNfseFaixaEnvio() As ConsultarNfseFaixaConsultarNfseFaixaEnvio
        Get
            Return Me.consultarNfseFaixaEnvioField
        End Get
        Set
            Me.consultarNfseFaixaEnvioField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
Partial Public Class ConsultarNfseFaixaConsultarNfseFaixaEnvio
    
    ''' <summary>
    ''' Written as an unqualified Prestador child of the envelope. Leaving it Nothing drops the
    ''' element from the output instead of writing an empty one.
    ''' </summary>
    Private prestadorField As tcIdentificacaoPrestador
    
    ''' <summary>
    ''' Holds the start and end numbers. Nothing omits the Faixa element completely.
    ''' </summary>
    Private faixaField As ConsultarNfseFaixaConsultarNfseFaixaEnvioFaixa
    
    ''' <summary>
    ''' Same nonNegativeInteger-as-String mapping as the other page and number fields. For example,
    ''' "3" is written verbatim, and an unset field (Nothing) omits the element.
    ''' </summary>
    Private paginaField As String
    
    ''' <summary>
    ''' Unlike its unqualified siblings, this element is written in the XML Signature namespace
    ''' under the fixed name Signature. The serializer writes elements in property declaration
    ''' order, so moving this property can move the element.
    ''' </summary>
    Private signatureField As SignatureType
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property Prestador() As tcIdentificacaoPrestador
        Get
            Return Me.prestadorField
        End Get
        Set
            Me.prestadorField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property Faixa() As ConsultarNfseFaixaConsultarNfseFaixaEnvioFaixa
        Get
            Return Me.faixaField
        End Get
        Set
            Me.faixaField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="nonNegativeInteger")>  _
    Public Property Pagina() As String
        Get
            Return Me.paginaField
        End Get
        Set
            Me.paginaField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Signature", [Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
    Public Property Signature() As SignatureType
        Get
            ' Returns the same instance that was stored, so edits made through the returned object
            ' change this envelope.
            Return Me.signatureField
        End Get
        Set
            Me.signatureField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
Partial Public Class ConsultarNfseFaixaConsultarNfseFaixaEnvioFaixa
    
    ''' <summary>
    ''' Nothing in this class compares the two bounds. Inicial "10" with Final "5" is accepted
    ''' locally and passed on as is.
    ''' </summary>
    Private numeroNfseInicialField As String
    
    ''' <summary>
    ''' Kept as a String like the start number, so digit strings longer than a numeric type allows
    ''' still round-trip unchanged.
    ''' </summary>
    Private numeroNfseFinalField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="nonNegativeInteger")>  _
    Public Property NumeroNfseInicial() As String
        Get
            Return Me.numeroNfseInicialField
        End Get
        Set
            Me.numeroNfseInicialField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="nonNegativeInteger")>  _
    Public Property NumeroNfseFinal() As String
        Get
            Return Me.numeroNfseFinalField
        End Get
        Set
            Me.numeroNfseFinalField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
Partial Public Class ConsultarLoteRpsResponse
    
    ''' <summary>
    ''' The single child of the batch query response. It is Nothing when the reply lacks that
    ''' element.
    ''' </summary>
    Private consultarLoteRpsRespostaField As ConsultarLoteRpsResponseConsultarLoteRpsResposta
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property ConsultarLoteRpsResposta() As ConsultarLoteRpsResponseConsultarLoteRpsResposta
        Get
            Return Me.consultarLoteRpsRespostaField
        End Get
        Set
            Me.consultarLoteRpsRespostaField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
Partial Public Class ConsultarLoteRpsResponseConsultarLoteRpsResposta
    
    ''' <summary>
    ''' An SByte holds only -128 to 127. When the element is missing on deserialize the field stays
    ''' 0, so a 0 read back cannot be told apart from an absent element.
    ''' </summary>
    Private situacaoField As SByte
    
    ''' <summary>
    ''' Nothing when the reply has no ListaNfse. Check it together with the two message fields
    ''' before reading notes.
    ''' </summary>
    Private listaNfseField As ConsultarLoteRpsResponseConsultarLoteRpsRespostaListaNfse
    
    ''' <summary>
    ''' Typed as Object like the other message fields, so callers inspect the runtime type of
    ''' whatever the serializer produced.
    ''' </summary>
    Private listaMensagemRetornoField As Object
    
    ''' <summary>
    ''' A separate untyped slot for messages reported at batch level. It is kept apart from
    ''' ListaMensagemRetorno so the two element names map to distinct properties.
    ''' </summary>
    Private listaMensagemRetornoLoteField As Object
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property Situacao() As SByte
        Get
            Return Me.situacaoField
        End Get
        Set
            ' No range or value check happens here, so any SByte value is stored and later
            ' serialized as given.
            Me.situacaoField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property ListaNfse() As ConsultarLoteRpsResponseConsultarLoteRpsRespostaListaNfse
        Get
            Return Me.listaNfseField
        End Get
        Set
            Me.listaNfseField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property ListaMensagemRetorno() As Object
        Get
            Return Me.listaMensagemRetornoField
        End Get
        Set
            Me.listaMensagemRetornoField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property ListaMensagemRetornoLote() As Object
        Get
            Return Me.listaMensagemRetornoLoteField
        End Get
        Set
            Me.listaMensagemRetornoLoteField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
Partial Public Class ConsultarLoteRpsResponseConsultarLoteRpsRespostaListaNfse
    
    ''' <summary>
    ''' Repeated CompNfse elements sit directly under ListaNfse with no wrapper, in document order.
    ''' </summary>
    Private compNfseField() As tcCompNfse
    
    ''' <summary>
    ''' Untyped like the other message slots, so its runtime type must be checked before use.
    ''' </summary>
    Private listaMensagemAlertaRetornoField As Object
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("CompNfse", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property CompNfse() As tcCompNfse()
        Get
            Return Me.compNfseField
        End Get
        Set
            Me.compNfseField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property ListaMensagemAlertaRetorno() As Object
        Get
            Return Me.listaMensagemAlertaRetornoField
        End Get
        Set
            Me.listaMensagemAlertaRetornoField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
Partial Public Class ConsultarLoteRps
    
    ''' <summary>
    ''' Envelope for the batch query request. Nothing omits the element, leaving the outer request
    ''' empty.
    ''' </summary>
    Private consultarLoteRpsEnvioField As ConsultarLoteRpsConsultarLoteRpsEnvio
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property ConsultarLoteRpsEnvio() As ConsultarLoteRpsConsultarLoteRpsEnvio
        Get
            Return Me.consultarLoteRpsEnvioField
        End Get
        Set
            Me.consultarLoteRpsEnvioField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(TypeName:="ConsultarLoteRpsEnvio", AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
Partial Public Class ConsultarLoteRpsConsultarLoteRpsEnvio
    
    ''' <summary>
    ''' The class's XmlType sets TypeName to ConsultarLoteRpsEnvio, so the schema type name is fixed
    ''' independently of the long class name. Renaming the class leaves the XML mapping unchanged.
    ''' </summary>
    Private prestadorField As tcIdentificacaoPrestador
    
    ''' <summary>
    ''' Has no DataType, so any text, including leading zeros or letters, is written verbatim, and
    ''' Nothing omits the element.
    ''' </summary>
    Private protocoloField As String
    
    ''' <summary>
    ''' Placed in the XML Signature namespace, while the other children stay unqualified.
    ''' </summary>
    Private signatureField As SignatureType
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property Prestador() As tcIdentificacaoPrestador
        Get
            Return Me.prestadorField
        End Get
        Set
            Me.prestadorField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property Protocolo() As String
        Get
            Return Me.protocoloField
        End Get
        Set
            Me.protocoloField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Signature", [Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
    Public Property Signature() As SignatureType
        Get
            Return Me.signatureField
        End Get
        Set
            Me.signatureField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
Partial Public Class tcRetCancelamento
    
    ''' <summary>
    ''' This class sits in the second target namespace, but its child element is still unqualified,
    ''' so only the type's namespace differs from the other classes.
    ''' </summary>
    Private nfseCancelamentoField As tcCancelamentoNfse
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property NfseCancelamento() As tcCancelamentoNfse
        Get
            Return Me.nfseCancelamentoField
        End Get
        Set
            Me.nfseCancelamentoField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
Partial Public Class CancelarNfseResponse
    
    ''' <summary>
    ''' The only child of the cancellation response. It is Nothing when the reply lacks that
    ''' element.
    ''' </summary>
    Private cancelarNfseRespostaField As CancelarNfseResponseCancelarNfseResposta
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property CancelarNfseResposta() As CancelarNfseResponseCancelarNfseResposta
        Get
            Return Me.cancelarNfseRespostaField
        End Get
        Set
            Me.cancelarNfseRespostaField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
Partial Public Class CancelarNfseResponseCancelarNfseResposta
    
    ''' <summary>
    ''' Uses tcRetCancelamento from the second namespace. Nothing when the reply omits
    ''' RetCancelamento, so check it together with ListaMensagemRetorno before reading.
    ''' </summary>
    Private retCancelamentoField As tcRetCancelamento
    
    ''' <summary>
    ''' Same untyped message slot as in the other responses, so callers check its runtime type.
    ''' </summary>
    Private listaMensagemRetornoField As Object
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property RetCancelamento() As tcRetCancelamento
        Get
            Return Me.retCancelamentoField
        End Get
        Set
            ' Stores the reference without copying, so any object assigned here stays shared with
            ' the caller.
            Me.retCancelamentoField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property ListaMensagemRetorno() As Object
        Get
            Return Me.listaMensagemRetornoField
        End Get
        Set
            Me.listaMensagemRetornoField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
Partial Public Class CancelarNfse
    
    ''' <summary>
    ''' Envelope of the cancellation request. Its class sets TypeName to CancelarNfseEnvio, which
    ''' keeps the XML name separate from the class name.
    ''' </summary>
    Private cancelarNfseEnvioField As CancelarNfseCancelarNfseEnvio
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property CancelarNfseEnvio() As CancelarNfseCancelarNfseEnvio
        Get
            Return Me.cancelarNfseEnvioField
        End Get
        Set
            Me.cancelarNfseEnvioField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(TypeName:="CancelarNfseEnvio", AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
Partial Public Class CancelarNfseCancelarNfseEnvio
    
    ''' <summary>
    ''' The only payload of the cancellation envelope. If it is Nothing, the envelope is written
    ''' with no children.
    ''' </summary>
    Private pedidoField As tcPedidoCancelamento
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property Pedido() As tcPedidoCancelamento
        Get
            Return Me.pedidoField
        End Get
        Set
            Me.pedidoField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
Partial Public Class ConsultarNfseServicoPrestadoResponse
    
    ''' <summary>
    ''' The only child of the response to a query of services rendered.
    ''' </summary>
    Private consultarNfseServicoPrestadoRespostaField As ConsultarNfseServicoPrestadoResponseConsultarNfseServicoPrestadoResposta
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property ConsultarNfseServicoPrestadoResposta() As ConsultarNfseServicoPrestadoResponseConsultarNfseServicoPrestadoResposta
        Get
            Return Me.consultarNfseServicoPrestadoRespostaField
        End Get
        Set
            Me.consultarNfseServicoPrestadoRespostaField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
Partial Public Class ConsultarNfseServicoPrestadoResponseConsultarNfseServicoPrestadoResposta
    
    ''' <summary>
    ''' Nothing when the reply has no ListaNfse element.
    ''' </summary>
    Private listaNfseField As ConsultarNfseServicoPrestadoResponseConsultarNfseServicoPrestadoRespostaListaNfse
    
    ''' <summary>
    ''' Untyped like every ListaMensagemRetorno in this namespace.
    ''' </summary>
    Private listaMensagemRetornoField As Object
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property ListaNfse() As ConsultarNfseServicoPrestadoResponseConsultarNfseServicoPrestadoRespostaListaNfse
        Get
            Return Me.listaNfseField
        End Get
        Set
            Me.listaNfseField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property ListaMensagemRetorno() As Object
        Get
            Return Me.listaMensagemRetornoField
        End Get
        Set
            Me.listaMensagemRetornoField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
Partial Public Class ConsultarNfseServicoPrestadoResponseConsultarNfseServicoPrestadoRespostaListaNfse
    
    ''' <summary>
    ''' Flat repeated CompNfse elements in document order, the same shape as in the range query
    ''' response.
    ''' </summary>
    Private compNfseField() As tcCompNfse
    
    ''' <summary>
    ''' Same String mapping as Pagina in the request, so a value read here can be assigned there
    ''' directly.
    ''' </summary>
    Private proximaPaginaField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("CompNfse", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property CompNfse() As tcCompNfse()
        Get
            Return Me.compNfseField
        End Get
        Set
            Me.compNfseField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="nonNegativeInteger")>  _
    Public Property ProximaPagina() As String
        Get
            Return Me.proximaPaginaField
        End Get
        Set
            Me.proximaPaginaField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
Partial Public Class ConsultarNfseServicoPrestado
    
    ''' <summary>
    ''' Envelope of the query of services rendered. Nothing omits it.
    ''' </summary>
    Private consultarNfseServicoPrestadoEnvioField As ConsultarNfseServicoPrestadoConsultarNfseServicoPrestadoEnvio
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property ConsultarNfseServicoPrestadoEnvio() As ConsultarNfseServicoPrestadoConsultarNfseServicoPrestadoEnvio
        Get
            Return Me.consultarNfseServicoPrestadoEnvioField
        End Get
        Set
            Me.consultarNfseServicoPrestadoEnvioField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(TypeName:="ConsultarNfseServicoPrestadoEnvio", AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
Partial Public Class ConsultarNfseServicoPrestadoConsultarNfseServicoPrestadoEnvio
    
    ''' <summary>
    ''' Every criterion field in this envelope is a reference type or a String, so any left Nothing
    ''' is omitted from the XML. Nothing here checks which combination is present.
    ''' </summary>
    Private prestadorField As tcIdentificacaoPrestador
    
    ''' <summary>
    ''' Uses the nonNegativeInteger-as-String mapping, so a long note number keeps all its digits.
    ''' </summary>
    Private numeroNfseField As String
    
    ''' <summary>
    ''' An issue-date window. Set it to Nothing to leave the element out completely, rather than
    ''' sending default dates.
    ''' </summary>
    Private periodoEmissaoField As ConsultarNfseServicoPrestadoConsultarNfseServicoPrestadoEnvioPeriodoEmissao
    
    ''' <summary>
    ''' A separate window for the competence period. It maps to its own class even though that class
    ''' has the same shape as the issue-date window.
    ''' </summary>
    Private periodoCompetenciaField As ConsultarNfseServicoPrestadoConsultarNfseServicoPrestadoEnvioPeriodoCompetencia
    
    ''' <summary>
    ''' An optional filter on the service taker. Nothing omits it.
    ''' </summary>
    Private tomadorField As tcIdentificacaoTomador
    
    ''' <summary>
    ''' An optional filter on the intermediary. Nothing omits it.
    ''' </summary>
    Private intermediarioField As tcIdentificacaoIntermediario
    
    ''' <summary>
    ''' A page number kept as a digit string. Nothing omits the element.
    ''' </summary>
    Private paginaField As String
    
    ''' <summary>
    ''' Written in the XML Signature namespace. Because of declaration order it is emitted after
    ''' every other criterion.
    ''' </summary>
    Private signatureField As SignatureType
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property Prestador() As tcIdentificacaoPrestador
        Get
            Return Me.prestadorField
        End Get
        Set
            Me.prestadorField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="nonNegativeInteger")>  _
    Public Property NumeroNfse() As String
        Get
            Return Me.numeroNfseField
        End Get
        Set
            Me.numeroNfseField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property PeriodoEmissao() As ConsultarNfseServicoPrestadoConsultarNfseServicoPrestadoEnvioPeriodoEmissao
        Get
            Return Me.periodoEmissaoField
        End Get
        Set
            Me.periodoEmissaoField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property PeriodoCompetencia() As ConsultarNfseServicoPrestadoConsultarNfseServicoPrestadoEnvioPeriodoCompetencia
        Get
            Return Me.periodoCompetenciaField
        End Get
        Set
            Me.periodoCompetenciaField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property Tomador() As tcIdentificacaoTomador
        Get
            Return Me.tomadorField
        End Get
        Set
            Me.tomadorField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property Intermediario() As tcIdentificacaoIntermediario
        Get
            Return Me.intermediarioField
        End Get
        Set
            Me.intermediarioField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="nonNegativeInteger")>  _
    Public Property Pagina() As String
        Get
            Return Me.paginaField
        End Get
        Set
            Me.paginaField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("Signature", [Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
    Public Property Signature() As SignatureType
        Get
            Return Me.signatureField
        End Get
        Set
            Me.signatureField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
Partial Public Class ConsultarNfseServicoPrestadoConsultarNfseServicoPrestadoEnvioPeriodoEmissao
    
    ''' <summary>
    ''' The DataType "date" makes the serializer write only the date part, so a value holding a time
    ''' of 14:30 goes out with the time removed. A field never assigned holds Date.MinValue.
    ''' </summary>
    Private dataInicialField As Date
    
    ''' <summary>
    ''' Nothing here checks that DataFinal is not earlier than DataInicial, so an inverted window
    ''' reaches the service unchanged.
    ''' </summary>
    Private dataFinalField As Date
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>  _
    Public Property DataInicial() As Date
        Get
            Return Me.dataInicialField
        End Get
        Set
            ' Date is a value type, so the value is copied in and no later outside change affects
            ' it.
            Me.dataInicialField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>  _
    Public Property DataFinal() As Date
        Get
            Return Me.dataFinalField
        End Get
        Set
            Me.dataFinalField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://nfse.abrasf.org.br")>  _
Partial Public Class ConsultarNfseServicoPrestadoConsultarNfseServicoPrestadoEnvioPeriodoCompetencia
    
    ''' <summary>
    ''' Same date-only mapping as the issue window: any time component is dropped when written.
    ''' </summary>
    Private dataInicialField As Date
    
    ''' <summary>
    ''' Defaults to Date.MinValue if never set. The class has no check on how the two bounds are
    ''' ordered.
    ''' </summary>
    Private dataFinalField As Date
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>  _
    Public Property DataInicial() As Date
        Get
            Return Me.dataInicialField
        End Get
        Set
            Me.dataInicialField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="date")>  _
    Public Property DataFinal() As Date
        Get
            Return Me.dataFinalField
        End Get
        Set
            Me.dataFinalField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.abrasf.org.br/nfse.xsd")>  _
Partial Public Class tcMensagemRetornoLote
    
    ''' <summary>
    ''' This class belongs to the second target namespace, like tcRetCancelamento, while its child
    ''' elements stay unqualified. Nothing omits IdentificacaoRps.
    ''' </summary>
    Private identificacaoRpsField As tcIdentificacaoRps
    
    ''' <summary>
    ''' A plain String with no DataType, so the code text is kept exactly as received, including
    ''' leading zeros.
    ''' </summary>
    Private codigoField As String
    
    ''' <summary>
    ''' Free text kept verbatim. Nothing when the element is absent.
    ''' </summary>
    Private mensagemField As String
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property IdentificacaoRps() As tcIdentificacaoRps
        Get
            Return Me.identificacaoRpsField
        End Get
        Set
            Me.identificacaoRpsField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property Codigo() As String
        Get
            Return Me.codigoField
        End Get
        Set
            Me.codigoField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property Mensagem() As String
        Get
            Return Me.mensagemField
        End Get
        Set
            Me.mensagemField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9032.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://nfse.abrasf.org.br")>  _
Partial Public Class RecepcionarLoteRpsSincronoResponse
    
    ''' <summary>
    ''' The only child of the synchronous batch response. It is Nothing when the reply lacks the
    ''' element, so check it before reading further.
    ''' </summary>
    Private enviarLoteRpsSincronoRespostaField As RecepcionarLoteRpsSincronoResponseEnviarLoteRpsSincronoResposta
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
    Public Property EnviarLoteRpsSincronoResposta() As RecepcionarLoteRpsSincronoResponseEnviarLoteRpsSincronoResposta
        Get
            Return Me.enviarLoteRpsSincronoRespostaField
        End Get
        Set
            ' Stores the assigned reference as is, so the response object and the caller share the
            ' same instance.
            Me.enviarLoteRpsSincronoRespostaField = value
        End Set
    End Property
End Class

End Namespace
