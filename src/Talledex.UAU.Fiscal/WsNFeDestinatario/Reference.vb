' Wraps a SOAP web service with one operation that sends an XML node and receives an XML node,
' either as a blocking call or as an asynchronous call that reports through an event. No protocol
' version is set here, so requests use the base class default SOAP version. The constructor reads
' the endpoint from application settings, and the shadowed Url and UseDefaultCredentials
' properties share a private flag so that default credentials set automatically for a localhost
' high-port endpoint are cleared when the endpoint moves elsewhere, but never when a caller set
' them. Async replies travel from InvokeAsync through a private callback to a typed event.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml
Imports System.Xml.Serialization

Namespace WsNFeDestinatario
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="NFeDistribuicaoDFeSoap", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeDistribuicaoDFe")>  _
    Public Class NFeDistribuicaoDFe
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for InvokeAsync, built on the first asynchronous call and then
        ''' reused.
        ''' </summary>
        Private nfeDistDFeInteresseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once anyone assigns UseDefaultCredentials, or when the constructor finds a
        ''' non-local endpoint; only while it is false may the Url setter reset credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' Assigned through the shadowed setter, so the credential rule below applies to the
            ' settings value too.
            Me.Url = My.MySettings.Default.UAU_Fiscal_WsNFeDestinatario_NFeDistribuicaoDFe
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Overrides the true just written by the property setter, marking the credentials
                ' as automatic.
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
                ' Reads the current URL before it is replaced; credentials are cleared only when
                ' leaving a localhost high-port address for one that is not, and only if the
                ' constructor set them.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    MyBase.UseDefaultCredentials = false
                End If
                ' Must follow the check, which depends on the old value still being in MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The flag stops the Url setter from overriding a value chosen here.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event nfeDistDFeInteresseCompleted As nfeDistDFeInteresseCompletedEventHandler
        
        ''' <summary>
        ''' Wrapped style puts the parameter inside an element named after the operation, in the
        ''' namespace given, rather than sending the node as the bare body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.portalfiscal.inf.br/nfe/wsdl/NFeDistribuicaoDFe/nfeDistDFeInteresse", RequestNamespace:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeDistribuicaoDFe", ResponseNamespace:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeDistribuicaoDFe", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function nfeDistDFeInteresse(ByVal nfeDadosMsg As System.Xml.XmlNode) As System.Xml.XmlNode
            ' The reply's single value is at index 0; a SOAP fault makes Invoke throw instead.
            Dim results() As Object = Me.Invoke("nfeDistDFeInteresse", New Object() {nfeDadosMsg})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub nfeDistDFeInteresseAsync(ByVal nfeDadosMsg As System.Xml.XmlNode)
            ' Sends Nothing as user state, so handlers cannot tell concurrent calls of this form
            ' apart.
            Me.nfeDistDFeInteresseAsync(nfeDadosMsg, Nothing)
        End Sub
        
        Public Overloads Sub nfeDistDFeInteresseAsync(ByVal nfeDadosMsg As System.Xml.XmlNode, ByVal userState As Object)
            ' The delegate is built once and shared by every later asynchronous call on this
            ' instance.
            If (Me.nfeDistDFeInteresseOperationCompleted Is Nothing) Then
                Me.nfeDistDFeInteresseOperationCompleted = AddressOf Me.OnnfeDistDFeInteresseOperationCompleted
            End If
            ' Returns immediately; the outcome is delivered to
            ' OnnfeDistDFeInteresseOperationCompleted.
            Me.InvokeAsync("nfeDistDFeInteresse", New Object() {nfeDadosMsg}, Me.nfeDistDFeInteresseOperationCompleted, userState)
        End Sub
        
        Private Sub OnnfeDistDFeInteresseOperationCompleted(ByVal arg As Object)
            ' Without a subscriber the result and any error are discarded.
            If (Not (Me.nfeDistDFeInteresseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Reading Result on these arguments rethrows a failure or cancellation.
                RaiseEvent nfeDistDFeInteresseCompleted(Me, New nfeDistDFeInteresseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Only the pending call whose userState matches is cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' True only for a localhost host, compared without case, on port 1024 or above; Nothing
        ''' gives false, and a relative or malformed string throws from the Uri constructor.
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
    Public Class nfeDistDFeInteresseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the call's results; index 0 is the reply node.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Throws if the call ended in error or cancellation, before the array is touched.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
End Namespace
