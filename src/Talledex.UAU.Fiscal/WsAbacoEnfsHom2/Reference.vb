' SOAP client proxy for a single Execute operation that takes two strings and returns the text of
' the reply's Outputxml element. Its endpoint comes from application settings when the proxy is
' constructed. Url and UseDefaultCredentials are shadowed and coordinated by a private flag: a
' localhost address on a high port turns default credentials on automatically, and switching to a
' non-local address turns them off unless a caller set them directly. Calls can block through
' Execute, or run in the background through ExecuteAsync, which reports back by raising
' ExecuteCompleted with an ExecuteCompletedEventArgs built from the base class's completion data.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WsAbacoEnfsHom2
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="A24_RecepcionarLoteRpsSincronoSoapBinding", [Namespace]:="http://www.e-nfs.com.br")>  _
    Public Class A24_RecepcionarLoteRpsSincrono
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Delegate for asynchronous completion. It is created only once, when first needed, and
        ''' shared by all background calls of this instance.
        ''' </summary>
        Private ExecuteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Records whether UseDefaultCredentials was chosen by a caller (true) or set automatically
        ''' by the constructor for a local address (false). Only the false state lets a Url change
        ''' reset the credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' The shadowed setter runs here while the base address is still unset, so its
            ' localhost test on the old address fails and credentials stay unchanged.
            Me.Url = My.MySettings.Default.UAU_Fiscal_WsAbacoEnfsHom2_A24_RecepcionarLoteRpsSincrono
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This assignment must come after the previous line, whose shadowed setter has
                ' just marked the flag true, so the credentials are remembered as automatic.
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
                    ' Bypasses the shadowed setter so the flag does not flip to true.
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
        ''' Wrapped literal binding: the two arguments become children of the request element, and
        ''' the return value is taken from the response element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.e-nfs.com.braction/AA24_RECEPCIONARLOTERPSSINCRONO.Execute", RequestElementName:="A24_RecepcionarLoteRpsSincrono.Execute", RequestNamespace:="http://www.e-nfs.com.br", ResponseElementName:="A24_RecepcionarLoteRpsSincrono.ExecuteResponse", ResponseNamespace:="http://www.e-nfs.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Execute(Nfsecabecmsg As String, Nfsedadosmsg As String) As <System.Xml.Serialization.XmlElementAttribute("Outputxml")> String
            ' Arguments are passed positionally in declared order and matched to this method's
            ' signature. The base class returns one element per return value, and here there is
            ' exactly one.
            Dim results() As Object = MyBase.Invoke("Execute", New Object() {Nfsecabecmsg, Nfsedadosmsg})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ExecuteAsync(Nfsecabecmsg As String, Nfsedadosmsg As String)
            Me.ExecuteAsync(Nfsecabecmsg, Nfsedadosmsg, Nothing)
        End Sub
        
        ''' <summary>
        ''' Every call reuses the same delegate, which is created lazily.
        ''' </summary>
        Public Overloads Sub ExecuteAsync(Nfsecabecmsg As String, Nfsedadosmsg As String, userState As Object)
            If (Me.ExecuteOperationCompleted Is Nothing) Then
                Me.ExecuteOperationCompleted = AddressOf Me.OnExecuteOperationCompleted
            End If
            ' Completion is posted to the synchronization context captured at the start of the
            ' call. userState identifies the call for CancelAsync.
            Me.InvokeAsync("Execute", New Object() {Nfsecabecmsg, Nfsedadosmsg}, Me.ExecuteOperationCompleted, userState)
        End Sub
        
        Private Sub OnExecuteOperationCompleted(arg As Object)
            ' The event is raised only when at least one handler is attached, which
            ' ExecuteCompletedEvent, the event's implicit backing field, reveals.
            If (Not (Me.ExecuteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ExecuteCompleted(Me, New ExecuteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The userState passed here must be the same object given to ExecuteAsync.
        ''' </summary>
        Public Shadows Sub CancelAsync(userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(url As String) As Boolean
            ' Without an address there is nothing to test, so the answer is not local.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Throws UriFormatException for addresses that cannot be parsed as absolute.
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
        ''' The result array is stored as is, and the base constructor takes the error, the
        ''' cancelled flag and the user state.
        ''' </summary>
        Friend Sub New(results() As Object, exception As System.Exception, cancelled As Boolean, userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' If the call failed or was cancelled, this throws before the array is read, so
                ' Result never returns a value for a failed call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
