' Implements IGinfes as a SOAP client over SoapHttpClientProtocol for twelve remote operations:
' six base operations, each of which also has a V3 variant. The base operations take one string
' and the V3 variants take two. Every operation has a blocking method and two asynchronous
' overloads. Each method packs its string arguments, in order, into an object array and sends it
' under the operation's name through Invoke or InvokeAsync, then hands back the single "return"
' element as a String. Asynchronous results come back through a callback delegate that each
' operation creates on first use, and that callback raises a typed Completed event. The endpoint
' comes from application settings at construction, and a private flag coordinates the Url and
' UseDefaultCredentials setters so that leaving a localhost endpoint turns off automatic
' credentials unless a caller chose them.
Option Strict On
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Imports Talledex.UAU.Fiscal.NFSe.Interfaces


Namespace WsGinfes
    
    ''' <summary>
    ''' The binding namespace here matches the RequestNamespace and ResponseNamespace on every
    ''' operation below, so the SOAP envelopes are built and read in that one namespace.
    ''' DebuggerStepThrough makes the debugger step over these members instead of into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ServiceGinfesImplBinding", [Namespace]:="http://homologacao.ginfes.com.br")>  _
    Public Class ServiceGinfesImplService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        Implements IGinfes
        
        ''' <summary>
        ''' Each OperationCompleted field holds the SendOrPostCallback for one operation. It stays
        ''' Nothing until that operation's first asynchronous call creates it, and every later call
        ''' on the same instance reuses it.
        ''' </summary>
        Private CancelarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CancelarNfseV3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarLoteRpsV3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfsePorRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfsePorRpsV3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfseV3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarSituacaoLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarSituacaoLoteRpsV3OperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecepcionarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RecepcionarLoteRpsV3OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once credentials are treated as deliberately chosen, whether by a caller using the
        ''' UseDefaultCredentials setter or by the constructor finding a non-local endpoint. While
        ''' this is False, the Url setter may switch default credentials off when the endpoint moves
        ''' away from localhost.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The order of steps matters here: the URL must be stored first, because the credential
        ''' decision below inspects it.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' This assignment goes through the shadowed Url setter below. The base URL has not
            ' been set yet at this point, so the setter's local-endpoint test on the old URL fails
            ' and the value is simply stored.
            Me.Url = My.MySettings.Default.UAU_Fiscal_WsGinfes_ServiceGinfesImplService
            ' Take a settings URL whose host is localhost and whose port is 8080. The port is at
            ' least 1024 and the host matches, so the endpoint counts as local and the process's
            ' default credentials are sent.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This writes the public property, whose setter marks the choice as explicit. The
                ' next line must come after it to put the flag back to False.
                Me.UseDefaultCredentials = true
                ' Resetting the flag marks this credential choice as automatic, so a later Url
                ' change to a non-local endpoint can undo it.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the current credential setting is left as it is and
                ' treated as explicit. Later Url changes then never alter it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so the IGinfes interface can expose it, while the setter adds the
        ''' credential rule. Reads pass straight through to the base value.
        ''' </summary>
        Public Shadows Property Url() As String Implements IGinfes.Url
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold. Example: the current URL is localhost on port
                ' 8080, the credentials were set by the constructor (flag False), and the new URL
                ' names another host. Default credentials are then switched off before the new URL
                ' is stored. A move between two local endpoints, or any change after credentials
                ' were chosen explicitly, leaves them untouched.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes MyBase directly rather than the shadowed property, so the flag
                    ' stays False and the automatic state is kept.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base URL is written last because the test above must see the old URL, not
                ' the new one.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so IGinfes can expose it. Any write through this property,
        ''' including False, marks credentials as explicit and stops the Url setter from changing
        ''' them afterwards.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean Implements IGinfes.UseDefaultCredentials
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each Completed event is raised once for each asynchronous call to its operation that
        ''' ends with a result, an error or a cancellation. It is raised only when at least one
        ''' handler is attached.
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
        
        Public Event RecepcionarLoteRpsV3Completed As RecepcionarLoteRpsV3CompletedEventHandler
        
        ''' <summary>
        ''' RPC-style SOAP with literal use and an empty SOAPAction. The operation name passed to
        ''' Invoke must match this method's name, because the base class looks the method up by that
        ''' name to read these attributes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://homologacao.ginfes.com.br", ResponseNamespace:="http://homologacao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function CancelarNfse(ByVal arg0 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements IGinfes.CancelarNfse
            ' Invoke serializes arg0 as the only parameter, posts the request and blocks until the
            ' reply is parsed. A SOAP fault from the server surfaces here as an exception rather
            ' than as a returned string.
            Dim results() As Object = Me.Invoke("CancelarNfse", New Object() {arg0})
            ' The reply's single return value sits at index 0 of the results array.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as the user state, so the caller cannot tell
        ''' this call apart from others in the completion event.
        ''' </summary>
        Public Overloads Sub CancelarNfseAsync(ByVal arg0 As String) Implements IGinfes.CancelarNfseAsync
            Me.CancelarNfseAsync(arg0, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creating the delegate lazily ties the callback to this instance once. The userState
        ''' travels with the call, comes back in the event arguments, and is the key that
        ''' CancelAsync uses to find the pending call.
        ''' </summary>
        Public Overloads Sub CancelarNfseAsync(ByVal arg0 As String, ByVal userState As Object) Implements IGinfes.CancelarNfseAsync
            If (Me.CancelarNfseOperationCompleted Is Nothing) Then
                Me.CancelarNfseOperationCompleted = AddressOf Me.OnCancelarNfseOperationCompleted
            End If
            ' InvokeAsync returns at once. When the call finishes, the base class posts the
            ' callback to the synchronization context that was current when the call started.
            Me.InvokeAsync("CancelarNfse", New Object() {arg0}, Me.CancelarNfseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Receives the InvokeCompletedEventArgs produced by the base class for this operation. It
        ''' rewraps them in the operation-specific event arguments, passing along the full results
        ''' array, any error, the cancelled flag and the caller's state.
        ''' </summary>
        Private Sub OnCancelarNfseOperationCompleted(ByVal arg As Object)
            ' CancelarNfseCompletedEvent is the hidden backing field that Visual Basic creates for
            ' the event. Testing it skips building event arguments when no handler is attached,
            ' and in that case the result is simply dropped.
            If (Not (Me.CancelarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CancelarNfseCompleted(Me, New CancelarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' V3 form of the cancel call. Both strings are sent as positional parameters, arg0 first
        ''' and then arg1, and the reply is read the same way as in the one-argument form.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://homologacao.ginfes.com.br", ResponseNamespace:="http://homologacao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function CancelarNfseV3(ByVal arg0 As String, ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements IGinfes.CancelarNfseV3
            Dim results() As Object = Me.Invoke("CancelarNfseV3", New Object() {arg0, arg1})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with Nothing as the user state.
        ''' </summary>
        Public Overloads Sub CancelarNfseV3Async(ByVal arg0 As String, ByVal arg1 As String) Implements IGinfes.CancelarNfseV3Async
            Me.CancelarNfseV3Async(arg0, arg1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy delegate pattern as the base cancel call, but with its own callback field, so
        ''' completions of the two versions never share a handler.
        ''' </summary>
        Public Overloads Sub CancelarNfseV3Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object) Implements IGinfes.CancelarNfseV3Async
            If (Me.CancelarNfseV3OperationCompleted Is Nothing) Then
                Me.CancelarNfseV3OperationCompleted = AddressOf Me.OnCancelarNfseV3OperationCompleted
            End If
            Me.InvokeAsync("CancelarNfseV3", New Object() {arg0, arg1}, Me.CancelarNfseV3OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises CancelarNfseV3Completed only when a handler is attached, carrying the results,
        ''' error, cancelled flag and user state.
        ''' </summary>
        Private Sub OnCancelarNfseV3OperationCompleted(ByVal arg As Object)
            If (Not (Me.CancelarNfseV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CancelarNfseV3Completed(Me, New CancelarNfseV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one string under the name ConsultarLoteRps and returns the server's reply string
        ''' unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://homologacao.ginfes.com.br", ResponseNamespace:="http://homologacao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarLoteRps(ByVal arg0 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements IGinfes.ConsultarLoteRps
            Dim results() As Object = Me.Invoke("ConsultarLoteRps", New Object() {arg0})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal arg0 As String) Implements IGinfes.ConsultarLoteRpsAsync
            Me.ConsultarLoteRpsAsync(arg0, Nothing)
        End Sub
        
        ''' <summary>
        ''' Reuses the operation's cached callback, creating it on the first call, and starts the
        ''' request without blocking.
        ''' </summary>
        Public Overloads Sub ConsultarLoteRpsAsync(ByVal arg0 As String, ByVal userState As Object) Implements IGinfes.ConsultarLoteRpsAsync
            If (Me.ConsultarLoteRpsOperationCompleted Is Nothing) Then
                Me.ConsultarLoteRpsOperationCompleted = AddressOf Me.OnConsultarLoteRpsOperationCompleted
            End If
            Me.InvokeAsync("ConsultarLoteRps", New Object() {arg0}, Me.ConsultarLoteRpsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the completion to ConsultarLoteRpsCompleted handlers, if any are attached.
        ''' </summary>
        Private Sub OnConsultarLoteRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarLoteRpsCompleted(Me, New ConsultarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Two-argument V3 form; argument order in the array defines the parameter order on the
        ''' wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://homologacao.ginfes.com.br", ResponseNamespace:="http://homologacao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarLoteRpsV3(ByVal arg0 As String, ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements IGinfes.ConsultarLoteRpsV3
            Dim results() As Object = Me.Invoke("ConsultarLoteRpsV3", New Object() {arg0, arg1})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarLoteRpsV3Async(ByVal arg0 As String, ByVal arg1 As String) Implements IGinfes.ConsultarLoteRpsV3Async
            Me.ConsultarLoteRpsV3Async(arg0, arg1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazy callback setup followed by a non-blocking send of both strings.
        ''' </summary>
        Public Overloads Sub ConsultarLoteRpsV3Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object) Implements IGinfes.ConsultarLoteRpsV3Async
            If (Me.ConsultarLoteRpsV3OperationCompleted Is Nothing) Then
                Me.ConsultarLoteRpsV3OperationCompleted = AddressOf Me.OnConsultarLoteRpsV3OperationCompleted
            End If
            Me.InvokeAsync("ConsultarLoteRpsV3", New Object() {arg0, arg1}, Me.ConsultarLoteRpsV3OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Translates the base completion into ConsultarLoteRpsV3Completed, but only when a
        ''' subscriber exists.
        ''' </summary>
        Private Sub OnConsultarLoteRpsV3OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarLoteRpsV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarLoteRpsV3Completed(Me, New ConsultarLoteRpsV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a single string under the name ConsultarNfse; the returned value is whatever
        ''' string the server placed in the return element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://homologacao.ginfes.com.br", ResponseNamespace:="http://homologacao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarNfse(ByVal arg0 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements IGinfes.ConsultarNfse
            Dim results() As Object = Me.Invoke("ConsultarNfse", New Object() {arg0})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarNfseAsync(ByVal arg0 As String) Implements IGinfes.ConsultarNfseAsync
            Me.ConsultarNfseAsync(arg0, Nothing)
        End Sub
        
        ''' <summary>
        ''' The user state supplied here is echoed in ConsultarNfseCompleted and can be passed to
        ''' CancelAsync.
        ''' </summary>
        Public Overloads Sub ConsultarNfseAsync(ByVal arg0 As String, ByVal userState As Object) Implements IGinfes.ConsultarNfseAsync
            If (Me.ConsultarNfseOperationCompleted Is Nothing) Then
                Me.ConsultarNfseOperationCompleted = AddressOf Me.OnConsultarNfseOperationCompleted
            End If
            Me.InvokeAsync("ConsultarNfse", New Object() {arg0}, Me.ConsultarNfseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds the typed event arguments only when ConsultarNfseCompleted has handlers.
        ''' </summary>
        Private Sub OnConsultarNfseOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfseCompleted(Me, New ConsultarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One-argument query sent under the name ConsultarNfsePorRps; a server fault is raised as
        ''' an exception by Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://homologacao.ginfes.com.br", ResponseNamespace:="http://homologacao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarNfsePorRps(ByVal arg0 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements IGinfes.ConsultarNfsePorRps
            Dim results() As Object = Me.Invoke("ConsultarNfsePorRps", New Object() {arg0})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal arg0 As String) Implements IGinfes.ConsultarNfsePorRpsAsync
            Me.ConsultarNfsePorRpsAsync(arg0, Nothing)
        End Sub
        
        ''' <summary>
        ''' Creates the delegate on first use, then queues the request with the caller's state.
        ''' </summary>
        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal arg0 As String, ByVal userState As Object) Implements IGinfes.ConsultarNfsePorRpsAsync
            If (Me.ConsultarNfsePorRpsOperationCompleted Is Nothing) Then
                Me.ConsultarNfsePorRpsOperationCompleted = AddressOf Me.OnConsultarNfsePorRpsOperationCompleted
            End If
            Me.InvokeAsync("ConsultarNfsePorRps", New Object() {arg0}, Me.ConsultarNfsePorRpsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Passes the error and cancelled flag through unchanged, so handlers must check them
        ''' before reading the result.
        ''' </summary>
        Private Sub OnConsultarNfsePorRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNfsePorRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfsePorRpsCompleted(Me, New ConsultarNfsePorRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' V3 form taking two strings; the pair is sent in the order given.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://homologacao.ginfes.com.br", ResponseNamespace:="http://homologacao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarNfsePorRpsV3(ByVal arg0 As String, ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements IGinfes.ConsultarNfsePorRpsV3
            Dim results() As Object = Me.Invoke("ConsultarNfsePorRpsV3", New Object() {arg0, arg1})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarNfsePorRpsV3Async(ByVal arg0 As String, ByVal arg1 As String) Implements IGinfes.ConsultarNfsePorRpsV3Async
            Me.ConsultarNfsePorRpsV3Async(arg0, arg1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same pattern as the other asynchronous starters, with this operation's own callback
        ''' field.
        ''' </summary>
        Public Overloads Sub ConsultarNfsePorRpsV3Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object) Implements IGinfes.ConsultarNfsePorRpsV3Async
            If (Me.ConsultarNfsePorRpsV3OperationCompleted Is Nothing) Then
                Me.ConsultarNfsePorRpsV3OperationCompleted = AddressOf Me.OnConsultarNfsePorRpsV3OperationCompleted
            End If
            Me.InvokeAsync("ConsultarNfsePorRpsV3", New Object() {arg0, arg1}, Me.ConsultarNfsePorRpsV3OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ConsultarNfsePorRpsV3Completed for attached handlers only.
        ''' </summary>
        Private Sub OnConsultarNfsePorRpsV3OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNfsePorRpsV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfsePorRpsV3Completed(Me, New ConsultarNfsePorRpsV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Two-argument V3 form of ConsultarNfse, with results read from index 0 as in every other
        ''' operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://homologacao.ginfes.com.br", ResponseNamespace:="http://homologacao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarNfseV3(ByVal arg0 As String, ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements IGinfes.ConsultarNfseV3
            Dim results() As Object = Me.Invoke("ConsultarNfseV3", New Object() {arg0, arg1})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarNfseV3Async(ByVal arg0 As String, ByVal arg1 As String) Implements IGinfes.ConsultarNfseV3Async
            Me.ConsultarNfseV3Async(arg0, arg1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Non-blocking start; the completion arrives through OnConsultarNfseV3OperationCompleted.
        ''' </summary>
        Public Overloads Sub ConsultarNfseV3Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object) Implements IGinfes.ConsultarNfseV3Async
            If (Me.ConsultarNfseV3OperationCompleted Is Nothing) Then
                Me.ConsultarNfseV3OperationCompleted = AddressOf Me.OnConsultarNfseV3OperationCompleted
            End If
            Me.InvokeAsync("ConsultarNfseV3", New Object() {arg0, arg1}, Me.ConsultarNfseV3OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Skips all work when no handler is attached to ConsultarNfseV3Completed.
        ''' </summary>
        Private Sub OnConsultarNfseV3OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarNfseV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfseV3Completed(Me, New ConsultarNfseV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one string under the name ConsultarSituacaoLoteRps and blocks until the reply
        ''' string arrives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://homologacao.ginfes.com.br", ResponseNamespace:="http://homologacao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarSituacaoLoteRps(ByVal arg0 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements IGinfes.ConsultarSituacaoLoteRps
            Dim results() As Object = Me.Invoke("ConsultarSituacaoLoteRps", New Object() {arg0})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarSituacaoLoteRpsAsync(ByVal arg0 As String) Implements IGinfes.ConsultarSituacaoLoteRpsAsync
            Me.ConsultarSituacaoLoteRpsAsync(arg0, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazy callback creation, then a non-blocking send carrying the caller's state.
        ''' </summary>
        Public Overloads Sub ConsultarSituacaoLoteRpsAsync(ByVal arg0 As String, ByVal userState As Object) Implements IGinfes.ConsultarSituacaoLoteRpsAsync
            If (Me.ConsultarSituacaoLoteRpsOperationCompleted Is Nothing) Then
                Me.ConsultarSituacaoLoteRpsOperationCompleted = AddressOf Me.OnConsultarSituacaoLoteRpsOperationCompleted
            End If
            Me.InvokeAsync("ConsultarSituacaoLoteRps", New Object() {arg0}, Me.ConsultarSituacaoLoteRpsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Forwards the outcome, including errors or cancellation, to
        ''' ConsultarSituacaoLoteRpsCompleted.
        ''' </summary>
        Private Sub OnConsultarSituacaoLoteRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarSituacaoLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarSituacaoLoteRpsCompleted(Me, New ConsultarSituacaoLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' V3 form with two positional string arguments.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://homologacao.ginfes.com.br", ResponseNamespace:="http://homologacao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function ConsultarSituacaoLoteRpsV3(ByVal arg0 As String, ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements IGinfes.ConsultarSituacaoLoteRpsV3
            Dim results() As Object = Me.Invoke("ConsultarSituacaoLoteRpsV3", New Object() {arg0, arg1})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarSituacaoLoteRpsV3Async(ByVal arg0 As String, ByVal arg1 As String) Implements IGinfes.ConsultarSituacaoLoteRpsV3Async
            Me.ConsultarSituacaoLoteRpsV3Async(arg0, arg1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses its own cached callback, separate from the one-argument form.
        ''' </summary>
        Public Overloads Sub ConsultarSituacaoLoteRpsV3Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object) Implements IGinfes.ConsultarSituacaoLoteRpsV3Async
            If (Me.ConsultarSituacaoLoteRpsV3OperationCompleted Is Nothing) Then
                Me.ConsultarSituacaoLoteRpsV3OperationCompleted = AddressOf Me.OnConsultarSituacaoLoteRpsV3OperationCompleted
            End If
            Me.InvokeAsync("ConsultarSituacaoLoteRpsV3", New Object() {arg0, arg1}, Me.ConsultarSituacaoLoteRpsV3OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ConsultarSituacaoLoteRpsV3Completed only when subscribed.
        ''' </summary>
        Private Sub OnConsultarSituacaoLoteRpsV3OperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarSituacaoLoteRpsV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarSituacaoLoteRpsV3Completed(Me, New ConsultarSituacaoLoteRpsV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one string under the name RecepcionarLoteRps; like every other operation, the
        ''' reply is returned as a raw string without parsing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://homologacao.ginfes.com.br", ResponseNamespace:="http://homologacao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function RecepcionarLoteRps(ByVal arg0 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements IGinfes.RecepcionarLoteRps
            Dim results() As Object = Me.Invoke("RecepcionarLoteRps", New Object() {arg0})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal arg0 As String) Implements IGinfes.RecepcionarLoteRpsAsync
            Me.RecepcionarLoteRpsAsync(arg0, Nothing)
        End Sub
        
        ''' <summary>
        ''' Caches the callback on first use and starts the call with the given state.
        ''' </summary>
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal arg0 As String, ByVal userState As Object) Implements IGinfes.RecepcionarLoteRpsAsync
            If (Me.RecepcionarLoteRpsOperationCompleted Is Nothing) Then
                Me.RecepcionarLoteRpsOperationCompleted = AddressOf Me.OnRecepcionarLoteRpsOperationCompleted
            End If
            Me.InvokeAsync("RecepcionarLoteRps", New Object() {arg0}, Me.RecepcionarLoteRpsOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the base completion for RecepcionarLoteRpsCompleted handlers.
        ''' </summary>
        Private Sub OnRecepcionarLoteRpsOperationCompleted(ByVal arg As Object)
            If (Not (Me.RecepcionarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RecepcionarLoteRpsCompleted(Me, New RecepcionarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' V3 form of RecepcionarLoteRps with two positional string arguments.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("", RequestNamespace:="http://homologacao.ginfes.com.br", ResponseNamespace:="http://homologacao.ginfes.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal)>  _
        Public Function RecepcionarLoteRpsV3(ByVal arg0 As String, ByVal arg1 As String) As <System.Xml.Serialization.XmlElementAttribute("return")> String Implements IGinfes.RecepcionarLoteRpsV3
            Dim results() As Object = Me.Invoke("RecepcionarLoteRpsV3", New Object() {arg0, arg1})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub RecepcionarLoteRpsV3Async(ByVal arg0 As String, ByVal arg1 As String) Implements IGinfes.RecepcionarLoteRpsV3Async
            Me.RecepcionarLoteRpsV3Async(arg0, arg1, Nothing)
        End Sub
        
        ''' <summary>
        ''' Last of the asynchronous starters; the same lazy delegate and InvokeAsync pattern as the
        ''' rest.
        ''' </summary>
        Public Overloads Sub RecepcionarLoteRpsV3Async(ByVal arg0 As String, ByVal arg1 As String, ByVal userState As Object) Implements IGinfes.RecepcionarLoteRpsV3Async
            If (Me.RecepcionarLoteRpsV3OperationCompleted Is Nothing) Then
                Me.RecepcionarLoteRpsV3OperationCompleted = AddressOf Me.OnRecepcionarLoteRpsV3OperationCompleted
            End If
            Me.InvokeAsync("RecepcionarLoteRpsV3", New Object() {arg0, arg1}, Me.RecepcionarLoteRpsV3OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises RecepcionarLoteRpsV3Completed for attached handlers, passing the error and
        ''' cancelled flag through.
        ''' </summary>
        Private Sub OnRecepcionarLoteRpsV3OperationCompleted(ByVal arg As Object)
            If (Not (Me.RecepcionarLoteRpsV3CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RecepcionarLoteRpsV3Completed(Me, New RecepcionarLoteRpsV3CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base method only so the IGinfes interface can expose it. Cancellation is
        ''' matched by the userState given to the Async call; a cancelled call still completes, with
        ''' Cancelled set in its event.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object) Implements IGinfes.CancelAsync
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL counts as local. An input of Nothing returns False before any
        ''' parsing. Example: localhost on port 8080 gives True; localhost on port 80 gives False
        ''' because the port is below 1024; any other host gives False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri throws UriFormatException for a relative or malformed string, so a bad
            ' URL in settings fails here in the constructor or in the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' The host comparison ignores case, so LOCALHOST also matches. The port is the URI's
            ' effective port, so a URL without an explicit port gets its scheme's default, 80 or
            ' 443, and is not treated as local.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
