' Calls a single SOAP operation, EnviarNotificacao, which takes an integer, a string and a byte
' and returns nothing. It can be called blocking, or asynchronously with an
' EnviarNotificacaoCompleted event at the end. The constructor reads the endpoint from application
' settings. The shadowed Url and UseDefaultCredentials properties share a flag that records
' whether a caller or the local-host check chose to use default credentials.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsNotification
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="wsNotificationSoap", [Namespace]:="http://tempuri.org/SuporteNet_site/wsNotification")>  _
    Public Class wsNotification
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        Private EnviarNotificacaoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.UAU_Comp_wsNotification_wsNotification
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Comes after the setter call above, which set the flag to True, so that this
                ' automatic choice can still be undone by a later Url change to a remote host.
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
                ' Default credentials are cleared only when all three hold: the current URL is
                ' localhost on port 1024 or above, no caller set the credentials, and the new URL
                ' is not local.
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
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event EnviarNotificacaoCompleted As EnviarNotificacaoCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsNotification/EnviarNotificacao", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsNotification", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsNotification", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub EnviarNotificacao(ByVal empresa As Integer, ByVal dados As String, ByVal acao As Byte)
            ' The response values from Invoke are discarded because the operation returns nothing;
            ' a SOAP fault or transport failure still surfaces as an exception from Invoke.
            Me.Invoke("EnviarNotificacao", New Object() {empresa, dados, acao})
        End Sub
        
        Public Overloads Sub EnviarNotificacaoAsync(ByVal empresa As Integer, ByVal dados As String, ByVal acao As Byte)
            Me.EnviarNotificacaoAsync(empresa, dados, acao, Nothing)
        End Sub
        
        Public Overloads Sub EnviarNotificacaoAsync(ByVal empresa As Integer, ByVal dados As String, ByVal acao As Byte, ByVal userState As Object)
            If (Me.EnviarNotificacaoOperationCompleted Is Nothing) Then
                ' The callback is built once and cached; every InvokeAsync call routes its
                ' completion through it.
                Me.EnviarNotificacaoOperationCompleted = AddressOf Me.OnEnviarNotificacaoOperationCompleted
            End If
            Me.InvokeAsync("EnviarNotificacao", New Object() {empresa, dados, acao}, Me.EnviarNotificacaoOperationCompleted, userState)
        End Sub
        
        Private Sub OnEnviarNotificacaoOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnviarNotificacaoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Plain AsyncCompletedEventArgs are enough since there is no result to carry;
                ' handlers read Error and Cancelled to learn whether the call succeeded.
                RaiseEvent EnviarNotificacaoCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Same rule as in the other client: True for host localhost in any case on port 1024 or
        ''' higher, False for Nothing or any other host or port, and a URL that is not absolute
        ''' throws from the Uri constructor.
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
End Namespace
