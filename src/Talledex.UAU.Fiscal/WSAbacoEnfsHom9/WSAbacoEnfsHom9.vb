' A SOAP client for one remote Execute operation of the A24_ConsultarNfseServicoTomado binding,
' which sends two strings and returns the string the service puts in its Outputxml element.
' Callers use Execute for a blocking call, or ExecuteAsync with the ExecuteCompleted event for a
' non-blocking one. The constructor reads the endpoint from application settings. The shadowed Url
' and UseDefaultCredentials properties share the useDefaultCredentialsSetExplicitly flag, so
' default credentials switched on automatically for a localhost endpoint are switched off again
' when the URL moves elsewhere. Asynchronous results pass from InvokeAsync through a cached
' callback into ExecuteCompletedEventArgs, whose Result rethrows any failure or cancellation
' before returning the string.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSAbacoEnfsHom9

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="A24_ConsultarNfseServicoTomadoSoapBinding", [Namespace]:="http://www.e-nfs.com.br")>  _
    Public Class A24_ConsultarNfseServicoTomado
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Created on the first ExecuteAsync call and reused by every later call, so each
        ''' asynchronous completion is routed through OnExecuteOperationCompleted.
        ''' </summary>
        Private ExecuteOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' False only when the constructor enabled default credentials because the endpoint was
        ''' local, which lets the Url setter undo that automatic choice; true once the caller owns
        ''' the choice or the start URL was not local.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        Public Sub New()
            MyBase.New
            ' Goes through the shadowed setter; a relative or malformed setting value makes
            ' IsLocalFileSystemWebService throw a UriFormatException here, so construction fails.
            Me.Url = My.MySettings.Default.UAU_Fiscal_WSAbacoEnfsHom9_A24_ConsultarNfseServicoTomado
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' The shadowed setter sets the flag to true, so the next line resets it to false
                ' to record the choice as automatic; without that reset the Url setter would never
                ' turn these credentials off.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' With a non-local start URL, later URL changes never alter UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: built against localhost on port 8080, credentials were enabled
                ' automatically. Setting a remote host turns them off, but moving to another
                ' localhost port of 1024 or above, or any change after the caller set
                ' UseDefaultCredentials, leaves them alone.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, so the flag stays false.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property

        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any caller assignment, even False, pins the choice so the Url setter stops
                ' changing it.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        Public Event ExecuteCompleted As ExecuteCompletedEventHandler

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.e-nfs.com.braction/AA24_CONSULTARNFSESERVICOTOMADO.Execute", RequestElementName:="A24_ConsultarNfseServicoTomado.Execute", RequestNamespace:="http://www.e-nfs.com.br", ResponseElementName:="A24_ConsultarNfseServicoTomado.ExecuteResponse", ResponseNamespace:="http://www.e-nfs.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Execute(ByVal Nfsecabecmsg As String, ByVal Nfsedadosmsg As String) As <System.Xml.Serialization.XmlElementAttribute("Outputxml")> String
            ' Invoke finds the SOAP mapping by the method name, so "Execute" must match this
            ' method's name, and the array order must match the parameter order.
            Dim results() As Object = Me.Invoke("Execute", New Object() {Nfsecabecmsg, Nfsedadosmsg})
            ' Element 0 is the deserialized Outputxml value; a SOAP fault surfaces as an exception
            ' from Invoke instead of a return value.
            Return CType(results(0),String)
        End Function

        Public Overloads Sub ExecuteAsync(ByVal Nfsecabecmsg As String, ByVal Nfsedadosmsg As String)
            Me.ExecuteAsync(Nfsecabecmsg, Nfsedadosmsg, Nothing)
        End Sub

        Public Overloads Sub ExecuteAsync(ByVal Nfsecabecmsg As String, ByVal Nfsedadosmsg As String, ByVal userState As Object)
            If (Me.ExecuteOperationCompleted Is Nothing) Then
                Me.ExecuteOperationCompleted = AddressOf Me.OnExecuteOperationCompleted
            End If
            ' Returns at once; the callback runs later on the synchronization context captured
            ' when the call started.
            Me.InvokeAsync("Execute", New Object() {Nfsecabecmsg, Nfsedadosmsg}, Me.ExecuteOperationCompleted, userState)
        End Sub

        Private Sub OnExecuteOperationCompleted(ByVal arg As Object)
            ' ExecuteCompletedEvent is the backing delegate Visual Basic declares for
            ' ExecuteCompleted; with no subscribers the completion is dropped without building
            ' event args.
            If (Not (Me.ExecuteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results may hold no usable value when Error is set, which is why Result checks
                ' for errors before reading it.
                RaiseEvent ExecuteCompleted(Me, New ExecuteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending call that was started with the same userState.
            MyBase.CancelAsync(userState)
        End Sub

        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Null and the String.Empty instance count as not local before any URI parsing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ExecuteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Holds the response values; element 0 is the returned string.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly, such as OnExecuteOperationCompleted, builds these
        ''' args.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                ' Throws a TargetInvocationException wrapping Error, or an
                ' InvalidOperationException if cancelled, before results is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
