' Wraps a remote SOAP service as typed methods, one group per operation. Each blocking function
' puts its arguments into an Object array in declared order and passes it, with the operation
' name, to the inherited Invoke, which sends the request to Url and returns an array whose first
' element is cast back to the declared type. Each ...Async overload goes through InvokeAsync with
' a per-operation SendOrPostCallback created on first use, and a private handler turns the base
' InvokeCompletedEventArgs into the operation's own args type and raises its Completed event. The
' constructor and the shadowed Url and UseDefaultCredentials properties share the
' useDefaultCredentialsSetExplicitly flag, which decides whether default credentials follow the
' address from local to remote. With Option Strict Off, the CType casts on the returned Object
' values are resolved at run time.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml

Namespace TWW
    
    ''' <summary>
    ''' Typed SOAP client for the binding named below. Each operation has a blocking function, two
    ''' ...Async overloads and a private handler that raises the matching ...Completed event.
    ''' DebuggerStepThrough makes the debugger step over these members. DesignerCategory("code")
    ''' stops Visual Studio from opening the class in a designer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ReluzCap Web ServiceSoap", [Namespace]:="https://www.twwwireless.com.br/reluzcap/wsreluzcap")>  _
    Public Class ReluzCapWebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One completion callback per operation. Each stays Nothing until the first async call of
        ''' that operation on this instance.
        ''' </summary>
        Private EnviaSMSOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Assigned only inside EnviaSMS2SNAsync, and never reset to Nothing once set. After the
        ''' first async call it points at OnEnviaSMS2SNOperationCompleted for the life of the
        ''' instance.
        ''' </summary>
        Private EnviaSMS2SNOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnviaSMSQuebraOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnviaSMSConcatenadoSemAcentoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnviaSMSConcatenadoSemAcento2NOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnviaSMSConcatenadoComAcentoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnviaSMSConcatenadoComAcento2NOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnviaSMSAltOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnviaSMSAgeOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnviaSMSTemplateOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnviaSMSAgeQuebraOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnviaSMSDataSetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnviaSMSXMLOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Used for the only operation here whose reply is cast to XmlNode rather than a String,
        ''' number, Date or DataSet. The delegate itself is built the same way as the others.
        ''' </summary>
        Private EnviaSMSTIMOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnviaSMSOTA8BitOperationCompleted As System.Threading.SendOrPostCallback
        
        Private EnviaSMSESMDCSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private StatusSMSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private StatusSMS2SNOperationCompleted As System.Threading.SendOrPostCallback
        
        Private StatusSMSDataSetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BuscaSMSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BuscaSMSMOOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BuscaSMSAgendaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BuscaSMSAgendaDataSetOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' DelSMSAgenda has its own callback, separate from DelSMSAgendaIdLote's, so the two
        ''' operations raise different events even when both are pending at once.
        ''' </summary>
        Private DelSMSAgendaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DelSMSAgendaIdLoteOperationCompleted As System.Threading.SendOrPostCallback
        
        Private AlteraSenhaOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VerBLOperationCompleted As System.Threading.SendOrPostCallback
        
        Private InsBLOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VerCreditoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private VerValidadeOperationCompleted As System.Threading.SendOrPostCallback

        Private ResetaStatusLidoOperationCompleted As System.Threading.SendOrPostCallback

        Private ResetaMOLidoOperationCompleted As System.Threading.SendOrPostCallback

        Private StatusSMSNaoLidoOperationCompleted As System.Threading.SendOrPostCallback

        Private BuscaSMSMONaoLidoOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' Last of the per-operation callbacks. Adding an operation means adding a field like this,
        ''' an event, the three public members and a handler, all keyed by the same operation name
        ''' string.
        ''' </summary>
        Private BuscaSMSMONaoLidoQuantOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' This is True once UseDefaultCredentials has been set through this class, or once the
        ''' constructor found a non-local address. While it is True, Url changes never touch the
        ''' credentials setting.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        ''' <summary>
        ''' The order of steps matters. The endpoint is read first and the credentials mode is
        ''' decided from it afterwards. The Url assignment below runs through the shadowed setter
        ''' while the flag is still False. That setter therefore tests whatever address the base
        ''' holds before construction, and it changes credentials only if that earlier address was
        ''' itself local.
        ''' </summary>
        Public Sub New()
            ' Runs the base constructor first, so the base Url, Timeout and credential settings
            ' exist with their defaults before this class reads or writes any of them.
            MyBase.New
            ' The endpoint is copied from My.MySettings.Default once, at construction. Changing
            ' that setting later does not move an existing instance; assign Url instead.
            Me.Url = My.MySettings.Default.UAU_Comp_TWW_ReluzCap_x0020_Web_x0020_Service
            ' Worked case: an address with host localhost and port 8080 takes this branch. The
            ' same host on the default HTTP port 80 does not, and neither does a numeric loopback
            ' address on port 8080. IsLocalFileSystemWebService needs the literal host name and a
            ' port of 1024 or more. A malformed settings value throws here, and no instance is
            ' returned.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Setting the property here goes through the shadowed setter, which marks the
                ' choice explicit. The next line must stay after it to clear that mark. Without
                ' it, moving this instance to a remote Url later would keep sending default
                ' Windows credentials.
                Me.UseDefaultCredentials = true
                ' After this line the state is UseDefaultCredentials True and the flag False. This
                ' is the only combination in which a later Url assignment can switch default
                ' credentials off.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local address the credentials setting counts as explicit from the
                ' start. The Url setter will never change it on this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' Shadows hides the base property instead of overriding it. Code holding this object as
        ''' SoapHttpClientProtocol or WebClientProtocol sets the base Url directly and skips the
        ''' credentials reset above.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Reads straight through to the base. It therefore shows the address Invoke and
                ' InvokeAsync will actually use, even if a base-typed reference set it last.
                Return MyBase.Url
            End Get
            Set
                ' All three tests must hold: the current address is local, the caller never chose
                ' credentials, and the new address is not local. AndAlso stops at the first False,
                ' so the new value is parsed only when the first two hold. In that case a
                ' malformed value throws UriFormatException before the assignment below, and Url
                ' keeps its old value. In every other case a malformed value is stored without
                ' being parsed.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes the base property directly, so
                    ' useDefaultCredentialsSetExplicitly stays False. Moving back to a local
                    ' address afterwards does not turn default credentials on again.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The old address must be tested before this assignment. After it, MyBase.Url
                ' already holds the new value and the first check would look at the wrong address.
                MyBase.Url = value
            End Set
        End Property

        ''' <summary>
        ''' The same Shadows rule applies here. A set through a base-typed reference does not mark
        ''' the choice as explicit.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' Reading leaves the flag alone. Only the setter below marks the choice as
                ' explicit.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Setting False counts as explicit just as much as setting True. Either value pins
                ' the setting against later Url changes on this instance.
                MyBase.UseDefaultCredentials = value
                ' From here on, any Url change leaves the credentials as the caller set them,
                ' whatever the old and new addresses are.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        ''' <summary>
        ''' Each Completed event fires once per ...Async call of its operation, whether the call
        ''' succeeded, failed or was cancelled. It is raised on the caller's synchronization
        ''' context.
        ''' </summary>
        Public Event EnviaSMSCompleted As EnviaSMSCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnEnviaSMS2SNOperationCompleted, once per finished EnviaSMS2SNAsync
        ''' call. Two calls started with different userState objects give two raises, told apart by
        ''' UserState.
        ''' </summary>
        Public Event EnviaSMS2SNCompleted As EnviaSMS2SNCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnEnviaSMSQuebraOperationCompleted. When Error is Nothing, the Results
        ''' array it passes on has the String reply at index 0, the value the blocking
        ''' EnviaSMSQuebra would return.
        ''' </summary>
        Public Event EnviaSMSQuebraCompleted As EnviaSMSQuebraCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnEnviaSMSConcatenadoSemAcentoOperationCompleted. The base Results,
        ''' Error, Cancelled and UserState values are carried over in that order without change.
        ''' </summary>
        Public Event EnviaSMSConcatenadoSemAcentoCompleted As EnviaSMSConcatenadoSemAcentoCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnEnviaSMSConcatenadoSemAcento2NOperationCompleted. A handler added
        ''' after the async call starts still receives it, because subscribers are checked when the
        ''' reply is dispatched, not when the call begins.
        ''' </summary>
        Public Event EnviaSMSConcatenadoSemAcento2NCompleted As EnviaSMSConcatenadoSemAcento2NCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnEnviaSMSConcatenadoComAcentoOperationCompleted. An exception thrown
        ''' by a handler propagates out of the posted callback, not out of
        ''' EnviaSMSConcatenadoComAcentoAsync, which has already returned.
        ''' </summary>
        Public Event EnviaSMSConcatenadoComAcentoCompleted As EnviaSMSConcatenadoComAcentoCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnEnviaSMSConcatenadoComAcento2NOperationCompleted. It still arrives
        ''' when Cancelled is True, so handlers must test Cancelled and Error before reading
        ''' Results.
        ''' </summary>
        Public Event EnviaSMSConcatenadoComAcento2NCompleted As EnviaSMSConcatenadoComAcento2NCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnEnviaSMSAltOperationCompleted. Its handler and args types are
        ''' separate from EnviaSMSCompleted's, although both operations return a String.
        ''' </summary>
        Public Event EnviaSMSAltCompleted As EnviaSMSAltCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnEnviaSMSAgeOperationCompleted after an EnviaSMSAgeAsync call ends.
        ''' Its Results carry the String reply when no error occurred.
        ''' </summary>
        Public Event EnviaSMSAgeCompleted As EnviaSMSAgeCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnEnviaSMSTemplateOperationCompleted. Its UserState is the object given
        ''' to the seven-plus-four-argument overload, or Nothing when the shorter overload was used.
        ''' </summary>
        Public Event EnviaSMSTemplateCompleted As EnviaSMSTemplateCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnEnviaSMSAgeQuebraOperationCompleted. It has its own args type even
        ''' though the operation's parameters match EnviaSMSAge exactly.
        ''' </summary>
        Public Event EnviaSMSAgeQuebraCompleted As EnviaSMSAgeQuebraCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnEnviaSMSDataSetOperationCompleted. The DataSet sent with the request
        ''' is not part of the args; only the String reply travels back.
        ''' </summary>
        Public Event EnviaSMSDataSetCompleted As EnviaSMSDataSetCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnEnviaSMSXMLOperationCompleted. Its Results carry the service's String
        ''' reply when Error is Nothing.
        ''' </summary>
        Public Event EnviaSMSXMLCompleted As EnviaSMSXMLCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnEnviaSMSTIMOperationCompleted. When the call succeeded, the reply in
        ''' Results is the XmlNode the blocking method would return.
        ''' </summary>
        Public Event EnviaSMSTIMCompleted As EnviaSMSTIMCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnEnviaSMSOTA8BitOperationCompleted, once per EnviaSMSOTA8BitAsync
        ''' call, including failed and cancelled ones.
        ''' </summary>
        Public Event EnviaSMSOTA8BitCompleted As EnviaSMSOTA8BitCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnEnviaSMSESMDCSOperationCompleted. The eight request values are not
        ''' echoed back in the args.
        ''' </summary>
        Public Event EnviaSMSESMDCSCompleted As EnviaSMSESMDCSCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnStatusSMSOperationCompleted. The reply in Results is a DataSet or
        ''' Nothing, as in the blocking StatusSMS.
        ''' </summary>
        Public Event StatusSMSCompleted As StatusSMSCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnStatusSMS2SNOperationCompleted. The same DataSet-or-Nothing rule
        ''' applies.
        ''' </summary>
        Public Event StatusSMS2SNCompleted As StatusSMS2SNCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnStatusSMSDataSetOperationCompleted. The DataSet in Results is a
        ''' separate object from the one passed in.
        ''' </summary>
        Public Event StatusSMSDataSetCompleted As StatusSMSDataSetCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnBuscaSMSOperationCompleted. A wide DataIni to DataFim range only
        ''' changes what the service returns; nothing here limits it.
        ''' </summary>
        Public Event BuscaSMSCompleted As BuscaSMSCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnBuscaSMSMOOperationCompleted, with the same DataSet-or-Nothing reply
        ''' as BuscaSMS.
        ''' </summary>
        Public Event BuscaSMSMOCompleted As BuscaSMSMOCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnBuscaSMSAgendaOperationCompleted, after a BuscaSMSAgendaAsync call
        ''' completes, fails or is cancelled.
        ''' </summary>
        Public Event BuscaSMSAgendaCompleted As BuscaSMSAgendaCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnBuscaSMSAgendaDataSetOperationCompleted. The reply DataSet and the
        ''' request DataSet are distinct objects.
        ''' </summary>
        Public Event BuscaSMSAgendaDataSetCompleted As BuscaSMSAgendaDataSetCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnDelSMSAgendaOperationCompleted. Its Results carry the String reply
        ''' when no error occurred.
        ''' </summary>
        Public Event DelSMSAgendaCompleted As DelSMSAgendaCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnDelSMSAgendaIdLoteOperationCompleted, one raise per
        ''' DelSMSAgendaIdLoteAsync call.
        ''' </summary>
        Public Event DelSMSAgendaIdLoteCompleted As DelSMSAgendaIdLoteCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnAlteraSenhaOperationCompleted. A fault shows up in Error, not as a
        ''' False value in Results.
        ''' </summary>
        Public Event AlteraSenhaCompleted As AlteraSenhaCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnVerBLOperationCompleted. Its Results hold a DataSet that may be
        ''' Nothing.
        ''' </summary>
        Public Event VerBLCompleted As VerBLCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnInsBLOperationCompleted. When Error is Nothing, its Results hold the
        ''' boxed Integer reply.
        ''' </summary>
        Public Event InsBLCompleted As InsBLCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnVerCreditoOperationCompleted, with the same Integer reply handling as
        ''' InsBLCompleted.
        ''' </summary>
        Public Event VerCreditoCompleted As VerCreditoCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnVerValidadeOperationCompleted. When the call succeeded, its Results
        ''' hold a boxed Date whose Kind follows the reply text.
        ''' </summary>
        Public Event VerValidadeCompleted As VerValidadeCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnResetaStatusLidoOperationCompleted. Its Results hold the String
        ''' reply.
        ''' </summary>
        Public Event ResetaStatusLidoCompleted As ResetaStatusLidoCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnResetaMOLidoOperationCompleted. Its shape is the same as
        ''' ResetaStatusLidoCompleted, but it is a separate event.
        ''' </summary>
        Public Event ResetaMOLidoCompleted As ResetaMOLidoCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnStatusSMSNaoLidoOperationCompleted. Its Results hold a DataSet that
        ''' may be Nothing.
        ''' </summary>
        Public Event StatusSMSNaoLidoCompleted As StatusSMSNaoLidoCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnBuscaSMSMONaoLidoOperationCompleted. Its Results hold a DataSet that
        ''' may be Nothing.
        ''' </summary>
        Public Event BuscaSMSMONaoLidoCompleted As BuscaSMSMONaoLidoCompletedEventHandler

        ''' <summary>
        ''' Raised only from OnBuscaSMSMONaoLidoQuantOperationCompleted. This is the only event
        ''' whose reply deserializes to MONLIDOQUANT.
        ''' </summary>
        Public Event BuscaSMSMONaoLidoQuantCompleted As BuscaSMSMONaoLidoQuantCompletedEventHandler

        ''' <summary>
        ''' Wrapped literal style: the request element is named after the operation and sits in
        ''' RequestNamespace. Each VB parameter name becomes a child element name, so renaming
        ''' NumUsu, Senha, SeuNum, Celular or Mensagem changes what is sent. The first attribute
        ''' argument is sent as the SOAPAction header.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/EnviaSMS", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviaSMS(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Celular As String, ByVal Mensagem As String) As String
            ' Invoke finds the operation by this string among this class's methods. It must equal
            ' the function name, and the array must list the arguments in parameter order. The
            ' call blocks until the response arrives or Timeout runs out; the base default is
            ' 100000 ms, i.e. 100 seconds. A SOAP fault is thrown as SoapException and an HTTP
            ' failure as WebException; neither comes back as a return value.
            Dim results() As Object = Me.Invoke("EnviaSMS", New Object() {NumUsu, Senha, SeuNum, Celular, Mensagem})
            ' results holds the return value first, followed by any ByRef parameters. This
            ' operation has none, so element 0 is the whole answer.
            Return CType(results(0),String)
        End Function

        ''' <summary>
        ''' This overload passes Nothing as the state, so several such calls in flight cannot be
        ''' told apart in the Completed handler.
        ''' </summary>
        Public Overloads Sub EnviaSMSAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Celular As String, ByVal Mensagem As String)
            ' Delegates to the six-argument overload, so the callback setup and the InvokeAsync
            ' call are written once for this operation.
            Me.EnviaSMSAsync(NumUsu, Senha, SeuNum, Celular, Mensagem, Nothing)
        End Sub

        ''' <summary>
        ''' Give each concurrent call its own userState. The base class rejects a second pending
        ''' call that reuses a non-Nothing state object, and that object is the key CancelAsync
        ''' uses.
        ''' </summary>
        Public Overloads Sub EnviaSMSAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Celular As String, ByVal Mensagem As String, ByVal userState As Object)
            ' The callback delegate is created on the first async call of this operation and then
            ' reused for every later call on this instance.
            If (Me.EnviaSMSOperationCompleted Is Nothing) Then
                ' AddressOf Me binds the delegate to this instance. Completions of this operation
                ' therefore always come back to this proxy's own handler and events.
                Me.EnviaSMSOperationCompleted = AddressOf Me.OnEnviaSMSOperationCompleted
            End If
            ' This returns at once. The argument values are captured in the array now, and the
            ' completion callback runs on the synchronization context that was current when the
            ' call started.
            Me.InvokeAsync("EnviaSMS", New Object() {NumUsu, Senha, SeuNum, Celular, Mensagem}, Me.EnviaSMSOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' The same steps are repeated by every handler below: test for subscribers, cast the
        ''' argument, wrap its four parts in the operation's own args type, and raise. Only the
        ''' names change.
        ''' </summary>
        Private Sub OnEnviaSMSOperationCompleted(ByVal arg As Object)
            ' EnviaSMSCompletedEvent is the hidden field that backs the EnviaSMSCompleted event.
            ' If no handler is attached, the result and any error of the call are dropped
            ' silently.
            If (Not (Me.EnviaSMSCompletedEvent) Is Nothing) Then
                ' The base class always hands this callback an InvokeCompletedEventArgs, so this
                ' cast holds.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Error carries the fault or transport failure, and Cancelled is set after
                ' CancelAsync. When either is set, handlers should treat the result as absent. The
                ' rules above apply in the same way to every operation below.
                RaiseEvent EnviaSMSCompleted(Me, New EnviaSMSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Agendamento is a Date and is written as xsd:dateTime according to its Kind. Local adds
        ''' the machine's UTC offset, Utc adds a Z, and Unspecified adds neither. Choose the Kind on
        ''' purpose for scheduled sends. SeuNum1 must come before SeuNum2 in the argument array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/EnviaSMS2SN", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviaSMS2SN(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum1 As String, ByVal SeuNum2 As String, ByVal Celular As String, ByVal Mensagem As String, ByVal Agendamento As Date) As String
            ' Seven values go out. Agendamento is boxed as a Date at index 6, and boxing keeps its
            ' Kind, so the offset rule in the summary still applies when the serializer writes it.
            Dim results() As Object = Me.Invoke("EnviaSMS2SN", New Object() {NumUsu, Senha, SeuNum1, SeuNum2, Celular, Mensagem, Agendamento})
            ' CType turns a Nothing element into a Nothing String, so a reply without a value
            ' returns Nothing rather than an empty String.
            Return CType(results(0),String)
        End Function

        Public Overloads Sub EnviaSMS2SNAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum1 As String, ByVal SeuNum2 As String, ByVal Celular As String, ByVal Mensagem As String, ByVal Agendamento As Date)
            ' A Date parameter cannot be Nothing. An unset Date reaching here is sent as
            ' Date.MinValue, not left out.
            Me.EnviaSMS2SNAsync(NumUsu, Senha, SeuNum1, SeuNum2, Celular, Mensagem, Agendamento, Nothing)
        End Sub

        Public Overloads Sub EnviaSMS2SNAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum1 As String, ByVal SeuNum2 As String, ByVal Celular As String, ByVal Mensagem As String, ByVal Agendamento As Date, ByVal userState As Object)
            If (Me.EnviaSMS2SNOperationCompleted Is Nothing) Then
                ' Assigned once. Later EnviaSMS2SNAsync calls reuse this delegate instead of
                ' building another.
                Me.EnviaSMS2SNOperationCompleted = AddressOf Me.OnEnviaSMS2SNOperationCompleted
            End If
            ' This array is written separately from the one in EnviaSMS2SN. Changing the order in
            ' one does not change the other, and they must stay identical.
            Me.InvokeAsync("EnviaSMS2SN", New Object() {NumUsu, Senha, SeuNum1, SeuNum2, Celular, Mensagem, Agendamento}, Me.EnviaSMS2SNOperationCompleted, userState)
        End Sub

        Private Sub OnEnviaSMS2SNOperationCompleted(ByVal arg As Object)
            ' Reads the event's backing field at completion time. With no subscriber, the Results,
            ' Error and Cancelled values of this call are discarded.
            If (Not (Me.EnviaSMS2SNCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The four values are passed positionally. The args constructor receives Results,
                ' Error, Cancelled and UserState in exactly this order.
                RaiseEvent EnviaSMS2SNCompleted(Me, New EnviaSMS2SNCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same parameters as EnviaSMS. Only the operation name and SOAPAction differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/EnviaSMSQuebra", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviaSMSQuebra(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Celular As String, ByVal Mensagem As String) As String
            ' Five values in the same slots as EnviaSMS. Only the operation name differs, and that
            ' name must match both this function's name and the SOAPAction attribute above.
            Dim results() As Object = Me.Invoke("EnviaSMSQuebra", New Object() {NumUsu, Senha, SeuNum, Celular, Mensagem})
            ' Returns the String the service sent, unchanged; nothing here trims or parses it.
            Return CType(results(0),String)
        End Function

        Public Overloads Sub EnviaSMSQuebraAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Celular As String, ByVal Mensagem As String)
            Me.EnviaSMSQuebraAsync(NumUsu, Senha, SeuNum, Celular, Mensagem, Nothing)
        End Sub

        Public Overloads Sub EnviaSMSQuebraAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Celular As String, ByVal Mensagem As String, ByVal userState As Object)
            If (Me.EnviaSMSQuebraOperationCompleted Is Nothing) Then
                Me.EnviaSMSQuebraOperationCompleted = AddressOf Me.OnEnviaSMSQuebraOperationCompleted
            End If
            ' InvokeAsync gets the operation name, not a reference to EnviaSMSQuebra. The base
            ' resolves the name the same way Invoke does, so a renamed function also needs this
            ' string changed.
            Me.InvokeAsync("EnviaSMSQuebra", New Object() {NumUsu, Senha, SeuNum, Celular, Mensagem}, Me.EnviaSMSQuebraOperationCompleted, userState)
        End Sub

        Private Sub OnEnviaSMSQuebraOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnviaSMSQuebraCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' A handler added between the start of the call and its completion still receives
                ' this event, because the subscriber test runs here.
                RaiseEvent EnviaSMSQuebraCompleted(Me, New EnviaSMSQuebraCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Serie is sent as an xsd:int. Any Integer, including 0 and negative values, goes out
        ''' unchecked.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/EnviaSMSConcatenadoSemAcento", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviaSMSConcatenadoSemAcento(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Serie As Integer, ByVal Celular As String, ByVal Mensagem As String) As String
            ' Array position, not variable name, decides which element each value fills. Index 3
            ' is written as the Integer Serie, so putting a String there would not match that
            ' slot.
            Dim results() As Object = Me.Invoke("EnviaSMSConcatenadoSemAcento", New Object() {NumUsu, Senha, SeuNum, Serie, Celular, Mensagem})
            ' Returns the String reply as is, or Nothing when the reply has no value.
            Return CType(results(0),String)
        End Function

        Public Overloads Sub EnviaSMSConcatenadoSemAcentoAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Serie As Integer, ByVal Celular As String, ByVal Mensagem As String)
            ' Serie has no default. Callers of this shorter overload still supply it; only
            ' userState is filled in, with Nothing.
            Me.EnviaSMSConcatenadoSemAcentoAsync(NumUsu, Senha, SeuNum, Serie, Celular, Mensagem, Nothing)
        End Sub

        Public Overloads Sub EnviaSMSConcatenadoSemAcentoAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Serie As Integer, ByVal Celular As String, ByVal Mensagem As String, ByVal userState As Object)
            If (Me.EnviaSMSConcatenadoSemAcentoOperationCompleted Is Nothing) Then
                Me.EnviaSMSConcatenadoSemAcentoOperationCompleted = AddressOf Me.OnEnviaSMSConcatenadoSemAcentoOperationCompleted
            End If
            ' The six values are boxed now. Serie is copied as an Integer, so changing the
            ' caller's variable afterwards has no effect on this call.
            Me.InvokeAsync("EnviaSMSConcatenadoSemAcento", New Object() {NumUsu, Senha, SeuNum, Serie, Celular, Mensagem}, Me.EnviaSMSConcatenadoSemAcentoOperationCompleted, userState)
        End Sub

        Private Sub OnEnviaSMSConcatenadoSemAcentoOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnviaSMSConcatenadoSemAcentoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Wraps the base results in EnviaSMSConcatenadoSemAcentoCompletedEventArgs and
                ' raises the event on the captured context.
                RaiseEvent EnviaSMSConcatenadoSemAcentoCompleted(Me, New EnviaSMSConcatenadoSemAcentoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Argument order is SeuNum1, SeuNum2, then Serie. The array must match it position for
        ''' position.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/EnviaSMSConcatenadoSemAcento2N", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviaSMSConcatenadoSemAcento2N(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum1 As String, ByVal SeuNum2 As String, ByVal Serie As Integer, ByVal Celular As String, ByVal Mensagem As String) As String
            ' Seven values: SeuNum1 and SeuNum2 at indexes 2 and 3, and Serie at index 4, ahead of
            ' Celular and Mensagem.
            Dim results() As Object = Me.Invoke("EnviaSMSConcatenadoSemAcento2N", New Object() {NumUsu, Senha, SeuNum1, SeuNum2, Serie, Celular, Mensagem})
            ' Returns the String reply unchanged.
            Return CType(results(0),String)
        End Function

        Public Overloads Sub EnviaSMSConcatenadoSemAcento2NAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum1 As String, ByVal SeuNum2 As String, ByVal Serie As Integer, ByVal Celular As String, ByVal Mensagem As String)
            Me.EnviaSMSConcatenadoSemAcento2NAsync(NumUsu, Senha, SeuNum1, SeuNum2, Serie, Celular, Mensagem, Nothing)
        End Sub

        Public Overloads Sub EnviaSMSConcatenadoSemAcento2NAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum1 As String, ByVal SeuNum2 As String, ByVal Serie As Integer, ByVal Celular As String, ByVal Mensagem As String, ByVal userState As Object)
            If (Me.EnviaSMSConcatenadoSemAcento2NOperationCompleted Is Nothing) Then
                Me.EnviaSMSConcatenadoSemAcento2NOperationCompleted = AddressOf Me.OnEnviaSMSConcatenadoSemAcento2NOperationCompleted
            End If
            ' Mirrors the Invoke array above slot for slot. Both arrays must change together if a
            ' parameter is added or moved.
            Me.InvokeAsync("EnviaSMSConcatenadoSemAcento2N", New Object() {NumUsu, Senha, SeuNum1, SeuNum2, Serie, Celular, Mensagem}, Me.EnviaSMSConcatenadoSemAcento2NOperationCompleted, userState)
        End Sub

        Private Sub OnEnviaSMSConcatenadoSemAcento2NOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnviaSMSConcatenadoSemAcento2NCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises EnviaSMSConcatenadoSemAcento2NCompleted with the base values passed
                ' through unchanged.
                RaiseEvent EnviaSMSConcatenadoSemAcento2NCompleted(Me, New EnviaSMSConcatenadoSemAcento2NCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Mensagem is passed unchanged; no character conversion happens on this side. The request
        ''' body is written as UTF-8 XML.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/EnviaSMSConcatenadoComAcento", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviaSMSConcatenadoComAcento(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Serie As Integer, ByVal Celular As String, ByVal Mensagem As String) As String
            ' The array is identical in shape to EnviaSMSConcatenadoSemAcento's. Only the
            ' operation name, and with it the SOAPAction and request element, differs.
            Dim results() As Object = Me.Invoke("EnviaSMSConcatenadoComAcento", New Object() {NumUsu, Senha, SeuNum, Serie, Celular, Mensagem})
            ' Returns the String reply, or Nothing when the reply has no value.
            Return CType(results(0),String)
        End Function

        Public Overloads Sub EnviaSMSConcatenadoComAcentoAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Serie As Integer, ByVal Celular As String, ByVal Mensagem As String)
            Me.EnviaSMSConcatenadoComAcentoAsync(NumUsu, Senha, SeuNum, Serie, Celular, Mensagem, Nothing)
        End Sub

        Public Overloads Sub EnviaSMSConcatenadoComAcentoAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Serie As Integer, ByVal Celular As String, ByVal Mensagem As String, ByVal userState As Object)
            If (Me.EnviaSMSConcatenadoComAcentoOperationCompleted Is Nothing) Then
                Me.EnviaSMSConcatenadoComAcentoOperationCompleted = AddressOf Me.OnEnviaSMSConcatenadoComAcentoOperationCompleted
            End If
            ' Six values with Serie at index 3, matching the blocking call.
            Me.InvokeAsync("EnviaSMSConcatenadoComAcento", New Object() {NumUsu, Senha, SeuNum, Serie, Celular, Mensagem}, Me.EnviaSMSConcatenadoComAcentoOperationCompleted, userState)
        End Sub

        Private Sub OnEnviaSMSConcatenadoComAcentoOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnviaSMSConcatenadoComAcentoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises EnviaSMSConcatenadoComAcentoCompleted from the base completion values.
                RaiseEvent EnviaSMSConcatenadoComAcentoCompleted(Me, New EnviaSMSConcatenadoComAcentoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same order as EnviaSMSConcatenadoSemAcento2N. Mensagem is passed unchanged, as in
        ''' EnviaSMSConcatenadoComAcento.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/EnviaSMSConcatenadoComAcento2N", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviaSMSConcatenadoComAcento2N(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum1 As String, ByVal SeuNum2 As String, ByVal Serie As Integer, ByVal Celular As String, ByVal Mensagem As String) As String
            ' Seven values in the same order as EnviaSMSConcatenadoSemAcento2N. Only the operation
            ' name differs.
            Dim results() As Object = Me.Invoke("EnviaSMSConcatenadoComAcento2N", New Object() {NumUsu, Senha, SeuNum1, SeuNum2, Serie, Celular, Mensagem})
            ' Returns the String reply unchanged.
            Return CType(results(0),String)
        End Function

        Public Overloads Sub EnviaSMSConcatenadoComAcento2NAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum1 As String, ByVal SeuNum2 As String, ByVal Serie As Integer, ByVal Celular As String, ByVal Mensagem As String)
            Me.EnviaSMSConcatenadoComAcento2NAsync(NumUsu, Senha, SeuNum1, SeuNum2, Serie, Celular, Mensagem, Nothing)
        End Sub

        Public Overloads Sub EnviaSMSConcatenadoComAcento2NAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum1 As String, ByVal SeuNum2 As String, ByVal Serie As Integer, ByVal Celular As String, ByVal Mensagem As String, ByVal userState As Object)
            If (Me.EnviaSMSConcatenadoComAcento2NOperationCompleted Is Nothing) Then
                Me.EnviaSMSConcatenadoComAcento2NOperationCompleted = AddressOf Me.OnEnviaSMSConcatenadoComAcento2NOperationCompleted
            End If
            ' Mirrors the Invoke array above. Keep both in step with the parameter list.
            Me.InvokeAsync("EnviaSMSConcatenadoComAcento2N", New Object() {NumUsu, Senha, SeuNum1, SeuNum2, Serie, Celular, Mensagem}, Me.EnviaSMSConcatenadoComAcento2NOperationCompleted, userState)
        End Sub

        Private Sub OnEnviaSMSConcatenadoComAcento2NOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnviaSMSConcatenadoComAcento2NCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises EnviaSMSConcatenadoComAcento2NCompleted from the base completion values.
                RaiseEvent EnviaSMSConcatenadoComAcento2NCompleted(Me, New EnviaSMSConcatenadoComAcento2NCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The element names here are user, pwd, msgid, phone and msgtext, not NumUsu, Senha and
        ''' the rest. Renaming them to match the other methods would change the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/EnviaSMSAlt", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviaSMSAlt(ByVal user As String, ByVal pwd As String, ByVal msgid As String, ByVal phone As String, ByVal msgtext As String) As String
            ' The array mirrors EnviaSMS slot for slot. Only the parameter names differ, and with
            ' them the element names written.
            Dim results() As Object = Me.Invoke("EnviaSMSAlt", New Object() {user, pwd, msgid, phone, msgtext})
            ' Returns the String reply, or Nothing when the reply has no value.
            Return CType(results(0),String)
        End Function

        Public Overloads Sub EnviaSMSAltAsync(ByVal user As String, ByVal pwd As String, ByVal msgid As String, ByVal phone As String, ByVal msgtext As String)
            Me.EnviaSMSAltAsync(user, pwd, msgid, phone, msgtext, Nothing)
        End Sub

        Public Overloads Sub EnviaSMSAltAsync(ByVal user As String, ByVal pwd As String, ByVal msgid As String, ByVal phone As String, ByVal msgtext As String, ByVal userState As Object)
            If (Me.EnviaSMSAltOperationCompleted Is Nothing) Then
                Me.EnviaSMSAltOperationCompleted = AddressOf Me.OnEnviaSMSAltOperationCompleted
            End If
            ' Uses the lowercase parameter names in the same five positions as the blocking call.
            Me.InvokeAsync("EnviaSMSAlt", New Object() {user, pwd, msgid, phone, msgtext}, Me.EnviaSMSAltOperationCompleted, userState)
        End Sub

        Private Sub OnEnviaSMSAltOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnviaSMSAltCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises EnviaSMSAltCompleted with the base values passed through unchanged.
                RaiseEvent EnviaSMSAltCompleted(Me, New EnviaSMSAltCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Agendamento follows the same Kind rule as in EnviaSMS2SN: the Kind alone decides whether
        ''' an offset or Z is written.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/EnviaSMSAge", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviaSMSAge(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Celular As String, ByVal Mensagem As String, ByVal Agendamento As Date) As String
            ' Six values, with Agendamento last at index 5. Its Kind travels with the boxed Date.
            Dim results() As Object = Me.Invoke("EnviaSMSAge", New Object() {NumUsu, Senha, SeuNum, Celular, Mensagem, Agendamento})
            ' Returns the String reply unchanged.
            Return CType(results(0),String)
        End Function

        Public Overloads Sub EnviaSMSAgeAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Celular As String, ByVal Mensagem As String, ByVal Agendamento As Date)
            ' A scheduled call cannot omit Agendamento; this shorter overload omits only
            ' userState.
            Me.EnviaSMSAgeAsync(NumUsu, Senha, SeuNum, Celular, Mensagem, Agendamento, Nothing)
        End Sub

        Public Overloads Sub EnviaSMSAgeAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Celular As String, ByVal Mensagem As String, ByVal Agendamento As Date, ByVal userState As Object)
            If (Me.EnviaSMSAgeOperationCompleted Is Nothing) Then
                Me.EnviaSMSAgeOperationCompleted = AddressOf Me.OnEnviaSMSAgeOperationCompleted
            End If
            ' The Date is boxed now. Its value and Kind are fixed at this point, whatever the
            ' caller does with its variable afterwards.
            Me.InvokeAsync("EnviaSMSAge", New Object() {NumUsu, Senha, SeuNum, Celular, Mensagem, Agendamento}, Me.EnviaSMSAgeOperationCompleted, userState)
        End Sub

        Private Sub OnEnviaSMSAgeOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnviaSMSAgeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises EnviaSMSAgeCompleted from the base completion values.
                RaiseEvent EnviaSMSAgeCompleted(Me, New EnviaSMSAgeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Unlike the other scheduling calls, Agendamento is a String here. It is sent exactly as
        ''' given, with no date formatting or Kind handling. Eleven values go out, in parameter
        ''' order; swapping two of the Var arguments would go unnoticed at compile time.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/EnviaSMSTemplate", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviaSMSTemplate(ByVal NumUsu As String, ByVal Senha As String, ByVal Template As String, ByVal SeuNum As String, ByVal Celular As String, ByVal VarNome As String, ByVal Var1 As String, ByVal Var2 As String, ByVal Var3 As String, ByVal Var4 As String, ByVal Agendamento As String) As String
            ' Template sits at index 2, ahead of SeuNum at index 3. In the other send calls SeuNum
            ' follows Senha directly, so copying an array from them would put values in the wrong
            ' slots.
            Dim results() As Object = Me.Invoke("EnviaSMSTemplate", New Object() {NumUsu, Senha, Template, SeuNum, Celular, VarNome, Var1, Var2, Var3, Var4, Agendamento})
            ' Returns the String reply unchanged.
            Return CType(results(0),String)
        End Function

        Public Overloads Sub EnviaSMSTemplateAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal Template As String, ByVal SeuNum As String, ByVal Celular As String, ByVal VarNome As String, ByVal Var1 As String, ByVal Var2 As String, ByVal Var3 As String, ByVal Var4 As String, ByVal Agendamento As String)
            ' Forwards all eleven values in the same order and adds Nothing as userState.
            Me.EnviaSMSTemplateAsync(NumUsu, Senha, Template, SeuNum, Celular, VarNome, Var1, Var2, Var3, Var4, Agendamento, Nothing)
        End Sub

        Public Overloads Sub EnviaSMSTemplateAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal Template As String, ByVal SeuNum As String, ByVal Celular As String, ByVal VarNome As String, ByVal Var1 As String, ByVal Var2 As String, ByVal Var3 As String, ByVal Var4 As String, ByVal Agendamento As String, ByVal userState As Object)
            If (Me.EnviaSMSTemplateOperationCompleted Is Nothing) Then
                Me.EnviaSMSTemplateOperationCompleted = AddressOf Me.OnEnviaSMSTemplateOperationCompleted
            End If
            ' The eleven-value array must match the Invoke array above position for position.
            Me.InvokeAsync("EnviaSMSTemplate", New Object() {NumUsu, Senha, Template, SeuNum, Celular, VarNome, Var1, Var2, Var3, Var4, Agendamento}, Me.EnviaSMSTemplateOperationCompleted, userState)
        End Sub

        Private Sub OnEnviaSMSTemplateOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnviaSMSTemplateCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises EnviaSMSTemplateCompleted from the base completion values.
                RaiseEvent EnviaSMSTemplateCompleted(Me, New EnviaSMSTemplateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same parameters and the same Date Kind rule as EnviaSMSAge. Only the operation name and
        ''' SOAPAction differ.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/EnviaSMSAgeQuebra", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviaSMSAgeQuebra(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Celular As String, ByVal Mensagem As String, ByVal Agendamento As Date) As String
            ' Same six values as EnviaSMSAge. Only the operation name differs.
            Dim results() As Object = Me.Invoke("EnviaSMSAgeQuebra", New Object() {NumUsu, Senha, SeuNum, Celular, Mensagem, Agendamento})
            ' Returns the String reply, or Nothing when the reply has no value.
            Return CType(results(0),String)
        End Function

        Public Overloads Sub EnviaSMSAgeQuebraAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Celular As String, ByVal Mensagem As String, ByVal Agendamento As Date)
            Me.EnviaSMSAgeQuebraAsync(NumUsu, Senha, SeuNum, Celular, Mensagem, Agendamento, Nothing)
        End Sub

        Public Overloads Sub EnviaSMSAgeQuebraAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Celular As String, ByVal Mensagem As String, ByVal Agendamento As Date, ByVal userState As Object)
            If (Me.EnviaSMSAgeQuebraOperationCompleted Is Nothing) Then
                Me.EnviaSMSAgeQuebraOperationCompleted = AddressOf Me.OnEnviaSMSAgeQuebraOperationCompleted
            End If
            ' Mirrors the blocking call's array, with Agendamento last.
            Me.InvokeAsync("EnviaSMSAgeQuebra", New Object() {NumUsu, Senha, SeuNum, Celular, Mensagem, Agendamento}, Me.EnviaSMSAgeQuebraOperationCompleted, userState)
        End Sub

        Private Sub OnEnviaSMSAgeQuebraOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnviaSMSAgeQuebraCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises EnviaSMSAgeQuebraCompleted with the base values passed through unchanged.
                RaiseEvent EnviaSMSAgeQuebraCompleted(Me, New EnviaSMSAgeQuebraCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The DataSet is serialized together with its schema, so its table and column names travel
        ''' with the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/EnviaSMSDataSet", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviaSMSDataSet(ByVal NumUsu As String, ByVal Senha As String, ByVal DS As System.Data.DataSet) As String
            ' The array holds the DS reference itself, not a copy. A DataSet is a reference type,
            ' so the request and the caller share the same object.
            Dim results() As Object = Me.Invoke("EnviaSMSDataSet", New Object() {NumUsu, Senha, DS})
            ' Returns the String reply unchanged.
            Return CType(results(0),String)
        End Function

        Public Overloads Sub EnviaSMSDataSetAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal DS As System.Data.DataSet)
            Me.EnviaSMSDataSetAsync(NumUsu, Senha, DS, Nothing)
        End Sub

        Public Overloads Sub EnviaSMSDataSetAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal DS As System.Data.DataSet, ByVal userState As Object)
            If (Me.EnviaSMSDataSetOperationCompleted Is Nothing) Then
                Me.EnviaSMSDataSetOperationCompleted = AddressOf Me.OnEnviaSMSDataSetOperationCompleted
            End If
            ' Only the reference to DS is stored here. Changes the caller makes to that DataSet
            ' while the call is pending act on the same object the request uses.
            Me.InvokeAsync("EnviaSMSDataSet", New Object() {NumUsu, Senha, DS}, Me.EnviaSMSDataSetOperationCompleted, userState)
        End Sub

        Private Sub OnEnviaSMSDataSetOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnviaSMSDataSetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises EnviaSMSDataSetCompleted. The args carry the reply, not DS.
                RaiseEvent EnviaSMSDataSetCompleted(Me, New EnviaSMSDataSetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' StrXML is a String parameter, so its markup is escaped and sent as element text, not as
        ''' child XML nodes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/EnviaSMSXML", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviaSMSXML(ByVal NumUsu As String, ByVal Senha As String, ByVal StrXML As String) As String
            ' Three values. StrXML goes in as an ordinary String, like the account arguments.
            Dim results() As Object = Me.Invoke("EnviaSMSXML", New Object() {NumUsu, Senha, StrXML})
            ' Returns the String reply unchanged.
            Return CType(results(0),String)
        End Function

        Public Overloads Sub EnviaSMSXMLAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal StrXML As String)
            Me.EnviaSMSXMLAsync(NumUsu, Senha, StrXML, Nothing)
        End Sub

        Public Overloads Sub EnviaSMSXMLAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal StrXML As String, ByVal userState As Object)
            If (Me.EnviaSMSXMLOperationCompleted Is Nothing) Then
                Me.EnviaSMSXMLOperationCompleted = AddressOf Me.OnEnviaSMSXMLOperationCompleted
            End If
            ' Mirrors the blocking call's three-value array.
            Me.InvokeAsync("EnviaSMSXML", New Object() {NumUsu, Senha, StrXML}, Me.EnviaSMSXMLOperationCompleted, userState)
        End Sub

        Private Sub OnEnviaSMSXMLOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnviaSMSXMLCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises EnviaSMSXMLCompleted from the base completion values.
                RaiseEvent EnviaSMSXMLCompleted(Me, New EnviaSMSXMLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Takes no separate account arguments. The response comes back as an XmlNode rather than a
        ''' typed value, so callers must read its content themselves.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/EnviaSMSTIM", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviaSMSTIM(ByVal XMLString As String) As System.Xml.XmlNode
            ' A single-element array. XMLString is the only argument, and no account values are
            ' added here.
            Dim results() As Object = Me.Invoke("EnviaSMSTIM", New Object() {XMLString})
            ' CType accepts any XmlNode subtype the reply deserializes to, and gives Nothing when
            ' results(0) is Nothing.
            Return CType(results(0),System.Xml.XmlNode)
        End Function

        Public Overloads Sub EnviaSMSTIMAsync(ByVal XMLString As String)
            Me.EnviaSMSTIMAsync(XMLString, Nothing)
        End Sub

        Public Overloads Sub EnviaSMSTIMAsync(ByVal XMLString As String, ByVal userState As Object)
            If (Me.EnviaSMSTIMOperationCompleted Is Nothing) Then
                Me.EnviaSMSTIMOperationCompleted = AddressOf Me.OnEnviaSMSTIMOperationCompleted
            End If
            ' A one-value array, matching the blocking call.
            Me.InvokeAsync("EnviaSMSTIM", New Object() {XMLString}, Me.EnviaSMSTIMOperationCompleted, userState)
        End Sub

        Private Sub OnEnviaSMSTIMOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnviaSMSTIMCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises EnviaSMSTIMCompleted from the base completion values.
                RaiseEvent EnviaSMSTIMCompleted(Me, New EnviaSMSTIMCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Header and Data are plain strings, sent as given. Nothing here encodes or checks their
        ''' content.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/EnviaSMSOTA8Bit", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviaSMSOTA8Bit(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Celular As String, ByVal Header As String, ByVal Data As String) As String
            ' Six values. Header and Data sit at indexes 4 and 5, where Mensagem would sit in
            ' EnviaSMS.
            Dim results() As Object = Me.Invoke("EnviaSMSOTA8Bit", New Object() {NumUsu, Senha, SeuNum, Celular, Header, Data})
            ' Returns the String reply unchanged.
            Return CType(results(0),String)
        End Function

        Public Overloads Sub EnviaSMSOTA8BitAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Celular As String, ByVal Header As String, ByVal Data As String)
            Me.EnviaSMSOTA8BitAsync(NumUsu, Senha, SeuNum, Celular, Header, Data, Nothing)
        End Sub

        Public Overloads Sub EnviaSMSOTA8BitAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Celular As String, ByVal Header As String, ByVal Data As String, ByVal userState As Object)
            If (Me.EnviaSMSOTA8BitOperationCompleted Is Nothing) Then
                Me.EnviaSMSOTA8BitOperationCompleted = AddressOf Me.OnEnviaSMSOTA8BitOperationCompleted
            End If
            ' Mirrors the blocking call's array order.
            Me.InvokeAsync("EnviaSMSOTA8Bit", New Object() {NumUsu, Senha, SeuNum, Celular, Header, Data}, Me.EnviaSMSOTA8BitOperationCompleted, userState)
        End Sub

        Private Sub OnEnviaSMSOTA8BitOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnviaSMSOTA8BitCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises EnviaSMSOTA8BitCompleted from the base completion values.
                RaiseEvent EnviaSMSOTA8BitCompleted(Me, New EnviaSMSOTA8BitCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' ESM, DCS and Header are strings sent unchanged, in that order, before Mensagem.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/EnviaSMSESMDCS", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnviaSMSESMDCS(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Celular As String, ByVal ESM As String, ByVal DCS As String, ByVal Header As String, ByVal Mensagem As String) As String
            ' Eight values; only EnviaSMSTemplate sends more. Mensagem is last, at index 7.
            Dim results() As Object = Me.Invoke("EnviaSMSESMDCS", New Object() {NumUsu, Senha, SeuNum, Celular, ESM, DCS, Header, Mensagem})
            ' Returns the String reply, or Nothing when the reply has no value.
            Return CType(results(0),String)
        End Function

        Public Overloads Sub EnviaSMSESMDCSAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Celular As String, ByVal ESM As String, ByVal DCS As String, ByVal Header As String, ByVal Mensagem As String)
            Me.EnviaSMSESMDCSAsync(NumUsu, Senha, SeuNum, Celular, ESM, DCS, Header, Mensagem, Nothing)
        End Sub

        Public Overloads Sub EnviaSMSESMDCSAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal Celular As String, ByVal ESM As String, ByVal DCS As String, ByVal Header As String, ByVal Mensagem As String, ByVal userState As Object)
            If (Me.EnviaSMSESMDCSOperationCompleted Is Nothing) Then
                Me.EnviaSMSESMDCSOperationCompleted = AddressOf Me.OnEnviaSMSESMDCSOperationCompleted
            End If
            ' The eight values must stay in the same order as in the blocking call.
            Me.InvokeAsync("EnviaSMSESMDCS", New Object() {NumUsu, Senha, SeuNum, Celular, ESM, DCS, Header, Mensagem}, Me.EnviaSMSESMDCSOperationCompleted, userState)
        End Sub

        Private Sub OnEnviaSMSESMDCSOperationCompleted(ByVal arg As Object)
            If (Not (Me.EnviaSMSESMDCSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises EnviaSMSESMDCSCompleted from the base completion values.
                RaiseEvent EnviaSMSESMDCSCompleted(Me, New EnviaSMSESMDCSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' If the response carries no result element, results(0) is Nothing and this returns
        ''' Nothing. Check before reading tables.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/StatusSMS", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function StatusSMS(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String) As System.Data.DataSet
            ' Three values: account, password and SeuNum.
            Dim results() As Object = Me.Invoke("StatusSMS", New Object() {NumUsu, Senha, SeuNum})
            ' If results(0) holds an object that is not a DataSet, this throws
            ' InvalidCastException instead of returning Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub StatusSMSAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String)
            Me.StatusSMSAsync(NumUsu, Senha, SeuNum, Nothing)
        End Sub

        Public Overloads Sub StatusSMSAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal userState As Object)
            If (Me.StatusSMSOperationCompleted Is Nothing) Then
                Me.StatusSMSOperationCompleted = AddressOf Me.OnStatusSMSOperationCompleted
            End If
            ' Mirrors the blocking call's three values.
            Me.InvokeAsync("StatusSMS", New Object() {NumUsu, Senha, SeuNum}, Me.StatusSMSOperationCompleted, userState)
        End Sub

        Private Sub OnStatusSMSOperationCompleted(ByVal arg As Object)
            If (Not (Me.StatusSMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises StatusSMSCompleted. The DataSet-or-Nothing reply is inside the passed
                ' Results.
                RaiseEvent StatusSMSCompleted(Me, New StatusSMSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same return handling as StatusSMS. SeuNum1 must come before SeuNum2.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/StatusSMS2SN", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function StatusSMS2SN(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum1 As String, ByVal SeuNum2 As String) As System.Data.DataSet
            ' Four values, with SeuNum1 at index 2 and SeuNum2 at index 3.
            Dim results() As Object = Me.Invoke("StatusSMS2SN", New Object() {NumUsu, Senha, SeuNum1, SeuNum2})
            ' Returns the DataSet or Nothing, by the same cast rule as StatusSMS.
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub StatusSMS2SNAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum1 As String, ByVal SeuNum2 As String)
            Me.StatusSMS2SNAsync(NumUsu, Senha, SeuNum1, SeuNum2, Nothing)
        End Sub

        Public Overloads Sub StatusSMS2SNAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum1 As String, ByVal SeuNum2 As String, ByVal userState As Object)
            If (Me.StatusSMS2SNOperationCompleted Is Nothing) Then
                Me.StatusSMS2SNOperationCompleted = AddressOf Me.OnStatusSMS2SNOperationCompleted
            End If
            ' Mirrors the blocking call's four values.
            Me.InvokeAsync("StatusSMS2SN", New Object() {NumUsu, Senha, SeuNum1, SeuNum2}, Me.StatusSMS2SNOperationCompleted, userState)
        End Sub

        Private Sub OnStatusSMS2SNOperationCompleted(ByVal arg As Object)
            If (Not (Me.StatusSMS2SNCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises StatusSMS2SNCompleted from the base completion values.
                RaiseEvent StatusSMS2SNCompleted(Me, New StatusSMS2SNCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The returned DataSet is a new object built from the response. DS is only read for the
        ''' request and is not updated.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/StatusSMSDataSet", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function StatusSMSDataSet(ByVal NumUsu As String, ByVal Senha As String, ByVal DS As System.Data.DataSet) As System.Data.DataSet
            ' Three values. DS is passed by reference into the array and written into the request.
            Dim results() As Object = Me.Invoke("StatusSMSDataSet", New Object() {NumUsu, Senha, DS})
            ' Returns a DataSet or Nothing, not DS itself.
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub StatusSMSDataSetAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal DS As System.Data.DataSet)
            Me.StatusSMSDataSetAsync(NumUsu, Senha, DS, Nothing)
        End Sub

        Public Overloads Sub StatusSMSDataSetAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal DS As System.Data.DataSet, ByVal userState As Object)
            If (Me.StatusSMSDataSetOperationCompleted Is Nothing) Then
                Me.StatusSMSDataSetOperationCompleted = AddressOf Me.OnStatusSMSDataSetOperationCompleted
            End If
            ' Stores the DS reference, as in the blocking call.
            Me.InvokeAsync("StatusSMSDataSet", New Object() {NumUsu, Senha, DS}, Me.StatusSMSDataSetOperationCompleted, userState)
        End Sub

        Private Sub OnStatusSMSDataSetOperationCompleted(ByVal arg As Object)
            If (Not (Me.StatusSMSDataSetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises StatusSMSDataSetCompleted from the base completion values.
                RaiseEvent StatusSMSDataSetCompleted(Me, New StatusSMSDataSetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' DataIni is sent before DataFim, each by the Date Kind rule. Nothing here checks that
        ''' DataIni is not after DataFim.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/BuscaSMS", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscaSMS(ByVal NumUsu As String, ByVal Senha As String, ByVal DataIni As Date, ByVal DataFim As Date) As System.Data.DataSet
            ' Worked Kind case: a DataIni taken from Date.Now is Local and goes out with this
            ' machine's offset. A DataFim built with New Date(year, month, day) is Unspecified and
            ' goes out with no suffix. The two ends of one range can then be read against
            ' different zones.
            Dim results() As Object = Me.Invoke("BuscaSMS", New Object() {NumUsu, Senha, DataIni, DataFim})
            ' Returns a DataSet or Nothing. A wrong-typed result throws InvalidCastException.
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub BuscaSMSAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal DataIni As Date, ByVal DataFim As Date)
            Me.BuscaSMSAsync(NumUsu, Senha, DataIni, DataFim, Nothing)
        End Sub

        Public Overloads Sub BuscaSMSAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal DataIni As Date, ByVal DataFim As Date, ByVal userState As Object)
            If (Me.BuscaSMSOperationCompleted Is Nothing) Then
                Me.BuscaSMSOperationCompleted = AddressOf Me.OnBuscaSMSOperationCompleted
            End If
            ' Both Dates are boxed now, each keeping its own Kind.
            Me.InvokeAsync("BuscaSMS", New Object() {NumUsu, Senha, DataIni, DataFim}, Me.BuscaSMSOperationCompleted, userState)
        End Sub

        Private Sub OnBuscaSMSOperationCompleted(ByVal arg As Object)
            If (Not (Me.BuscaSMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises BuscaSMSCompleted from the base completion values.
                RaiseEvent BuscaSMSCompleted(Me, New BuscaSMSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same argument order and Date handling as BuscaSMS.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/BuscaSMSMO", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscaSMSMO(ByVal NumUsu As String, ByVal Senha As String, ByVal DataIni As Date, ByVal DataFim As Date) As System.Data.DataSet
            ' The same four-value layout as BuscaSMS. Only the operation name differs.
            Dim results() As Object = Me.Invoke("BuscaSMSMO", New Object() {NumUsu, Senha, DataIni, DataFim})
            ' Returns a DataSet or Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub BuscaSMSMOAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal DataIni As Date, ByVal DataFim As Date)
            Me.BuscaSMSMOAsync(NumUsu, Senha, DataIni, DataFim, Nothing)
        End Sub

        Public Overloads Sub BuscaSMSMOAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal DataIni As Date, ByVal DataFim As Date, ByVal userState As Object)
            If (Me.BuscaSMSMOOperationCompleted Is Nothing) Then
                Me.BuscaSMSMOOperationCompleted = AddressOf Me.OnBuscaSMSMOOperationCompleted
            End If
            ' Mirrors the blocking call's four values.
            Me.InvokeAsync("BuscaSMSMO", New Object() {NumUsu, Senha, DataIni, DataFim}, Me.BuscaSMSMOOperationCompleted, userState)
        End Sub

        Private Sub OnBuscaSMSMOOperationCompleted(ByVal arg As Object)
            If (Not (Me.BuscaSMSMOCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises BuscaSMSMOCompleted from the base completion values.
                RaiseEvent BuscaSMSMOCompleted(Me, New BuscaSMSMOCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Returns a DataSet, which may be Nothing, as with StatusSMS.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/BuscaSMSAgenda", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscaSMSAgenda(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String) As System.Data.DataSet
            ' Three values: account, password and SeuNum.
            Dim results() As Object = Me.Invoke("BuscaSMSAgenda", New Object() {NumUsu, Senha, SeuNum})
            ' Returns a DataSet or Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub BuscaSMSAgendaAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String)
            Me.BuscaSMSAgendaAsync(NumUsu, Senha, SeuNum, Nothing)
        End Sub

        Public Overloads Sub BuscaSMSAgendaAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal SeuNum As String, ByVal userState As Object)
            If (Me.BuscaSMSAgendaOperationCompleted Is Nothing) Then
                Me.BuscaSMSAgendaOperationCompleted = AddressOf Me.OnBuscaSMSAgendaOperationCompleted
            End If
            ' Mirrors the blocking call's three values.
            Me.InvokeAsync("BuscaSMSAgenda", New Object() {NumUsu, Senha, SeuNum}, Me.BuscaSMSAgendaOperationCompleted, userState)
        End Sub

        Private Sub OnBuscaSMSAgendaOperationCompleted(ByVal arg As Object)
            If (Not (Me.BuscaSMSAgendaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises BuscaSMSAgendaCompleted from the base completion values.
                RaiseEvent BuscaSMSAgendaCompleted(Me, New BuscaSMSAgendaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The request DataSet and the returned one are separate objects, as in StatusSMSDataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/BuscaSMSAgendaDataSet", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BuscaSMSAgendaDataSet(ByVal NumUsu As String, ByVal Senha As String, ByVal DS As System.Data.DataSet) As System.Data.DataSet
            ' Three values, with the DS reference at index 2.
            Dim results() As Object = Me.Invoke("BuscaSMSAgendaDataSet", New Object() {NumUsu, Senha, DS})
            ' Returns a DataSet or Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub BuscaSMSAgendaDataSetAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal DS As System.Data.DataSet)
            Me.BuscaSMSAgendaDataSetAsync(NumUsu, Senha, DS, Nothing)
        End Sub

        Public Overloads Sub BuscaSMSAgendaDataSetAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal DS As System.Data.DataSet, ByVal userState As Object)
            If (Me.BuscaSMSAgendaDataSetOperationCompleted Is Nothing) Then
                Me.BuscaSMSAgendaDataSetOperationCompleted = AddressOf Me.OnBuscaSMSAgendaDataSetOperationCompleted
            End If
            ' Stores the DS reference, as in the blocking call.
            Me.InvokeAsync("BuscaSMSAgendaDataSet", New Object() {NumUsu, Senha, DS}, Me.BuscaSMSAgendaDataSetOperationCompleted, userState)
        End Sub

        Private Sub OnBuscaSMSAgendaDataSetOperationCompleted(ByVal arg As Object)
            If (Not (Me.BuscaSMSAgendaDataSetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises BuscaSMSAgendaDataSetCompleted from the base completion values.
                RaiseEvent BuscaSMSAgendaDataSetCompleted(Me, New BuscaSMSAgendaDataSetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Agendamento comes before SeuNum here, the reverse of the send methods, and the array
        ''' keeps that order. The Date is written by the same Kind rule as EnviaSMSAge.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/DelSMSAgenda", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DelSMSAgenda(ByVal NumUsu As String, ByVal Senha As String, ByVal Agendamento As Date, ByVal SeuNum As String) As String
            ' Four values, with the Date at index 2 and SeuNum at index 3.
            Dim results() As Object = Me.Invoke("DelSMSAgenda", New Object() {NumUsu, Senha, Agendamento, SeuNum})
            ' Returns the String reply, or Nothing when the reply has no value.
            Return CType(results(0),String)
        End Function

        Public Overloads Sub DelSMSAgendaAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal Agendamento As Date, ByVal SeuNum As String)
            Me.DelSMSAgendaAsync(NumUsu, Senha, Agendamento, SeuNum, Nothing)
        End Sub

        Public Overloads Sub DelSMSAgendaAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal Agendamento As Date, ByVal SeuNum As String, ByVal userState As Object)
            If (Me.DelSMSAgendaOperationCompleted Is Nothing) Then
                Me.DelSMSAgendaOperationCompleted = AddressOf Me.OnDelSMSAgendaOperationCompleted
            End If
            ' Keeps the same Date-before-SeuNum order as the blocking call.
            Me.InvokeAsync("DelSMSAgenda", New Object() {NumUsu, Senha, Agendamento, SeuNum}, Me.DelSMSAgendaOperationCompleted, userState)
        End Sub

        Private Sub OnDelSMSAgendaOperationCompleted(ByVal arg As Object)
            If (Not (Me.DelSMSAgendaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises DelSMSAgendaCompleted from the base completion values.
                RaiseEvent DelSMSAgendaCompleted(Me, New DelSMSAgendaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' IdLote is a String, so its format is not checked before sending.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/DelSMSAgendaIdLote", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DelSMSAgendaIdLote(ByVal NumUsu As String, ByVal Senha As String, ByVal IdLote As String) As String
            ' Three values, with IdLote at index 2.
            Dim results() As Object = Me.Invoke("DelSMSAgendaIdLote", New Object() {NumUsu, Senha, IdLote})
            ' Returns the String reply unchanged.
            Return CType(results(0),String)
        End Function

        Public Overloads Sub DelSMSAgendaIdLoteAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal IdLote As String)
            Me.DelSMSAgendaIdLoteAsync(NumUsu, Senha, IdLote, Nothing)
        End Sub

        Public Overloads Sub DelSMSAgendaIdLoteAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal IdLote As String, ByVal userState As Object)
            If (Me.DelSMSAgendaIdLoteOperationCompleted Is Nothing) Then
                Me.DelSMSAgendaIdLoteOperationCompleted = AddressOf Me.OnDelSMSAgendaIdLoteOperationCompleted
            End If
            ' Mirrors the blocking call's three values.
            Me.InvokeAsync("DelSMSAgendaIdLote", New Object() {NumUsu, Senha, IdLote}, Me.DelSMSAgendaIdLoteOperationCompleted, userState)
        End Sub

        Private Sub OnDelSMSAgendaIdLoteOperationCompleted(ByVal arg As Object)
            If (Not (Me.DelSMSAgendaIdLoteCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises DelSMSAgendaIdLoteCompleted from the base completion values.
                RaiseEvent DelSMSAgendaIdLoteCompleted(Me, New DelSMSAgendaIdLoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' A fault throws instead of returning False, so False reflects only the service's own
        ''' answer.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/AlteraSenha", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AlteraSenha(ByVal NumUsu As String, ByVal SenhaAntiga As String, ByVal SenhaNova As String) As Boolean
            ' SenhaAntiga and SenhaNova are written as plain element text in the request body.
            ' Whether the connection encrypts them depends only on the scheme in Url.
            Dim results() As Object = Me.Invoke("AlteraSenha", New Object() {NumUsu, SenhaAntiga, SenhaNova})
            ' If results(0) were Nothing, CType would give False rather than throw. A reply
            ' carrying no value would then read the same as a False answer.
            Return CType(results(0),Boolean)
        End Function

        Public Overloads Sub AlteraSenhaAsync(ByVal NumUsu As String, ByVal SenhaAntiga As String, ByVal SenhaNova As String)
            Me.AlteraSenhaAsync(NumUsu, SenhaAntiga, SenhaNova, Nothing)
        End Sub

        Public Overloads Sub AlteraSenhaAsync(ByVal NumUsu As String, ByVal SenhaAntiga As String, ByVal SenhaNova As String, ByVal userState As Object)
            If (Me.AlteraSenhaOperationCompleted Is Nothing) Then
                Me.AlteraSenhaOperationCompleted = AddressOf Me.OnAlteraSenhaOperationCompleted
            End If
            ' Mirrors the blocking call's three values.
            Me.InvokeAsync("AlteraSenha", New Object() {NumUsu, SenhaAntiga, SenhaNova}, Me.AlteraSenhaOperationCompleted, userState)
        End Sub

        Private Sub OnAlteraSenhaOperationCompleted(ByVal arg As Object)
            If (Not (Me.AlteraSenhaCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises AlteraSenhaCompleted from the base completion values.
                RaiseEvent AlteraSenhaCompleted(Me, New AlteraSenhaCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends only the account arguments. The result is a DataSet that may be Nothing.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/VerBL", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerBL(ByVal NumUsu As String, ByVal Senha As String) As System.Data.DataSet
            ' Two values, account and password only.
            Dim results() As Object = Me.Invoke("VerBL", New Object() {NumUsu, Senha})
            ' Returns a DataSet or Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function

        Public Overloads Sub VerBLAsync(ByVal NumUsu As String, ByVal Senha As String)
            Me.VerBLAsync(NumUsu, Senha, Nothing)
        End Sub

        Public Overloads Sub VerBLAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal userState As Object)
            If (Me.VerBLOperationCompleted Is Nothing) Then
                Me.VerBLOperationCompleted = AddressOf Me.OnVerBLOperationCompleted
            End If
            ' Mirrors the blocking call's two values.
            Me.InvokeAsync("VerBL", New Object() {NumUsu, Senha}, Me.VerBLOperationCompleted, userState)
        End Sub

        Private Sub OnVerBLOperationCompleted(ByVal arg As Object)
            If (Not (Me.VerBLCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises VerBLCompleted from the base completion values.
                RaiseEvent VerBLCompleted(Me, New VerBLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The Integer result comes straight from the response. A value that does not fit in 32
        ''' bits fails during deserialization rather than wrapping.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/InsBL", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function InsBL(ByVal NumUsu As String, ByVal Senha As String, ByVal Celular As String) As Integer
            ' Three values, with Celular at index 2.
            Dim results() As Object = Me.Invoke("InsBL", New Object() {NumUsu, Senha, Celular})
            ' If results(0) were Nothing, CType would give 0 rather than throw. A reply carrying
            ' no value would then look like a real 0.
            Return CType(results(0),Integer)
        End Function

        Public Overloads Sub InsBLAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal Celular As String)
            Me.InsBLAsync(NumUsu, Senha, Celular, Nothing)
        End Sub

        Public Overloads Sub InsBLAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal Celular As String, ByVal userState As Object)
            If (Me.InsBLOperationCompleted Is Nothing) Then
                Me.InsBLOperationCompleted = AddressOf Me.OnInsBLOperationCompleted
            End If
            ' Mirrors the blocking call's three values.
            Me.InvokeAsync("InsBL", New Object() {NumUsu, Senha, Celular}, Me.InsBLOperationCompleted, userState)
        End Sub

        Private Sub OnInsBLOperationCompleted(ByVal arg As Object)
            If (Not (Me.InsBLCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises InsBLCompleted from the base completion values.
                RaiseEvent InsBLCompleted(Me, New InsBLCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same Integer handling as InsBL.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/VerCredito", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerCredito(ByVal NumUsu As String, ByVal Senha As String) As Integer
            ' Two values, account and password only.
            Dim results() As Object = Me.Invoke("VerCredito", New Object() {NumUsu, Senha})
            ' The same conversion as InsBL: a Nothing element would become 0.
            Return CType(results(0),Integer)
        End Function

        Public Overloads Sub VerCreditoAsync(ByVal NumUsu As String, ByVal Senha As String)
            Me.VerCreditoAsync(NumUsu, Senha, Nothing)
        End Sub

        Public Overloads Sub VerCreditoAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal userState As Object)
            If (Me.VerCreditoOperationCompleted Is Nothing) Then
                Me.VerCreditoOperationCompleted = AddressOf Me.OnVerCreditoOperationCompleted
            End If
            ' Mirrors the blocking call's two values.
            Me.InvokeAsync("VerCredito", New Object() {NumUsu, Senha}, Me.VerCreditoOperationCompleted, userState)
        End Sub

        Private Sub OnVerCreditoOperationCompleted(ByVal arg As Object)
            If (Not (Me.VerCreditoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises VerCreditoCompleted from the base completion values.
                RaiseEvent VerCreditoCompleted(Me, New VerCreditoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The returned Date takes its Kind from the response text. An offset gives a Local value
        ''' converted to this machine's zone, a Z gives Utc, and no suffix gives Unspecified.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/VerValidade", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function VerValidade(ByVal NumUsu As String, ByVal Senha As String) As Date
            ' Two values, account and password only.
            Dim results() As Object = Me.Invoke("VerValidade", New Object() {NumUsu, Senha})
            ' If results(0) were Nothing, CType would give Date.MinValue with Kind Unspecified
            ' instead of throwing.
            Return CType(results(0),Date)
        End Function

        Public Overloads Sub VerValidadeAsync(ByVal NumUsu As String, ByVal Senha As String)
            Me.VerValidadeAsync(NumUsu, Senha, Nothing)
        End Sub

        Public Overloads Sub VerValidadeAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal userState As Object)
            If (Me.VerValidadeOperationCompleted Is Nothing) Then
                Me.VerValidadeOperationCompleted = AddressOf Me.OnVerValidadeOperationCompleted
            End If
            ' Mirrors the blocking call's two values.
            Me.InvokeAsync("VerValidade", New Object() {NumUsu, Senha}, Me.VerValidadeOperationCompleted, userState)
        End Sub

        Private Sub OnVerValidadeOperationCompleted(ByVal arg As Object)
            If (Not (Me.VerValidadeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises VerValidadeCompleted from the base completion values.
                RaiseEvent VerValidadeCompleted(Me, New VerValidadeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends only the account arguments and returns the service's String unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/ResetaStatusLido", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function ResetaStatusLido(ByVal NumUsu As String, ByVal Senha As String) As String
            ' Two values, account and password only.
            Dim results() As Object = Me.Invoke("ResetaStatusLido", New Object() {NumUsu, Senha})
            ' Returns the String reply, or Nothing when the reply has no value.
            Return CType(results(0), String)
        End Function

        Public Overloads Sub ResetaStatusLidoAsync(ByVal NumUsu As String, ByVal Senha As String)
            Me.ResetaStatusLidoAsync(NumUsu, Senha, Nothing)
        End Sub

        Public Overloads Sub ResetaStatusLidoAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal userState As Object)
            If (Me.ResetaStatusLidoOperationCompleted Is Nothing) Then
                Me.ResetaStatusLidoOperationCompleted = AddressOf Me.OnResetaStatusLidoOperationCompleted
            End If
            ' Mirrors the blocking call's two values.
            Me.InvokeAsync("ResetaStatusLido", New Object() {NumUsu, Senha}, Me.ResetaStatusLidoOperationCompleted, userState)
        End Sub

        Private Sub OnResetaStatusLidoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ResetaStatusLidoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises ResetaStatusLidoCompleted from the base completion values.
                RaiseEvent ResetaStatusLidoCompleted(Me, New ResetaStatusLidoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same shape as ResetaStatusLido.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/ResetaMOLido", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function ResetaMOLido(ByVal NumUsu As String, ByVal Senha As String) As String
            ' The same two-value array as ResetaStatusLido. Only the operation name differs.
            Dim results() As Object = Me.Invoke("ResetaMOLido", New Object() {NumUsu, Senha})
            ' Returns the String reply unchanged.
            Return CType(results(0), String)
        End Function

        Public Overloads Sub ResetaMOLidoAsync(ByVal NumUsu As String, ByVal Senha As String)
            Me.ResetaMOLidoAsync(NumUsu, Senha, Nothing)
        End Sub

        Public Overloads Sub ResetaMOLidoAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal userState As Object)
            If (Me.ResetaMOLidoOperationCompleted Is Nothing) Then
                Me.ResetaMOLidoOperationCompleted = AddressOf Me.OnResetaMOLidoOperationCompleted
            End If
            ' Mirrors the blocking call's two values.
            Me.InvokeAsync("ResetaMOLido", New Object() {NumUsu, Senha}, Me.ResetaMOLidoOperationCompleted, userState)
        End Sub

        Private Sub OnResetaMOLidoOperationCompleted(ByVal arg As Object)
            If (Not (Me.ResetaMOLidoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises ResetaMOLidoCompleted from the base completion values.
                RaiseEvent ResetaMOLidoCompleted(Me, New ResetaMOLidoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Sends only the account arguments. The result may be Nothing, as with StatusSMS.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/StatusSMSNaoLido", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function StatusSMSNaoLido(ByVal NumUsu As String, ByVal Senha As String) As System.Data.DataSet
            ' Two values, account and password only.
            Dim results() As Object = Me.Invoke("StatusSMSNaoLido", New Object() {NumUsu, Senha})
            ' Returns a DataSet or Nothing. A wrong-typed result throws InvalidCastException.
            Return CType(results(0), System.Data.DataSet)
        End Function

        Public Overloads Sub StatusSMSNaoLidoAsync(ByVal NumUsu As String, ByVal Senha As String)
            Me.StatusSMSNaoLidoAsync(NumUsu, Senha, Nothing)
        End Sub

        Public Overloads Sub StatusSMSNaoLidoAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal userState As Object)
            If (Me.StatusSMSNaoLidoOperationCompleted Is Nothing) Then
                Me.StatusSMSNaoLidoOperationCompleted = AddressOf Me.OnStatusSMSNaoLidoOperationCompleted
            End If
            ' Mirrors the blocking call's two values.
            Me.InvokeAsync("StatusSMSNaoLido", New Object() {NumUsu, Senha}, Me.StatusSMSNaoLidoOperationCompleted, userState)
        End Sub

        Private Sub OnStatusSMSNaoLidoOperationCompleted(ByVal arg As Object)
            If (Not (Me.StatusSMSNaoLidoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises StatusSMSNaoLidoCompleted from the base completion values.
                RaiseEvent StatusSMSNaoLidoCompleted(Me, New StatusSMSNaoLidoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Same shape as StatusSMSNaoLido.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/BuscaSMSMONaoLido", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function BuscaSMSMONaoLido(ByVal NumUsu As String, ByVal Senha As String) As System.Data.DataSet
            ' The same two-value array as StatusSMSNaoLido. Only the operation name differs.
            Dim results() As Object = Me.Invoke("BuscaSMSMONaoLido", New Object() {NumUsu, Senha})
            ' Returns a DataSet or Nothing.
            Return CType(results(0), System.Data.DataSet)
        End Function

        Public Overloads Sub BuscaSMSMONaoLidoAsync(ByVal NumUsu As String, ByVal Senha As String)
            Me.BuscaSMSMONaoLidoAsync(NumUsu, Senha, Nothing)
        End Sub

        Public Overloads Sub BuscaSMSMONaoLidoAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal userState As Object)
            If (Me.BuscaSMSMONaoLidoOperationCompleted Is Nothing) Then
                Me.BuscaSMSMONaoLidoOperationCompleted = AddressOf Me.OnBuscaSMSMONaoLidoOperationCompleted
            End If
            ' Mirrors the blocking call's two values.
            Me.InvokeAsync("BuscaSMSMONaoLido", New Object() {NumUsu, Senha}, Me.BuscaSMSMONaoLidoOperationCompleted, userState)
        End Sub

        Private Sub OnBuscaSMSMONaoLidoOperationCompleted(ByVal arg As Object)
            If (Not (Me.BuscaSMSMONaoLidoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises BuscaSMSMONaoLidoCompleted from the base completion values.
                RaiseEvent BuscaSMSMONaoLidoCompleted(Me, New BuscaSMSMONaoLidoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Quant is sent as an xsd:int without any range check. The answer is deserialized into
        ''' MONLIDOQUANT.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("https://www.twwwireless.com.br/reluzcap/wsreluzcap/BuscaSMSMONaoLidoQuant", RequestNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", ResponseNamespace:="https://www.twwwireless.com.br/reluzcap/wsreluzcap", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>
        Public Function BuscaSMSMONaoLidoQuant(ByVal NumUsu As String, ByVal Senha As String, ByVal Quant As Integer) As MONLIDOQUANT
            ' Three values, with Quant boxed as an Integer at index 2.
            Dim results() As Object = Me.Invoke("BuscaSMSMONaoLidoQuant", New Object() {NumUsu, Senha, Quant})
            ' With Option Strict Off, CType performs the conversion at run time. A mismatched type
            ' fails here with InvalidCastException.
            Return CType(results(0), MONLIDOQUANT)
        End Function

        Public Overloads Sub BuscaSMSMONaoLidoQuantAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal Quant As Integer)
            ' Quant has no default; only userState is filled in, with Nothing.
            Me.BuscaSMSMONaoLidoQuantAsync(NumUsu, Senha, Quant, Nothing)
        End Sub

        Public Overloads Sub BuscaSMSMONaoLidoQuantAsync(ByVal NumUsu As String, ByVal Senha As String, ByVal Quant As Integer, ByVal userState As Object)
            If (Me.BuscaSMSMONaoLidoQuantOperationCompleted Is Nothing) Then
                Me.BuscaSMSMONaoLidoQuantOperationCompleted = AddressOf Me.OnBuscaSMSMONaoLidoQuantOperationCompleted
            End If
            ' Quant is boxed now, so later changes to the caller's variable do not reach this
            ' call.
            Me.InvokeAsync("BuscaSMSMONaoLidoQuant", New Object() {NumUsu, Senha, Quant}, Me.BuscaSMSMONaoLidoQuantOperationCompleted, userState)
        End Sub

        Private Sub OnBuscaSMSMONaoLidoQuantOperationCompleted(ByVal arg As Object)
            If (Not (Me.BuscaSMSMONaoLidoQuantCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg, System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Raises BuscaSMSMONaoLidoQuantCompleted from the base completion values.
                RaiseEvent BuscaSMSMONaoLidoQuantCompleted(Me, New BuscaSMSMONaoLidoQuantCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' The base CancelAsync is protected; this public wrapper exposes it. Only a call started
        ''' with the same non-Nothing userState can be targeted, and that call's Completed event
        ''' still fires, with Cancelled set.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Cancels only the pending call keyed by this userState. Other calls pending on the
            ' same instance are left alone, and each needs its own CancelAsync.
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Only the constructor and the Url setter call this, and its answer affects only the
        ''' credentials logic. Worked cases: host localhost on port 8080 gives True. Host LOCALHOST
        ''' on port 5000 also gives True, because the compare ignores case. Host localhost on port
        ''' 80 gives False, and so does a numeric loopback address on port 8080, because only the
        ''' literal host name matches.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing returns False before any Uri is built.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' A missing address counts as not local. In the Url setter this makes the first
                ' test False, so going from no address to any address never changes credentials.
                Return false
            End If
            ' Throws UriFormatException for a relative or malformed address. The exception then
            ' surfaces from the constructor or from the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Port is the written port, or the scheme default when none is written: 80 for http
            ' and 443 for https. Both are below 1024, so an address without an explicit port never
            ' counts as local.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' Reached only when both tests pass. Port 1024 itself qualifies because the test
                ' is greater-or-equal.
                Return true
            End If
            ' Any other host, or a port below 1024, counts as remote.
            Return false
        End Function
    End Class

End Namespace
