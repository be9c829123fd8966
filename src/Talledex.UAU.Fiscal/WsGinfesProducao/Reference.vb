' A SOAP client over HTTP for a remote service that exposes six operations, each in a one-argument
' form and a two-argument V3 form, all passing and returning strings. Each operation has a
' blocking function that calls the base class's Invoke and returns the first result as a String.
' Each also has a pair of async subs: they call InvokeAsync with a completion callback that is
' created on first use, and that callback raises a typed Completed event. The constructor loads
' the endpoint URL from application settings. The Url and UseDefaultCredentials properties share a
' flag so that default credentials turned on for a localhost endpoint are turned off when the URL
' moves to a non-local one.
Option Strict Off
Option Explicit On

Namespace WsGinfesProducao
    
    ''' <summary>
    ''' The binding attribute ties every SoapRpcMethod below to this binding, and
    ''' DebuggerStepThrough makes the debugger step over these members. The class is the concrete
    ''' implementation of the interface, so callers can use the interface and never touch
    ''' SoapHttpClientProtocol directly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3056.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceGinfesImplBinding", [Namespace]:="http://producao.ginfes.com.br")>  _
    Public Class ServiceGinfesImplService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes
        
        ''' <summary>
        ''' Completion callbacks handed to InvokeAsync, one per operation. Each stays Nothing until
        ''' the first async call of its operation builds it, and later calls reuse that same
        ''' delegate.
        ''' </summary>
        Private CancelarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CancelarNfseV3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarLoteRpsV3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfsePorRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfsePorRpsV3OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Each V3 operation has its own callback field, separate from its one-argument twin, so
        ''' the two forms raise different events even when both are in flight at once.
        ''' </summary>
        Private ConsultarNfseV3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarSituacaoLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarSituacaoLoteRpsV3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecepcionarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecepcionarLoteRpsV3OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is False only when the constructor itself turned on default credentials for a local
        ''' URL. Any assignment through the UseDefaultCredentials property sets it to True, and from
        ''' then on the Url setter stops changing credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The order here matters: the URL is set first, and the credential flag is settled after
        ''' any property setter has run.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This assignment goes through the shadowed Url setter below. Because the flag still
            ' holds its default of False, the setter compares against whatever URL the base class
            ' already holds.
            Me.Url = Global.Talledex.UAU.Fiscal.My.MySettings.Default.UAU_Fiscal_WsGinfesProducao_ServiceGinfesImplService
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed property, which sets the flag to True as a side
                ' effect. The next line must therefore follow it to mark these credentials as
                ' implicit.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the credentials count as explicit from the start, so
                ' later Url changes never turn default credentials off.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows rather than Overrides, so the credential rule below applies only when code sets
        ''' the URL through this class or the interface. A reference typed as the base class would
        ''' skip it.
        ''' </summary>
        Public Shadows Property Url() As String Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.Url
            Get
                Return MyBase.Url
            End Get
            Set
                ' Default credentials are cleared only when all three conditions hold: the current
                ' URL is local, the constructor (not a caller) turned the credentials on, and the
                ' new URL is not local. Example: starting at localhost:8080 with the flag False,
                ' setting a remote host turns credentials off. Setting another localhost port
                ' above 1023 leaves them on. Because of AndAlso, the new value is parsed as a Uri
                ' only in that state, and a relative or malformed value then throws before the URL
                ' changes.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly so the flag stays False. Nothing here
                    ' turns the credentials back on if the URL later returns to localhost.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The assignment comes after the check, because the check needs the old URL in
                ' MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' This is the property the constructor and callers use. Its setter is what marks
        ''' credentials as explicitly chosen.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.UseDefaultCredentials
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Even assigning the value that is already there marks the choice as explicit,
                ' which stops the Url setter from clearing it later.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each Completed event is raised from its operation's completion callback, and only when
        ''' at least one handler is attached. If no handler is attached when an async call finishes,
        ''' its result is dropped.
        ''' </summary>
        Public Event CancelarNfseCompleted As CancelarNfseCompletedEventHandler
        
        Public Event CancelarNfseV3Completed As CancelarNfseV3CompletedEventHandler
        
        Public Event ConsultarLoteRpsCompleted As ConsultarLoteRpsCompletedEventHandler
        
        Public Event ConsultarLoteRpsV3Completed As ConsultarLoteRpsV3CompletedEventHandler
        
        Public Event ConsultarNfseCompleted As ConsultarNfseCompletedEventHandler
        
        Public Event ConsultarNfsePorRpsCompleted As ConsultarNfsePorRpsCompletedEventHandler
        
        Public Event ConsultarNfsePorRpsV3Completed As ConsultarNfsePorRpsV3CompletedEventHandler
        
        Public Event ConsultarNfseV3Completed As ConsultarNfseV3CompletedEventHandler
        
        Public Event ConsultarSituacaoLoteRpsCompleted As ConsultarSituacaoLoteRpsCompletedEventHandler
        
        Public Event ConsultarSituacaoLoteRpsV3Completed As ConsultarSituacaoLoteRpsV3CompletedEventHandler
        
        Public Event RecepcionarLoteRpsCompleted As RecepcionarLoteRpsCompletedEventHandler
        
        ''' <summary>
        ''' Both the one-argument and V3 forms of each operation have their own event, so a handler
        ''' attached to one form never sees results from the other.
        ''' </summary>
        Public Event RecepcionarLoteRpsV3Completed As RecepcionarLoteRpsV3CompletedEventHandler
        
        ''' <summary>
        ''' RPC-style SOAP with literal encoding. The SOAPAction is empty, and both request and
        ''' response elements use the service namespace. The return value is read from an element
        ''' named "return", as the attribute on the return type declares.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://producao.ginfes.com.br", ResponseNamespace:="http://producao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function CancelarNfse(ByVal arg0 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.CancelarNfse
            ' Invoke finds this method's SOAP attributes by the name string, so the string must
            ' match the method name exactly. The array supplies the parameters in declaration
            ' order, and a SOAP fault comes back as an exception thrown from this call.
            Dim results() As Object = Me.Invoke("CancelarNfse", New Object() {arg0})
            ' RPC operations here have one out value, so the results array holds one element, and
            ' index 0 is the returned string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' This overload passes Nothing as the state, so the call cannot be singled out later
        ''' through CancelAsync.
        ''' </summary>
        Public Overloads Sub CancelarNfseAsync(ByVal arg0 As String) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.CancelarNfseAsync
            Me.CancelarNfseAsync(arg0, Nothing)
        End Sub
        
        ''' <summary>
        ''' This returns at once. The outcome arrives later through CancelarNfseCompleted, carrying
        ''' the same userState so the caller can match it to this request.
        ''' </summary>
        Public Overloads Sub CancelarNfseAsync(ByVal arg0 As String, ByVal userState As Object) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.CancelarNfseAsync
            ' The delegate is created only once per proxy instance, so repeated async calls do not
            ' allocate a new callback each time.
            If (Me.CancelarNfseOperationCompleted Is Nothing) Then
                Me.CancelarNfseOperationCompleted = AddressOf Me.OnCancelarNfseOperationCompleted
            End If
            Me.InvokeAsync("CancelarNfse", New Object() {arg0}, Me.CancelarNfseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' The base class calls this when the async request finishes, fails or is cancelled. arg is
        ''' always the InvokeCompletedEventArgs it built for that request.
        ''' </summary>
        Private Sub OnCancelarNfseOperationCompleted(ByVal arg As Object)
            ' CancelarNfseCompletedEvent is the hidden field behind the event, and it is Nothing
            ' while no handler is attached. The check skips the cast and the allocation in that
            ' case.
            If (Not (Me.CancelarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw results array, the error, the cancelled flag and the user state are
                ' passed through unchanged. Reading the result string is left to the event-args
                ' type.
                RaiseEvent CancelarNfseCompleted(Me, New CancelarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The V3 form sends two strings in the order arg0, arg1, under its own operation name on
        ''' the same binding and namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://producao.ginfes.com.br", ResponseNamespace:="http://producao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function CancelarNfseV3(ByVal arg0 As String, ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.CancelarNfseV3
            ' The name "CancelarNfseV3" selects this method's attributes. Renaming the method
            ' without changing the string breaks the lookup.
            Dim results() As Object = Me.Invoke("CancelarNfseV3", New Object() {arg0, arg1})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub CancelarNfseV3Async(ByVal arg0 As String, ByVal arg1 As String) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.CancelarNfseV3Async
            Me.CancelarNfseV3Async(arg0, arg1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same pattern as the one-argument form, but with its own callback field and event, so V3
        ''' completions are reported only through CancelarNfseV3Completed.
        ''' </summary>
        Public Overloads Sub CancelarNfseV3Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.CancelarNfseV3Async
            If (Me.CancelarNfseV3OperationCompleted Is Nothing) Then
                Me.CancelarNfseV3OperationCompleted = AddressOf Me.OnCancelarNfseV3OperationCompleted
            End If
            Me.InvokeAsync("CancelarNfseV3", New Object() {arg0, arg1}, Me.CancelarNfseV3OperationCompleted, userState)
        End Sub
        
        Private Sub OnCancelarNfseV3OperationCompleted(ByVal arg As Object)
            ' When no handler is attached to CancelarNfseV3Completed, the finished call is
            ' ignored.
            If (Not (Me.CancelarNfseV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CancelarNfseV3Completed(Me, New CancelarNfseV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://producao.ginfes.com.br", ResponseNamespace:="http://producao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarLoteRps(ByVal arg0 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarLoteRps
            ' Single-argument query. The reply string is returned as the service sends it, and
            ' nothing here parses it.
            Dim results() As Object = Me.Invoke("ConsultarLoteRps", New Object() {arg0})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal arg0 As String) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarLoteRpsAsync
            Me.ConsultarLoteRpsAsync(arg0, Nothing)
        End Sub
        
        ''' <summary>
        ''' If the caller gives a userState, that same object can later be passed to CancelAsync to
        ''' cancel this particular request.
        ''' </summary>
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal arg0 As String, ByVal userState As Object) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarLoteRpsAsync
            If (Me.ConsultarLoteRpsOperationCompleted Is Nothing) Then
                Me.ConsultarLoteRpsOperationCompleted = AddressOf Me.OnConsultarLoteRpsOperationCompleted
            End If
            Me.InvokeAsync("ConsultarLoteRps", New Object() {arg0}, Me.ConsultarLoteRpsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' This runs once per finished ConsultarLoteRps async call, whether the call succeeded,
        ''' failed or was cancelled.
        ''' </summary>
        Private Sub OnConsultarLoteRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarLoteRpsCompleted(Me, New ConsultarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://producao.ginfes.com.br", ResponseNamespace:="http://producao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarLoteRpsV3(ByVal arg0 As String, ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarLoteRpsV3
            ' Two-argument query form. Any error reported inside the reply string is not checked
            ' here.
            Dim results() As Object = Me.Invoke("ConsultarLoteRpsV3", New Object() {arg0, arg1})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarLoteRpsV3Async(ByVal arg0 As String, ByVal arg1 As String) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarLoteRpsV3Async
            Me.ConsultarLoteRpsV3Async(arg0, arg1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The callback for this operation is created on first use, and the request is then queued
        ''' with the given state.
        ''' </summary>
        Public Overloads Sub ConsultarLoteRpsV3Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarLoteRpsV3Async
            If (Me.ConsultarLoteRpsV3OperationCompleted Is Nothing) Then
                Me.ConsultarLoteRpsV3OperationCompleted = AddressOf Me.OnConsultarLoteRpsV3OperationCompleted
            End If
            Me.InvokeAsync("ConsultarLoteRpsV3", New Object() {arg0, arg1}, Me.ConsultarLoteRpsV3OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarLoteRpsV3OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarLoteRpsV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args wrap the same results array that the base class produced for this
                ' request.
                RaiseEvent ConsultarLoteRpsV3Completed(Me, New ConsultarLoteRpsV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://producao.ginfes.com.br", ResponseNamespace:="http://producao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarNfse(ByVal arg0 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarNfse
            ' Blocks until the reply arrives or the request times out, according to the base
            ' class's Timeout.
            Dim results() As Object = Me.Invoke("ConsultarNfse", New Object() {arg0})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarNfseAsync(ByVal arg0 As String) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarNfseAsync
            Me.ConsultarNfseAsync(arg0, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking form of ConsultarNfse, with the result reported through
        ''' ConsultarNfseCompleted.
        ''' </summary>
        Public Overloads Sub ConsultarNfseAsync(ByVal arg0 As String, ByVal userState As Object) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarNfseAsync
            If (Me.ConsultarNfseOperationCompleted Is Nothing) Then
                Me.ConsultarNfseOperationCompleted = AddressOf Me.OnConsultarNfseOperationCompleted
            End If
            Me.InvokeAsync("ConsultarNfse", New Object() {arg0}, Me.ConsultarNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfseOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The sender passed to handlers is this proxy, so one handler can serve several
                ' proxy instances.
                RaiseEvent ConsultarNfseCompleted(Me, New ConsultarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://producao.ginfes.com.br", ResponseNamespace:="http://producao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarNfsePorRps(ByVal arg0 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarNfsePorRps
            ' One-argument lookup. The single string argument is sent as the only RPC parameter.
            Dim results() As Object = Me.Invoke("ConsultarNfsePorRps", New Object() {arg0})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal arg0 As String) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarNfsePorRpsAsync
            Me.ConsultarNfsePorRpsAsync(arg0, Nothing)
        End Sub
        
        ''' <summary>
        ''' Reuses the delegate stored in ConsultarNfsePorRpsOperationCompleted after the first
        ''' call.
        ''' </summary>
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal arg0 As String, ByVal userState As Object) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarNfsePorRpsAsync
            If (Me.ConsultarNfsePorRpsOperationCompleted Is Nothing) Then
                Me.ConsultarNfsePorRpsOperationCompleted = AddressOf Me.OnConsultarNfsePorRpsOperationCompleted
            End If
            Me.InvokeAsync("ConsultarNfsePorRps", New Object() {arg0}, Me.ConsultarNfsePorRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfsePorRpsOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, nothing is raised and the result is discarded.
            If (Not (Me.ConsultarNfsePorRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfsePorRpsCompleted(Me, New ConsultarNfsePorRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://producao.ginfes.com.br", ResponseNamespace:="http://producao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarNfsePorRpsV3(ByVal arg0 As String, ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarNfsePorRpsV3
            ' Two arguments, sent under the name ConsultarNfsePorRpsV3, which must stay equal to
            ' the method name.
            Dim results() As Object = Me.Invoke("ConsultarNfsePorRpsV3", New Object() {arg0, arg1})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarNfsePorRpsV3Async(ByVal arg0 As String, ByVal arg1 As String) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarNfsePorRpsV3Async
            Me.ConsultarNfsePorRpsV3Async(arg0, arg1, Nothing)
        End Sub
        
        ''' <summary>
        ''' The pending request is tracked by the base class under userState until its callback
        ''' runs.
        ''' </summary>
        Public Overloads Sub ConsultarNfsePorRpsV3Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarNfsePorRpsV3Async
            If (Me.ConsultarNfsePorRpsV3OperationCompleted Is Nothing) Then
                Me.ConsultarNfsePorRpsV3OperationCompleted = AddressOf Me.OnConsultarNfsePorRpsV3OperationCompleted
            End If
            Me.InvokeAsync("ConsultarNfsePorRpsV3", New Object() {arg0, arg1}, Me.ConsultarNfsePorRpsV3OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfsePorRpsV3OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNfsePorRpsV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The error and the cancelled flag are forwarded so handlers can tell a failed or
                ' cancelled call from a successful one.
                RaiseEvent ConsultarNfsePorRpsV3Completed(Me, New ConsultarNfsePorRpsV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://producao.ginfes.com.br", ResponseNamespace:="http://producao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarNfseV3(ByVal arg0 As String, ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarNfseV3
            ' Two-argument form. results(0) is the returned string, as in the other operations.
            Dim results() As Object = Me.Invoke("ConsultarNfseV3", New Object() {arg0, arg1})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarNfseV3Async(ByVal arg0 As String, ByVal arg1 As String) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarNfseV3Async
            Me.ConsultarNfseV3Async(arg0, arg1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Queues the V3 query. The three-argument overload here is the one every shorter overload
        ''' calls.
        ''' </summary>
        Public Overloads Sub ConsultarNfseV3Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarNfseV3Async
            If (Me.ConsultarNfseV3OperationCompleted Is Nothing) Then
                Me.ConsultarNfseV3OperationCompleted = AddressOf Me.OnConsultarNfseV3OperationCompleted
            End If
            Me.InvokeAsync("ConsultarNfseV3", New Object() {arg0, arg1}, Me.ConsultarNfseV3OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfseV3OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNfseV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raised only for ConsultarNfseV3 completions, never for the one-argument
                ' ConsultarNfse.
                RaiseEvent ConsultarNfseV3Completed(Me, New ConsultarNfseV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://producao.ginfes.com.br", ResponseNamespace:="http://producao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarSituacaoLoteRps(ByVal arg0 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarSituacaoLoteRps
            ' Status query with one string argument, returning the service's reply text.
            Dim results() As Object = Me.Invoke("ConsultarSituacaoLoteRps", New Object() {arg0})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarSituacaoLoteRpsAsync(ByVal arg0 As String) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarSituacaoLoteRpsAsync
            Me.ConsultarSituacaoLoteRpsAsync(arg0, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async status query. Completion is reported through ConsultarSituacaoLoteRpsCompleted.
        ''' </summary>
        Public Overloads Sub ConsultarSituacaoLoteRpsAsync(ByVal arg0 As String, ByVal userState As Object) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarSituacaoLoteRpsAsync
            If (Me.ConsultarSituacaoLoteRpsOperationCompleted Is Nothing) Then
                Me.ConsultarSituacaoLoteRpsOperationCompleted = AddressOf Me.OnConsultarSituacaoLoteRpsOperationCompleted
            End If
            Me.InvokeAsync("ConsultarSituacaoLoteRps", New Object() {arg0}, Me.ConsultarSituacaoLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarSituacaoLoteRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarSituacaoLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the user state back unchanged so callers can match this reply to their
                ' request.
                RaiseEvent ConsultarSituacaoLoteRpsCompleted(Me, New ConsultarSituacaoLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://producao.ginfes.com.br", ResponseNamespace:="http://producao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarSituacaoLoteRpsV3(ByVal arg0 As String, ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarSituacaoLoteRpsV3
            ' Two-argument status query under its own operation name.
            Dim results() As Object = Me.Invoke("ConsultarSituacaoLoteRpsV3", New Object() {arg0, arg1})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarSituacaoLoteRpsV3Async(ByVal arg0 As String, ByVal arg1 As String) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarSituacaoLoteRpsV3Async
            Me.ConsultarSituacaoLoteRpsV3Async(arg0, arg1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Builds the completion delegate on first use and then starts the request.
        ''' </summary>
        Public Overloads Sub ConsultarSituacaoLoteRpsV3Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.ConsultarSituacaoLoteRpsV3Async
            If (Me.ConsultarSituacaoLoteRpsV3OperationCompleted Is Nothing) Then
                Me.ConsultarSituacaoLoteRpsV3OperationCompleted = AddressOf Me.OnConsultarSituacaoLoteRpsV3OperationCompleted
            End If
            Me.InvokeAsync("ConsultarSituacaoLoteRpsV3", New Object() {arg0, arg1}, Me.ConsultarSituacaoLoteRpsV3OperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarSituacaoLoteRpsV3OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarSituacaoLoteRpsV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the results for the V3 status query to its own event.
                RaiseEvent ConsultarSituacaoLoteRpsV3Completed(Me, New ConsultarSituacaoLoteRpsV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://producao.ginfes.com.br", ResponseNamespace:="http://producao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function RecepcionarLoteRps(ByVal arg0 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.RecepcionarLoteRps
            ' Sends one string to the receiving operation and returns its reply, blocking the
            ' calling thread until it arrives.
            Dim results() As Object = Me.Invoke("RecepcionarLoteRps", New Object() {arg0})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal arg0 As String) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.RecepcionarLoteRpsAsync
            Me.RecepcionarLoteRpsAsync(arg0, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async send. The reply reaches handlers of RecepcionarLoteRpsCompleted.
        ''' </summary>
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal arg0 As String, ByVal userState As Object) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.RecepcionarLoteRpsAsync
            If (Me.RecepcionarLoteRpsOperationCompleted Is Nothing) Then
                Me.RecepcionarLoteRpsOperationCompleted = AddressOf Me.OnRecepcionarLoteRpsOperationCompleted
            End If
            Me.InvokeAsync("RecepcionarLoteRps", New Object() {arg0}, Me.RecepcionarLoteRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnRecepcionarLoteRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.RecepcionarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A cancelled or failed send is still reported here, with Cancelled or Error set.
                RaiseEvent RecepcionarLoteRpsCompleted(Me, New RecepcionarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://producao.ginfes.com.br", ResponseNamespace:="http://producao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function RecepcionarLoteRpsV3(ByVal arg0 As String, ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.RecepcionarLoteRpsV3
            ' Two-argument send. The arguments keep their order in the request array.
            Dim results() As Object = Me.Invoke("RecepcionarLoteRpsV3", New Object() {arg0, arg1})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub RecepcionarLoteRpsV3Async(ByVal arg0 As String, ByVal arg1 As String) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.RecepcionarLoteRpsV3Async
            Me.RecepcionarLoteRpsV3Async(arg0, arg1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the V3 send with the caller's state, which CancelAsync can use to cancel it.
        ''' </summary>
        Public Overloads Sub RecepcionarLoteRpsV3Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.RecepcionarLoteRpsV3Async
            If (Me.RecepcionarLoteRpsV3OperationCompleted Is Nothing) Then
                Me.RecepcionarLoteRpsV3OperationCompleted = AddressOf Me.OnRecepcionarLoteRpsV3OperationCompleted
            End If
            Me.InvokeAsync("RecepcionarLoteRpsV3", New Object() {arg0, arg1}, Me.RecepcionarLoteRpsV3OperationCompleted, userState)
        End Sub
        
        Private Sub OnRecepcionarLoteRpsV3OperationCompleted(ByVal arg As Object)
            If (Not (Me.RecepcionarLoteRpsV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards the result to RecepcionarLoteRpsV3Completed, the last of the twelve
                ' operation events.
                RaiseEvent RecepcionarLoteRpsV3Completed(Me, New RecepcionarLoteRpsV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base method so it can implement the interface member, and forwards
        ''' unchanged. A matching pending request then completes with Cancelled set, through its
        ''' usual event.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object) Implements Talledex.UAU.Fiscal.NFSe.Interfaces.IGinfes.CancelAsync
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL points to a service on this machine at a port of 1024 or above.
        ''' Both the constructor and the Url setter rely on it to decide when default credentials
        ''' are implicit.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and String.Empty return False here, before any parsing, so an unset URL
            ' never counts as local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Any other string must be an absolute URI, or the Uri constructor throws and the
            ' exception reaches the caller.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
