' Sends a batch of events as an XML node to a SOAP endpoint and returns the reply node, either
' blocking or through an event raised when an asynchronous call ends. The endpoint comes from
' application settings in the constructor, and while it points at localhost on a port of 1024 or
' above, default credentials are switched on automatically. A private flag records whether a
' caller set UseDefaultCredentials, and only while it is false does moving Url away from localhost
' switch those credentials off again. The asynchronous path reuses one completion delegate, wraps
' the library's InvokeCompletedEventArgs and raises the event only when handlers exist.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml


Namespace WsReceberLoteEventos
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Web.Services.WebServiceBindingAttribute(Name:="BasicHttpBinding_RecepcaoLoteReinf", [Namespace]:="http://sped.fazenda.gov.br/")> _
    Partial Public Class RecepcaoLoteReinf
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created on the first asynchronous call and reused afterward, so every call shares one
        ''' callback.
        ''' </summary>
        Private ReceberLoteEventosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only when the constructor itself switched default credentials on; any assignment
        ''' through the UseDefaultCredentials property sets it to true for good.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.UAU_Fiscal_WsReceberLoteEventos_RecepcaoLoteReinf
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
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
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays false; going through the
                    ' shadowing property would mark the choice as the caller's.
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
        
        Public Event ReceberLoteEventosCompleted As ReceberLoteEventosCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://sped.fazenda.gov.br/RecepcaoLoteReinf/ReceberLoteEventos", RequestNamespace:="http://sped.fazenda.gov.br/", ResponseNamespace:="http://sped.fazenda.gov.br/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ReceberLoteEventos(ByVal loteEventos As System.Xml.XmlNode) As System.Xml.XmlNode
            ' Invoke serializes the node under the operation name and blocks until the reply
            ' arrives; element 0 is the returned node, and failures surface as exceptions.
            Dim results() As Object = Me.Invoke("ReceberLoteEventos", New Object() {loteEventos})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
        
        Public Overloads Sub ReceberLoteEventosAsync(ByVal loteEventos As System.Xml.XmlNode)
            Me.ReceberLoteEventosAsync(loteEventos, Nothing)
        End Sub
        
        Public Overloads Sub ReceberLoteEventosAsync(ByVal loteEventos As System.Xml.XmlNode, ByVal userState As Object)
            If (Me.ReceberLoteEventosOperationCompleted Is Nothing) Then
                Me.ReceberLoteEventosOperationCompleted = AddressOf Me.OnReceberLoteEventosOperationCompleted
            End If
            Me.InvokeAsync("ReceberLoteEventos", New Object() {loteEventos}, Me.ReceberLoteEventosOperationCompleted, userState)
        End Sub
        
        Private Sub OnReceberLoteEventosOperationCompleted(ByVal arg As Object)
            ' ReceberLoteEventosCompletedEvent is the hidden delegate field behind the event; when
            ' it is Nothing no handler is attached and the result is dropped.
            If (Not (Me.ReceberLoteEventosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReceberLoteEventosCompleted(Me, New ReceberLoteEventosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending call started with this same userState object, after which the event
        ''' reports Cancelled.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws UriFormatException for a relative or malformed address, which would
            ' surface from the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code")> _
    Partial Public Class ReceberLoteEventosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Xml.XmlNode
            Get
                ' Rethrows the stored error or reports cancellation before the node is read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlNode)
            End Get
        End Property
    End Class
    
End Namespace
