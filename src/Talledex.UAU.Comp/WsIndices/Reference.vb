' Wraps a SOAP service behind a SoapHttpClientProtocol client with two operations,
' getValoresSeries and getUltimoValorSerie. Each is offered as a blocking call and as an
' asynchronous call that reports back through an event. The endpoint comes from application
' settings. The constructor, the shadowed Url and UseDefaultCredentials properties and one flag
' together decide whether default credentials are sent. Each asynchronous call hands InvokeAsync a
' callback created on first use; that callback wraps the outcome in one of the two event-args
' classes, whose Result property yields the string the service returned.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WsIndices
    
    ''' <summary>
    ''' Client for the wsIndicesSoap binding; each public operation maps to a SOAP action by the
    ''' name string passed to Invoke or InvokeAsync, and the attribute on each method sets the
    ''' namespaces and the wrapped literal style of the message.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="wsIndicesSoap", [Namespace]:="http://tempuri.org/SuporteNet_Site/wsIndices")>  _
    Public Class wsIndices
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for getValoresSeriesAsync, created on the first asynchronous call
        ''' and reused by every later one.
        ''' </summary>
        Private getValoresSeriesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private getUltimoValorSerieOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True when a caller chose the credential setting rather than the constructor's local-host
        ''' check; while it is False, moving Url from a local host to a remote one turns default
        ''' credentials back off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.UAU_Comp_WsIndices_wsIndices
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' Must come after the line above, because that assignment goes through the
                ' shadowed setter, which sets the flag to True; resetting it marks the choice as
                ' automatic.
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
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any direct assignment, True or False, pins the choice so that later Url changes
                ' leave it alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        Public Event getValoresSeriesCompleted As getValoresSeriesCompletedEventHandler
        
        Public Event getUltimoValorSerieCompleted As getUltimoValorSerieCompletedEventHandler
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_Site/wsIndices/getValoresSeries", RequestNamespace:="http://tempuri.org/SuporteNet_Site/wsIndices", ResponseNamespace:="http://tempuri.org/SuporteNet_Site/wsIndices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getValoresSeries(ByVal numeroSeries() As Long, ByVal dataInicio As String, ByVal dataFim As String) As String
            ' Invoke sends the three arguments in this order and returns the response values;
            ' element zero is the operation's return value, cast to String.
            Dim results() As Object = Me.Invoke("getValoresSeries", New Object() {numeroSeries, dataInicio, dataFim})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getValoresSeriesAsync(ByVal numeroSeries() As Long, ByVal dataInicio As String, ByVal dataFim As String)
            Me.getValoresSeriesAsync(numeroSeries, dataInicio, dataFim, Nothing)
        End Sub
        
        Public Overloads Sub getValoresSeriesAsync(ByVal numeroSeries() As Long, ByVal dataInicio As String, ByVal dataFim As String, ByVal userState As Object)
            ' The delegate is cached in the field, so repeated asynchronous calls share one
            ' callback instead of allocating a new one each time.
            If (Me.getValoresSeriesOperationCompleted Is Nothing) Then
                Me.getValoresSeriesOperationCompleted = AddressOf Me.OngetValoresSeriesOperationCompleted
            End If
            Me.InvokeAsync("getValoresSeries", New Object() {numeroSeries, dataInicio, dataFim}, Me.getValoresSeriesOperationCompleted, userState)
        End Sub
        
        Private Sub OngetValoresSeriesOperationCompleted(ByVal arg As Object)
            ' getValoresSeriesCompletedEvent is the event's backing delegate, so when nothing is
            ' subscribed the outcome is dropped without building event args.
            If (Not (Me.getValoresSeriesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getValoresSeriesCompleted(Me, New getValoresSeriesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_Site/wsIndices/getUltimoValorSerie", RequestNamespace:="http://tempuri.org/SuporteNet_Site/wsIndices", ResponseNamespace:="http://tempuri.org/SuporteNet_Site/wsIndices", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function getUltimoValorSerie(ByVal numSerie As Long) As String
            Dim results() As Object = Me.Invoke("getUltimoValorSerie", New Object() {numSerie})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub getUltimoValorSerieAsync(ByVal numSerie As Long)
            Me.getUltimoValorSerieAsync(numSerie, Nothing)
        End Sub
        
        Public Overloads Sub getUltimoValorSerieAsync(ByVal numSerie As Long, ByVal userState As Object)
            If (Me.getUltimoValorSerieOperationCompleted Is Nothing) Then
                Me.getUltimoValorSerieOperationCompleted = AddressOf Me.OngetUltimoValorSerieOperationCompleted
            End If
            Me.InvokeAsync("getUltimoValorSerie", New Object() {numSerie}, Me.getUltimoValorSerieOperationCompleted, userState)
        End Sub
        
        Private Sub OngetUltimoValorSerieOperationCompleted(ByVal arg As Object)
            If (Not (Me.getUltimoValorSerieCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent getUltimoValorSerieCompleted(Me, New getUltimoValorSerieCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' userState must be the object passed to the matching asynchronous call, since the base
        ''' class uses it to find the pending operation to cancel.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed URL makes the Uri constructor throw, so such input raises an
            ' exception instead of returning False.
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
    Public Class getValoresSeriesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Keeps the response values from InvokeCompletedEventArgs; the base class holds the error,
        ''' the cancel flag and the user state.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' A failed or cancelled call surfaces here as an exception instead of a value read
                ' from results.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class getUltimoValorSerieCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Same guard as in getValoresSeriesCompletedEventArgs: the call's error or
                ' cancellation is thrown before element zero is cast to String.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
End Namespace
