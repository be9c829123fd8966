' Client for a SOAP web service with two operations, each of which sends an XML document as one
' string and gets back one string. The synchronous calls go through Invoke and return the first
' result. The asynchronous calls go through InvokeAsync with a callback that is created once per
' client. That callback raises a Completed event whose arguments hold the results, and reading
' their Result throws if the call failed or was cancelled. The shadowed Url and
' UseDefaultCredentials properties share a flag, so that default credentials turned on
' automatically for a localhost endpoint are turned off again if the client is pointed at a
' non-local address.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WsGoiania
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="NFSeSoap", [Namespace]:="http://nfse.goiania.go.gov.br/ws/")>  _
    Public Class NFSe
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first async call and reused for every later one.
        ''' </summary>
        Private GerarNfseOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarNfseRpsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once credentials were set by a caller or the start URL was not local; while it
        ''' stays False, the Url setter may turn default credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Goes through the shadowed Url setter below, not straight to the base property.
            Me.Url = My.MySettings.Default.UAU_Fiscal_WsGoiania_NFSe
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Setting through the shadowed property also sets the flag to True, so the next
                ' line must put it back to False for the Url setter to stay able to undo this.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' For example, built with an endpoint on localhost port 8080 and never given
                ' credentials by a caller, then pointed at a remote host, the client drops default
                ' credentials. Once a caller has set UseDefaultCredentials, any Url change leaves
                ' it alone.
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
                ' Any set, even to the current value, counts as explicit.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event GerarNfseCompleted As GerarNfseCompletedEventHandler
        
        Public Event ConsultarNfseRpsCompleted As ConsultarNfseRpsCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://nfse.goiania.go.gov.br/ws/GerarNfse", RequestNamespace:="http://nfse.goiania.go.gov.br/ws/", ResponseNamespace:="http://nfse.goiania.go.gov.br/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GerarNfse(ByVal ArquivoXML As String) As String
            ' The base class looks up this method's SOAP settings by the name string, so the
            ' string must match the method name; results(0) is the single string the service
            ' returns.
            Dim results() As Object = Me.Invoke("GerarNfse", New Object() {ArquivoXML})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GerarNfseAsync(ByVal ArquivoXML As String)
            Me.GerarNfseAsync(ArquivoXML, Nothing)
        End Sub
        
        Public Overloads Sub GerarNfseAsync(ByVal ArquivoXML As String, ByVal userState As Object)
            ' Created lazily so that every pending call shares one delegate.
            If (Me.GerarNfseOperationCompleted Is Nothing) Then
                Me.GerarNfseOperationCompleted = AddressOf Me.OnGerarNfseOperationCompleted
            End If
            Me.InvokeAsync("GerarNfse", New Object() {ArquivoXML}, Me.GerarNfseOperationCompleted, userState)
        End Sub
        
        Private Sub OnGerarNfseOperationCompleted(ByVal arg As Object)
            ' If no handler is subscribed, the outcome of the call, including any error, is
            ' discarded.
            If (Not (Me.GerarNfseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GerarNfseCompleted(Me, New GerarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://nfse.goiania.go.gov.br/ws/ConsultarNfseRps", RequestNamespace:="http://nfse.goiania.go.gov.br/ws/", ResponseNamespace:="http://nfse.goiania.go.gov.br/ws/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNfseRps(ByVal ArquivoXML As String) As String
            ' Same pattern as GerarNfse: one string is sent, and results(0) is the returned
            ' string.
            Dim results() As Object = Me.Invoke("ConsultarNfseRps", New Object() {ArquivoXML})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarNfseRpsAsync(ByVal ArquivoXML As String)
            Me.ConsultarNfseRpsAsync(ArquivoXML, Nothing)
        End Sub
        
        Public Overloads Sub ConsultarNfseRpsAsync(ByVal ArquivoXML As String, ByVal userState As Object)
            ' Created lazily and shared, as for GerarNfse.
            If (Me.ConsultarNfseRpsOperationCompleted Is Nothing) Then
                Me.ConsultarNfseRpsOperationCompleted = AddressOf Me.OnConsultarNfseRpsOperationCompleted
            End If
            Me.InvokeAsync("ConsultarNfseRps", New Object() {ArquivoXML}, Me.ConsultarNfseRpsOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarNfseRpsOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the outcome is discarded.
            If (Not (Me.ConsultarNfseRpsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarNfseRpsCompleted(Me, New ConsultarNfseRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending call that was started with the same userState.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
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
    
    ''' <summary>
    ''' Signature of handlers that receive the outcome of GerarNfseAsync.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub GerarNfseCompletedEventHandler(ByVal sender As Object, ByVal e As GerarNfseCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class GerarNfseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The results array from the completed call. Its first element is the service's reply.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws if the call ended with an error or was cancelled, so a reply is read only
                ' from a call that succeeded.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Signature of handlers that receive the outcome of ConsultarNfseRpsAsync.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultarNfseRpsCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarNfseRpsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ConsultarNfseRpsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The results array from the completed call. Its first element is the reply.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws for a failed or cancelled call before the reply is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace
