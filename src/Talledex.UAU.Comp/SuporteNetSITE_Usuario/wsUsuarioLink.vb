' Client proxy that calls a remote SOAP web service over HTTP. Each of the thirteen operations
' comes as a blocking function that returns the decoded first result, plus two Async subs that
' start the call in the background and report back through a matching Completed event. The async
' path runs from the Async overload to the base InvokeAsync, then to the private
' On...OperationCompleted callback, and finally to RaiseEvent with a typed event-args object. The
' endpoint address is read from application settings in the constructor and can be changed later
' through Url. Url also decides whether default credentials stay switched on. Each instance keeps
' its own cached callbacks and its own credential flag.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SuporteNetSITE_Usuario
    
    ''' <summary>
    ''' The binding attribute fixes the binding name and the XML namespace that every operation
    ''' below uses. Each method's SoapDocumentMethod attribute repeats that namespace for its
    ''' wrapped request and response elements, so a new operation must carry the same values.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="wsUsuarioLinkSoap", [Namespace]:="http://tempuri.org/SuporteNet_site/wsUsuarioLink")>  _
    Public Class wsUsuarioLink
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One cached completion delegate per operation. Each stays Nothing until the first Async
        ''' call of that operation creates it, and every later call reuses that same instance.
        ''' </summary>
        Private VincularUsrSiteAoUsrUauOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Same lazily built pattern as the field above. Only the matching Async sub writes to it.
        ''' </summary>
        Private CriarNovoUsuarioVinculadoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlterarUsuarioVinculadoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DesvincularUsuarioOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SincronizarUsuariosInativosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SincronizarUsuariosAtivosOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VerificarEmailDuplicadoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VerificarEmailDuplicadoPorEmpresaOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callbacks for the two lookups, one taking a single integer and one taking a string of
        ''' companies. Each is filled on first use like the others.
        ''' </summary>
        Private ConsultarUsuarioPorEmpresaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarUsuarioPorEmpresasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UsuarioPossuiEquipeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SincronizarUsuariosRDStationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarUsuarioSupnetOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once a caller has chosen UseDefaultCredentials through the shadowed property, or
        ''' when the endpoint was not local at construction. While it is False, moving Url from a
        ''' local endpoint to a non-local one turns default credentials back off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        '''<remarks/>
        Public Sub New()
            ' The base protocol object has to exist before the shadowed Url setter below reads
            ' MyBase.Url.
            MyBase.New
            ' Assigning through Me.Url runs the shadowed setter rather than the base one, so the
            ' credential rule in that setter already applies to the configured address.
            Me.Url = My.MySettings.Default.UAU_Comp_SuporteNetSITE_Usuario_wsUsuarioLink
            ' Example: a configured localhost address on port 8080 takes this branch; a remote
            ' host name, or localhost on the default port 80, goes to Else.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                ' This must follow the line above, because that assignment goes through the
                ' shadowed property and sets the flag to True. Resetting it here marks the
                ' credentials as an automatic default rather than a caller's choice.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the flag starts True, so later Url changes never alter
                ' the credential setting on their own.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Declared Shadows, not Overrides. Code holding this object through a
        ''' SoapHttpClientProtocol or WebClientProtocol reference reaches the base Url directly and
        ''' skips the credential reset below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current address is local, the caller never
                ' set credentials, and the new address is not local. Example: built with localhost
                ' on port 8080 and then pointed at a remote host, default credentials go from True
                ' to False. If the caller had set UseDefaultCredentials in between, they would
                ' stay as set.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase directly so the explicit flag stays False. Going through
                    ' Me.UseDefaultCredentials would mark this automatic change as a caller's
                    ' choice.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new address is stored only after the check, because the check compares the
                ' old base Url with the incoming value.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only so that writes can be recorded. Reads return the base
        ''' value unchanged.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' The flag is set after any write, even one that repeats the current value. From
                ' then on, Url changes leave credentials alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        '''<remarks/>
        Public Event VincularUsrSiteAoUsrUauCompleted As VincularUsrSiteAoUsrUauCompletedEventHandler
        
        '''<remarks/>
        Public Event CriarNovoUsuarioVinculadoCompleted As CriarNovoUsuarioVinculadoCompletedEventHandler
        
        '''<remarks/>
        Public Event AlterarUsuarioVinculadoCompleted As AlterarUsuarioVinculadoCompletedEventHandler
        
        '''<remarks/>
        Public Event DesvincularUsuarioCompleted As DesvincularUsuarioCompletedEventHandler
        
        '''<remarks/>
        Public Event SincronizarUsuariosInativosCompleted As SincronizarUsuariosInativosCompletedEventHandler
        
        '''<remarks/>
        Public Event SincronizarUsuariosAtivosCompleted As SincronizarUsuariosAtivosCompletedEventHandler
        
        '''<remarks/>
        Public Event VerificarEmailDuplicadoCompleted As VerificarEmailDuplicadoCompletedEventHandler
        
        '''<remarks/>
        Public Event VerificarEmailDuplicadoPorEmpresaCompleted As VerificarEmailDuplicadoPorEmpresaCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarUsuarioPorEmpresaCompleted As ConsultarUsuarioPorEmpresaCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarUsuarioPorEmpresasCompleted As ConsultarUsuarioPorEmpresasCompletedEventHandler
        
        '''<remarks/>
        Public Event UsuarioPossuiEquipeCompleted As UsuarioPossuiEquipeCompletedEventHandler
        
        '''<remarks/>
        Public Event SincronizarUsuariosRDStationCompleted As SincronizarUsuariosRDStationCompletedEventHandler
        
        '''<remarks/>
        Public Event ConsultarUsuarioSupnetCompleted As ConsultarUsuarioSupnetCompletedEventHandler
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsUsuarioLink/VincularUsrSiteAoUsrUau", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VincularUsrSiteAoUsrUau(ByVal strLogin As String, ByVal strSenhas As String, ByVal strEmail As String, ByVal intNumEmp As Integer) As String
            ' Invoke finds this method by name, writes the arguments in array order as the parts
            ' of the wrapped request, and blocks until the response arrives. The argument order
            ' must match the parameter list. A SOAP fault surfaces here as SoapException and a
            ' transport failure as WebException.
            Dim results() As Object = Me.Invoke("VincularUsrSiteAoUsrUau", New Object() {strLogin, strSenhas, strEmail, intNumEmp})
            ' results(0) holds the operation's single return value, already deserialized by the
            ' base class. The cast only narrows its static type to String.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub VincularUsrSiteAoUsrUauAsync(ByVal strLogin As String, ByVal strSenhas As String, ByVal strEmail As String, ByVal intNumEmp As Integer)
            ' Sends Nothing as userState. The base class tracks pending calls by userState, so a
            ' second overlapping call with the same state is rejected. Pass distinct objects to
            ' run calls in parallel.
            Me.VincularUsrSiteAoUsrUauAsync(strLogin, strSenhas, strEmail, intNumEmp, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub VincularUsrSiteAoUsrUauAsync(ByVal strLogin As String, ByVal strSenhas As String, ByVal strEmail As String, ByVal intNumEmp As Integer, ByVal userState As Object)
            ' The delegate is created on first use only and then reused for every later call of
            ' this operation.
            If (Me.VincularUsrSiteAoUsrUauOperationCompleted Is Nothing) Then
                Me.VincularUsrSiteAoUsrUauOperationCompleted = AddressOf Me.OnVincularUsrSiteAoUsrUauOperationCompleted
            End If
            ' InvokeAsync returns at once. When the call ends (success, fault or cancellation),
            ' the base class posts the cached delegate with an InvokeCompletedEventArgs that
            ' carries this userState back.
            Me.InvokeAsync("VincularUsrSiteAoUsrUau", New Object() {strLogin, strSenhas, strEmail, intNumEmp}, Me.VincularUsrSiteAoUsrUauOperationCompleted, userState)
        End Sub
        
        Private Sub OnVincularUsrSiteAoUsrUauOperationCompleted(ByVal arg As Object)
            ' VincularUsrSiteAoUsrUauCompletedEvent is the hidden backing field VB creates for the
            ' event. With no handler attached it is Nothing, and the result, including any error,
            ' is silently dropped.
            If (Not (Me.VincularUsrSiteAoUsrUauCompletedEvent) Is Nothing) Then
                ' The base class hands this callback an InvokeCompletedEventArgs, which is why the
                ' cast from Object is needed before its parts can be read.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The whole Results array, the Error, the Cancelled flag and the caller's
                ' userState are copied into the typed args, so handlers must check Error and
                ' Cancelled before reading a result.
                RaiseEvent VincularUsrSiteAoUsrUauCompleted(Me, New VincularUsrSiteAoUsrUauCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsUsuarioLink/CriarNovoUsuarioVinculado", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CriarNovoUsuarioVinculado(ByVal strLogin As String, ByVal strSenha As String, ByVal strEmail As String, ByVal intNumEmp As Integer) As String
            ' Same wire shape as the call above: login, the string in the strSenha parameter,
            ' email and an integer company number, in that order, returning one string.
            Dim results() As Object = Me.Invoke("CriarNovoUsuarioVinculado", New Object() {strLogin, strSenha, strEmail, intNumEmp})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub CriarNovoUsuarioVinculadoAsync(ByVal strLogin As String, ByVal strSenha As String, ByVal strEmail As String, ByVal intNumEmp As Integer)
            ' Convenience overload that passes no userState, with the single-pending-call limit
            ' described above.
            Me.CriarNovoUsuarioVinculadoAsync(strLogin, strSenha, strEmail, intNumEmp, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub CriarNovoUsuarioVinculadoAsync(ByVal strLogin As String, ByVal strSenha As String, ByVal strEmail As String, ByVal intNumEmp As Integer, ByVal userState As Object)
            ' Lazily caches this operation's completion delegate.
            If (Me.CriarNovoUsuarioVinculadoOperationCompleted Is Nothing) Then
                Me.CriarNovoUsuarioVinculadoOperationCompleted = AddressOf Me.OnCriarNovoUsuarioVinculadoOperationCompleted
            End If
            ' Starts the request in the background. The result arrives only through
            ' CriarNovoUsuarioVinculadoCompleted.
            Me.InvokeAsync("CriarNovoUsuarioVinculado", New Object() {strLogin, strSenha, strEmail, intNumEmp}, Me.CriarNovoUsuarioVinculadoOperationCompleted, userState)
        End Sub
        
        Private Sub OnCriarNovoUsuarioVinculadoOperationCompleted(ByVal arg As Object)
            ' Without subscribers the completion is discarded, errors included.
            If (Not (Me.CriarNovoUsuarioVinculadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the base completion data into the operation-specific args type.
                RaiseEvent CriarNovoUsuarioVinculadoCompleted(Me, New CriarNovoUsuarioVinculadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsUsuarioLink/AlterarUsuarioVinculado", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AlterarUsuarioVinculado(ByVal strLogin As String, ByVal strSenha As String, ByVal strEmail As String) As String
            ' Three string parts, no company number. The reply is read back as a single string.
            Dim results() As Object = Me.Invoke("AlterarUsuarioVinculado", New Object() {strLogin, strSenha, strEmail})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub AlterarUsuarioVinculadoAsync(ByVal strLogin As String, ByVal strSenha As String, ByVal strEmail As String)
            ' Passes Nothing as userState. Overlapping calls each need their own state object.
            Me.AlterarUsuarioVinculadoAsync(strLogin, strSenha, strEmail, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub AlterarUsuarioVinculadoAsync(ByVal strLogin As String, ByVal strSenha As String, ByVal strEmail As String, ByVal userState As Object)
            ' The completion delegate is built once and then reused.
            If (Me.AlterarUsuarioVinculadoOperationCompleted Is Nothing) Then
                Me.AlterarUsuarioVinculadoOperationCompleted = AddressOf Me.OnAlterarUsuarioVinculadoOperationCompleted
            End If
            ' Non-blocking request. Completion is reported through
            ' AlterarUsuarioVinculadoCompleted.
            Me.InvokeAsync("AlterarUsuarioVinculado", New Object() {strLogin, strSenha, strEmail}, Me.AlterarUsuarioVinculadoOperationCompleted, userState)
        End Sub
        
        Private Sub OnAlterarUsuarioVinculadoOperationCompleted(ByVal arg As Object)
            ' Nothing here means no handler is attached, so the outcome is not reported anywhere.
            If (Not (Me.AlterarUsuarioVinculadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards results, error, cancellation and userState unchanged.
                RaiseEvent AlterarUsuarioVinculadoCompleted(Me, New AlterarUsuarioVinculadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsUsuarioLink/DesvincularUsuario", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DesvincularUsuario(ByVal strLogin As String) As String
            ' Sends one login string and blocks for a string reply. Faults are thrown here rather
            ' than returned.
            Dim results() As Object = Me.Invoke("DesvincularUsuario", New Object() {strLogin})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub DesvincularUsuarioAsync(ByVal strLogin As String)
            ' Default-state overload. CancelAsync(Nothing) targets the call started this way.
            Me.DesvincularUsuarioAsync(strLogin, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub DesvincularUsuarioAsync(ByVal strLogin As String, ByVal userState As Object)
            ' Lazily creates the completion delegate for this operation.
            If (Me.DesvincularUsuarioOperationCompleted Is Nothing) Then
                Me.DesvincularUsuarioOperationCompleted = AddressOf Me.OnDesvincularUsuarioOperationCompleted
            End If
            ' Background request with a one-element argument array.
            Me.InvokeAsync("DesvincularUsuario", New Object() {strLogin}, Me.DesvincularUsuarioOperationCompleted, userState)
        End Sub
        
        Private Sub OnDesvincularUsuarioOperationCompleted(ByVal arg As Object)
            ' The result is dropped if DesvincularUsuarioCompleted has no subscribers.
            If (Not (Me.DesvincularUsuarioCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Passes the base completion data into DesvincularUsuarioCompletedEventArgs.
                RaiseEvent DesvincularUsuarioCompleted(Me, New DesvincularUsuarioCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsUsuarioLink/SincronizarUsuariosInativos", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SincronizarUsuariosInativos(ByVal strLoginUsrInativos As String) As String
            ' All logins travel in the single strLoginUsrInativos string; the reply is one string.
            ' Any splitting of that list is done by the caller or the server, not here.
            Dim results() As Object = Me.Invoke("SincronizarUsuariosInativos", New Object() {strLoginUsrInativos})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SincronizarUsuariosInativosAsync(ByVal strLoginUsrInativos As String)
            ' Starts the call with no userState.
            Me.SincronizarUsuariosInativosAsync(strLoginUsrInativos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SincronizarUsuariosInativosAsync(ByVal strLoginUsrInativos As String, ByVal userState As Object)
            ' The callback is cached on first use.
            If (Me.SincronizarUsuariosInativosOperationCompleted Is Nothing) Then
                Me.SincronizarUsuariosInativosOperationCompleted = AddressOf Me.OnSincronizarUsuariosInativosOperationCompleted
            End If
            ' Background version of the call above. The outcome arrives through
            ' SincronizarUsuariosInativosCompleted.
            Me.InvokeAsync("SincronizarUsuariosInativos", New Object() {strLoginUsrInativos}, Me.SincronizarUsuariosInativosOperationCompleted, userState)
        End Sub
        
        Private Sub OnSincronizarUsuariosInativosOperationCompleted(ByVal arg As Object)
            ' No handler means the completion is ignored.
            If (Not (Me.SincronizarUsuariosInativosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies the base completion data into the typed args.
                RaiseEvent SincronizarUsuariosInativosCompleted(Me, New SincronizarUsuariosInativosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsUsuarioLink/SincronizarUsuariosAtivos", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SincronizarUsuariosAtivos(ByVal strLoginUsrAtivos As String) As String
            ' Counterpart of the inactive-users call: one string in, one string back, blocking.
            Dim results() As Object = Me.Invoke("SincronizarUsuariosAtivos", New Object() {strLoginUsrAtivos})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SincronizarUsuariosAtivosAsync(ByVal strLoginUsrAtivos As String)
            ' Default-state overload.
            Me.SincronizarUsuariosAtivosAsync(strLoginUsrAtivos, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SincronizarUsuariosAtivosAsync(ByVal strLoginUsrAtivos As String, ByVal userState As Object)
            ' Builds the completion delegate once.
            If (Me.SincronizarUsuariosAtivosOperationCompleted Is Nothing) Then
                Me.SincronizarUsuariosAtivosOperationCompleted = AddressOf Me.OnSincronizarUsuariosAtivosOperationCompleted
            End If
            ' Non-blocking send of the strLoginUsrAtivos string.
            Me.InvokeAsync("SincronizarUsuariosAtivos", New Object() {strLoginUsrAtivos}, Me.SincronizarUsuariosAtivosOperationCompleted, userState)
        End Sub
        
        Private Sub OnSincronizarUsuariosAtivosOperationCompleted(ByVal arg As Object)
            ' The completion is silently dropped when nothing listens.
            If (Not (Me.SincronizarUsuariosAtivosCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the typed event with results, error, cancelled flag and state.
                RaiseEvent SincronizarUsuariosAtivosCompleted(Me, New SincronizarUsuariosAtivosCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsUsuarioLink/VerificarEmailDuplicado", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerificarEmailDuplicado(ByVal Usuario As String, ByVal Email As String) As Boolean
            ' Two strings in, and the reply is decoded as a Boolean instead of a string.
            Dim results() As Object = Me.Invoke("VerificarEmailDuplicado", New Object() {Usuario, Email})
            ' Unboxes the deserialized Boolean from the results array.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub VerificarEmailDuplicadoAsync(ByVal Usuario As String, ByVal Email As String)
            ' Passes Nothing as userState.
            Me.VerificarEmailDuplicadoAsync(Usuario, Email, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub VerificarEmailDuplicadoAsync(ByVal Usuario As String, ByVal Email As String, ByVal userState As Object)
            ' Lazily caches the callback.
            If (Me.VerificarEmailDuplicadoOperationCompleted Is Nothing) Then
                Me.VerificarEmailDuplicadoOperationCompleted = AddressOf Me.OnVerificarEmailDuplicadoOperationCompleted
            End If
            ' Starts the two-argument check in the background.
            Me.InvokeAsync("VerificarEmailDuplicado", New Object() {Usuario, Email}, Me.VerificarEmailDuplicadoOperationCompleted, userState)
        End Sub
        
        Private Sub OnVerificarEmailDuplicadoOperationCompleted(ByVal arg As Object)
            ' Skips raising when no handler is attached.
            If (Not (Me.VerificarEmailDuplicadoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The Boolean reply travels inside the Results array of the event args.
                RaiseEvent VerificarEmailDuplicadoCompleted(Me, New VerificarEmailDuplicadoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsUsuarioLink/VerificarEmailDuplicadoPorEmpresa", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerificarEmailDuplicadoPorEmpresa(ByVal usuario As String, ByVal email As String, ByVal empresa As Integer) As Boolean
            ' Like the previous check, but with a third integer part for the company. The
            ' arguments must stay in the order usuario, email, empresa.
            Dim results() As Object = Me.Invoke("VerificarEmailDuplicadoPorEmpresa", New Object() {usuario, email, empresa})
            ' Boolean reply, unboxed from the first result.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub VerificarEmailDuplicadoPorEmpresaAsync(ByVal usuario As String, ByVal email As String, ByVal empresa As Integer)
            ' Overload without userState.
            Me.VerificarEmailDuplicadoPorEmpresaAsync(usuario, email, empresa, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub VerificarEmailDuplicadoPorEmpresaAsync(ByVal usuario As String, ByVal email As String, ByVal empresa As Integer, ByVal userState As Object)
            ' The delegate is created only once.
            If (Me.VerificarEmailDuplicadoPorEmpresaOperationCompleted Is Nothing) Then
                Me.VerificarEmailDuplicadoPorEmpresaOperationCompleted = AddressOf Me.OnVerificarEmailDuplicadoPorEmpresaOperationCompleted
            End If
            ' Sends the three parts asynchronously.
            Me.InvokeAsync("VerificarEmailDuplicadoPorEmpresa", New Object() {usuario, email, empresa}, Me.VerificarEmailDuplicadoPorEmpresaOperationCompleted, userState)
        End Sub
        
        Private Sub OnVerificarEmailDuplicadoPorEmpresaOperationCompleted(ByVal arg As Object)
            ' No subscribers means no notification.
            If (Not (Me.VerificarEmailDuplicadoPorEmpresaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the completion data for VerificarEmailDuplicadoPorEmpresaCompleted.
                RaiseEvent VerificarEmailDuplicadoPorEmpresaCompleted(Me, New VerificarEmailDuplicadoPorEmpresaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsUsuarioLink/ConsultarUsuarioPorEmpresa", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarUsuarioPorEmpresa(ByVal numero_empresa As Integer) As String
            ' Takes a single integer and returns a string. The format of that string is defined by
            ' the server, not by this proxy.
            Dim results() As Object = Me.Invoke("ConsultarUsuarioPorEmpresa", New Object() {numero_empresa})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarUsuarioPorEmpresaAsync(ByVal numero_empresa As Integer)
            ' Passes Nothing as userState.
            Me.ConsultarUsuarioPorEmpresaAsync(numero_empresa, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarUsuarioPorEmpresaAsync(ByVal numero_empresa As Integer, ByVal userState As Object)
            ' Caches the callback on first use.
            If (Me.ConsultarUsuarioPorEmpresaOperationCompleted Is Nothing) Then
                Me.ConsultarUsuarioPorEmpresaOperationCompleted = AddressOf Me.OnConsultarUsuarioPorEmpresaOperationCompleted
            End If
            ' Background request with the company number as its only part.
            Me.InvokeAsync("ConsultarUsuarioPorEmpresa", New Object() {numero_empresa}, Me.ConsultarUsuarioPorEmpresaOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarUsuarioPorEmpresaOperationCompleted(ByVal arg As Object)
            ' The completion is dropped without handlers.
            If (Not (Me.ConsultarUsuarioPorEmpresaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the typed event for this lookup.
                RaiseEvent ConsultarUsuarioPorEmpresaCompleted(Me, New ConsultarUsuarioPorEmpresaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsUsuarioLink/ConsultarUsuarioPorEmpresas", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarUsuarioPorEmpresas(ByVal empresas As String) As String
            ' Plural variant: the companies are passed as one string rather than an array, so the
            ' caller builds that string itself.
            Dim results() As Object = Me.Invoke("ConsultarUsuarioPorEmpresas", New Object() {empresas})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarUsuarioPorEmpresasAsync(ByVal empresas As String)
            ' Default-state overload.
            Me.ConsultarUsuarioPorEmpresasAsync(empresas, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarUsuarioPorEmpresasAsync(ByVal empresas As String, ByVal userState As Object)
            ' Lazily creates the completion delegate.
            If (Me.ConsultarUsuarioPorEmpresasOperationCompleted Is Nothing) Then
                Me.ConsultarUsuarioPorEmpresasOperationCompleted = AddressOf Me.OnConsultarUsuarioPorEmpresasOperationCompleted
            End If
            ' Starts the string-argument lookup in the background.
            Me.InvokeAsync("ConsultarUsuarioPorEmpresas", New Object() {empresas}, Me.ConsultarUsuarioPorEmpresasOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarUsuarioPorEmpresasOperationCompleted(ByVal arg As Object)
            ' Nothing listening means nothing is raised.
            If (Not (Me.ConsultarUsuarioPorEmpresasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Forwards results, error, cancellation and userState.
                RaiseEvent ConsultarUsuarioPorEmpresasCompleted(Me, New ConsultarUsuarioPorEmpresasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsUsuarioLink/UsuarioPossuiEquipe", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UsuarioPossuiEquipe(ByVal usuario As String) As Boolean
            ' One string in, and a Boolean decoded from the reply.
            Dim results() As Object = Me.Invoke("UsuarioPossuiEquipe", New Object() {usuario})
            ' Unboxes the Boolean result.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Overloads Sub UsuarioPossuiEquipeAsync(ByVal usuario As String)
            ' Overload without userState.
            Me.UsuarioPossuiEquipeAsync(usuario, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub UsuarioPossuiEquipeAsync(ByVal usuario As String, ByVal userState As Object)
            ' The delegate is built once and reused.
            If (Me.UsuarioPossuiEquipeOperationCompleted Is Nothing) Then
                Me.UsuarioPossuiEquipeOperationCompleted = AddressOf Me.OnUsuarioPossuiEquipeOperationCompleted
            End If
            ' Non-blocking send of the usuario string.
            Me.InvokeAsync("UsuarioPossuiEquipe", New Object() {usuario}, Me.UsuarioPossuiEquipeOperationCompleted, userState)
        End Sub
        
        Private Sub OnUsuarioPossuiEquipeOperationCompleted(ByVal arg As Object)
            ' Skips the event when it has no subscribers.
            If (Not (Me.UsuarioPossuiEquipeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps completion data for UsuarioPossuiEquipeCompleted.
                RaiseEvent UsuarioPossuiEquipeCompleted(Me, New UsuarioPossuiEquipeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsUsuarioLink/SincronizarUsuariosRDStation", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SincronizarUsuariosRDStation(ByVal dados_usuario As String) As String
            ' Sends the whole dados_usuario string as one part and returns the reply string. Any
            ' structure inside that string is left to caller and server.
            Dim results() As Object = Me.Invoke("SincronizarUsuariosRDStation", New Object() {dados_usuario})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub SincronizarUsuariosRDStationAsync(ByVal dados_usuario As String)
            ' Default-state overload.
            Me.SincronizarUsuariosRDStationAsync(dados_usuario, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub SincronizarUsuariosRDStationAsync(ByVal dados_usuario As String, ByVal userState As Object)
            ' Caches the callback lazily.
            If (Me.SincronizarUsuariosRDStationOperationCompleted Is Nothing) Then
                Me.SincronizarUsuariosRDStationOperationCompleted = AddressOf Me.OnSincronizarUsuariosRDStationOperationCompleted
            End If
            ' Background request with the single dados_usuario part.
            Me.InvokeAsync("SincronizarUsuariosRDStation", New Object() {dados_usuario}, Me.SincronizarUsuariosRDStationOperationCompleted, userState)
        End Sub
        
        Private Sub OnSincronizarUsuariosRDStationOperationCompleted(ByVal arg As Object)
            ' The result is discarded when no handler is attached.
            If (Not (Me.SincronizarUsuariosRDStationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises the typed completion event.
                RaiseEvent SincronizarUsuariosRDStationCompleted(Me, New SincronizarUsuariosRDStationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsUsuarioLink/ConsultarUsuarioSupnet", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsUsuarioLink", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarUsuarioSupnet(ByVal loginUsr As String) As String
            ' Takes one login and blocks for a string reply.
            Dim results() As Object = Me.Invoke("ConsultarUsuarioSupnet", New Object() {loginUsr})
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Overloads Sub ConsultarUsuarioSupnetAsync(ByVal loginUsr As String)
            ' Passes Nothing as userState.
            Me.ConsultarUsuarioSupnetAsync(loginUsr, Nothing)
        End Sub
        
        '''<remarks/>
        Public Overloads Sub ConsultarUsuarioSupnetAsync(ByVal loginUsr As String, ByVal userState As Object)
            ' Creates the completion delegate on first use.
            If (Me.ConsultarUsuarioSupnetOperationCompleted Is Nothing) Then
                Me.ConsultarUsuarioSupnetOperationCompleted = AddressOf Me.OnConsultarUsuarioSupnetOperationCompleted
            End If
            ' Starts the single-login lookup asynchronously.
            Me.InvokeAsync("ConsultarUsuarioSupnet", New Object() {loginUsr}, Me.ConsultarUsuarioSupnetOperationCompleted, userState)
        End Sub
        
        Private Sub OnConsultarUsuarioSupnetOperationCompleted(ByVal arg As Object)
            ' No handler means no notification, even on error.
            If (Not (Me.ConsultarUsuarioSupnetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Last operation of the proxy. It forwards completion data like every other
                ' callback.
                RaiseEvent ConsultarUsuarioSupnetCompleted(Me, New ConsultarUsuarioSupnetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        '''<remarks/>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards to the base class, which looks up the pending call by the same userState
            ' object that started it. Calls started through the overloads without state are
            ' matched by Nothing.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address counts as a local development endpoint: host localhost,
        ''' compared ignoring case, on a port of at least 1024. Both the constructor and the Url
        ''' setter use it to choose the credential default.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False here, before the Uri constructor below would throw on it.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed address throws UriFormatException at this point. That
            ' exception surfaces from the constructor or from the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Without an explicit port, Uri reports the scheme default, 80 or 443, so plain
            ' localhost fails the port test. Example: localhost with port 5000 gives True; a
            ' numeric loopback address on port 5000 gives False because only the literal host name
            ' matches.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
