' Calls two remote SOAP operations, each returning a string, either synchronously through Invoke
' or asynchronously through InvokeAsync with a completion event. The constructor reads the
' endpoint from application settings. The Url and UseDefaultCredentials overrides share a flag, so
' that default credentials switched on automatically for a localhost endpoint are switched off
' again when Url moves elsewhere, unless the caller has assigned them. Each asynchronous operation
' creates its callback once, on first use. That callback wraps the InvokeCompletedEventArgs in a
' typed event args object, whose Result rethrows any error or cancellation before returning the
' string.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SuporteNetSITE_Empresa
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="EmpresaSoap", [Namespace]:="http://tempuri.org/SuporteNet_site/Empresa")>  _
    Public Class Empresa
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Stays Nothing until the first ConsultarComPermissaoAsync call, then holds the same
        ''' delegate for every later call on this instance.
        ''' </summary>
        Private ConsultarComPermissaoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarURLApiProducaoUAUOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while the current credentials were set automatically for a local endpoint;
        ''' the Url setter changes credentials only in that state.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.UAU_Comp_SuporteNetSITE_Empresa_Empresa
            ' For example, a setting whose host is localhost on port 8080 counts as local, so
            ' default credentials are enabled but marked as automatic by leaving the flag False.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the flag is set True even though credentials were not
                ' touched, so later Url changes never alter UseDefaultCredentials on this
                ' instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Credentials are reset only when leaving a local endpoint for a non-local one
                ' while they are still automatic. Moving between two local endpoints, or onto a
                ' local one, leaves them unchanged.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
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
                ' Any assignment, even False, marks the credentials as chosen by the caller, so
                ' the Url setter leaves them alone from then on.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event ConsultarComPermissaoCompleted As ConsultarComPermissaoCompletedEventHandler
        
        Public Event ConsultarURLApiProducaoUAUCompleted As ConsultarURLApiProducaoUAUCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/Empresa/ConsultarComPermissao", RequestNamespace:="http://tempuri.org/SuporteNet_site/Empresa", ResponseNamespace:="http://tempuri.org/SuporteNet_site/Empresa", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarComPermissao(ByVal programa As String, ByVal RetornaAtivos As Boolean, ByVal RetornaInativos As Boolean, ByVal RetornaClientes As Boolean, ByVal RetornaContatos As Boolean) As String
            ' Arguments go out in this array order under the wrapped literal binding and must
            ' match the remote parameter order; results(0) is the single return element.
            Dim results() As Object = Me.Invoke("ConsultarComPermissao", New Object() {programa, RetornaAtivos, RetornaInativos, RetornaClientes, RetornaContatos})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarComPermissaoAsync(ByVal programa As String, ByVal RetornaAtivos As Boolean, ByVal RetornaInativos As Boolean, ByVal RetornaClientes As Boolean, ByVal RetornaContatos As Boolean)
            Me.ConsultarComPermissaoAsync(programa, RetornaAtivos, RetornaInativos, RetornaClientes, RetornaContatos, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarComPermissaoAsync(ByVal programa As String, ByVal RetornaAtivos As Boolean, ByVal RetornaInativos As Boolean, ByVal RetornaClientes As Boolean, ByVal RetornaContatos As Boolean, ByVal userState As Object)
            ' The delegate is created lazily once; concurrent first calls could each assign it,
            ' but they assign an equivalent delegate.
            If (Me.ConsultarComPermissaoOperationCompleted Is Nothing) Then
                Me.ConsultarComPermissaoOperationCompleted = AddressOf Me.OnConsultarComPermissaoOperationCompleted
            End If
            ' userState is handed back in the completion event and is also the key CancelAsync
            ' uses to pick which pending call to cancel.
            Me.InvokeAsync("ConsultarComPermissao", New Object() {programa, RetornaAtivos, RetornaInativos, RetornaClientes, RetornaContatos}, Me.ConsultarComPermissaoOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarComPermissaoOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the completion is not reported anywhere, including any
            ' error the call produced.
            If (Not (Me.ConsultarComPermissaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarComPermissaoCompleted(Me, New ConsultarComPermissaoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/Empresa/ConsultarURLApiProducaoUAU", RequestNamespace:="http://tempuri.org/SuporteNet_site/Empresa", ResponseNamespace:="http://tempuri.org/SuporteNet_site/Empresa", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarURLApiProducaoUAU(ByVal empresa As String) As String
            ' The single empresa argument is sent as the only request parameter; results(0) is
            ' cast to String.
            Dim results() As Object = Me.Invoke("ConsultarURLApiProducaoUAU", New Object() {empresa})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarURLApiProducaoUAUAsync(ByVal empresa As String)
            Me.ConsultarURLApiProducaoUAUAsync(empresa, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarURLApiProducaoUAUAsync(ByVal empresa As String, ByVal userState As Object)
            If (Me.ConsultarURLApiProducaoUAUOperationCompleted Is Nothing) Then
                Me.ConsultarURLApiProducaoUAUOperationCompleted = AddressOf Me.OnConsultarURLApiProducaoUAUOperationCompleted
            End If
            Me.InvokeAsync("ConsultarURLApiProducaoUAU", New Object() {empresa}, Me.ConsultarURLApiProducaoUAUOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarURLApiProducaoUAUOperationCompleted(ByVal arg As Object)
            ' As with the other operation, the event is raised only if a handler is attached,
            ' carrying the results, error, cancellation flag and userState.
            If (Not (Me.ConsultarURLApiProducaoUAUCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarURLApiProducaoUAUCompleted(Me, New ConsultarURLApiProducaoUAUCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending asynchronous call started with the same userState; its completion
        ''' then reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for host localhost (any letter case) on port 1024 or above; Nothing or
        ''' an empty string gives False. For example, localhost on port 80 is not local by this
        ''' test. A string that System.Uri cannot parse throws here.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarComPermissaoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw response array from the SOAP call; element 0 is the operation's return string.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws if the call failed or was cancelled, so results is read only after a
                ' successful completion.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarURLApiProducaoUAUCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' As in the other args class, an error or cancellation is raised before results(0)
                ' is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
