' Wraps a SOAP web service whose endpoint address is read from application settings. It offers
' four remote operations, each as a blocking call and as an event-based asynchronous call. A
' blocking method passes its arguments to Invoke and casts element 0 of the returned array. An
' async method creates its callback on first use and starts InvokeAsync with an optional
' userState; that callback later raises the matching Completed event with a typed argument object
' defined at the end of the file. The shadowed Url and UseDefaultCredentials properties share the
' useDefaultCredentialsSetExplicitly flag. Windows credentials switched on automatically for a
' localhost endpoint are switched off again when the address moves elsewhere, unless the caller
' set them directly.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml

Namespace UauWebSITE_wsGeral
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="wsGeralSoap", [Namespace]:="http://tempuri.org/UAUWeb_site/wsGeral")>  _
    Public Class wsGeral
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Callback handed to InvokeAsync for this operation; it stays Nothing until the first
        ''' async call and is then reused by every later one, as are the three fields below.
        ''' </summary>
        Private AtualizaDadosBoletosReimpressosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ObtemCargaDeBoletosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RetornaUrlVersaoUAUWebSiteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AutenticarOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while UseDefaultCredentials still holds the value the constructor picked for
        ''' a local endpoint; any assignment through the public property sets it True for good, and
        ''' the Url setter reads it.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            MyBase.New
            ' Assigning through Me runs the shadowing Url setter below rather than the base
            ' property directly.
            Me.Url = My.MySettings.Default.UAU_Comp_UauWebSITE_wsGeral_wsGeral
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Going through the shadowing property sets the flag to True, so the next line
                ' must come after it to mark this value as automatic rather than caller-chosen.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A remote endpoint keeps the base default and counts as explicitly set, so later
                ' Url changes never touch the credentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that changing the address can undo credentials that were granted
        ''' automatically for a local service.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Example: built with a localhost address on port 8080, so credentials were turned
                ' on and the flag is False; setting Url to a remote host passes all three tests
                ' and credentials go off. If the caller had assigned UseDefaultCredentials, or the
                ' new address is also local, nothing changes.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays False; going through Me
                    ' would mark the value as caller-chosen.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The address is stored last, so the test above compares the old base URL with the
                ' incoming value.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only to record that the caller, not the constructor, decided
        ''' the value.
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
        Public Event RetornaUrlVersaoUAUWebSiteCompleted As RetornaUrlVersaoUAUWebSiteCompletedEventHandler
        
        '''<remarks/>
        Public Event AutenticarCompleted As AutenticarCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UAUWeb_site/wsGeral/AtualizaDadosBoletosReimpressos", RequestNamespace:="http://tempuri.org/UAUWeb_site/wsGeral", ResponseNamespace:="http://tempuri.org/UAUWeb_site/wsGeral", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AtualizaDadosBoletosReimpressos(ByVal Login As String, ByVal Senha As String, ByVal CargaDeBoletos As System.Xml.XmlNode) As String
            ' Invoke sends the three arguments in this order as the SOAP body and blocks until the
            ' reply is parsed; a SOAP fault or transport error is thrown from here.
            Dim results() As Object = Me.Invoke("AtualizaDadosBoletosReimpressos", New Object() {Login, Senha, CargaDeBoletos})
            ' Element 0 is the operation's return value; a Nothing value comes back as Nothing.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AtualizaDadosBoletosReimpressosAsync(ByVal Login As String, ByVal Senha As String, ByVal CargaDeBoletos As System.Xml.XmlNode)
            ' Passes Nothing as userState, so this call cannot be singled out later by
            ' CancelAsync.
            Me.AtualizaDadosBoletosReimpressosAsync(Login, Senha, CargaDeBoletos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AtualizaDadosBoletosReimpressosAsync(ByVal Login As String, ByVal Senha As String, ByVal CargaDeBoletos As System.Xml.XmlNode, ByVal userState As Object)
            ' Builds the delegate once on first use; later calls reuse the same instance.
            If (Me.AtualizaDadosBoletosReimpressosOperationCompleted Is Nothing) Then
                Me.AtualizaDadosBoletosReimpressosOperationCompleted = AddressOf Me.OnAtualizaDadosBoletosReimpressosOperationCompleted
            End If
            ' Returns at once; the outcome arrives through
            ' OnAtualizaDadosBoletosReimpressosOperationCompleted, and userState is handed back
            ' unchanged in the event arguments and is the key CancelAsync uses.
            Me.InvokeAsync("AtualizaDadosBoletosReimpressos", New Object() {Login, Senha, CargaDeBoletos}, Me.AtualizaDadosBoletosReimpressosOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when InvokeAsync finishes, with arg holding the outcome.
        ''' </summary>
        Private Sub OnAtualizaDadosBoletosReimpressosOperationCompleted(ByVal arg As Object)
            ' Tests the event's backing field; with no handler attached the outcome, including any
            ' error, is dropped without notice.
            If (Not (Me.AtualizaDadosBoletosReimpressosCompletedEvent) Is Nothing) Then
                ' The cast assumes arg is the InvokeCompletedEventArgs that InvokeAsync delivers;
                ' any other type raises InvalidCastException.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState go into the typed arguments, whose
                ' Result getter rethrows Error when the handler reads it.
                RaiseEvent AtualizaDadosBoletosReimpressosCompleted(Me, New AtualizaDadosBoletosReimpressosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UAUWeb_site/wsGeral/ObtemCargaDeBoletos", RequestNamespace:="http://tempuri.org/UAUWeb_site/wsGeral", ResponseNamespace:="http://tempuri.org/UAUWeb_site/wsGeral", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ObtemCargaDeBoletos(ByVal Login As String, ByVal Senha As String, ByVal DataReferencia As Date) As System.Xml.XmlElement
            ' DataReferencia is serialized as an XML date-time value next to the login and
            ' password.
            Dim results() As Object = Me.Invoke("ObtemCargaDeBoletos", New Object() {Login, Senha, DataReferencia})
            ' The response body comes back as an XmlElement; an element of another type raises
            ' InvalidCastException at run time.
            Return CType(results(0),System.Xml.XmlElement)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ObtemCargaDeBoletosAsync(ByVal Login As String, ByVal Senha As String, ByVal DataReferencia As Date)
            ' Same as the four-argument overload with no userState.
            Me.ObtemCargaDeBoletosAsync(Login, Senha, DataReferencia, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ObtemCargaDeBoletosAsync(ByVal Login As String, ByVal Senha As String, ByVal DataReferencia As Date, ByVal userState As Object)
            ' Delegate created once and kept in the field for later calls.
            If (Me.ObtemCargaDeBoletosOperationCompleted Is Nothing) Then
                Me.ObtemCargaDeBoletosOperationCompleted = AddressOf Me.OnObtemCargaDeBoletosOperationCompleted
            End If
            ' Starts the request and returns; completion is reported through
            ' OnObtemCargaDeBoletosOperationCompleted.
            Me.InvokeAsync("ObtemCargaDeBoletos", New Object() {Login, Senha, DataReferencia}, Me.ObtemCargaDeBoletosOperationCompleted, userState)
        End Sub
        
        Private Sub OnObtemCargaDeBoletosOperationCompleted(ByVal arg As Object)
            ' Like the other completion callbacks, does nothing when no handler is subscribed.
            If (Not (Me.ObtemCargaDeBoletosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The typed arguments expose the XmlElement through Result after the error and
                ' cancellation checks.
                RaiseEvent ObtemCargaDeBoletosCompleted(Me, New ObtemCargaDeBoletosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UAUWeb_site/wsGeral/RetornaUrlVersaoUAUWebSite", RequestNamespace:="http://tempuri.org/UAUWeb_site/wsGeral", ResponseNamespace:="http://tempuri.org/UAUWeb_site/wsGeral", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RetornaUrlVersaoUAUWebSite(ByVal CodigoEmpresaCriptografado As String) As String
            ' The single string argument is sent to the service as given, with no processing here.
            Dim results() As Object = Me.Invoke("RetornaUrlVersaoUAUWebSite", New Object() {CodigoEmpresaCriptografado})
            ' Element 0 is returned as the string the service sent.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub RetornaUrlVersaoUAUWebSiteAsync(ByVal CodigoEmpresaCriptografado As String)
            ' Delegates with userState Nothing.
            Me.RetornaUrlVersaoUAUWebSiteAsync(CodigoEmpresaCriptografado, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub RetornaUrlVersaoUAUWebSiteAsync(ByVal CodigoEmpresaCriptografado As String, ByVal userState As Object)
            If (Me.RetornaUrlVersaoUAUWebSiteOperationCompleted Is Nothing) Then
                Me.RetornaUrlVersaoUAUWebSiteOperationCompleted = AddressOf Me.OnRetornaUrlVersaoUAUWebSiteOperationCompleted
            End If
            ' Each pending call is tracked by its userState, which CancelAsync later uses to find
            ' it.
            Me.InvokeAsync("RetornaUrlVersaoUAUWebSite", New Object() {CodigoEmpresaCriptografado}, Me.RetornaUrlVersaoUAUWebSiteOperationCompleted, userState)
        End Sub
        
        Private Sub OnRetornaUrlVersaoUAUWebSiteOperationCompleted(ByVal arg As Object)
            ' No subscriber means the result is discarded.
            If (Not (Me.RetornaUrlVersaoUAUWebSiteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RetornaUrlVersaoUAUWebSiteCompleted(Me, New RetornaUrlVersaoUAUWebSiteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UAUWeb_site/wsGeral/Autenticar", RequestNamespace:="http://tempuri.org/UAUWeb_site/wsGeral", ResponseNamespace:="http://tempuri.org/UAUWeb_site/wsGeral", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Autenticar(ByVal Usuario As String, ByVal Senha As String) As Boolean
            ' Sends the two strings and blocks for the service's Boolean answer.
            Dim results() As Object = Me.Invoke("Autenticar", New Object() {Usuario, Senha})
            ' CType of a Nothing element to Boolean gives False, so an empty answer reads as
            ' False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AutenticarAsync(ByVal Usuario As String, ByVal Senha As String)
            ' Delegates with userState Nothing.
            Me.AutenticarAsync(Usuario, Senha, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AutenticarAsync(ByVal Usuario As String, ByVal Senha As String, ByVal userState As Object)
            ' Delegate created once and reused for later calls.
            If (Me.AutenticarOperationCompleted Is Nothing) Then
                Me.AutenticarOperationCompleted = AddressOf Me.OnAutenticarOperationCompleted
            End If
            ' Starts the request and returns; the answer arrives through
            ' OnAutenticarOperationCompleted.
            Me.InvokeAsync("Autenticar", New Object() {Usuario, Senha}, Me.AutenticarOperationCompleted, userState)
        End Sub
        
        Private Sub OnAutenticarOperationCompleted(ByVal arg As Object)
            ' Raising is skipped when nothing is subscribed.
            If (Not (Me.AutenticarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AutenticarCompleted(Me, New AutenticarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels the pending call started with this same userState; when its Completed event
            ' reports Cancelled, reading Result throws InvalidOperationException.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Treats url as local when its host is localhost in any letter case and its port is 1024
        ''' or higher.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or String.Empty returns False before parsing, so a blank address counts as
            ' remote.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws UriFormatException for a relative or malformed address, and that
            ' exception escapes to the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase)= 0)) Then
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
        
        ''' <summary>
        ''' Response array for the reprint update call; Result reads only index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend constructor, called in this file from
        ''' OnAtualizaDadosBoletosReimpressosOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Failure or cancellation throws here rather than returning a value.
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
        ''' Response array whose element 0 is the XML returned by the service.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Xml.XmlElement
            Get
                ' Same guard as the other Result getters; only then is index 0 cast to XmlElement.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Xml.XmlElement)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RetornaUrlVersaoUAUWebSiteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Response array whose element 0 is the returned string.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws for an error or cancellation before the cast.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class AutenticarCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Response array whose element 0 holds the Boolean answer.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing element becomes False, the same as a negative answer from the service.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
End Namespace
