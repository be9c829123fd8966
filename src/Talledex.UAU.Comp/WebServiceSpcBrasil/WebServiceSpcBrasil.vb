' Defines the client side of the web service described by the SpcWebService contract: a Telefone
' data type, wrapped response messages for the three listing operations, and SpcWebServiceClient,
' which sends requests through a WCF ClientBase channel. In the client, each operation has two
' layers: a contract implementation that takes the full request message and hands it to
' MyBase.Channel, and a public wrapper that builds that request, calls the first layer through the
' interface and unwraps one member of the response. The synchronous wrappers return the unwrapped
' value, while the Async wrappers return the Task of the whole response. The endpoint, binding and
' address come from whichever constructor created the client.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WebServiceSpcBrasil
    
    ''' <summary>
    ''' A phone number serialized as two XML attributes, with a PropertyChanged notice from each
    ''' setter. XmlSerializer's Specified convention applies: numeroddd and numero are written only
    ''' while numerodddSpecified and numeroSpecified are True, and reading XML sets those flags, so
    ''' code that fills in the numbers must also set the flags or the attributes are left out.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3056.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://webservice.spc.insumo.spcjava.spcbrasil.org/")>  _
    Public Class Telefone
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The *FieldSpecified flags default to False, so a new Telefone serializes with neither
        ''' attribute.
        ''' </summary>
        Private numerodddField As Integer
        
        Private numerodddFieldSpecified As Boolean
        
        Private numeroField As Long
        
        Private numeroFieldSpecified As Boolean
        
        ''' <summary>
        ''' The XML name contains a hyphen, which a VB identifier cannot, so it is given here;
        ''' numero below uses its property name.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute("numero-ddd")>  _
        Public Property numeroddd() As Integer
            Get
                Return Me.numerodddField
            End Get
            Set
                Me.numerodddField = value
                ' Raised on every set, even when the value is unchanged.
                Me.RaisePropertyChanged("numeroddd")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML; the serializer reads it only to decide
        ''' whether numeroddd is written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property numerodddSpecified() As Boolean
            Get
                Return Me.numerodddFieldSpecified
            End Get
            Set
                Me.numerodddFieldSpecified = value
                Me.RaisePropertyChanged("numerodddSpecified")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property numero() As Long
            Get
                Return Me.numeroField
            End Get
            Set
                Me.numeroField = value
                Me.RaisePropertyChanged("numero")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property numeroSpecified() As Boolean
            Get
                Return Me.numeroFieldSpecified
            End Get
            Set
                Me.numeroFieldSpecified = value
                Me.RaisePropertyChanged("numeroSpecified")
            End Set
        End Property
        
        ''' <summary>
        ''' RaiseEvent with no subscribed handlers does nothing, so the setters work whether or not
        ''' anyone listens.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so derived classes can send notices for their own properties through the same
        ''' event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' IsWrapped makes the message body a single listarNaturezaInclusaoResponse element, and
    ''' XmlElement on the array maps each item to its own unqualified naturezaInclusao child with no
    ''' enclosing array element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="listarNaturezaInclusaoResponse", WrapperNamespace:="http://webservice.spc.insumo.spcjava.spcbrasil.org/", IsWrapped:=true)>  _
    Public Class listarNaturezaInclusaoResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservice.spc.insumo.spcjava.spcbrasil.org/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("naturezaInclusao", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public naturezaInclusao() As naturezainclusao
        
        ''' <summary>
        ''' The parameterless constructor lets the serializer create the message before filling it;
        ''' the other constructor stores the given array reference as is.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal naturezaInclusao() As naturezainclusao)
            MyBase.New
            Me.naturezaInclusao = naturezaInclusao
        End Sub
    End Class
    
    ''' <summary>
    ''' Same wrapped shape as listarNaturezaInclusaoResponse, with motivoExclusao items.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="listarMotivoExclusaoResponse", WrapperNamespace:="http://webservice.spc.insumo.spcjava.spcbrasil.org/", IsWrapped:=true)>  _
    Public Class listarMotivoExclusaoResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservice.spc.insumo.spcjava.spcbrasil.org/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("motivoExclusao", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public motivoExclusao() As motivoexclusao
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal motivoExclusao() As motivoexclusao)
            MyBase.New
            Me.motivoExclusao = motivoExclusao
        End Sub
    End Class
    
    ''' <summary>
    ''' Same shape again; the element name tipoDevedor differs from the item type tipoDevedorWS, so
    ''' the XML name comes only from the attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="listarTipoDevedorResponse", WrapperNamespace:="http://webservice.spc.insumo.spcjava.spcbrasil.org/", IsWrapped:=true)>  _
    Public Class listarTipoDevedorResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://webservice.spc.insumo.spcjava.spcbrasil.org/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("tipoDevedor", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public tipoDevedor() As tipoDevedorWS
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal tipoDevedor() As tipoDevedorWS)
            MyBase.New
            Me.tipoDevedor = tipoDevedor
        End Sub
    End Class
    
    ''' <summary>
    ''' ClientBase supplies the channel, and the explicit SpcWebService implementation lets each
    ''' operation be reached either by its contract signature or by the shorter wrappers below.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class SpcWebServiceClient
        Inherits System.ServiceModel.ClientBase(Of Talledex.UAU.Comp.WebServiceSpcBrasil.SpcWebService)
        Implements Talledex.UAU.Comp.WebServiceSpcBrasil.SpcWebService
        
        ''' <summary>
        ''' Uses the single endpoint for the SpcWebService contract in the application
        ''' configuration; ClientBase throws if none matches.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Picks a configured endpoint by its name, for when the configuration holds several.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' This overload and the EndpointAddress one differ only in how the address is given; both
        ''' replace the address of the named endpoint.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client without configuration, so both binding and address must be supplied.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Contract implementation under another name, hidden from IntelliSense by EditorBrowsable
        ''' Advanced; it passes the full request message to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function WebServiceSpcBrasil_SpcWebService_incluirSpc(ByVal request As Talledex.UAU.Comp.WebServiceSpcBrasil.incluirSpcRequest) As Talledex.UAU.Comp.WebServiceSpcBrasil.incluirSpcResponse Implements Talledex.UAU.Comp.WebServiceSpcBrasil.SpcWebService.incluirSpc
            Return MyBase.Channel.incluirSpc(request)
        End Function
        
        ''' <summary>
        ''' Puts the argument into a new incluirSpcRequest and casts Me to SpcWebService, because in
        ''' this class the name incluirSpc means this wrapper and the cast is what routes the call
        ''' to the contract implementation; only the response's sucesso string is returned.
        ''' </summary>
        Public Function incluirSpc(ByVal insumoSpc As InsumoSPCWS) As String
            Dim inValue As Talledex.UAU.Comp.WebServiceSpcBrasil.incluirSpcRequest = New Talledex.UAU.Comp.WebServiceSpcBrasil.incluirSpcRequest()
            inValue.insumoSpc = insumoSpc
            Dim retVal As Talledex.UAU.Comp.WebServiceSpcBrasil.incluirSpcResponse = CType(Me,Talledex.UAU.Comp.WebServiceSpcBrasil.SpcWebService).incluirSpc(inValue)
            Return retVal.sucesso
        End Function
        
        ''' <summary>
        ''' Async twin of the contract implementation above; it hands the request to the channel's
        ''' async operation.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function WebServiceSpcBrasil_SpcWebService_incluirSpcAsync(ByVal request As Talledex.UAU.Comp.WebServiceSpcBrasil.incluirSpcRequest) As System.Threading.Tasks.Task(Of Talledex.UAU.Comp.WebServiceSpcBrasil.incluirSpcResponse) Implements Talledex.UAU.Comp.WebServiceSpcBrasil.SpcWebService.incluirSpcAsync
            Return MyBase.Channel.incluirSpcAsync(request)
        End Function
        
        ''' <summary>
        ''' Unlike incluirSpc, this returns the Task of the whole incluirSpcResponse; callers read
        ''' sucesso after awaiting it.
        ''' </summary>
        Public Function incluirSpcAsync(ByVal insumoSpc As InsumoSPCWS) As System.Threading.Tasks.Task(Of Talledex.UAU.Comp.WebServiceSpcBrasil.incluirSpcResponse)
            Dim inValue As Talledex.UAU.Comp.WebServiceSpcBrasil.incluirSpcRequest = New Talledex.UAU.Comp.WebServiceSpcBrasil.incluirSpcRequest()
            inValue.insumoSpc = insumoSpc
            Return CType(Me,Talledex.UAU.Comp.WebServiceSpcBrasil.SpcWebService).incluirSpcAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Same forwarding as for inclusion, with the excluirSpc request and response types.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function WebServiceSpcBrasil_SpcWebService_excluirSpc(ByVal request As Talledex.UAU.Comp.WebServiceSpcBrasil.excluirSpcRequest) As Talledex.UAU.Comp.WebServiceSpcBrasil.excluirSpcResponse Implements Talledex.UAU.Comp.WebServiceSpcBrasil.SpcWebService.excluirSpc
            Return MyBase.Channel.excluirSpc(request)
        End Function
        
        ''' <summary>
        ''' Same pattern as incluirSpc, but the argument goes into the request's excluir member and
        ''' the result is excluirSpcResponse.sucesso.
        ''' </summary>
        Public Function excluirSpc(ByVal excluir As InsumoSPCWS) As String
            Dim inValue As Talledex.UAU.Comp.WebServiceSpcBrasil.excluirSpcRequest = New Talledex.UAU.Comp.WebServiceSpcBrasil.excluirSpcRequest()
            inValue.excluir = excluir
            Dim retVal As Talledex.UAU.Comp.WebServiceSpcBrasil.excluirSpcResponse = CType(Me,Talledex.UAU.Comp.WebServiceSpcBrasil.SpcWebService).excluirSpc(inValue)
            Return retVal.sucesso
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function WebServiceSpcBrasil_SpcWebService_excluirSpcAsync(ByVal request As Talledex.UAU.Comp.WebServiceSpcBrasil.excluirSpcRequest) As System.Threading.Tasks.Task(Of Talledex.UAU.Comp.WebServiceSpcBrasil.excluirSpcResponse) Implements Talledex.UAU.Comp.WebServiceSpcBrasil.SpcWebService.excluirSpcAsync
            Return MyBase.Channel.excluirSpcAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the Task of the full excluirSpcResponse; read sucesso from its result.
        ''' </summary>
        Public Function excluirSpcAsync(ByVal excluir As InsumoSPCWS) As System.Threading.Tasks.Task(Of Talledex.UAU.Comp.WebServiceSpcBrasil.excluirSpcResponse)
            Dim inValue As Talledex.UAU.Comp.WebServiceSpcBrasil.excluirSpcRequest = New Talledex.UAU.Comp.WebServiceSpcBrasil.excluirSpcRequest()
            inValue.excluir = excluir
            Return CType(Me,Talledex.UAU.Comp.WebServiceSpcBrasil.SpcWebService).excluirSpcAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Here the contract implementation keeps the operation's own name, so
        ''' listarNaturezaInclusao is overloaded: this form sends a request the caller built, and
        ''' the parameterless form below builds one itself.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function listarNaturezaInclusao(ByVal request As Talledex.UAU.Comp.WebServiceSpcBrasil.listarNaturezaInclusaoRequest) As Talledex.UAU.Comp.WebServiceSpcBrasil.listarNaturezaInclusaoResponse Implements Talledex.UAU.Comp.WebServiceSpcBrasil.SpcWebService.listarNaturezaInclusao
            Return MyBase.Channel.listarNaturezaInclusao(request)
        End Function
        
        ''' <summary>
        ''' Sends a request with no members set through the interface and returns the response's
        ''' naturezaInclusao array as received.
        ''' </summary>
        Public Function listarNaturezaInclusao() As naturezainclusao()
            Dim inValue As Talledex.UAU.Comp.WebServiceSpcBrasil.listarNaturezaInclusaoRequest = New Talledex.UAU.Comp.WebServiceSpcBrasil.listarNaturezaInclusaoRequest()
            Dim retVal As Talledex.UAU.Comp.WebServiceSpcBrasil.listarNaturezaInclusaoResponse = CType(Me,Talledex.UAU.Comp.WebServiceSpcBrasil.SpcWebService).listarNaturezaInclusao(inValue)
            Return retVal.naturezaInclusao
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function listarNaturezaInclusaoAsync(ByVal request As Talledex.UAU.Comp.WebServiceSpcBrasil.listarNaturezaInclusaoRequest) As System.Threading.Tasks.Task(Of Talledex.UAU.Comp.WebServiceSpcBrasil.listarNaturezaInclusaoResponse) Implements Talledex.UAU.Comp.WebServiceSpcBrasil.SpcWebService.listarNaturezaInclusaoAsync
            Return MyBase.Channel.listarNaturezaInclusaoAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the Task of the full response; naturezaInclusao must be read from its result.
        ''' </summary>
        Public Function listarNaturezaInclusaoAsync() As System.Threading.Tasks.Task(Of Talledex.UAU.Comp.WebServiceSpcBrasil.listarNaturezaInclusaoResponse)
            Dim inValue As Talledex.UAU.Comp.WebServiceSpcBrasil.listarNaturezaInclusaoRequest = New Talledex.UAU.Comp.WebServiceSpcBrasil.listarNaturezaInclusaoRequest()
            Return CType(Me,Talledex.UAU.Comp.WebServiceSpcBrasil.SpcWebService).listarNaturezaInclusaoAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Same overload pair as listarNaturezaInclusao, for the motivoExclusao listing.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function listarMotivoExclusao(ByVal request As Talledex.UAU.Comp.WebServiceSpcBrasil.listarMotivoExclusaoRequest) As Talledex.UAU.Comp.WebServiceSpcBrasil.listarMotivoExclusaoResponse Implements Talledex.UAU.Comp.WebServiceSpcBrasil.SpcWebService.listarMotivoExclusao
            Return MyBase.Channel.listarMotivoExclusao(request)
        End Function
        
        ''' <summary>
        ''' Sends an empty request and returns the motivoExclusao array from the response.
        ''' </summary>
        Public Function listarMotivoExclusao() As motivoexclusao()
            Dim inValue As Talledex.UAU.Comp.WebServiceSpcBrasil.listarMotivoExclusaoRequest = New Talledex.UAU.Comp.WebServiceSpcBrasil.listarMotivoExclusaoRequest()
            Dim retVal As Talledex.UAU.Comp.WebServiceSpcBrasil.listarMotivoExclusaoResponse = CType(Me,Talledex.UAU.Comp.WebServiceSpcBrasil.SpcWebService).listarMotivoExclusao(inValue)
            Return retVal.motivoExclusao
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function listarMotivoExclusaoAsync(ByVal request As Talledex.UAU.Comp.WebServiceSpcBrasil.listarMotivoExclusaoRequest) As System.Threading.Tasks.Task(Of Talledex.UAU.Comp.WebServiceSpcBrasil.listarMotivoExclusaoResponse) Implements Talledex.UAU.Comp.WebServiceSpcBrasil.SpcWebService.listarMotivoExclusaoAsync
            Return MyBase.Channel.listarMotivoExclusaoAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the Task of the whole listarMotivoExclusaoResponse rather than the array.
        ''' </summary>
        Public Function listarMotivoExclusaoAsync() As System.Threading.Tasks.Task(Of Talledex.UAU.Comp.WebServiceSpcBrasil.listarMotivoExclusaoResponse)
            Dim inValue As Talledex.UAU.Comp.WebServiceSpcBrasil.listarMotivoExclusaoRequest = New Talledex.UAU.Comp.WebServiceSpcBrasil.listarMotivoExclusaoRequest()
            Return CType(Me,Talledex.UAU.Comp.WebServiceSpcBrasil.SpcWebService).listarMotivoExclusaoAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Third listing with the same overload pair, answered by listarTipoDevedorResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function listarTipoDevedor(ByVal request As Talledex.UAU.Comp.WebServiceSpcBrasil.listarTipoDevedorRequest) As Talledex.UAU.Comp.WebServiceSpcBrasil.listarTipoDevedorResponse Implements Talledex.UAU.Comp.WebServiceSpcBrasil.SpcWebService.listarTipoDevedor
            Return MyBase.Channel.listarTipoDevedor(request)
        End Function
        
        ''' <summary>
        ''' Sends an empty request and returns the tipoDevedor array of tipoDevedorWS items.
        ''' </summary>
        Public Function listarTipoDevedor() As tipoDevedorWS()
            Dim inValue As Talledex.UAU.Comp.WebServiceSpcBrasil.listarTipoDevedorRequest = New Talledex.UAU.Comp.WebServiceSpcBrasil.listarTipoDevedorRequest()
            Dim retVal As Talledex.UAU.Comp.WebServiceSpcBrasil.listarTipoDevedorResponse = CType(Me,Talledex.UAU.Comp.WebServiceSpcBrasil.SpcWebService).listarTipoDevedor(inValue)
            Return retVal.tipoDevedor
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function listarTipoDevedorAsync(ByVal request As Talledex.UAU.Comp.WebServiceSpcBrasil.listarTipoDevedorRequest) As System.Threading.Tasks.Task(Of Talledex.UAU.Comp.WebServiceSpcBrasil.listarTipoDevedorResponse) Implements Talledex.UAU.Comp.WebServiceSpcBrasil.SpcWebService.listarTipoDevedorAsync
            Return MyBase.Channel.listarTipoDevedorAsync(request)
        End Function
        
        ''' <summary>
        ''' Returns the Task of the whole response; tipoDevedor must be read from its result.
        ''' </summary>
        Public Function listarTipoDevedorAsync() As System.Threading.Tasks.Task(Of Talledex.UAU.Comp.WebServiceSpcBrasil.listarTipoDevedorResponse)
            Dim inValue As Talledex.UAU.Comp.WebServiceSpcBrasil.listarTipoDevedorRequest = New Talledex.UAU.Comp.WebServiceSpcBrasil.listarTipoDevedorRequest()
            Return CType(Me,Talledex.UAU.Comp.WebServiceSpcBrasil.SpcWebService).listarTipoDevedorAsync(inValue)
        End Function
    End Class
End Namespace
