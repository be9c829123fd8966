' Calls a remote SOAP web service over HTTP to read and maintain registration-key records, company
' names, tokens and portal configuration data. Each remote operation gets one blocking method and
' one event-based asynchronous pair. The blocking method passes its arguments, in declaration
' order, to the inherited Invoke and casts the first returned element. Each ...Async method
' creates a per-operation callback the first time it runs, hands it to InvokeAsync, and a private
' On...Completed handler turns the finished call into the matching public ...Completed event. The
' endpoint is read from application settings at construction, and the shadowed Url and
' UseDefaultCredentials properties share one flag that decides whether changing Url also switches
' Windows default credentials off.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel

Namespace SuporteNetSITE_ChaveRegistro
    
    ''' <summary>
    ''' The binding attribute gives the binding name and XML namespace used for every SOAP message
    ''' this class builds. DebuggerStepThrough makes the debugger step over these members, and
    ''' DesignerCategory "code" makes designers open the class as code. The inherited
    ''' SoapHttpClientProtocol supplies Invoke, InvokeAsync and CancelAsync, which every operation
    ''' below relies on.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(name:="wsRegistroUauSoap", [Namespace]:="http://tempuri.org/SuporteNet_site/wsRegistroUau")>  _
    Public Class wsRegistroUau
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each SendOrPostCallback field belongs to one remote operation. It stays Nothing until
        ''' that operation's ...Async overload first runs, and is then reused for every later
        ''' asynchronous call of the same operation, so all calls share one bound delegate.
        ''' </summary>
        Private ConsultarPelaChaveOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InserirOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlterarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeletarOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set in ConsultarChaveRegistroPorEmpresaAsync and used only to route completions to
        ''' OnConsultarChaveRegistroPorEmpresaOperationCompleted.
        ''' </summary>
        Private ConsultarChaveRegistroPorEmpresaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InativarRegistroOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GravarChaveRegistroOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarChavePorEmpresaTipoBancoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarChavePorChaveInicialOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegistrarAutomaticamenteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CriptografarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DescriptografarOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DelimitadorOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Used only by RenovarRegistroAutomaticamenteAsync; like the other callback fields, it is
        ''' shared by all pending calls of that one operation.
        ''' </summary>
        Private RenovarRegistroAutomaticamenteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BuscaNomeEmpresaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private CarregarHospedagemQuePossuiConfiguracaoPorEmpresaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarDadosConfPortalUauPorCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarDadosConfPortalUauPorTokenOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GeraTokenEmpresaPorCodigoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarEmpresasUauWebPorStatusOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarConfPortalPorEmpresaHospedagemOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarConfPortalProducaoPorEmpresaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ConsultarConfPortalPorEmpresaHospedagemPrincipalOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Last callback field; the pattern is the same as above for
        ''' ConsultarDesenvolvedoresPorEmpresaAmbienteAsync.
        ''' </summary>
        Private ConsultarDesenvolvedoresPorEmpresaAmbienteOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials were switched on by the constructor because the
        ''' configured URL was local. Any assignment through the public UseDefaultCredentials setter
        ''' makes it True, and after that changing Url never touches credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the endpoint from application settings and decides, from that address alone,
        ''' whether Windows default credentials start out on.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Assigns through the shadowed Url setter rather than MyBase.Url, so the
            ' credential-reset rule in that setter already applies to the configured address.
            Me.Url = My.MySettings.Default.UAU_Comp_SuporteNetSITE_ChaveRegistro_wsRegistroUau
            ' A URL on host localhost with a port of 1024 or higher counts as local; see
            ' IsLocalFileSystemWebService.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed setter, which sets
                ' useDefaultCredentialsSetExplicitly to True as a side effect. That is why the
                ' next line must come after it and put the flag back to False, marking the
                ' credentials as automatic rather than chosen by a caller.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote configured URL the flag is True from the start, so later Url
                ' changes leave UseDefaultCredentials as it is.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows rather than Overrides, so the reset rule runs only when the property is reached
        ''' through a reference typed as this class. Code holding a SoapHttpClientProtocol reference
        ''' sets MyBase.Url directly and skips it.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three conditions must hold: the current URL is local, credentials were
                ' turned on automatically rather than by a caller, and the new URL is not local.
                ' For example, after construction with localhost on port 8080, setting Url to a
                ' remote host turns default credentials off. Setting it to localhost on port 9000
                ' keeps them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase.UseDefaultCredentials rather than the shadowed property, so
                    ' the flag stays False. After this, the old URL is no longer local, so a later
                    ' change cannot trigger the reset again.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Stored only after the check, because the condition above has to read the old
                ' MyBase.Url before it is replaced.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only to record that a caller made an explicit choice.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Set for any assigned value, including False. From then on the Url setter never
                ' overrides the caller's credential choice.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Every ...Completed event is raised only from its private On...Completed handler, after
        ''' the base class posts the finished call back through the SendOrPostCallback. Handlers
        ''' therefore run on the synchronization context that was current when the ...Async method
        ''' was called.
        ''' </summary>
        Public Event ConsultarPelaChaveCompleted As ConsultarPelaChaveCompletedEventHandler
        
        Public Event ConsultarCompleted As ConsultarCompletedEventHandler
        
        Public Event InserirCompleted As InserirCompletedEventHandler
        
        Public Event AlterarCompleted As AlterarCompletedEventHandler
        
        Public Event DeletarCompleted As DeletarCompletedEventHandler
        
        ''' <summary>
        ''' Its arguments wrap the Results array of ConsultarChaveRegistroPorEmpresa together with
        ''' Error, Cancelled and UserState.
        ''' </summary>
        Public Event ConsultarChaveRegistroPorEmpresaCompleted As ConsultarChaveRegistroPorEmpresaCompletedEventHandler
        
        Public Event InativarRegistroCompleted As InativarRegistroCompletedEventHandler
        
        Public Event GravarChaveRegistroCompleted As GravarChaveRegistroCompletedEventHandler
        
        Public Event ConsultarChavePorEmpresaTipoBancoCompleted As ConsultarChavePorEmpresaTipoBancoCompletedEventHandler
        
        Public Event ConsultarChavePorChaveInicialCompleted As ConsultarChavePorChaveInicialCompletedEventHandler
        
        Public Event RegistrarAutomaticamenteCompleted As RegistrarAutomaticamenteCompletedEventHandler
        
        ''' <summary>
        ''' Its arguments wrap the Results of Criptografar, whose first element is the
        ''' _ChavesRegInfo built from the response.
        ''' </summary>
        Public Event CriptografarCompleted As CriptografarCompletedEventHandler
        
        Public Event DescriptografarCompleted As DescriptografarCompletedEventHandler
        
        Public Event DelimitadorCompleted As DelimitadorCompletedEventHandler
        
        Public Event RenovarRegistroAutomaticamenteCompleted As RenovarRegistroAutomaticamenteCompletedEventHandler
        
        Public Event BuscaNomeEmpresaCompleted As BuscaNomeEmpresaCompletedEventHandler
        
        Public Event CarregarHospedagemQuePossuiConfiguracaoPorEmpresaCompleted As CarregarHospedagemQuePossuiConfiguracaoPorEmpresaCompletedEventHandler
        
        Public Event ConsultarDadosConfPortalUauPorCodigoCompleted As ConsultarDadosConfPortalUauPorCodigoCompletedEventHandler
        
        Public Event ConsultarDadosConfPortalUauPorTokenCompleted As ConsultarDadosConfPortalUauPorTokenCompletedEventHandler
        
        Public Event GeraTokenEmpresaPorCodigoCompleted As GeraTokenEmpresaPorCodigoCompletedEventHandler
        
        Public Event ConsultarEmpresasUauWebPorStatusCompleted As ConsultarEmpresasUauWebPorStatusCompletedEventHandler
        
        Public Event ConsultarConfPortalPorEmpresaHospedagemCompleted As ConsultarConfPortalPorEmpresaHospedagemCompletedEventHandler
        
        Public Event ConsultarConfPortalProducaoPorEmpresaCompleted As ConsultarConfPortalProducaoPorEmpresaCompletedEventHandler
        
        Public Event ConsultarConfPortalPorEmpresaHospedagemPrincipalCompleted As ConsultarConfPortalPorEmpresaHospedagemPrincipalCompletedEventHandler
        
        ''' <summary>
        ''' Last completion event. Like the others, nothing is raised for a call whose completion
        ''' arrives while no handler is attached.
        ''' </summary>
        Public Event ConsultarDesenvolvedoresPorEmpresaAmbienteCompleted As ConsultarDesenvolvedoresPorEmpresaAmbienteCompletedEventHandler
        
        ''' <summary>
        ''' Sends Num_reg to the remote ConsultarPelaChave operation and blocks until the response
        ''' arrives. The attribute's literal use and wrapped parameter style put the parameters
        ''' inside one element named after the operation. A SOAP fault or transport failure surfaces
        ''' as an exception from Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/ConsultarPelaChave", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarPelaChave(ByVal Num_reg As Integer) As System.Data.DataSet
            ' The string has to match the name of the method that carries the SOAP attribute,
            ' because Invoke looks up the message description by that name. The array elements
            ' must follow the parameter order.
            Dim results() As Object = Me.Invoke("ConsultarPelaChave", New Object() {Num_reg})
            ' Element 0 holds the single return value. With Option Strict Off, CType performs the
            ' cast at run time, and a DataSet deserialized as Nothing is returned as Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        ''' <summary>
        ''' Convenience overload that passes Nothing as userState, so the caller cannot pick out
        ''' this call later with CancelAsync.
        ''' </summary>
        Public Overloads Sub ConsultarPelaChaveAsync(ByVal Num_reg As Integer)
            Me.ConsultarPelaChaveAsync(Num_reg, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the call and returns at once; the result arrives through the
        ''' ConsultarPelaChaveCompleted event.
        ''' </summary>
        Public Overloads Sub ConsultarPelaChaveAsync(ByVal Num_reg As Integer, ByVal userState As Object)
            ' The delegate is created once and reused, so repeated calls do not allocate a new
            ' callback each time.
            If (Me.ConsultarPelaChaveOperationCompleted Is Nothing) Then
                Me.ConsultarPelaChaveOperationCompleted = AddressOf Me.OnConsultarPelaChaveOperationCompleted
            End If
            ' userState goes with the call and comes back in the event arguments. It is also the
            ' key that CancelAsync uses to find this pending call.
            Me.InvokeAsync("ConsultarPelaChave", New Object() {Num_reg}, Me.ConsultarPelaChaveOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the base class posts the completion; arg is the InvokeCompletedEventArgs that
        ''' InvokeAsync produced for this call.
        ''' </summary>
        Private Sub OnConsultarPelaChaveOperationCompleted(ByVal arg As Object)
            ' ConsultarPelaChaveCompletedEvent is the hidden delegate field that Visual Basic
            ' creates for the event. When no handler is attached, the result and any error are
            ' discarded.
            If (Not (Me.ConsultarPelaChaveCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results is passed through untouched, so the DataSet is still element 0 for the
                ' event-argument type to read.
                RaiseEvent ConsultarPelaChaveCompleted(Me, New ConsultarPelaChaveCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Calls the remote Consultar operation with no parameters and returns its DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/Consultar", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Consultar() As System.Data.DataSet
            ' New Object(-1) {} is a zero-length array, which is how an operation with no
            ' parameters is invoked.
            Dim results() As Object = Me.Invoke("Consultar", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ConsultarAsync()
            Me.ConsultarAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Same lazy-callback and userState flow as ConsultarPelaChaveAsync, with an empty argument
        ''' array.
        ''' </summary>
        Public Overloads Sub ConsultarAsync(ByVal userState As Object)
            If (Me.ConsultarOperationCompleted Is Nothing) Then
                Me.ConsultarOperationCompleted = AddressOf Me.OnConsultarOperationCompleted
            End If
            Me.InvokeAsync("Consultar", New Object(-1) {}, Me.ConsultarOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ConsultarCompleted only when a handler is attached, wrapping Results, Error,
        ''' Cancelled and UserState.
        ''' </summary>
        Private Sub OnConsultarOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarCompleted(Me, New ConsultarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one _ChavesRegistroInfo to the remote Inserir operation. The operation returns
        ''' nothing, so the Invoke result array is ignored and only an exception signals failure.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/Inserir", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub Inserir(ByVal objInfo As _ChavesRegistroInfo)
            Me.Invoke("Inserir", New Object() {objInfo})
        End Sub
        
        Public Overloads Sub InserirAsync(ByVal objInfo As _ChavesRegistroInfo)
            Me.InserirAsync(objInfo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form of Inserir; success or failure is reported only through
        ''' InserirCompleted.
        ''' </summary>
        Public Overloads Sub InserirAsync(ByVal objInfo As _ChavesRegistroInfo, ByVal userState As Object)
            If (Me.InserirOperationCompleted Is Nothing) Then
                Me.InserirOperationCompleted = AddressOf Me.OnInserirOperationCompleted
            End If
            Me.InvokeAsync("Inserir", New Object() {objInfo}, Me.InserirOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Because Inserir has no return value, the handler raises a plain AsyncCompletedEventArgs
        ''' and drops the Results array.
        ''' </summary>
        Private Sub OnInserirOperationCompleted(ByVal arg As Object)
            If (Not (Me.InserirCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InserirCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one _ChavesRegistroInfo to Alterar; like Inserir, it returns nothing, and errors
        ''' come back as exceptions from Invoke.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/Alterar", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub Alterar(ByVal ObjInfo As _ChavesRegistroInfo)
            Me.Invoke("Alterar", New Object() {ObjInfo})
        End Sub
        
        Public Overloads Sub AlterarAsync(ByVal ObjInfo As _ChavesRegistroInfo)
            Me.AlterarAsync(ObjInfo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Shares nothing with InserirAsync: it has its own callback field, created on first use.
        ''' </summary>
        Public Overloads Sub AlterarAsync(ByVal ObjInfo As _ChavesRegistroInfo, ByVal userState As Object)
            If (Me.AlterarOperationCompleted Is Nothing) Then
                Me.AlterarOperationCompleted = AddressOf Me.OnAlterarOperationCompleted
            End If
            Me.InvokeAsync("Alterar", New Object() {ObjInfo}, Me.AlterarOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises AlterarCompleted with a plain AsyncCompletedEventArgs, because there is no result
        ''' to carry.
        ''' </summary>
        Private Sub OnAlterarOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlterarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent AlterarCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends Num_reg to Deletar and returns the Boolean from the response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/Deletar", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Deletar(ByVal Num_reg As Integer) As Boolean
            Dim results() As Object = Me.Invoke("Deletar", New Object() {Num_reg})
            ' If element 0 is Nothing, CType to Boolean yields False, the same value as a reported
            ' False.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub DeletarAsync(ByVal Num_reg As Integer)
            Me.DeletarAsync(Num_reg, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form; the Boolean result reaches callers inside DeletarCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub DeletarAsync(ByVal Num_reg As Integer, ByVal userState As Object)
            If (Me.DeletarOperationCompleted Is Nothing) Then
                Me.DeletarOperationCompleted = AddressOf Me.OnDeletarOperationCompleted
            End If
            Me.InvokeAsync("Deletar", New Object() {Num_reg}, Me.DeletarOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises DeletarCompleted only if a handler exists, passing the Results array that holds
        ''' the Boolean.
        ''' </summary>
        Private Sub OnDeletarOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeletarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeletarCompleted(Me, New DeletarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action string is split over two lines with &amp;, and the pieces join into one
        ''' constant. An edit has to keep the joined text identical to the action the service
        ''' expects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/ConsultarChaveRegistroPorEmpres"& _ 
            "a", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarChaveRegistroPorEmpresa(ByVal NumEmpresa As Integer) As System.Data.DataSet
            ' One Integer argument, NumEmpresa; the response is returned as a DataSet.
            Dim results() As Object = Me.Invoke("ConsultarChaveRegistroPorEmpresa", New Object() {NumEmpresa})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ConsultarChaveRegistroPorEmpresaAsync(ByVal NumEmpresa As Integer)
            Me.ConsultarChaveRegistroPorEmpresaAsync(NumEmpresa, Nothing)
        End Sub
        
        ''' <summary>
        ''' Lazily creates its callback, then starts the call with NumEmpresa and the caller's
        ''' userState.
        ''' </summary>
        Public Overloads Sub ConsultarChaveRegistroPorEmpresaAsync(ByVal NumEmpresa As Integer, ByVal userState As Object)
            If (Me.ConsultarChaveRegistroPorEmpresaOperationCompleted Is Nothing) Then
                Me.ConsultarChaveRegistroPorEmpresaOperationCompleted = AddressOf Me.OnConsultarChaveRegistroPorEmpresaOperationCompleted
            End If
            Me.InvokeAsync("ConsultarChaveRegistroPorEmpresa", New Object() {NumEmpresa}, Me.ConsultarChaveRegistroPorEmpresaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ConsultarChaveRegistroPorEmpresaCompleted with the DataSet inside Results, or
        ''' does nothing when no handler is attached.
        ''' </summary>
        Private Sub OnConsultarChaveRegistroPorEmpresaOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarChaveRegistroPorEmpresaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarChaveRegistroPorEmpresaCompleted(Me, New ConsultarChaveRegistroPorEmpresaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends NumRegistro and UsrInat, in that order, to InativarRegistro. There is no return
        ''' value, so only an exception reports failure.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/InativarRegistro", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub InativarRegistro(ByVal NumRegistro As Integer, ByVal UsrInat As String)
            ' Swapping the two array elements would send them in the wrong order, so the order
            ' must stay NumRegistro then UsrInat.
            Me.Invoke("InativarRegistro", New Object() {NumRegistro, UsrInat})
        End Sub
        
        Public Overloads Sub InativarRegistroAsync(ByVal NumRegistro As Integer, ByVal UsrInat As String)
            Me.InativarRegistroAsync(NumRegistro, UsrInat, Nothing)
        End Sub
        
        ''' <summary>
        ''' Three-argument overload; the two-argument overload above forwards here with Nothing as
        ''' userState.
        ''' </summary>
        Public Overloads Sub InativarRegistroAsync(ByVal NumRegistro As Integer, ByVal UsrInat As String, ByVal userState As Object)
            If (Me.InativarRegistroOperationCompleted Is Nothing) Then
                Me.InativarRegistroOperationCompleted = AddressOf Me.OnInativarRegistroOperationCompleted
            End If
            Me.InvokeAsync("InativarRegistro", New Object() {NumRegistro, UsrInat}, Me.InativarRegistroOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' No result to carry, so a plain AsyncCompletedEventArgs is raised.
        ''' </summary>
        Private Sub OnInativarRegistroOperationCompleted(ByVal arg As Object)
            If (Not (Me.InativarRegistroCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent InativarRegistroCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one _ChavesRegistroInfo to GravarChaveRegistro and waits; nothing is returned.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/GravarChaveRegistro", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub GravarChaveRegistro(ByVal InfoChaveRegistro As _ChavesRegistroInfo)
            Me.Invoke("GravarChaveRegistro", New Object() {InfoChaveRegistro})
        End Sub
        
        Public Overloads Sub GravarChaveRegistroAsync(ByVal InfoChaveRegistro As _ChavesRegistroInfo)
            Me.GravarChaveRegistroAsync(InfoChaveRegistro, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts GravarChaveRegistro without blocking; completion and any error come back only
        ''' through GravarChaveRegistroCompleted.
        ''' </summary>
        Public Overloads Sub GravarChaveRegistroAsync(ByVal InfoChaveRegistro As _ChavesRegistroInfo, ByVal userState As Object)
            If (Me.GravarChaveRegistroOperationCompleted Is Nothing) Then
                Me.GravarChaveRegistroOperationCompleted = AddressOf Me.OnGravarChaveRegistroOperationCompleted
            End If
            Me.InvokeAsync("GravarChaveRegistro", New Object() {InfoChaveRegistro}, Me.GravarChaveRegistroOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GravarChaveRegistroCompleted with Error, Cancelled and UserState only.
        ''' </summary>
        Private Sub OnGravarChaveRegistroOperationCompleted(ByVal arg As Object)
            If (Not (Me.GravarChaveRegistroCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GravarChaveRegistroCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Two-piece action string joined with &amp;. It looks a record up by NumEmpresa and a Char
        ''' TipoBanco and returns it as a _ChavesRegistroInfo.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/ConsultarChavePorEmpresaTipoBanco"& _ 
            "", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarChavePorEmpresaTipoBanco(ByVal NumEmpresa As Integer, ByVal TipoBanco As Char) As _ChavesRegistroInfo
            ' Arguments go in declaration order: NumEmpresa, then TipoBanco.
            Dim results() As Object = Me.Invoke("ConsultarChavePorEmpresaTipoBanco", New Object() {NumEmpresa, TipoBanco})
            ' The returned object is built from the response message, not taken from any argument;
            ' it is Nothing when the response holds no value.
            Return CType(results(0),_ChavesRegistroInfo)
        End Function
        
        Public Overloads Sub ConsultarChavePorEmpresaTipoBancoAsync(ByVal NumEmpresa As Integer, ByVal TipoBanco As Char)
            Me.ConsultarChavePorEmpresaTipoBancoAsync(NumEmpresa, TipoBanco, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the lookup asynchronously, creating the shared callback on first use.
        ''' </summary>
        Public Overloads Sub ConsultarChavePorEmpresaTipoBancoAsync(ByVal NumEmpresa As Integer, ByVal TipoBanco As Char, ByVal userState As Object)
            If (Me.ConsultarChavePorEmpresaTipoBancoOperationCompleted Is Nothing) Then
                Me.ConsultarChavePorEmpresaTipoBancoOperationCompleted = AddressOf Me.OnConsultarChavePorEmpresaTipoBancoOperationCompleted
            End If
            Me.InvokeAsync("ConsultarChavePorEmpresaTipoBanco", New Object() {NumEmpresa, TipoBanco}, Me.ConsultarChavePorEmpresaTipoBancoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ConsultarChavePorEmpresaTipoBancoCompleted with the deserialized record inside
        ''' Results.
        ''' </summary>
        Private Sub OnConsultarChavePorEmpresaTipoBancoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarChavePorEmpresaTipoBancoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarChavePorEmpresaTipoBancoCompleted(Me, New ConsultarChavePorEmpresaTipoBancoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Looks a record up by the ChaveInicial string and returns it as a _ChavesRegistroInfo.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/ConsultarChavePorChaveInicial", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarChavePorChaveInicial(ByVal ChaveInicial As String) As _ChavesRegistroInfo
            Dim results() As Object = Me.Invoke("ConsultarChavePorChaveInicial", New Object() {ChaveInicial})
            Return CType(results(0),_ChavesRegistroInfo)
        End Function
        
        Public Overloads Sub ConsultarChavePorChaveInicialAsync(ByVal ChaveInicial As String)
            Me.ConsultarChavePorChaveInicialAsync(ChaveInicial, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form; the ChaveInicial string is passed through unchanged in a one-element
        ''' array.
        ''' </summary>
        Public Overloads Sub ConsultarChavePorChaveInicialAsync(ByVal ChaveInicial As String, ByVal userState As Object)
            If (Me.ConsultarChavePorChaveInicialOperationCompleted Is Nothing) Then
                Me.ConsultarChavePorChaveInicialOperationCompleted = AddressOf Me.OnConsultarChavePorChaveInicialOperationCompleted
            End If
            Me.InvokeAsync("ConsultarChavePorChaveInicial", New Object() {ChaveInicial}, Me.ConsultarChavePorChaveInicialOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ConsultarChavePorChaveInicialCompleted when a handler exists, passing Results
        ''' through.
        ''' </summary>
        Private Sub OnConsultarChavePorChaveInicialOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarChavePorChaveInicialCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarChavePorChaveInicialCompleted(Me, New ConsultarChavePorChaveInicialCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one _ChavesRegInfo, a different parameter type from _ChavesRegistroInfo used
        ''' above, to RegistrarAutomaticamente and returns the String from the response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/RegistrarAutomaticamente", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegistrarAutomaticamente(ByVal InfoChaveReg As _ChavesRegInfo) As String
            Dim results() As Object = Me.Invoke("RegistrarAutomaticamente", New Object() {InfoChaveReg})
            ' A missing string element comes back as Nothing rather than raising an error here.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub RegistrarAutomaticamenteAsync(ByVal InfoChaveReg As _ChavesRegInfo)
            Me.RegistrarAutomaticamenteAsync(InfoChaveReg, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts RegistrarAutomaticamente asynchronously; the String result arrives in
        ''' RegistrarAutomaticamenteCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub RegistrarAutomaticamenteAsync(ByVal InfoChaveReg As _ChavesRegInfo, ByVal userState As Object)
            If (Me.RegistrarAutomaticamenteOperationCompleted Is Nothing) Then
                Me.RegistrarAutomaticamenteOperationCompleted = AddressOf Me.OnRegistrarAutomaticamenteOperationCompleted
            End If
            Me.InvokeAsync("RegistrarAutomaticamente", New Object() {InfoChaveReg}, Me.RegistrarAutomaticamenteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises RegistrarAutomaticamenteCompleted, or drops the result when no handler is
        ''' attached.
        ''' </summary>
        Private Sub OnRegistrarAutomaticamenteOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegistrarAutomaticamenteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RegistrarAutomaticamenteCompleted(Me, New RegistrarAutomaticamenteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one _ChavesRegInfo to Criptografar and returns a _ChavesRegInfo built from the
        ''' response. The argument object is not updated by the call, so callers must use the
        ''' returned instance.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/Criptografar", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Criptografar(ByVal InfoChaveReg As _ChavesRegInfo) As _ChavesRegInfo
            Dim results() As Object = Me.Invoke("Criptografar", New Object() {InfoChaveReg})
            Return CType(results(0),_ChavesRegInfo)
        End Function
        
        Public Overloads Sub CriptografarAsync(ByVal InfoChaveReg As _ChavesRegInfo)
            Me.CriptografarAsync(InfoChaveReg, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form; the _ChavesRegInfo argument is serialized when the request is sent.
        ''' </summary>
        Public Overloads Sub CriptografarAsync(ByVal InfoChaveReg As _ChavesRegInfo, ByVal userState As Object)
            If (Me.CriptografarOperationCompleted Is Nothing) Then
                Me.CriptografarOperationCompleted = AddressOf Me.OnCriptografarOperationCompleted
            End If
            Me.InvokeAsync("Criptografar", New Object() {InfoChaveReg}, Me.CriptografarOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises CriptografarCompleted with the returned _ChavesRegInfo as element 0 of Results.
        ''' </summary>
        Private Sub OnCriptografarOperationCompleted(ByVal arg As Object)
            If (Not (Me.CriptografarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CriptografarCompleted(Me, New CriptografarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Mirror of Criptografar on the Descriptografar operation: same parameter and return
        ''' types, and again the result is a new object read from the response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/Descriptografar", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Descriptografar(ByVal InfoChaveReg As _ChavesRegInfo) As _ChavesRegInfo
            Dim results() As Object = Me.Invoke("Descriptografar", New Object() {InfoChaveReg})
            Return CType(results(0),_ChavesRegInfo)
        End Function
        
        Public Overloads Sub DescriptografarAsync(ByVal InfoChaveReg As _ChavesRegInfo)
            Me.DescriptografarAsync(InfoChaveReg, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts Descriptografar asynchronously, with its own callback field created on first use.
        ''' </summary>
        Public Overloads Sub DescriptografarAsync(ByVal InfoChaveReg As _ChavesRegInfo, ByVal userState As Object)
            If (Me.DescriptografarOperationCompleted Is Nothing) Then
                Me.DescriptografarOperationCompleted = AddressOf Me.OnDescriptografarOperationCompleted
            End If
            Me.InvokeAsync("Descriptografar", New Object() {InfoChaveReg}, Me.DescriptografarOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises DescriptografarCompleted only when a handler is attached.
        ''' </summary>
        Private Sub OnDescriptografarOperationCompleted(ByVal arg As Object)
            If (Not (Me.DescriptografarCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DescriptografarCompleted(Me, New DescriptografarCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Calls Delimitador with no parameters and returns its String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/Delimitador", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Delimitador() As String
            Dim results() As Object = Me.Invoke("Delimitador", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub DelimitadorAsync()
            Me.DelimitadorAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Uses an empty argument array, just as ConsultarAsync does.
        ''' </summary>
        Public Overloads Sub DelimitadorAsync(ByVal userState As Object)
            If (Me.DelimitadorOperationCompleted Is Nothing) Then
                Me.DelimitadorOperationCompleted = AddressOf Me.OnDelimitadorOperationCompleted
            End If
            Me.InvokeAsync("Delimitador", New Object(-1) {}, Me.DelimitadorOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises DelimitadorCompleted with the String inside Results.
        ''' </summary>
        Private Sub OnDelimitadorOperationCompleted(ByVal arg As Object)
            If (Not (Me.DelimitadorCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DelimitadorCompleted(Me, New DelimitadorCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends a _ChavesRegInfo and the ChaveCriptografada string, in that order, to
        ''' RenovarRegistroAutomaticamente and returns the _ChavesRegInfo from the response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/RenovarRegistroAutomaticamente", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RenovarRegistroAutomaticamente(ByVal InfoChaveReg As _ChavesRegInfo, ByVal ChaveCriptografada As String) As _ChavesRegInfo
            Dim results() As Object = Me.Invoke("RenovarRegistroAutomaticamente", New Object() {InfoChaveReg, ChaveCriptografada})
            Return CType(results(0),_ChavesRegInfo)
        End Function
        
        Public Overloads Sub RenovarRegistroAutomaticamenteAsync(ByVal InfoChaveReg As _ChavesRegInfo, ByVal ChaveCriptografada As String)
            Me.RenovarRegistroAutomaticamenteAsync(InfoChaveReg, ChaveCriptografada, Nothing)
        End Sub
        
        ''' <summary>
        ''' Three-argument overload; the two-argument form forwards here with Nothing as userState.
        ''' </summary>
        Public Overloads Sub RenovarRegistroAutomaticamenteAsync(ByVal InfoChaveReg As _ChavesRegInfo, ByVal ChaveCriptografada As String, ByVal userState As Object)
            If (Me.RenovarRegistroAutomaticamenteOperationCompleted Is Nothing) Then
                Me.RenovarRegistroAutomaticamenteOperationCompleted = AddressOf Me.OnRenovarRegistroAutomaticamenteOperationCompleted
            End If
            Me.InvokeAsync("RenovarRegistroAutomaticamente", New Object() {InfoChaveReg, ChaveCriptografada}, Me.RenovarRegistroAutomaticamenteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises RenovarRegistroAutomaticamenteCompleted, carrying the returned _ChavesRegInfo in
        ''' Results.
        ''' </summary>
        Private Sub OnRenovarRegistroAutomaticamenteOperationCompleted(ByVal arg As Object)
            If (Not (Me.RenovarRegistroAutomaticamenteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RenovarRegistroAutomaticamenteCompleted(Me, New RenovarRegistroAutomaticamenteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends Numemp to BuscaNomeEmpresa and returns the String from the response, or Nothing
        ''' when it holds none.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/BuscaNomeEmpresa", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscaNomeEmpresa(ByVal Numemp As Integer) As String
            Dim results() As Object = Me.Invoke("BuscaNomeEmpresa", New Object() {Numemp})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub BuscaNomeEmpresaAsync(ByVal Numemp As Integer)
            Me.BuscaNomeEmpresaAsync(Numemp, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts BuscaNomeEmpresa asynchronously; the String result reaches
        ''' BuscaNomeEmpresaCompleted.
        ''' </summary>
        Public Overloads Sub BuscaNomeEmpresaAsync(ByVal Numemp As Integer, ByVal userState As Object)
            If (Me.BuscaNomeEmpresaOperationCompleted Is Nothing) Then
                Me.BuscaNomeEmpresaOperationCompleted = AddressOf Me.OnBuscaNomeEmpresaOperationCompleted
            End If
            Me.InvokeAsync("BuscaNomeEmpresa", New Object() {Numemp}, Me.BuscaNomeEmpresaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' No handler means the String result and any error are discarded.
        ''' </summary>
        Private Sub OnBuscaNomeEmpresaOperationCompleted(ByVal arg As Object)
            If (Not (Me.BuscaNomeEmpresaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BuscaNomeEmpresaCompleted(Me, New BuscaNomeEmpresaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The long action string is split across two lines and joined with &amp;. It sends
        ''' NumEmp_PWeb and returns a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/CarregarHospedagemQuePossuiConf"& _ 
            "iguracaoPorEmpresa", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CarregarHospedagemQuePossuiConfiguracaoPorEmpresa(ByVal NumEmp_PWeb As Integer) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("CarregarHospedagemQuePossuiConfiguracaoPorEmpresa", New Object() {NumEmp_PWeb})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub CarregarHospedagemQuePossuiConfiguracaoPorEmpresaAsync(ByVal NumEmp_PWeb As Integer)
            Me.CarregarHospedagemQuePossuiConfiguracaoPorEmpresaAsync(NumEmp_PWeb, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts CarregarHospedagemQuePossuiConfiguracaoPorEmpresa asynchronously with NumEmp_PWeb
        ''' as its only argument.
        ''' </summary>
        Public Overloads Sub CarregarHospedagemQuePossuiConfiguracaoPorEmpresaAsync(ByVal NumEmp_PWeb As Integer, ByVal userState As Object)
            If (Me.CarregarHospedagemQuePossuiConfiguracaoPorEmpresaOperationCompleted Is Nothing) Then
                Me.CarregarHospedagemQuePossuiConfiguracaoPorEmpresaOperationCompleted = AddressOf Me.OnCarregarHospedagemQuePossuiConfiguracaoPorEmpresaOperationCompleted
            End If
            Me.InvokeAsync("CarregarHospedagemQuePossuiConfiguracaoPorEmpresa", New Object() {NumEmp_PWeb}, Me.CarregarHospedagemQuePossuiConfiguracaoPorEmpresaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises CarregarHospedagemQuePossuiConfiguracaoPorEmpresaCompleted with the DataSet
        ''' inside Results.
        ''' </summary>
        Private Sub OnCarregarHospedagemQuePossuiConfiguracaoPorEmpresaOperationCompleted(ByVal arg As Object)
            If (Not (Me.CarregarHospedagemQuePossuiConfiguracaoPorEmpresaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent CarregarHospedagemQuePossuiConfiguracaoPorEmpresaCompleted(Me, New CarregarHospedagemQuePossuiConfiguracaoPorEmpresaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends codEmpresa and returns the response as a _ConfPortalUAUInfo, the only operation
        ''' here with that return type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/ConsultarDadosConfPortalUauPorCo"& _ 
            "digo", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarDadosConfPortalUauPorCodigo(ByVal codEmpresa As Integer) As _ConfPortalUAUInfo
            Dim results() As Object = Me.Invoke("ConsultarDadosConfPortalUauPorCodigo", New Object() {codEmpresa})
            Return CType(results(0),_ConfPortalUAUInfo)
        End Function
        
        Public Overloads Sub ConsultarDadosConfPortalUauPorCodigoAsync(ByVal codEmpresa As Integer)
            Me.ConsultarDadosConfPortalUauPorCodigoAsync(codEmpresa, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form; the _ConfPortalUAUInfo arrives through
        ''' ConsultarDadosConfPortalUauPorCodigoCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub ConsultarDadosConfPortalUauPorCodigoAsync(ByVal codEmpresa As Integer, ByVal userState As Object)
            If (Me.ConsultarDadosConfPortalUauPorCodigoOperationCompleted Is Nothing) Then
                Me.ConsultarDadosConfPortalUauPorCodigoOperationCompleted = AddressOf Me.OnConsultarDadosConfPortalUauPorCodigoOperationCompleted
            End If
            Me.InvokeAsync("ConsultarDadosConfPortalUauPorCodigo", New Object() {codEmpresa}, Me.ConsultarDadosConfPortalUauPorCodigoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises the event only when a handler is attached, wrapping Results, Error, Cancelled and
        ''' UserState.
        ''' </summary>
        Private Sub OnConsultarDadosConfPortalUauPorCodigoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarDadosConfPortalUauPorCodigoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarDadosConfPortalUauPorCodigoCompleted(Me, New ConsultarDadosConfPortalUauPorCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the token string and returns the response as a String, not as a typed object,
        ''' unlike the by-code lookup above.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/ConsultarDadosConfPortalUauPorTo"& _ 
            "ken", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarDadosConfPortalUauPorToken(ByVal token As String) As String
            Dim results() As Object = Me.Invoke("ConsultarDadosConfPortalUauPorToken", New Object() {token})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarDadosConfPortalUauPorTokenAsync(ByVal token As String)
            Me.ConsultarDadosConfPortalUauPorTokenAsync(token, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the token lookup asynchronously, creating its callback on first use.
        ''' </summary>
        Public Overloads Sub ConsultarDadosConfPortalUauPorTokenAsync(ByVal token As String, ByVal userState As Object)
            If (Me.ConsultarDadosConfPortalUauPorTokenOperationCompleted Is Nothing) Then
                Me.ConsultarDadosConfPortalUauPorTokenOperationCompleted = AddressOf Me.OnConsultarDadosConfPortalUauPorTokenOperationCompleted
            End If
            Me.InvokeAsync("ConsultarDadosConfPortalUauPorToken", New Object() {token}, Me.ConsultarDadosConfPortalUauPorTokenOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ConsultarDadosConfPortalUauPorTokenCompleted with the String inside Results.
        ''' </summary>
        Private Sub OnConsultarDadosConfPortalUauPorTokenOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarDadosConfPortalUauPorTokenCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarDadosConfPortalUauPorTokenCompleted(Me, New ConsultarDadosConfPortalUauPorTokenCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends codEmpresa to GeraTokenEmpresaPorCodigo and returns the String from the response.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/GeraTokenEmpresaPorCodigo", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GeraTokenEmpresaPorCodigo(ByVal codEmpresa As Integer) As String
            Dim results() As Object = Me.Invoke("GeraTokenEmpresaPorCodigo", New Object() {codEmpresa})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GeraTokenEmpresaPorCodigoAsync(ByVal codEmpresa As Integer)
            Me.GeraTokenEmpresaPorCodigoAsync(codEmpresa, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form; each pending call is told apart by the userState passed here.
        ''' </summary>
        Public Overloads Sub GeraTokenEmpresaPorCodigoAsync(ByVal codEmpresa As Integer, ByVal userState As Object)
            If (Me.GeraTokenEmpresaPorCodigoOperationCompleted Is Nothing) Then
                Me.GeraTokenEmpresaPorCodigoOperationCompleted = AddressOf Me.OnGeraTokenEmpresaPorCodigoOperationCompleted
            End If
            Me.InvokeAsync("GeraTokenEmpresaPorCodigo", New Object() {codEmpresa}, Me.GeraTokenEmpresaPorCodigoOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises GeraTokenEmpresaPorCodigoCompleted, or drops the result when nobody is
        ''' subscribed.
        ''' </summary>
        Private Sub OnGeraTokenEmpresaPorCodigoOperationCompleted(ByVal arg As Object)
            If (Not (Me.GeraTokenEmpresaPorCodigoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GeraTokenEmpresaPorCodigoCompleted(Me, New GeraTokenEmpresaPorCodigoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Action string joined from two pieces. It sends the Integer AtivInativ and returns the
        ''' response as a String.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/ConsultarEmpresasUauWebPorStatus"& _ 
            "", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarEmpresasUauWebPorStatus(ByVal AtivInativ As Integer) As String
            Dim results() As Object = Me.Invoke("ConsultarEmpresasUauWebPorStatus", New Object() {AtivInativ})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub ConsultarEmpresasUauWebPorStatusAsync(ByVal AtivInativ As Integer)
            Me.ConsultarEmpresasUauWebPorStatusAsync(AtivInativ, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts ConsultarEmpresasUauWebPorStatus asynchronously with AtivInativ.
        ''' </summary>
        Public Overloads Sub ConsultarEmpresasUauWebPorStatusAsync(ByVal AtivInativ As Integer, ByVal userState As Object)
            If (Me.ConsultarEmpresasUauWebPorStatusOperationCompleted Is Nothing) Then
                Me.ConsultarEmpresasUauWebPorStatusOperationCompleted = AddressOf Me.OnConsultarEmpresasUauWebPorStatusOperationCompleted
            End If
            Me.InvokeAsync("ConsultarEmpresasUauWebPorStatus", New Object() {AtivInativ}, Me.ConsultarEmpresasUauWebPorStatusOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ConsultarEmpresasUauWebPorStatusCompleted with the String inside Results.
        ''' </summary>
        Private Sub OnConsultarEmpresasUauWebPorStatusOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarEmpresasUauWebPorStatusCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarEmpresasUauWebPorStatusCompleted(Me, New ConsultarEmpresasUauWebPorStatusCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends codEmpresa and codHospedagem, in that order, and returns a DataSet; the action
        ''' string is joined from two pieces.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/ConsultarConfPortalPorEmpresaHos"& _ 
            "pedagem", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarConfPortalPorEmpresaHospedagem(ByVal codEmpresa As Integer, ByVal codHospedagem As Integer) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("ConsultarConfPortalPorEmpresaHospedagem", New Object() {codEmpresa, codHospedagem})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ConsultarConfPortalPorEmpresaHospedagemAsync(ByVal codEmpresa As Integer, ByVal codHospedagem As Integer)
            Me.ConsultarConfPortalPorEmpresaHospedagemAsync(codEmpresa, codHospedagem, Nothing)
        End Sub
        
        ''' <summary>
        ''' Keeps the same argument order as the blocking call: codEmpresa, then codHospedagem.
        ''' </summary>
        Public Overloads Sub ConsultarConfPortalPorEmpresaHospedagemAsync(ByVal codEmpresa As Integer, ByVal codHospedagem As Integer, ByVal userState As Object)
            If (Me.ConsultarConfPortalPorEmpresaHospedagemOperationCompleted Is Nothing) Then
                Me.ConsultarConfPortalPorEmpresaHospedagemOperationCompleted = AddressOf Me.OnConsultarConfPortalPorEmpresaHospedagemOperationCompleted
            End If
            Me.InvokeAsync("ConsultarConfPortalPorEmpresaHospedagem", New Object() {codEmpresa, codHospedagem}, Me.ConsultarConfPortalPorEmpresaHospedagemOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ConsultarConfPortalPorEmpresaHospedagemCompleted when a handler is attached.
        ''' </summary>
        Private Sub OnConsultarConfPortalPorEmpresaHospedagemOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarConfPortalPorEmpresaHospedagemCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarConfPortalPorEmpresaHospedagemCompleted(Me, New ConsultarConfPortalPorEmpresaHospedagemCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends codEmpresa alone and returns a DataSet; the split action string must stay intact
        ''' when joined.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/ConsultarConfPortalProducaoPorEm"& _ 
            "presa", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarConfPortalProducaoPorEmpresa(ByVal codEmpresa As Integer) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("ConsultarConfPortalProducaoPorEmpresa", New Object() {codEmpresa})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ConsultarConfPortalProducaoPorEmpresaAsync(ByVal codEmpresa As Integer)
            Me.ConsultarConfPortalProducaoPorEmpresaAsync(codEmpresa, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts ConsultarConfPortalProducaoPorEmpresa asynchronously with its own lazily created
        ''' callback.
        ''' </summary>
        Public Overloads Sub ConsultarConfPortalProducaoPorEmpresaAsync(ByVal codEmpresa As Integer, ByVal userState As Object)
            If (Me.ConsultarConfPortalProducaoPorEmpresaOperationCompleted Is Nothing) Then
                Me.ConsultarConfPortalProducaoPorEmpresaOperationCompleted = AddressOf Me.OnConsultarConfPortalProducaoPorEmpresaOperationCompleted
            End If
            Me.InvokeAsync("ConsultarConfPortalProducaoPorEmpresa", New Object() {codEmpresa}, Me.ConsultarConfPortalProducaoPorEmpresaOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ConsultarConfPortalProducaoPorEmpresaCompleted with the DataSet inside Results.
        ''' </summary>
        Private Sub OnConsultarConfPortalProducaoPorEmpresaOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarConfPortalProducaoPorEmpresaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarConfPortalProducaoPorEmpresaCompleted(Me, New ConsultarConfPortalProducaoPorEmpresaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends codEmpresa and tipoHospedagem, in that order, and returns a DataSet. The second
        ''' argument differs in name from the codHospedagem of the similar operation above.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/ConsultarConfPortalPorEmpresaHos"& _ 
            "pedagemPrincipal", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarConfPortalPorEmpresaHospedagemPrincipal(ByVal codEmpresa As Integer, ByVal tipoHospedagem As Integer) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("ConsultarConfPortalPorEmpresaHospedagemPrincipal", New Object() {codEmpresa, tipoHospedagem})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ConsultarConfPortalPorEmpresaHospedagemPrincipalAsync(ByVal codEmpresa As Integer, ByVal tipoHospedagem As Integer)
            Me.ConsultarConfPortalPorEmpresaHospedagemPrincipalAsync(codEmpresa, tipoHospedagem, Nothing)
        End Sub
        
        ''' <summary>
        ''' Asynchronous form that forwards both Integers and the caller's userState.
        ''' </summary>
        Public Overloads Sub ConsultarConfPortalPorEmpresaHospedagemPrincipalAsync(ByVal codEmpresa As Integer, ByVal tipoHospedagem As Integer, ByVal userState As Object)
            If (Me.ConsultarConfPortalPorEmpresaHospedagemPrincipalOperationCompleted Is Nothing) Then
                Me.ConsultarConfPortalPorEmpresaHospedagemPrincipalOperationCompleted = AddressOf Me.OnConsultarConfPortalPorEmpresaHospedagemPrincipalOperationCompleted
            End If
            Me.InvokeAsync("ConsultarConfPortalPorEmpresaHospedagemPrincipal", New Object() {codEmpresa, tipoHospedagem}, Me.ConsultarConfPortalPorEmpresaHospedagemPrincipalOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ConsultarConfPortalPorEmpresaHospedagemPrincipalCompleted only when a handler
        ''' exists.
        ''' </summary>
        Private Sub OnConsultarConfPortalPorEmpresaHospedagemPrincipalOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarConfPortalPorEmpresaHospedagemPrincipalCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarConfPortalPorEmpresaHospedagemPrincipalCompleted(Me, New ConsultarConfPortalPorEmpresaHospedagemPrincipalCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends the Integer num_emp and the Short ambiente and returns a DataSet. The Short type
        ''' has to match what the service expects for the second parameter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsRegistroUau/ConsultarDesenvolvedoresPorEmpr"& _ 
            "esaAmbiente", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsRegistroUau", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarDesenvolvedoresPorEmpresaAmbiente(ByVal num_emp As Integer, ByVal ambiente As Short) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("ConsultarDesenvolvedoresPorEmpresaAmbiente", New Object() {num_emp, ambiente})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub ConsultarDesenvolvedoresPorEmpresaAmbienteAsync(ByVal num_emp As Integer, ByVal ambiente As Short)
            Me.ConsultarDesenvolvedoresPorEmpresaAmbienteAsync(num_emp, ambiente, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts ConsultarDesenvolvedoresPorEmpresaAmbiente asynchronously with both arguments in
        ''' declaration order.
        ''' </summary>
        Public Overloads Sub ConsultarDesenvolvedoresPorEmpresaAmbienteAsync(ByVal num_emp As Integer, ByVal ambiente As Short, ByVal userState As Object)
            If (Me.ConsultarDesenvolvedoresPorEmpresaAmbienteOperationCompleted Is Nothing) Then
                Me.ConsultarDesenvolvedoresPorEmpresaAmbienteOperationCompleted = AddressOf Me.OnConsultarDesenvolvedoresPorEmpresaAmbienteOperationCompleted
            End If
            Me.InvokeAsync("ConsultarDesenvolvedoresPorEmpresaAmbiente", New Object() {num_emp, ambiente}, Me.ConsultarDesenvolvedoresPorEmpresaAmbienteOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ConsultarDesenvolvedoresPorEmpresaAmbienteCompleted with the DataSet inside
        ''' Results.
        ''' </summary>
        Private Sub OnConsultarDesenvolvedoresPorEmpresaAmbienteOperationCompleted(ByVal arg As Object)
            If (Not (Me.ConsultarDesenvolvedoresPorEmpresaAmbienteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ConsultarDesenvolvedoresPorEmpresaAmbienteCompleted(Me, New ConsultarDesenvolvedoresPorEmpresaAmbienteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Forwards to the base CancelAsync, which cancels the pending asynchronous call started
        ''' with this same userState. A cancelled call still completes through its handler, with
        ''' Cancelled set in the event arguments.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address counts as local: host localhost, compared case-insensitively,
        ''' on a port of 1024 or higher. The constructor and the Url setter both call it.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Returns False for Nothing, or for the String.Empty reference, before any Uri is
            ' built.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Any other string must be an absolute URI, or the Uri constructor throws a
            ' UriFormatException that propagates to the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' For example, localhost on port 8080 returns True. Localhost with the default HTTP
            ' port 80 returns False, because 80 is below 1024, and any other host name returns
            ' False whatever the port.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
