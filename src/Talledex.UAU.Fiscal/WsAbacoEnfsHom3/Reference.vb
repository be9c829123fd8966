' SOAP client proxy exposing one remote Execute operation: two string arguments go out, and one
' string, the Outputxml element of the response, comes back. The endpoint comes from application
' settings at construction. The shadowed Url and UseDefaultCredentials properties use a shared
' flag so that default credentials enabled automatically for a localhost address are withdrawn
' when the address changes to a non-local one. Execute makes the call synchronously. ExecuteAsync
' hands the call to the base class and, on completion, OnExecuteOperationCompleted raises
' ExecuteCompleted with the outcome wrapped in ExecuteCompletedEventArgs.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WsAbacoEnfsHom3
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="A24_SubstituirNfseSoapBinding", [Namespace]:="http://www.e-nfs.com.br")>  _
    Public Class A24_SubstituirNfse
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Callback for finished asynchronous calls. It is created on the first ExecuteAsync call
        ''' and kept for the rest of the instance's life.
        ''' </summary>
        Private ExecuteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once any caller assigns UseDefaultCredentials, or when the configured address is
        ''' not local. Only while it is false can the Url setter turn credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' At this point the base address is empty, so the Url setter's check of the old
            ' address returns false and leaves credentials untouched.
            Me.Url = My.MySettings.Default.UAU_Fiscal_WsAbacoEnfsHom3_A24_SubstituirNfse
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This must follow the previous line, because the shadowed setter there set the
                ' flag to true.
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
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' The base property is used so the explicit flag is not set by this automatic
                    ' change.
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
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event ExecuteCompleted As ExecuteCompletedEventHandler
        
        ''' <summary>
        ''' Document style with literal use and wrapped parameters: the request element encloses
        ''' both arguments, and the response element encloses the single Outputxml value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.e-nfs.com.braction/AA24_SUBSTITUIRNFSE.Execute", RequestElementName:="A24_SubstituirNfse.Execute", RequestNamespace:="http://www.e-nfs.com.br", ResponseElementName:="A24_SubstituirNfse.ExecuteResponse", ResponseNamespace:="http://www.e-nfs.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Execute(Nfsecabecmsg As String, Nfsedadosmsg As String) As <System.Xml.Serialization.XmlElementAttribute("Outputxml")> String
            ' The order of the argument array must match the declared parameters. The response
            ' yields one value, at index 0.
            Dim results() As Object = MyBase.Invoke("Execute", New Object() {Nfsecabecmsg, Nfsedadosmsg})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ExecuteAsync(Nfsecabecmsg As String, Nfsedadosmsg As String)
            Me.ExecuteAsync(Nfsecabecmsg, Nfsedadosmsg, Nothing)
        End Sub
        
        Public Overloads Sub ExecuteAsync(Nfsecabecmsg As String, Nfsedadosmsg As String, userState As Object)
            ' The delegate is created once and reused for all calls.
            If (Me.ExecuteOperationCompleted Is Nothing) Then
                Me.ExecuteOperationCompleted = AddressOf Me.OnExecuteOperationCompleted
            End If
            ' The base class posts the callback through the synchronization context captured at
            ' the start of the call. userState is what CancelAsync uses to match this call.
            Me.InvokeAsync("Execute", New Object() {Nfsecabecmsg, Nfsedadosmsg}, Me.ExecuteOperationCompleted, userState)
        End Sub
        
        Private Sub OnExecuteOperationCompleted(arg As Object)
            ' ExecuteCompletedEvent is the backing field that VB generates for the event. If it is
            ' Nothing, no handler runs and the result is not kept.
            If (Not (Me.ExecuteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ExecuteCompleted(Me, New ExecuteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This cancels only a pending call whose userState is the same object.
        ''' </summary>
        Public Shadows Sub CancelAsync(userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(url As String) As Boolean
            ' Null or empty input means not local, which is what the constructor relies on for its
            ' first Url assignment.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Throws UriFormatException when the address is not a valid absolute URI.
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
        
        Private results() As Object
        
        ''' <summary>
        ''' Stores the result array, and hands the error, the cancelled state and the user state to
        ''' the base class.
        ''' </summary>
        Friend Sub New(results() As Object, exception As System.Exception, cancelled As Boolean, userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws when the call failed or was cancelled, instead of returning a value from
                ' an incomplete result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
