' Client for a SOAP web service with five remote query operations (ConsultaLogradouro,
' ConsultaBairro, ConsultaCidade, ConsultaUndfederativa and ConsultaNacao), each of which returns
' a DataSet. Each operation has a blocking form and an event-based form. The blocking form sends
' its arguments through Invoke and casts the first returned object to DataSet. The event-based
' form starts InvokeAsync with a callback that is created on first use, and that callback later
' raises the matching Completed event. Each Completed event carries an argument class whose Result
' property throws on failure or cancellation before it returns the DataSet. The endpoint is read
' from application settings at construction, and Url and UseDefaultCredentials share a flag that
' decides whether default credentials are dropped when the endpoint moves off a local address.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SuporteNetSITE_Localidade
    
    ''' <summary>
    ''' Inherits SoapHttpClientProtocol, so one instance holds one endpoint, one set of credentials
    ''' and one timeout, shared by all five operations.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="WsLocalidadeUauSoap", [Namespace]:="http://tempuri.org/SuporteNet_site/WsLocalidadeUau")>  _
    Public Class WsLocalidadeUau
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Callback handed to InvokeAsync for ConsultaLogradouro; it stays Nothing until the first
        ''' async call creates it, and the same delegate is reused for every later call.
        ''' </summary>
        Private ConsultaLogradouroOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ConsultaBairro, created on its first async call.
        ''' </summary>
        Private ConsultaBairroOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ConsultaCidade, created on its first async call.
        ''' </summary>
        Private ConsultaCidadeOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ConsultaUndfederativa, created on its first async call.
        ''' </summary>
        Private ConsultaUndfederativaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ConsultaNacao, created on its first async call.
        ''' </summary>
        Private ConsultaNacaoOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has set UseDefaultCredentials, or when the constructor found a
        ''' non-local endpoint; while it is False, moving Url from a local address to a non-local
        ''' one switches default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Assigning Me.Url goes through the shadowing setter below, so the endpoint from settings
        ''' is checked against the base class's current URL before it is stored.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.UAU_Comp_SuporteNetSITE_Localidade_WsLocalidadeUau
            ' For a localhost endpoint on port 1024 or higher, the current user's default
            ' credentials are turned on automatically.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This line must come after the one above: the shadowed UseDefaultCredentials
                ' setter sets the flag to True, and resetting it here marks the credentials as
                ' automatic so that a later Url change can undo them.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For any other endpoint the flag is set, so the Url setter never clears
                ' credentials on its own.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the endpoint can undo credentials the constructor
        ''' enabled automatically.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: an instance built for a localhost address on port 8080 (local, flag
                ' False) that is then pointed at a host other than localhost passes all three
                ' tests, so default credentials are switched off; moving it to another local
                ' address, or doing so after a caller set UseDefaultCredentials, leaves them
                ' unchanged.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays False.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment through this property counts as an explicit choice and stops the Url
        ''' setter from changing the credentials later.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event ConsultaLogradouroCompleted As ConsultaLogradouroCompletedEventHandler
        
        Public Event ConsultaBairroCompleted As ConsultaBairroCompletedEventHandler
        
        Public Event ConsultaCidadeCompleted As ConsultaCidadeCompletedEventHandler
        
        Public Event ConsultaUndfederativaCompleted As ConsultaUndfederativaCompletedEventHandler
        
        Public Event ConsultaNacaoCompleted As ConsultaNacaoCompletedEventHandler
        
        ''' <summary>
        ''' Document/literal wrapped style: the four arguments become child elements of one request
        ''' element, in the order given, and the response content is read back as a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/WsLocalidadeUau/ConsultaLogradouro", RequestNamespace:="http://tempuri.org/SuporteNet_site/WsLocalidadeUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/WsLocalidadeUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaLogradouro(ByVal descicaoLogradouro As String, ByVal descricaoBairro As String, ByVal descricaoCidade As String, ByVal CodigoUF As String) As System.Data.DataSet
            ' Invoke blocks until the response arrives and finds this method's SOAP settings by
            ' the name string, so the string must match the method name; a SOAP fault surfaces
            ' here as an exception.
            Dim results() As Object = Me.Invoke("ConsultaLogradouro", New Object() {descicaoLogradouro, descricaoBairro, descricaoCidade, CodigoUF})
            ' results(0) is the single return value; a Nothing return passes through as Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Starts the call with no user state; use the overload below to tell concurrent calls
        ''' apart or to cancel one.
        ''' </summary>
        Public Overloads Sub ConsultaLogradouroAsync(ByVal descicaoLogradouro As String, ByVal descricaoBairro As String, ByVal descricaoCidade As String, ByVal CodigoUF As String)
            Me.ConsultaLogradouroAsync(descicaoLogradouro, descricaoBairro, descricaoCidade, CodigoUF, Nothing)
        End Sub
        
        Public Overloads Sub ConsultaLogradouroAsync(ByVal descicaoLogradouro As String, ByVal descricaoBairro As String, ByVal descricaoCidade As String, ByVal CodigoUF As String, ByVal userState As Object)
            ' Checking for Nothing means the delegate is built once per instance, not once per
            ' call.
            If (Me.ConsultaLogradouroOperationCompleted Is Nothing) Then
                Me.ConsultaLogradouroOperationCompleted = AddressOf Me.OnConsultaLogradouroOperationCompleted
            End If
            ' Returns at once; the base class sends the request and later calls the callback with
            ' an InvokeCompletedEventArgs holding the results, the error, the cancellation flag
            ' and this userState.
            Me.InvokeAsync("ConsultaLogradouro", New Object() {descicaoLogradouro, descricaoBairro, descricaoCidade, CodigoUF}, Me.ConsultaLogradouroOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaLogradouroOperationCompleted(ByVal arg As Object)
            ' ConsultaLogradouroCompletedEvent is the hidden field behind the event; with no
            ' handler attached the outcome is dropped and nothing is raised.
            If (Not (Me.ConsultaLogradouroCompletedEvent) Is Nothing) Then
                ' Errors and cancellation are not thrown here; they travel inside the event
                ' arguments and only surface when a handler reads Result.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaLogradouroCompleted(Me, New ConsultaLogradouroCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same wrapped document style, with three arguments sent in the order listed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/WsLocalidadeUau/ConsultaBairro", RequestNamespace:="http://tempuri.org/SuporteNet_site/WsLocalidadeUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/WsLocalidadeUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaBairro(ByVal DescricaoBairro As String, ByVal DescricaoCidade As String, ByVal DescricaoUF As String) As System.Data.DataSet
            ' Blocking call; the name string must match this method's name.
            Dim results() As Object = Me.Invoke("ConsultaBairro", New Object() {DescricaoBairro, DescricaoCidade, DescricaoUF})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ConsultaBairroAsync(ByVal DescricaoBairro As String, ByVal DescricaoCidade As String, ByVal DescricaoUF As String)
            Me.ConsultaBairroAsync(DescricaoBairro, DescricaoCidade, DescricaoUF, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same pattern as ConsultaLogradouroAsync: the callback is created once, then the request
        ''' starts and this method returns at once.
        ''' </summary>
        Public Overloads Sub ConsultaBairroAsync(ByVal DescricaoBairro As String, ByVal DescricaoCidade As String, ByVal DescricaoUF As String, ByVal userState As Object)
            If (Me.ConsultaBairroOperationCompleted Is Nothing) Then
                Me.ConsultaBairroOperationCompleted = AddressOf Me.OnConsultaBairroOperationCompleted
            End If
            Me.InvokeAsync("ConsultaBairro", New Object() {DescricaoBairro, DescricaoCidade, DescricaoUF}, Me.ConsultaBairroOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaBairroOperationCompleted(ByVal arg As Object)
            ' Raised only when at least one handler is attached.
            If (Not (Me.ConsultaBairroCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaBairroCompleted(Me, New ConsultaBairroCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same wrapped document style, with two arguments sent in the order listed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/WsLocalidadeUau/ConsultaCidade", RequestNamespace:="http://tempuri.org/SuporteNet_site/WsLocalidadeUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/WsLocalidadeUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaCidade(ByVal DescricaoCidade As String, ByVal descricaoUF As String) As System.Data.DataSet
            ' Blocking call; results(0) carries the DataSet.
            Dim results() As Object = Me.Invoke("ConsultaCidade", New Object() {DescricaoCidade, descricaoUF})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ConsultaCidadeAsync(ByVal DescricaoCidade As String, ByVal descricaoUF As String)
            Me.ConsultaCidadeAsync(DescricaoCidade, descricaoUF, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback is created on first use, then the request starts without blocking.
        ''' </summary>
        Public Overloads Sub ConsultaCidadeAsync(ByVal DescricaoCidade As String, ByVal descricaoUF As String, ByVal userState As Object)
            If (Me.ConsultaCidadeOperationCompleted Is Nothing) Then
                Me.ConsultaCidadeOperationCompleted = AddressOf Me.OnConsultaCidadeOperationCompleted
            End If
            Me.InvokeAsync("ConsultaCidade", New Object() {DescricaoCidade, descricaoUF}, Me.ConsultaCidadeOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaCidadeOperationCompleted(ByVal arg As Object)
            ' Outcome is dropped when no handler is attached.
            If (Not (Me.ConsultaCidadeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaCidadeCompleted(Me, New ConsultaCidadeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same wrapped document style, with a single code argument.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/WsLocalidadeUau/ConsultaUndfederativa", RequestNamespace:="http://tempuri.org/SuporteNet_site/WsLocalidadeUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/WsLocalidadeUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaUndfederativa(ByVal CodigoUnid As String) As System.Data.DataSet
            ' Blocking call; the name string must match this method's name.
            Dim results() As Object = Me.Invoke("ConsultaUndfederativa", New Object() {CodigoUnid})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ConsultaUndfederativaAsync(ByVal CodigoUnid As String)
            Me.ConsultaUndfederativaAsync(CodigoUnid, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback is created on first use, then the request starts without blocking.
        ''' </summary>
        Public Overloads Sub ConsultaUndfederativaAsync(ByVal CodigoUnid As String, ByVal userState As Object)
            If (Me.ConsultaUndfederativaOperationCompleted Is Nothing) Then
                Me.ConsultaUndfederativaOperationCompleted = AddressOf Me.OnConsultaUndfederativaOperationCompleted
            End If
            Me.InvokeAsync("ConsultaUndfederativa", New Object() {CodigoUnid}, Me.ConsultaUndfederativaOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaUndfederativaOperationCompleted(ByVal arg As Object)
            ' Outcome is dropped when no handler is attached.
            If (Not (Me.ConsultaUndfederativaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaUndfederativaCompleted(Me, New ConsultaUndfederativaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same wrapped document style, with a single code argument.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/WsLocalidadeUau/ConsultaNacao", RequestNamespace:="http://tempuri.org/SuporteNet_site/WsLocalidadeUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/WsLocalidadeUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultaNacao(ByVal CodigoNacao As String) As System.Data.DataSet
            ' Blocking call; results(0) carries the DataSet.
            Dim results() As Object = Me.Invoke("ConsultaNacao", New Object() {CodigoNacao})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ConsultaNacaoAsync(ByVal CodigoNacao As String)
            Me.ConsultaNacaoAsync(CodigoNacao, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback is created on first use, then the request starts without blocking.
        ''' </summary>
        Public Overloads Sub ConsultaNacaoAsync(ByVal CodigoNacao As String, ByVal userState As Object)
            If (Me.ConsultaNacaoOperationCompleted Is Nothing) Then
                Me.ConsultaNacaoOperationCompleted = AddressOf Me.OnConsultaNacaoOperationCompleted
            End If
            Me.InvokeAsync("ConsultaNacao", New Object() {CodigoNacao}, Me.ConsultaNacaoOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultaNacaoOperationCompleted(ByVal arg As Object)
            ' Outcome is dropped when no handler is attached.
            If (Not (Me.ConsultaNacaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultaNacaoCompleted(Me, New ConsultaNacaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending async call started with this userState; its Completed event then
        ''' reports Cancelled, and reading Result throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws UriFormatException for a relative or malformed URL, so a bad settings
            ' value makes the constructor fail.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Outcome of ConsultaLogradouroAsync: the base class stores the error, the cancellation flag
    ''' and userState, and this class keeps the raw results array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaLogradouroCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Array returned by the SOAP call; only index 0 is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly, such as the completion handler above, creates
        ''' these arguments.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws a TargetInvocationException wrapping the error, or an
                ' InvalidOperationException if the call was cancelled, so results(0) is read only
                ' after a successful completion.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of ConsultaBairroAsync, built the same way as the class above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaBairroCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws on error or cancellation before the DataSet is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of ConsultaCidadeAsync, built the same way as the class above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaCidadeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws on error or cancellation before the DataSet is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of ConsultaUndfederativaAsync, built the same way as the class above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaUndfederativaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws on error or cancellation before the DataSet is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Outcome of ConsultaNacaoAsync, built the same way as the class above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultaNacaoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws on error or cancellation before the DataSet is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
End Namespace
