' Wraps a SOAP 1.2 web service with one operation that takes an XML node and returns an XML node,
' either as a blocking call or through an asynchronous completion event. The constructor sets the
' protocol version and loads the endpoint from application settings. The shadowed Url and
' UseDefaultCredentials properties share a private flag, so default credentials turned on
' automatically for a localhost high-port endpoint are turned off again when the endpoint moves
' elsewhere, but left alone once a caller has set them. Asynchronous calls go through InvokeAsync
' to a private callback, which raises a typed event whose Result property yields the reply node.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml
Imports System.Xml.Serialization

Namespace WsNFeInutilizacao4
    
    ''' <summary>
    ''' Binds the class to the service's SOAP 1.2 binding; the SOAP action for the call comes from
    ''' the method attribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="NFeInutilizacao4Soap12", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeInutilizacao4")>  _
    Public Class NFeInutilizacao4
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Delegate passed to InvokeAsync, created on the first asynchronous call and reused by
        ''' later ones.
        ''' </summary>
        Private nfeInutilizacaoNFOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Stays false only while the constructor's automatic credential setting is in effect;
        ''' setting UseDefaultCredentials from outside makes it true.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Requests from this instance use SOAP 1.2 envelopes.
            Me.SoapVersion = System.Web.Services.Protocols.SoapProtocolVersion.Soap12
            ' Passes through the shadowed setter, so the settings value is subject to the same
            ' credential rule as any later URL.
            Me.Url = My.MySettings.Default.UAU_Fiscal_WsNFeInutilizacao4_NFeInutilizacao4
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Undoes the true written by the property setter just above, so the credentials
                ' count as automatic.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' Treating a remote endpoint as explicit means the Url setter will never touch
                ' credentials afterwards.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Uses the URL being replaced: credentials are reset only when leaving a localhost
                ' high-port address for another kind of address, and only if the constructor set
                ' them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                ' Kept after the check because the check reads the old MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The flag protects this choice from being reset by a later Url change.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event nfeInutilizacaoNFCompleted As nfeInutilizacaoNFCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.portalfiscal.inf.br/nfe/wsdl/NFeInutilizacao4/nfeInutilizacaoNF", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function nfeInutilizacaoNF(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeInutilizacao4")> ByVal nfeDadosMsg As System.Xml.XmlNode) As <System.Xml.Serialization.XmlElementAttribute("nfeResultMsg", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeInutilizacao4")> System.Xml.XmlNode
            ' The node is sent as the bare body element; the reply's single value is at index 0,
            ' and SOAP faults make Invoke throw.
            Dim results() As Object = Me.Invoke("nfeInutilizacaoNF", New Object() {nfeDadosMsg})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub nfeInutilizacaoNFAsync(ByVal nfeDadosMsg As System.Xml.XmlNode)
            ' Sends Nothing as user state, leaving handlers unable to tell concurrent calls apart.
            Me.nfeInutilizacaoNFAsync(nfeDadosMsg, Nothing)
        End Sub
        
        Public Overloads Sub nfeInutilizacaoNFAsync(ByVal nfeDadosMsg As System.Xml.XmlNode, ByVal userState As Object)
            ' The callback is created once per instance and shared by later asynchronous calls.
            If (Me.nfeInutilizacaoNFOperationCompleted Is Nothing) Then
                Me.nfeInutilizacaoNFOperationCompleted = AddressOf Me.OnnfeInutilizacaoNFOperationCompleted
            End If
            ' Does not wait; the outcome reaches OnnfeInutilizacaoNFOperationCompleted later,
            ' carrying userState.
            Me.InvokeAsync("nfeInutilizacaoNF", New Object() {nfeDadosMsg}, Me.nfeInutilizacaoNFOperationCompleted, userState)
        End Sub
        
        Private Sub OnnfeInutilizacaoNFOperationCompleted(ByVal arg As Object)
            ' When no handler is attached, the result and any error are silently dropped.
            If (Not (Me.nfeInutilizacaoNFCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Reading Result on these arguments rethrows a failure or cancellation.
                RaiseEvent nfeInutilizacaoNFCompleted(Me, New nfeInutilizacaoNFCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the outstanding call that has a matching userState.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns true only for a localhost host, ignoring case, on port 1024 or higher; Nothing
        ''' returns false, and a relative or malformed string throws from the Uri constructor.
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
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class nfeInutilizacaoNFCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Results of the finished call; index 0 holds the reply node.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Throws if the call failed (wrapping its error) or was cancelled, before index 0
                ' is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
End Namespace
