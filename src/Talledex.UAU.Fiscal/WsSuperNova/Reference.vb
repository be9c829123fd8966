' A SOAP client lets the program call ten remote RPC-style operations, each of which takes one
' string and returns one string. Every operation has two forms. The blocking form passes the
' argument to Invoke and returns the first result. The asynchronous pair passes it to InvokeAsync
' with a completion delegate cached in a field; that delegate wraps the outcome in the operation's
' own event args and raises the matching event. The endpoint address comes from application
' settings when the object is built. A private flag records whether the caller set
' UseDefaultCredentials, so that moving Url away from a local endpoint clears default credentials
' only when the caller never chose them.
Namespace WsSuperNova

    ''' <summary>
    ''' The binding name and namespace tie this class to one binding of the service description, and
    ''' DebuggerStepThrough makes the debugger step over its members rather than into them.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="IuWebServiceIssDigitalbinding", [Namespace]:="http://tempuri.org/")>  _
    Public Class IuWebServiceIssDigitalservice
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Each of these ten fields holds the completion delegate for one operation. Each starts as
        ''' Nothing, is created on the first asynchronous call of its operation and is reused by
        ''' every later call.
        ''' </summary>
        Private RecepcionarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback

        Private RecepcionarLoteRpsSincronoOperationCompleted As System.Threading.SendOrPostCallback

        Private GerarNfseOperationCompleted As System.Threading.SendOrPostCallback

        Private CancelarNfseOperationCompleted As System.Threading.SendOrPostCallback

        Private SubstituirNfseOperationCompleted As System.Threading.SendOrPostCallback

        Private ConsultarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback

        Private ConsultarNfsePorRpsOperationCompleted As System.Threading.SendOrPostCallback

        Private ConsultarNfseServicoPrestadoOperationCompleted As System.Threading.SendOrPostCallback

        Private ConsultarNfseServicoTomadoOperationCompleted As System.Threading.SendOrPostCallback

        Private ConsultarNfseFaixaOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' This is True once the caller has set UseDefaultCredentials, or when the constructor
        ''' starts with a non-local Url. While it is False, the Url setter may switch default
        ''' credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        ''' <summary>
        ''' The endpoint is read from application settings. Because the assignment below goes
        ''' through the shadowed Url setter, it runs the same credential check as any later change
        ''' of address.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.UAU_Fiscal_WsSuperNova_IuWebServiceIssDigitalservice
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the shadowed property, which sets the explicit flag
                ' to True. The next line must come after it to put the flag back to False, or a
                ' later move to a remote Url would keep default credentials on.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A remote starting address counts as an explicit choice, so the Url setter never
                ' touches credentials for this object afterwards.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' Shadows hides the base property only when the object is reached through this class's
        ''' type. An assignment made through a variable typed as SoapHttpClientProtocol goes
        ''' straight to the base Url and skips this check.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three tests must hold. For example, if the old address is localhost on port
                ' 8080, the flag is False, and the new address names another host, default
                ' credentials are switched off. A new address of localhost on port 80 also counts
                ' as not local, because its port is below 1024.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly, so the explicit flag stays False and
                    ' the automatic choice can still be undone by a later change of Url.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The base value is replaced only after the test above, because that test reads
                ' the old address from MyBase.Url.
                MyBase.Url = value
            End Set
        End Property

        ''' <summary>
        ''' Any assignment, including False, marks the choice as the caller's own. From then on the
        ''' Url setter leaves credentials alone.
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

        ''' <summary>
        ''' Each event is raised from its operation's completion callback once an asynchronous call
        ''' finishes, whether it succeeded, failed or was cancelled.
        ''' </summary>
        Public Event RecepcionarLoteRpsCompleted As RecepcionarLoteRpsCompletedEventHandler

        Public Event RecepcionarLoteRpsSincronoCompleted As RecepcionarLoteRpsSincronoCompletedEventHandler

        Public Event GerarNfseCompleted As GerarNfseCompletedEventHandler

        Public Event CancelarNfseCompleted As CancelarNfseCompletedEventHandler

        Public Event SubstituirNfseCompleted As SubstituirNfseCompletedEventHandler

        Public Event ConsultarLoteRpsCompleted As ConsultarLoteRpsCompletedEventHandler

        Public Event ConsultarNfsePorRpsCompleted As ConsultarNfsePorRpsCompletedEventHandler

        Public Event ConsultarNfseServicoPrestadoCompleted As ConsultarNfseServicoPrestadoCompletedEventHandler

        Public Event ConsultarNfseServicoTomadoCompleted As ConsultarNfseServicoTomadoCompletedEventHandler

        Public Event ConsultarNfseFaixaCompleted As ConsultarNfseFaixaCompletedEventHandler

        ''' <summary>
        ''' Each operation is sent RPC-style under this action and these request and response
        ''' namespaces, and the reply value is read from an element named return.
        ''' </summary>
        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital#RecepcionarLoteRps", RequestNamespace:="urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital", ResponseNamespace:="urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital")>  _
        Public Function RecepcionarLoteRps(ByVal Value As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Invoke finds the operation by the name of this method on the class, so the string
            ' must match the method name. The single argument is serialized from the array, and a
            ' fault reply is thrown as an exception instead of being returned.
            Dim results() As Object = Me.Invoke("RecepcionarLoteRps", New Object() {Value})
            ' The reply has one value, the string at index zero.
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' This overload passes Nothing as the user state, so the completion event cannot tell this
        ''' call apart from others by its state.
        ''' </summary>
        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal Value As String)
            Me.RecepcionarLoteRpsAsync(Value, Nothing)
        End Sub

        Public Overloads Sub RecepcionarLoteRpsAsync(ByVal Value As String, ByVal userState As Object)
            ' The delegate is created only once per object and stored, so repeated calls do not
            ' allocate a new one.
            If (Me.RecepcionarLoteRpsOperationCompleted Is Nothing) Then
                Me.RecepcionarLoteRpsOperationCompleted = AddressOf Me.OnRecepcionarLoteRpsOperationCompleted
            End If
            ' InvokeAsync returns at once. The delegate runs later through the synchronization
            ' context that was current when the call started, and the userState is handed back in
            ' the event args.
            Me.InvokeAsync("RecepcionarLoteRps", New Object() {Value}, Me.RecepcionarLoteRpsOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' The argument is always the InvokeCompletedEventArgs built by the base class. It is
        ''' copied field by field into the operation's own event args type.
        ''' </summary>
        Private Sub OnRecepcionarLoteRpsOperationCompleted(ByVal arg As Object)
            ' RecepcionarLoteRpsCompletedEvent is the hidden backing field of the event and stays
            ' Nothing while no handler is attached. In that case the completion is dropped and no
            ' event args are built.
            If (Not (Me.RecepcionarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RecepcionarLoteRpsCompleted(Me, New RecepcionarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital#RecepcionarLoteRpsSincrono", RequestNamespace:="urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital", ResponseNamespace:="urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital")>  _
        Public Function RecepcionarLoteRpsSincrono(ByVal Value As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' This works like RecepcionarLoteRps and differs only in the operation name sent to
            ' the service.
            Dim results() As Object = Me.Invoke("RecepcionarLoteRpsSincrono", New Object() {Value})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub RecepcionarLoteRpsSincronoAsync(ByVal Value As String)
            Me.RecepcionarLoteRpsSincronoAsync(Value, Nothing)
        End Sub

        Public Overloads Sub RecepcionarLoteRpsSincronoAsync(ByVal Value As String, ByVal userState As Object)
            ' The delegate field for this operation is separate from the others, so each operation
            ' keeps its own cached callback.
            If (Me.RecepcionarLoteRpsSincronoOperationCompleted Is Nothing) Then
                Me.RecepcionarLoteRpsSincronoOperationCompleted = AddressOf Me.OnRecepcionarLoteRpsSincronoOperationCompleted
            End If
            Me.InvokeAsync("RecepcionarLoteRpsSincrono", New Object() {Value}, Me.RecepcionarLoteRpsSincronoOperationCompleted, userState)
        End Sub

        Private Sub OnRecepcionarLoteRpsSincronoOperationCompleted(ByVal arg As Object)
            ' With no subscriber, the outcome of this call, including any error, is discarded
            ' silently.
            If (Not (Me.RecepcionarLoteRpsSincronoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RecepcionarLoteRpsSincronoCompleted(Me, New RecepcionarLoteRpsSincronoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital#GerarNfse", RequestNamespace:="urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital", ResponseNamespace:="urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital")>  _
        Public Function GerarNfse(ByVal Value As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' The reply string is returned exactly as the service sent it, with no parsing here.
            Dim results() As Object = Me.Invoke("GerarNfse", New Object() {Value})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub GerarNfseAsync(ByVal Value As String)
            Me.GerarNfseAsync(Value, Nothing)
        End Sub

        Public Overloads Sub GerarNfseAsync(ByVal Value As String, ByVal userState As Object)
            ' This delegate is created lazily, like the delegates of the other operations.
            If (Me.GerarNfseOperationCompleted Is Nothing) Then
                Me.GerarNfseOperationCompleted = AddressOf Me.OnGerarNfseOperationCompleted
            End If
            Me.InvokeAsync("GerarNfse", New Object() {Value}, Me.GerarNfseOperationCompleted, userState)
        End Sub

        Private Sub OnGerarNfseOperationCompleted(ByVal arg As Object)
            ' Results, Error, Cancelled and UserState are passed through unchanged. A failed call
            ' still raises the event, with Error set.
            If (Not (Me.GerarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GerarNfseCompleted(Me, New GerarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital#CancelarNfse", RequestNamespace:="urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital", ResponseNamespace:="urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital")>  _
        Public Function CancelarNfse(ByVal Value As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' A transport or SOAP failure is thrown as an exception from Invoke, before the cast.
            Dim results() As Object = Me.Invoke("CancelarNfse", New Object() {Value})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub CancelarNfseAsync(ByVal Value As String)
            Me.CancelarNfseAsync(Value, Nothing)
        End Sub

        Public Overloads Sub CancelarNfseAsync(ByVal Value As String, ByVal userState As Object)
            ' The cached delegate always points to OnCancelarNfseOperationCompleted, so
            ' completions of this operation raise only CancelarNfseCompleted.
            If (Me.CancelarNfseOperationCompleted Is Nothing) Then
                Me.CancelarNfseOperationCompleted = AddressOf Me.OnCancelarNfseOperationCompleted
            End If
            Me.InvokeAsync("CancelarNfse", New Object() {Value}, Me.CancelarNfseOperationCompleted, userState)
        End Sub

        Private Sub OnCancelarNfseOperationCompleted(ByVal arg As Object)
            ' The event is raised on the context captured when the asynchronous call started.
            If (Not (Me.CancelarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CancelarNfseCompleted(Me, New CancelarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital#SubstituirNfse", RequestNamespace:="urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital", ResponseNamespace:="urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital")>  _
        Public Function SubstituirNfse(ByVal Value As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' This sends one string and returns one string, like every operation on this client.
            Dim results() As Object = Me.Invoke("SubstituirNfse", New Object() {Value})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub SubstituirNfseAsync(ByVal Value As String)
            Me.SubstituirNfseAsync(Value, Nothing)
        End Sub

        Public Overloads Sub SubstituirNfseAsync(ByVal Value As String, ByVal userState As Object)
            ' The delegate is created once and then shared by all pending calls of this operation,
            ' which are told apart only by userState.
            If (Me.SubstituirNfseOperationCompleted Is Nothing) Then
                Me.SubstituirNfseOperationCompleted = AddressOf Me.OnSubstituirNfseOperationCompleted
            End If
            Me.InvokeAsync("SubstituirNfse", New Object() {Value}, Me.SubstituirNfseOperationCompleted, userState)
        End Sub

        Private Sub OnSubstituirNfseOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the event args are never built.
            If (Not (Me.SubstituirNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SubstituirNfseCompleted(Me, New SubstituirNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital#ConsultarLoteRps", RequestNamespace:="urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital", ResponseNamespace:="urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital")>  _
        Public Function ConsultarLoteRps(ByVal Value As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' The operation name given to Invoke must match this method's name.
            Dim results() As Object = Me.Invoke("ConsultarLoteRps", New Object() {Value})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub ConsultarLoteRpsAsync(ByVal Value As String)
            Me.ConsultarLoteRpsAsync(Value, Nothing)
        End Sub

        Public Overloads Sub ConsultarLoteRpsAsync(ByVal Value As String, ByVal userState As Object)
            ' The delegate is cached on first use, as for every other operation.
            If (Me.ConsultarLoteRpsOperationCompleted Is Nothing) Then
                Me.ConsultarLoteRpsOperationCompleted = AddressOf Me.OnConsultarLoteRpsOperationCompleted
            End If
            Me.InvokeAsync("ConsultarLoteRps", New Object() {Value}, Me.ConsultarLoteRpsOperationCompleted, userState)
        End Sub

        Private Sub OnConsultarLoteRpsOperationCompleted(ByVal arg As Object)
            ' A cancelled call still arrives here, with Cancelled set to True.
            If (Not (Me.ConsultarLoteRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarLoteRpsCompleted(Me, New ConsultarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital#ConsultarNfsePorRps", RequestNamespace:="urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital", ResponseNamespace:="urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital")>  _
        Public Function ConsultarNfsePorRps(ByVal Value As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' The argument and the reply both pass through as plain strings.
            Dim results() As Object = Me.Invoke("ConsultarNfsePorRps", New Object() {Value})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal Value As String)
            Me.ConsultarNfsePorRpsAsync(Value, Nothing)
        End Sub

        Public Overloads Sub ConsultarNfsePorRpsAsync(ByVal Value As String, ByVal userState As Object)
            ' This callback is cached the same way as the other operations' callbacks.
            If (Me.ConsultarNfsePorRpsOperationCompleted Is Nothing) Then
                Me.ConsultarNfsePorRpsOperationCompleted = AddressOf Me.OnConsultarNfsePorRpsOperationCompleted
            End If
            Me.InvokeAsync("ConsultarNfsePorRps", New Object() {Value}, Me.ConsultarNfsePorRpsOperationCompleted, userState)
        End Sub

        Private Sub OnConsultarNfsePorRpsOperationCompleted(ByVal arg As Object)
            ' The UserState from the call is passed through, so a handler can match this
            ' completion to its request.
            If (Not (Me.ConsultarNfsePorRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfsePorRpsCompleted(Me, New ConsultarNfsePorRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital#ConsultarNfseServicoPrestado", RequestNamespace:="urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital", ResponseNamespace:="urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital")>  _
        Public Function ConsultarNfseServicoPrestado(ByVal Value As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Only the first element of the reply array is read.
            Dim results() As Object = Me.Invoke("ConsultarNfseServicoPrestado", New Object() {Value})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub ConsultarNfseServicoPrestadoAsync(ByVal Value As String)
            Me.ConsultarNfseServicoPrestadoAsync(Value, Nothing)
        End Sub

        Public Overloads Sub ConsultarNfseServicoPrestadoAsync(ByVal Value As String, ByVal userState As Object)
            ' This delegate is created once per client object.
            If (Me.ConsultarNfseServicoPrestadoOperationCompleted Is Nothing) Then
                Me.ConsultarNfseServicoPrestadoOperationCompleted = AddressOf Me.OnConsultarNfseServicoPrestadoOperationCompleted
            End If
            Me.InvokeAsync("ConsultarNfseServicoPrestado", New Object() {Value}, Me.ConsultarNfseServicoPrestadoOperationCompleted, userState)
        End Sub

        Private Sub OnConsultarNfseServicoPrestadoOperationCompleted(ByVal arg As Object)
            ' With no subscriber, this completion is dropped.
            If (Not (Me.ConsultarNfseServicoPrestadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfseServicoPrestadoCompleted(Me, New ConsultarNfseServicoPrestadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital#ConsultarNfseServicoTomado", RequestNamespace:="urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital", ResponseNamespace:="urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital")>  _
        Public Function ConsultarNfseServicoTomado(ByVal Value As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' Errors are thrown from Invoke; this method adds no handling of its own.
            Dim results() As Object = Me.Invoke("ConsultarNfseServicoTomado", New Object() {Value})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub ConsultarNfseServicoTomadoAsync(ByVal Value As String)
            Me.ConsultarNfseServicoTomadoAsync(Value, Nothing)
        End Sub

        Public Overloads Sub ConsultarNfseServicoTomadoAsync(ByVal Value As String, ByVal userState As Object)
            ' This callback is cached lazily, like the rest.
            If (Me.ConsultarNfseServicoTomadoOperationCompleted Is Nothing) Then
                Me.ConsultarNfseServicoTomadoOperationCompleted = AddressOf Me.OnConsultarNfseServicoTomadoOperationCompleted
            End If
            Me.InvokeAsync("ConsultarNfseServicoTomado", New Object() {Value}, Me.ConsultarNfseServicoTomadoOperationCompleted, userState)
        End Sub

        Private Sub OnConsultarNfseServicoTomadoOperationCompleted(ByVal arg As Object)
            ' The arguments are copied into this operation's own event args type before the event
            ' is raised.
            If (Not (Me.ConsultarNfseServicoTomadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfseServicoTomadoCompleted(Me, New ConsultarNfseServicoTomadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        <System.Web.Services.Protocols.SoapRpcMethodAttribute("urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital#ConsultarNfseFaixa", RequestNamespace:="urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital", ResponseNamespace:="urn:uWebServiceIssDigitalIntf-IuWebServiceIssDigital")>  _
        Public Function ConsultarNfseFaixa(ByVal Value As String) As <System.Xml.Serialization.SoapElementAttribute("return")> String
            ' This follows the same single-argument, single-result pattern as the other nine
            ' operations.
            Dim results() As Object = Me.Invoke("ConsultarNfseFaixa", New Object() {Value})
            Return CType(results(0),String)
        End Function

        Public Overloads Sub ConsultarNfseFaixaAsync(ByVal Value As String)
            Me.ConsultarNfseFaixaAsync(Value, Nothing)
        End Sub

        Public Overloads Sub ConsultarNfseFaixaAsync(ByVal Value As String, ByVal userState As Object)
            ' This is the last cached completion delegate, following the same pattern as the
            ' others.
            If (Me.ConsultarNfseFaixaOperationCompleted Is Nothing) Then
                Me.ConsultarNfseFaixaOperationCompleted = AddressOf Me.OnConsultarNfseFaixaOperationCompleted
            End If
            Me.InvokeAsync("ConsultarNfseFaixa", New Object() {Value}, Me.ConsultarNfseFaixaOperationCompleted, userState)
        End Sub

        Private Sub OnConsultarNfseFaixaOperationCompleted(ByVal arg As Object)
            ' Error, Cancelled and UserState reach the handler unchanged.
            If (Not (Me.ConsultarNfseFaixaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfseFaixaCompleted(Me, New ConsultarNfseFaixaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' This only forwards to the base class, which cancels the pending asynchronous call
        ''' registered under the given userState. Its completion event then reports Cancelled as
        ''' True.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' This returns True only when the address names localhost, in any letter case, on a port
        ''' of 1024 or above.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' A missing address counts as not local, so it never starts or clears automatic
                ' default credentials.
                Return false
            End If
            ' A string that is not an absolute URI makes the System.Uri constructor throw
            ' UriFormatException, which escapes from the Url setter and from the constructor.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' For example, localhost on port 8080 is local, while localhost with no port is not,
            ' because the http default port of 80 is below 1024.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function

    End Class

End Namespace
