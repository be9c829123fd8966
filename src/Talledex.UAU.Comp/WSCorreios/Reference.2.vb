' A SOAP client for an offline-boleto web service, plus typed completion-argument classes for its
' asynchronous calls and one for a buscaOpcoes call in the WSCorreios namespace. Each synchronous
' method sends its single argument through Invoke and casts the first returned object. Each Async
' overload instead calls InvokeAsync with a per-operation callback, which wraps the outcome in a
' typed event-args object and raises the matching Completed event. The constructor and the
' shadowed Url and UseDefaultCredentials properties share one flag deciding whether moving off a
' localhost endpoint should reset default credentials. Reading any Result property rethrows a
' stored error or cancellation before casting.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WSCorreios
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3761.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class buscaOpcoesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the response objects handed over by the completion callback; Result reads only
        ''' index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws when the call failed or was cancelled, so a caller never reads a result
                ' from an unsuccessful call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
End Namespace

Namespace ServicoBoletoOffline
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="wsBoletoOfflineSoap", [Namespace]:="http://tempuri.org/UAUWeb_WS/wsBoletoOffline")>  _
    Public Class wsBoletoOffline
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Created lazily on the first async call and then reused, so every async call to this
        ''' operation shares one callback delegate.
        ''' </summary>
        Private AtualizaDadosBoletosReimpressosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ObtemCargaDeBoletosOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has chosen credentials, or when the starting URL was not a
        ''' localhost endpoint; while false, the Url setter may turn default credentials off by
        ''' itself.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Goes through the shadowed Url setter, but IsLocalFileSystemWebService(MyBase.Url) is
            ' false here while the base URL is still unset, so no credential reset happens yet.
            Me.Url = My.MySettings.Default.UAU_Comp_ServicoBoletoOffline_wsBoletoOffline
            ' A localhost endpoint gets the process credentials automatically; this is set on the
            ' base so the flag stays false and a later URL change can undo it.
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
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment through this property marks credentials as chosen by the caller, which
        ''' stops the Url setter from overriding them.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event AtualizaDadosBoletosReimpressosCompleted As AtualizaDadosBoletosReimpressosCompletedEventHandler
        
        '''<remarks/>
        Public Event ObtemCargaDeBoletosCompleted As ObtemCargaDeBoletosCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UAUWeb_WS/wsBoletoOffline/AtualizaDadosBoletosReimpressos", RequestNamespace:="http://tempuri.org/UAUWeb_WS/wsBoletoOffline", ResponseNamespace:="http://tempuri.org/UAUWeb_WS/wsBoletoOffline", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AtualizaDadosBoletosReimpressos(ByVal CargaDeBoletos As System.Xml.XmlNode) As String
            ' Blocks until the server replies; the parameter array order must match the wrapped
            ' SOAP request, and a SOAP fault surfaces as an exception thrown from Invoke.
            Dim results() As Object = Me.Invoke("AtualizaDadosBoletosReimpressos", New Object() {CargaDeBoletos})
            ' With Option Strict Off, a missing (Nothing) first result becomes a Nothing string
            ' rather than an error.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AtualizaDadosBoletosReimpressosAsync(ByVal CargaDeBoletos As System.Xml.XmlNode)
            Me.AtualizaDadosBoletosReimpressosAsync(CargaDeBoletos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AtualizaDadosBoletosReimpressosAsync(ByVal CargaDeBoletos As System.Xml.XmlNode, ByVal userState As Object)
            ' Binding the delegate once keeps repeated async calls from allocating a new callback
            ' each time.
            If (Me.AtualizaDadosBoletosReimpressosOperationCompleted Is Nothing) Then
                Me.AtualizaDadosBoletosReimpressosOperationCompleted = AddressOf Me.OnAtualizaDadosBoletosReimpressosOperationCompleted
            End If
            Me.InvokeAsync("AtualizaDadosBoletosReimpressos", New Object() {CargaDeBoletos}, Me.AtualizaDadosBoletosReimpressosOperationCompleted, userState)
        End Sub
        
        Private Sub OnAtualizaDadosBoletosReimpressosOperationCompleted(ByVal arg As Object)
            ' The hidden event field is Nothing when no handler is attached, in which case the
            ' outcome, including any error, is dropped silently.
            If (Not (Me.AtualizaDadosBoletosReimpressosCompletedEvent) Is Nothing) Then
                ' InvokeAsync always passes an InvokeCompletedEventArgs, so this cast holds for
                ' callbacks coming from this class.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AtualizaDadosBoletosReimpressosCompleted(Me, New AtualizaDadosBoletosReimpressosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UAUWeb_WS/wsBoletoOffline/ObtemCargaDeBoletos", RequestNamespace:="http://tempuri.org/UAUWeb_WS/wsBoletoOffline", ResponseNamespace:="http://tempuri.org/UAUWeb_WS/wsBoletoOffline", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtemCargaDeBoletos(ByVal DataReferencia As Date) As System.Xml.XmlElement
            Dim results() As Object = Me.Invoke("ObtemCargaDeBoletos", New Object() {DataReferencia})
            ' The reply element arrives as the raw XML element of the response, not as a typed
            ' object, so callers must read it themselves.
            Return CType(results(0),System.Xml.XmlElement)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ObtemCargaDeBoletosAsync(ByVal DataReferencia As Date)
            ' Passing Nothing as userState means this call cannot be told apart from others with
            ' CancelAsync or in the event handler.
            Me.ObtemCargaDeBoletosAsync(DataReferencia, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ObtemCargaDeBoletosAsync(ByVal DataReferencia As Date, ByVal userState As Object)
            If (Me.ObtemCargaDeBoletosOperationCompleted Is Nothing) Then
                Me.ObtemCargaDeBoletosOperationCompleted = AddressOf Me.OnObtemCargaDeBoletosOperationCompleted
            End If
            Me.InvokeAsync("ObtemCargaDeBoletos", New Object() {DataReferencia}, Me.ObtemCargaDeBoletosOperationCompleted, userState)
        End Sub
        
        Private Sub OnObtemCargaDeBoletosOperationCompleted(ByVal arg As Object)
            If (Not (Me.ObtemCargaDeBoletosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ObtemCargaDeBoletosCompleted(Me, New ObtemCargaDeBoletosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' The userState must be the same object passed to an Async overload; cancelling with
            ' Nothing targets calls started without a state.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns true only for an absolute URL whose host is localhost in any letter case and
        ''' whose port is at least 1024.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' Null or empty URLs count as non-local, which also covers the base URL before it
                ' is first set.
                Return false
            End If
            ' Throws UriFormatException for relative or malformed URLs, so the constructor and the
            ' Url setter fail on such values.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AtualizaDadosBoletosReimpressosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Same guard as buscaOpcoes: an error rethrows wrapped in
                ' TargetInvocationException and a cancellation throws InvalidOperationException.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ObtemCargaDeBoletosCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Receives InvokeCompletedEventArgs.Results unchanged; on error this may be Nothing, but
        ''' Result throws before indexing it.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlElement
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the same raw reply element the synchronous ObtemCargaDeBoletos would
                ' return for the same date.
                Return CType(Me.results(0),System.Xml.XmlElement)
            End Get
        End Property
    End Class
    
End Namespace
