' SOAP client proxy for one remote operation, Execute, which sends two strings and returns the
' string found in the response's Outputxml element. The constructor reads the endpoint from
' application settings, and the shadowed Url and UseDefaultCredentials properties share a private
' flag. Through that flag, default credentials are turned on automatically only for a localhost
' endpoint and are turned off again when the address later moves away from localhost. Execute
' blocks until the reply arrives. ExecuteAsync starts the same call in the background, and
' OnExecuteOperationCompleted turns the finished call into an ExecuteCompleted event whose
' arguments carry that string.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WsAbacoEnfsHom1
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="A24_RecepcionarLoteRpsSoapBinding", [Namespace]:="http://www.e-nfs.com.br")>  _
    Public Class A24_RecepcionarLoteRps
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback, built on the first ExecuteAsync call and then reused for every
        ''' later asynchronous call on this instance.
        ''' </summary>
        Private ExecuteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials were switched on by the constructor's localhost
        ''' check. Any assignment through the public UseDefaultCredentials setter makes it true, and
        ''' from then on the Url setter leaves credentials alone.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            ' This goes through the shadowed Url setter, but the base address is still unset here,
            ' so that setter's localhost test fails and credentials are not touched yet.
            Me.Url = My.MySettings.Default.UAU_Fiscal_WsAbacoEnfsHom1_A24_RecepcionarLoteRps
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' The shadowed setter on the previous line has just marked the flag true. It is
                ' reset here so the credentials count as automatic and a later Url change can undo
                ' them.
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
                    ' This writes through MyBase, so the flag keeps its false value.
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
        ''' Literal, wrapped document style: both arguments travel as child elements of the named
        ''' request element, and the single return value comes from the named response element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.e-nfs.com.braction/AA24_RECEPCIONARLOTERPS.Execute", RequestElementName:="A24_RecepcionarLoteRps.Execute", RequestNamespace:="http://www.e-nfs.com.br", ResponseElementName:="A24_RecepcionarLoteRps.ExecuteResponse", ResponseNamespace:="http://www.e-nfs.com.br", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Execute(Nfsecabecmsg As String, Nfsedadosmsg As String) As <System.Xml.Serialization.XmlElementAttribute("Outputxml")> String
            ' The array must follow the declared parameter order, because the base class
            ' serialises it against this method's signature. Element 0 is the only returned value.
            Dim results() As Object = MyBase.Invoke("Execute", New Object() {Nfsecabecmsg, Nfsedadosmsg})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ExecuteAsync(Nfsecabecmsg As String, Nfsedadosmsg As String)
            Me.ExecuteAsync(Nfsecabecmsg, Nfsedadosmsg, Nothing)
        End Sub
        
        Public Overloads Sub ExecuteAsync(Nfsecabecmsg As String, Nfsedadosmsg As String, userState As Object)
            If (Me.ExecuteOperationCompleted Is Nothing) Then
                Me.ExecuteOperationCompleted = AddressOf Me.OnExecuteOperationCompleted
            End If
            ' The base class runs the callback on the synchronization context captured when the
            ' call starts. userState is also the key that CancelAsync uses to find this call.
            Me.InvokeAsync("Execute", New Object() {Nfsecabecmsg, Nfsedadosmsg}, Me.ExecuteOperationCompleted, userState)
        End Sub
        
        Private Sub OnExecuteOperationCompleted(arg As Object)
            ' ExecuteCompletedEvent is the compiler-made backing field of the event. With no
            ' handlers attached, the result is simply discarded.
            If (Not (Me.ExecuteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ExecuteCompleted(Me, New ExecuteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Only a call started with this same userState object is cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(url As String) As Boolean
            ' A null or empty address counts as not local, which is why the constructor's first
            ' Url assignment changes nothing.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed address throws UriFormatException here, and the exception
            ' reaches the Url setter and the constructor.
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
        ''' Keeps the raw result array, while the base class stores the error, the cancellation flag
        ''' and the user state.
        ''' </summary>
        Friend Sub New(results() As Object, exception As System.Exception, cancelled As Boolean, userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws if the call failed or was cancelled, so handlers should check Error or
                ' Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
