' Client proxy that sends XML strings to a remote SOAP service and returns the XML string that
' comes back. It supports eight operations, and each one follows the same pattern. A synchronous
' function goes through the base class Invoke. Two Async overloads go through InvokeAsync with a
' callback that is created once per operation. A private completion handler turns the base
' InvokeCompletedEventArgs into the operation's own event arguments and raises the matching event.
' The endpoint comes from application settings. A flag shared by the constructor, Url and
' UseDefaultCredentials decides whether default Windows credentials stay on when the URL moves
' away from a local development host.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WsIssNetOnLine
	
	''' <summary>
	''' The binding name and namespace are what the SOAP serializer uses to match this proxy to the
	''' service description, so changing them changes the wire format. DebuggerStepThrough makes the
	''' debugger step over these members.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Web.Services.WebServiceBindingAttribute(Name:="ServicosSoap", [Namespace]:="http://www.issnetonline.com.br/webservice/nfd")>  _
	Public Class Servicos
		Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
		
		''' <summary>
		''' Each of these callbacks stays Nothing until the first Async call of its operation, and
		''' is then cached and reused by later calls.
		''' </summary>
		Private RecepcionarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
		
		Private ConsultaSituacaoLoteRPSOperationCompleted As System.Threading.SendOrPostCallback
		
		Private ConsultarSituacaoLoteRPSOperationCompleted As System.Threading.SendOrPostCallback
		
		Private ConsultaNFSePorRPSOperationCompleted As System.Threading.SendOrPostCallback
		
		Private ConsultarNFSePorRPSOperationCompleted As System.Threading.SendOrPostCallback
		
		Private ConsultarLoteRpsOperationCompleted As System.Threading.SendOrPostCallback
		
		Private ConsultarNfseOperationCompleted As System.Threading.SendOrPostCallback
		
		Private CancelarNfseOperationCompleted As System.Threading.SendOrPostCallback
		
		''' <summary>
		''' True once credentials have been chosen on purpose, either by the UseDefaultCredentials
		''' setter or by the constructor for a non-local URL. While it is False, the Url setter may
		''' switch default credentials off.
		''' </summary>
		Private useDefaultCredentialsSetExplicitly As Boolean
		
		Public Sub New()
			MyBase.New
			' The default endpoint is read from the generated settings class. Callers can override
			' it by setting Url after construction.
			Me.Url = My.MySettings.Default.UAU_Fiscal_WsIssNetOnLine_Servicos
			' A URL such as localhost on port 8080 counts as local. In that case default
			' credentials are turned on without marking them explicit, so a later move to a remote
			' Url can undo them.
			If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
				Me.UseDefaultCredentials = true
				Me.useDefaultCredentialsSetExplicitly = false
			Else
				Me.useDefaultCredentialsSetExplicitly = true
			End If
		End Sub
		
		''' <summary>
		''' Shadows the base Url so that changing the endpoint can also adjust the credential flag
		''' logic below.
		''' </summary>
		Public Shadows Property Url() As String
			Get
				Return MyBase.Url
			End Get
			Set
				' All three conditions are needed. For example, if the constructor saw localhost
				' on port 8080 and the caller then sets a remote host, default credentials are
				' dropped. If the caller had already set UseDefaultCredentials, their choice is
				' kept.
				If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
							AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
							AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
					MyBase.UseDefaultCredentials = false
				End If
				' The base Url is assigned last, because the check above compares the old value in
				' MyBase.Url with the new one.
				MyBase.Url = value
			End Set
		End Property
		
		''' <summary>
		''' Any assignment through this property, even False, marks the choice as explicit, so the
		''' Url setter will no longer override it.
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
		
		''' <summary>
		''' Each event gets a compiler-generated backing field named after it plus "Event". The
		''' completion handlers test that field to skip work when no handler is attached.
		''' </summary>
		Public Event RecepcionarLoteRpsCompleted As RecepcionarLoteRpsCompletedEventHandler
		
		Public Event ConsultaSituacaoLoteRPSCompleted As ConsultaSituacaoLoteRPSCompletedEventHandler
		
		Public Event ConsultarSituacaoLoteRPSCompleted As ConsultarSituacaoLoteRPSCompletedEventHandler
		
		Public Event ConsultaNFSePorRPSCompleted As ConsultaNFSePorRPSCompletedEventHandler
		
		Public Event ConsultarNFSePorRPSCompleted As ConsultarNFSePorRPSCompletedEventHandler
		
		Public Event ConsultarLoteRpsCompleted As ConsultarLoteRpsCompletedEventHandler
		
		Public Event ConsultarNfseCompleted As ConsultarNfseCompletedEventHandler
		
		Public Event CancelarNfseCompleted As CancelarNfseCompletedEventHandler
		
		''' <summary>
		''' Document/literal with Wrapped parameters means the single xml argument travels as a
		''' child element named xml inside an element named after the operation. The string is sent
		''' as escaped element text, not as embedded markup, and the first value is the SOAP action
		''' header.
		''' </summary>
		<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.issnetonline.com.br/webservice/nfd/RecepcionarLoteRps", RequestNamespace:="http://www.issnetonline.com.br/webservice/nfd", ResponseNamespace:="http://www.issnetonline.com.br/webservice/nfd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
		Public Function RecepcionarLoteRps(ByVal xml As String) As String
			' Invoke finds the method by this name string, so it must match the function name. The
			' reply's single return value arrives as element 0 and is converted to String, with
			' Option Strict Off allowing the late conversion.
			Dim results() As Object = Me.Invoke("RecepcionarLoteRps", New Object() {xml})
			Return CType(results(0),String)
		End Function
		
		''' <summary>
		''' Passes Nothing as userState, so the completion event carries no caller-supplied
		''' correlation value.
		''' </summary>
		Public Overloads Sub RecepcionarLoteRpsAsync(ByVal xml As String)
			Me.RecepcionarLoteRpsAsync(xml, Nothing)
		End Sub
		
		Public Overloads Sub RecepcionarLoteRpsAsync(ByVal xml As String, ByVal userState As Object)
			' The delegate is created only on first use. Later calls reuse the cached callback
			' instead of building a new one each time.
			If (Me.RecepcionarLoteRpsOperationCompleted Is Nothing) Then
				Me.RecepcionarLoteRpsOperationCompleted = AddressOf Me.OnRecepcionarLoteRpsOperationCompleted
			End If
			' InvokeAsync returns at once. The callback is posted through the synchronization
			' context captured at this call, so the event is raised there, for example on a UI
			' thread.
			Me.InvokeAsync("RecepcionarLoteRps", New Object() {xml}, Me.RecepcionarLoteRpsOperationCompleted, userState)
		End Sub
		
		''' <summary>
		''' Runs when the asynchronous request finishes, whether it succeeded, failed or was
		''' cancelled.
		''' </summary>
		Private Sub OnRecepcionarLoteRpsOperationCompleted(ByVal arg As Object)
			' With no subscribers, the result is discarded and no event arguments are built.
			If (Not (Me.RecepcionarLoteRpsCompletedEvent) Is Nothing) Then
				' The cast depends on InvokeAsync always handing this callback an
				' InvokeCompletedEventArgs.
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				' Results, Error and Cancelled are passed through unchanged. A failed call
				' therefore surfaces as Error on the event arguments instead of as a thrown
				' exception.
				RaiseEvent RecepcionarLoteRpsCompleted(Me, New RecepcionarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		''' <summary>
		''' This operation and ConsultarSituacaoLoteRPS below have different SOAP actions and
		''' element names. They are separate remote operations and cannot stand in for each other.
		''' </summary>
		<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.issnetonline.com.br/webservice/nfd/ConsultaSituacaoLoteRPS", RequestNamespace:="http://www.issnetonline.com.br/webservice/nfd", ResponseNamespace:="http://www.issnetonline.com.br/webservice/nfd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
		Public Function ConsultaSituacaoLoteRPS(ByVal xml As String) As String
			' As in RecepcionarLoteRps, the reply is taken from element 0 and returned as a
			' String.
			Dim results() As Object = Me.Invoke("ConsultaSituacaoLoteRPS", New Object() {xml})
			Return CType(results(0),String)
		End Function
		
		Public Overloads Sub ConsultaSituacaoLoteRPSAsync(ByVal xml As String)
			Me.ConsultaSituacaoLoteRPSAsync(xml, Nothing)
		End Sub
		
		Public Overloads Sub ConsultaSituacaoLoteRPSAsync(ByVal xml As String, ByVal userState As Object)
			If (Me.ConsultaSituacaoLoteRPSOperationCompleted Is Nothing) Then
				Me.ConsultaSituacaoLoteRPSOperationCompleted = AddressOf Me.OnConsultaSituacaoLoteRPSOperationCompleted
			End If
			' Reuses the cached callback and the same operation name string that the synchronous
			' call uses.
			Me.InvokeAsync("ConsultaSituacaoLoteRPS", New Object() {xml}, Me.ConsultaSituacaoLoteRPSOperationCompleted, userState)
		End Sub
		
		Private Sub OnConsultaSituacaoLoteRPSOperationCompleted(ByVal arg As Object)
			If (Not (Me.ConsultaSituacaoLoteRPSCompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				RaiseEvent ConsultaSituacaoLoteRPSCompleted(Me, New ConsultaSituacaoLoteRPSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		''' <summary>
		''' A distinct action from ConsultaSituacaoLoteRPS, differing in the verb form of the name.
		''' </summary>
		<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.issnetonline.com.br/webservice/nfd/ConsultarSituacaoLoteRPS", RequestNamespace:="http://www.issnetonline.com.br/webservice/nfd", ResponseNamespace:="http://www.issnetonline.com.br/webservice/nfd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
		Public Function ConsultarSituacaoLoteRPS(ByVal xml As String) As String
			Dim results() As Object = Me.Invoke("ConsultarSituacaoLoteRPS", New Object() {xml})
			Return CType(results(0),String)
		End Function
		
		Public Overloads Sub ConsultarSituacaoLoteRPSAsync(ByVal xml As String)
			Me.ConsultarSituacaoLoteRPSAsync(xml, Nothing)
		End Sub
		
		Public Overloads Sub ConsultarSituacaoLoteRPSAsync(ByVal xml As String, ByVal userState As Object)
			If (Me.ConsultarSituacaoLoteRPSOperationCompleted Is Nothing) Then
				Me.ConsultarSituacaoLoteRPSOperationCompleted = AddressOf Me.OnConsultarSituacaoLoteRPSOperationCompleted
			End If
			Me.InvokeAsync("ConsultarSituacaoLoteRPS", New Object() {xml}, Me.ConsultarSituacaoLoteRPSOperationCompleted, userState)
		End Sub
		
		Private Sub OnConsultarSituacaoLoteRPSOperationCompleted(ByVal arg As Object)
			If (Not (Me.ConsultarSituacaoLoteRPSCompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				RaiseEvent ConsultarSituacaoLoteRPSCompleted(Me, New ConsultarSituacaoLoteRPSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		''' <summary>
		''' Paired with ConsultarNFSePorRPS below; each name maps to its own action URI.
		''' </summary>
		<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.issnetonline.com.br/webservice/nfd/ConsultaNFSePorRPS", RequestNamespace:="http://www.issnetonline.com.br/webservice/nfd", ResponseNamespace:="http://www.issnetonline.com.br/webservice/nfd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
		Public Function ConsultaNFSePorRPS(ByVal xml As String) As String
			Dim results() As Object = Me.Invoke("ConsultaNFSePorRPS", New Object() {xml})
			Return CType(results(0),String)
		End Function
		
		Public Overloads Sub ConsultaNFSePorRPSAsync(ByVal xml As String)
			Me.ConsultaNFSePorRPSAsync(xml, Nothing)
		End Sub
		
		Public Overloads Sub ConsultaNFSePorRPSAsync(ByVal xml As String, ByVal userState As Object)
			If (Me.ConsultaNFSePorRPSOperationCompleted Is Nothing) Then
				Me.ConsultaNFSePorRPSOperationCompleted = AddressOf Me.OnConsultaNFSePorRPSOperationCompleted
			End If
			' The operation name here must stay identical to the one in ConsultaNFSePorRPS for the
			' base class lookup.
			Me.InvokeAsync("ConsultaNFSePorRPS", New Object() {xml}, Me.ConsultaNFSePorRPSOperationCompleted, userState)
		End Sub
		
		Private Sub OnConsultaNFSePorRPSOperationCompleted(ByVal arg As Object)
			If (Not (Me.ConsultaNFSePorRPSCompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				RaiseEvent ConsultaNFSePorRPSCompleted(Me, New ConsultaNFSePorRPSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		''' <summary>
		''' The same wrapped literal layout, with one xml element in and one string out.
		''' </summary>
		<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.issnetonline.com.br/webservice/nfd/ConsultarNFSePorRPS", RequestNamespace:="http://www.issnetonline.com.br/webservice/nfd", ResponseNamespace:="http://www.issnetonline.com.br/webservice/nfd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
		Public Function ConsultarNFSePorRPS(ByVal xml As String) As String
			Dim results() As Object = Me.Invoke("ConsultarNFSePorRPS", New Object() {xml})
			Return CType(results(0),String)
		End Function
		
		Public Overloads Sub ConsultarNFSePorRPSAsync(ByVal xml As String)
			Me.ConsultarNFSePorRPSAsync(xml, Nothing)
		End Sub
		
		Public Overloads Sub ConsultarNFSePorRPSAsync(ByVal xml As String, ByVal userState As Object)
			If (Me.ConsultarNFSePorRPSOperationCompleted Is Nothing) Then
				Me.ConsultarNFSePorRPSOperationCompleted = AddressOf Me.OnConsultarNFSePorRPSOperationCompleted
			End If
			Me.InvokeAsync("ConsultarNFSePorRPS", New Object() {xml}, Me.ConsultarNFSePorRPSOperationCompleted, userState)
		End Sub
		
		Private Sub OnConsultarNFSePorRPSOperationCompleted(ByVal arg As Object)
			If (Not (Me.ConsultarNFSePorRPSCompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				RaiseEvent ConsultarNFSePorRPSCompleted(Me, New ConsultarNFSePorRPSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		''' <summary>
		''' Same request and response shape as the other operations: one XML string in and one XML
		''' string out.
		''' </summary>
		<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.issnetonline.com.br/webservice/nfd/ConsultarLoteRps", RequestNamespace:="http://www.issnetonline.com.br/webservice/nfd", ResponseNamespace:="http://www.issnetonline.com.br/webservice/nfd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
		Public Function ConsultarLoteRps(ByVal xml As String) As String
			Dim results() As Object = Me.Invoke("ConsultarLoteRps", New Object() {xml})
			Return CType(results(0),String)
		End Function
		
		Public Overloads Sub ConsultarLoteRpsAsync(ByVal xml As String)
			Me.ConsultarLoteRpsAsync(xml, Nothing)
		End Sub
		
		Public Overloads Sub ConsultarLoteRpsAsync(ByVal xml As String, ByVal userState As Object)
			If (Me.ConsultarLoteRpsOperationCompleted Is Nothing) Then
				Me.ConsultarLoteRpsOperationCompleted = AddressOf Me.OnConsultarLoteRpsOperationCompleted
			End If
			Me.InvokeAsync("ConsultarLoteRps", New Object() {xml}, Me.ConsultarLoteRpsOperationCompleted, userState)
		End Sub
		
		Private Sub OnConsultarLoteRpsOperationCompleted(ByVal arg As Object)
			If (Not (Me.ConsultarLoteRpsCompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				RaiseEvent ConsultarLoteRpsCompleted(Me, New ConsultarLoteRpsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		''' <summary>
		''' Same shape; only the action and wrapper element names differ.
		''' </summary>
		<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.issnetonline.com.br/webservice/nfd/ConsultarNfse", RequestNamespace:="http://www.issnetonline.com.br/webservice/nfd", ResponseNamespace:="http://www.issnetonline.com.br/webservice/nfd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
		Public Function ConsultarNfse(ByVal xml As String) As String
			Dim results() As Object = Me.Invoke("ConsultarNfse", New Object() {xml})
			Return CType(results(0),String)
		End Function
		
		Public Overloads Sub ConsultarNfseAsync(ByVal xml As String)
			Me.ConsultarNfseAsync(xml, Nothing)
		End Sub
		
		Public Overloads Sub ConsultarNfseAsync(ByVal xml As String, ByVal userState As Object)
			If (Me.ConsultarNfseOperationCompleted Is Nothing) Then
				Me.ConsultarNfseOperationCompleted = AddressOf Me.OnConsultarNfseOperationCompleted
			End If
			Me.InvokeAsync("ConsultarNfse", New Object() {xml}, Me.ConsultarNfseOperationCompleted, userState)
		End Sub
		
		Private Sub OnConsultarNfseOperationCompleted(ByVal arg As Object)
			If (Not (Me.ConsultarNfseCompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				RaiseEvent ConsultarNfseCompleted(Me, New ConsultarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		''' <summary>
		''' Same shape. The reply string is returned as is, so any rejection must be read from the
		''' returned XML or from the raised Error.
		''' </summary>
		<System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.issnetonline.com.br/webservice/nfd/CancelarNfse", RequestNamespace:="http://www.issnetonline.com.br/webservice/nfd", ResponseNamespace:="http://www.issnetonline.com.br/webservice/nfd", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
		Public Function CancelarNfse(ByVal xml As String) As String
			Dim results() As Object = Me.Invoke("CancelarNfse", New Object() {xml})
			Return CType(results(0),String)
		End Function
		
		Public Overloads Sub CancelarNfseAsync(ByVal xml As String)
			Me.CancelarNfseAsync(xml, Nothing)
		End Sub
		
		Public Overloads Sub CancelarNfseAsync(ByVal xml As String, ByVal userState As Object)
			If (Me.CancelarNfseOperationCompleted Is Nothing) Then
				Me.CancelarNfseOperationCompleted = AddressOf Me.OnCancelarNfseOperationCompleted
			End If
			' This call can be stopped through CancelAsync only if it was started with a userState
			' to match.
			Me.InvokeAsync("CancelarNfse", New Object() {xml}, Me.CancelarNfseOperationCompleted, userState)
		End Sub
		
		Private Sub OnCancelarNfseOperationCompleted(ByVal arg As Object)
			If (Not (Me.CancelarNfseCompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				' Cancelled is set when CancelAsync stopped this call, and in that case Results
				' should not be read.
				RaiseEvent CancelarNfseCompleted(Me, New CancelarNfseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		''' <summary>
		''' Shadows the base method only to expose it on this type. The pending call started with
		''' the matching userState is cancelled and completes with Cancelled set.
		''' </summary>
		Public Shadows Sub CancelAsync(ByVal userState As Object)
			MyBase.CancelAsync(userState)
		End Sub
		
		''' <summary>
		''' Treats a URL as a local development endpoint only when its host is the literal name
		''' localhost and its port is 1024 or higher.
		''' </summary>
		Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
			' Nothing or String.Empty returns False before any parsing is attempted.
			If ((url Is Nothing)  _
						OrElse (url Is String.Empty)) Then
				Return false
			End If
			' Any other text must be an absolute URI, otherwise the Uri constructor throws and the
			' exception reaches the constructor or Url setter.
			Dim wsUri As System.Uri = New System.Uri(url)
			If ((wsUri.Port >= 1024)  _
						AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
				Return true
			End If
			Return false
		End Function
	End Class
	
End Namespace
