' Types of the SPC Brasil web reference (WCF client SpcWebServiceClient): the service contract,
' its request and response messages and the data types they carry, as the service reference
' generator writes them, with the members the code sets or reads.

Namespace WebServiceSpcBrasil
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(TypeName:="pessoa-juridica-WS", [Namespace]:="http://webservice.spc.insumo.spcjava.spcbrasil.org/")>  _
    Partial Public Class pessoajuridicaWS
        
        ''' <summary>
        ''' Once Order is used, the XmlSerializer requires it on every element member of the type.
        ''' Elements are written in the order 0, 1, 2. cnpj is a nested element whose number travels
        ''' as an attribute of the Cnpj type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property cnpj() As Cnpj
        
        ''' <summary>
        ''' The element name is given explicitly because razao-social contains a hyphen, which no
        ''' Visual Basic identifier can hold. The property drops the hyphen.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("razao-social", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property razaosocial() As String
        
        ''' <summary>
        ''' The same renaming applies here: the property nomecomercial maps to the element
        ''' nome-comercial, written third.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("nome-comercial", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property nomecomercial() As String
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservice.spc.insumo.spcjava.spcbrasil.org/")>  _
    Partial Public Class Cnpj
        
        ''' <summary>
        ''' XmlAttribute puts numero on the cnpj element itself, as in &lt;cnpj numero="…"/&gt;, and
        ''' not in a child element. When it is Nothing, the attribute is left out.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property numero() As String
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(TypeName:="Endereco-WS", [Namespace]:="http://webservice.spc.insumo.spcjava.spcbrasil.org/")>  _
    Partial Public Class EnderecoWS
        
        ''' <summary>
        ''' Order 0 makes cep the first child of an Endereco-WS element. It is kept as text, so
        ''' leading zeros survive.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property cep() As String
        
        ''' <summary>
        ''' Second in the sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property logradouro() As String
        
        ''' <summary>
        ''' Third in the sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property bairro() As String
        
        ''' <summary>
        ''' numero is the last element and is a String, so a house number that contains letters is
        ''' sent as given.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property numero() As String
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(TypeName:="natureza-inclusao", [Namespace]:="http://webservice.spc.insumo.spcjava.spcbrasil.org/")>  _
    Partial Public Class naturezainclusao
        
        ''' <summary>
        ''' id is an Integer, so it can't be Nothing. Whether it goes on the wire depends on
        ''' idSpecified below.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property id() As Integer
        
        ''' <summary>
        ''' XmlIgnore keeps this flag itself off the wire. Following the serializer's "Specified"
        ''' convention, while it is False, which is its default, the id attribute is not written
        ''' even if id was set, so set it to True along with id. When reading, it becomes True only
        ''' if the attribute was present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property idSpecified() As Boolean
        
        ''' <summary>
        ''' nome is a reference type, so the serializer simply omits the attribute when it is
        ''' Nothing. No Specified flag is needed.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property nome() As String
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(TypeName:="motivo-exclusao", [Namespace]:="http://webservice.spc.insumo.spcjava.spcbrasil.org/")>  _
    Partial Public Class motivoexclusao
        
        ''' <summary>
        ''' This class follows the same pattern as naturezainclusao: id is written only when
        ''' idSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property id() As Integer
        
        ''' <summary>
        ''' Leave this False and the id of a motivoexclusao is dropped from any message that carries
        ''' it.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property idSpecified() As Boolean
        
        ''' <summary>
        ''' The attribute is renamed to descricao-motivo because of the hyphen.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute("descricao-motivo")>  _
        Public Property descricaomotivo() As String
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(TypeName:="devedor-comprador", [Namespace]:="http://webservice.spc.insumo.spcjava.spcbrasil.org/")>  _
    Partial Public Class devedorcomprador
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(TypeName:="tipo-devedor-WS", [Namespace]:="http://webservice.spc.insumo.spcjava.spcbrasil.org/")>  _
    Partial Public Class tipoDevedorWS
    End Class
    
    ''' <summary>
    ''' Serialized as the text F or J inside any Tipo-Pessoa element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute(TypeName:="Tipo-Pessoa", [Namespace]:="http://webservice.spc.insumo.spcjava.spcbrasil.org/")>  _
    Public Enum TipoPessoa
        
        ''' <summary>
        ''' F is value 0, so it is the default of an unset TipoPessoa field.
        ''' </summary>
        F
        
        ''' <summary>
        ''' J is value 1.
        ''' </summary>
        J
    End Enum
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="incluirSpc", WrapperNamespace:="http://webservice.spc.insumo.spcjava.spcbrasil.org/", IsWrapped:=true)>  _
    Partial Public Class incluirSpcRequest
        
        ''' <summary>
        ''' IsWrapped on the contract puts this member inside an incluirSpc wrapper element. Form
        ''' Unqualified leaves the insumoSpc child with no namespace prefix, and Order 0 places it
        ''' first in the body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservice.spc.insumo.spcjava.spcbrasil.org/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public insumoSpc As InsumoSPCWS
        
        ''' <summary>
        ''' WCF needs a parameterless constructor to build the message. This one leaves insumoSpc as
        ''' Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Convenience constructor for callers that already have the payload built.
        ''' </summary>
        Public Sub New(ByVal insumoSpc As InsumoSPCWS)
            MyBase.New
            ' Me. is needed because the parameter has the same name as the field and would
            ' otherwise shadow it.
            Me.insumoSpc = insumoSpc
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="incluirSpcResponse", WrapperNamespace:="http://webservice.spc.insumo.spcjava.spcbrasil.org/", IsWrapped:=true)>  _
    Partial Public Class incluirSpcResponse
        
        ''' <summary>
        ''' The service's reply inside the incluirSpcResponse wrapper, taken as plain text. No type
        ''' here gives that text a fixed meaning.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservice.spc.insumo.spcjava.spcbrasil.org/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public sucesso As String
        
        ''' <summary>
        ''' Used by WCF to materialize the reply before it fills sucesso.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Lets a reply be built by hand with a given sucesso.
        ''' </summary>
        Public Sub New(ByVal sucesso As String)
            MyBase.New
            Me.sucesso = sucesso
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="excluirSpc", WrapperNamespace:="http://webservice.spc.insumo.spcjava.spcbrasil.org/", IsWrapped:=true)>  _
    Partial Public Class excluirSpcRequest
        
        ''' <summary>
        ''' Exclusion reuses the InsumoSPCWS payload type, but under an element named excluir rather
        ''' than insumoSpc, so it is not interchangeable with the inclusion message's field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservice.spc.insumo.spcjava.spcbrasil.org/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public excluir As InsumoSPCWS
        
        ''' <summary>
        ''' Leaves excluir as Nothing until it is assigned.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps one InsumoSPCWS as the exclusion body.
        ''' </summary>
        Public Sub New(ByVal excluir As InsumoSPCWS)
            MyBase.New
            ' Me. again separates the field from the parameter of the same name.
            Me.excluir = excluir
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="excluirSpcResponse", WrapperNamespace:="http://webservice.spc.insumo.spcjava.spcbrasil.org/", IsWrapped:=true)>  _
    Partial Public Class excluirSpcResponse
        
        ''' <summary>
        ''' The reply to an exclusion uses the same single-string shape as the reply to an
        ''' inclusion.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservice.spc.insumo.spcjava.spcbrasil.org/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public sucesso As String
        
        ''' <summary>
        ''' Used by WCF when it reads the excluirSpcResponse body.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets sucesso directly when a reply is built in code.
        ''' </summary>
        Public Sub New(ByVal sucesso As String)
            MyBase.New
            Me.sucesso = sucesso
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="listarNaturezaInclusao", WrapperNamespace:="http://webservice.spc.insumo.spcjava.spcbrasil.org/", IsWrapped:=true)>  _
    Partial Public Class listarNaturezaInclusaoRequest
        
        ''' <summary>
        ''' This request has no body member, so on the wire it is an empty listarNaturezaInclusao
        ''' wrapper element.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="listarMotivoExclusao", WrapperNamespace:="http://webservice.spc.insumo.spcjava.spcbrasil.org/", IsWrapped:=true)>  _
    Partial Public Class listarMotivoExclusaoRequest
        
        ''' <summary>
        ''' The request takes no parameters: only the listarMotivoExclusao wrapper is sent.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="listarTipoDevedor", WrapperNamespace:="http://webservice.spc.insumo.spcjava.spcbrasil.org/", IsWrapped:=true)>  _
    Partial Public Class listarTipoDevedorRequest
        
        ''' <summary>
        ''' Another empty wrapper: listarTipoDevedor takes no input.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    ''' <summary>
    ''' ConfigurationName has to match the contract named by a client endpoint in the application's
    ''' configuration. If no endpoint names it, the WCF client can't find an endpoint for this
    ''' interface.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://webservice.spc.insumo.spcjava.spcbrasil.org/", ConfigurationName:="WebServiceSpcBrasil.SpcWebService")>  _
    Public Interface SpcWebService
        
        ''' <summary>
        ''' Action is empty, so no SOAP action is sent, and ReplyAction "*" accepts a reply with any
        ''' action. XmlSerializerFormat makes WCF use the XmlSerializer, which is what lets the Xml
        ''' attributes on these types shape the message. SupportFaults has faults read with it too.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function incluirSpc(ByVal request As incluirSpcRequest) As incluirSpcResponse
        
        ''' <summary>
        ''' WCF treats this Task-returning method and incluirSpc as one operation, so the same
        ''' message is exchanged. Its result is ready only when the task completes.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*")>  _
        Function incluirSpcAsync(ByVal request As incluirSpcRequest) As System.Threading.Tasks.Task(Of incluirSpcResponse)
        
        ''' <summary>
        ''' Sends an excluirSpcRequest and returns its wrapped string reply. It uses the same action
        ''' and serializer settings as the inclusion call.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function excluirSpc(ByVal request As excluirSpcRequest) As excluirSpcResponse
        
        ''' <summary>
        ''' The task-based counterpart of excluirSpc, for the same operation.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*")>  _
        Function excluirSpcAsync(ByVal request As excluirSpcRequest) As System.Threading.Tasks.Task(Of excluirSpcResponse)
        
        ''' <summary>
        ''' Takes an empty request and returns the service's list of inclusion natures in
        ''' listarNaturezaInclusaoResponse.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listarNaturezaInclusao(ByVal request As listarNaturezaInclusaoRequest) As listarNaturezaInclusaoResponse
        
        ''' <summary>
        ''' Awaitable form of listarNaturezaInclusao.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*")>  _
        Function listarNaturezaInclusaoAsync(ByVal request As listarNaturezaInclusaoRequest) As System.Threading.Tasks.Task(Of listarNaturezaInclusaoResponse)
        
        ''' <summary>
        ''' Like the other list operations, it sends only an empty wrapper.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listarMotivoExclusao(ByVal request As listarMotivoExclusaoRequest) As listarMotivoExclusaoResponse
        
        ''' <summary>
        ''' Awaitable form of listarMotivoExclusao.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*")>  _
        Function listarMotivoExclusaoAsync(ByVal request As listarMotivoExclusaoRequest) As System.Threading.Tasks.Task(Of listarMotivoExclusaoResponse)
        
        ''' <summary>
        ''' The last list operation, with the same empty request and XmlSerializer settings.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function listarTipoDevedor(ByVal request As listarTipoDevedorRequest) As listarTipoDevedorResponse
        
        ''' <summary>
        ''' Awaitable form of listarTipoDevedor.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*")>  _
        Function listarTipoDevedorAsync(ByVal request As listarTipoDevedorRequest) As System.Threading.Tasks.Task(Of listarTipoDevedorResponse)
    End Interface
End Namespace
