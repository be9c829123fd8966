Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace MDFe.WebService
	
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="MDFeRecepcaoSoap12", [Namespace]:="http://www.portalfiscal.inf.br/mdfe/wsdl/MDFeRecepcao")>  _
    Partial Public Class MDFeRecepcao
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
		
		Private mdfeCabecMsgValueField As mdfeCabecMsg
		
		Private mdfeRecepcaoLoteOperationCompleted As System.Threading.SendOrPostCallback
		
		Public Sub New()
			MyBase.New
            Me.SoapVersion = System.Web.Services.Protocols.SoapProtocolVersion.Soap12
			Me.Url = "https://mdfe.svrs.rs.gov.br/ws/MDFeRecepcao/MDFeRecepcao.asmx"
        End Sub
		
		'''<remarks/>
		Public Property mdfeCabecMsgValue() As mdfeCabecMsg
			Get
				Return Me.mdfeCabecMsgValueField
			End Get
			Set
				Me.mdfeCabecMsgValueField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Event mdfeRecepcaoLoteCompleted As mdfeRecepcaoLoteCompletedEventHandler
		
		'''<remarks/>
		<System.Web.Services.Protocols.SoapHeaderAttribute("mdfeCabecMsgValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.portalfiscal.inf.br/mdfe/wsdl/MDFeRecepcao/mdfeRecepcaoLote", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function mdfeRecepcaoLote(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe/wsdl/MDFeRecepcao")> ByVal mdfeDadosMsg As System.Xml.XmlNode) As <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe/wsdl/MDFeRecepcao")> System.Xml.XmlNode
            Dim results() As Object = Me.Invoke("mdfeRecepcaoLote", New Object() {mdfeDadosMsg})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
		
		'''<remarks/>
		Public Function BeginmdfeRecepcaoLote(ByVal mdfeDadosMsg As System.Xml.XmlNode, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
			Return Me.BeginInvoke("mdfeRecepcaoLote", New Object() {mdfeDadosMsg}, callback, asyncState)
		End Function
		
		'''<remarks/>
		Public Function EndmdfeRecepcaoLote(ByVal asyncResult As System.IAsyncResult) As System.Xml.XmlNode
			Dim results() As Object = Me.EndInvoke(asyncResult)
			Return CType(results(0),System.Xml.XmlNode)
		End Function
		
		'''<remarks/>
		Public Overloads Sub mdfeRecepcaoLoteAsync(ByVal mdfeDadosMsg As System.Xml.XmlNode)
			Me.mdfeRecepcaoLoteAsync(mdfeDadosMsg, Nothing)
		End Sub
		
		'''<remarks/>
		Public Overloads Sub mdfeRecepcaoLoteAsync(ByVal mdfeDadosMsg As System.Xml.XmlNode, ByVal userState As Object)
			If (Me.mdfeRecepcaoLoteOperationCompleted Is Nothing) Then
				Me.mdfeRecepcaoLoteOperationCompleted = AddressOf Me.OnmdfeRecepcaoLoteOperationCompleted
			End If
			Me.InvokeAsync("mdfeRecepcaoLote", New Object() {mdfeDadosMsg}, Me.mdfeRecepcaoLoteOperationCompleted, userState)
		End Sub
		
		Private Sub OnmdfeRecepcaoLoteOperationCompleted(ByVal arg As Object)
			If (Not (Me.mdfeRecepcaoLoteCompletedEvent) Is Nothing) Then
				Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
				RaiseEvent mdfeRecepcaoLoteCompleted(Me, New mdfeRecepcaoLoteCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
			End If
		End Sub
		
		'''<remarks/>
		Public Shadows Sub CancelAsync(ByVal userState As Object)
			MyBase.CancelAsync(userState)
		End Sub
	End Class
	
	'''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe/wsdl/MDFeRecepcao"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe/wsdl/MDFeRecepcao", IsNullable:=false)>  _
    Partial Public Class mdfeCabecMsg
        Inherits System.Web.Services.Protocols.SoapHeader
		
		Private cUFField As String
		
		Private versaoDadosField As String
		
		Private anyAttrField() As System.Xml.XmlAttribute
		
		'''<remarks/>
		Public Property cUF() As String
			Get
				Return Me.cUFField
			End Get
			Set
				Me.cUFField = value
			End Set
		End Property
		
		'''<remarks/>
		Public Property versaoDados() As String
			Get
				Return Me.versaoDadosField
			End Get
			Set
				Me.versaoDadosField = value
			End Set
		End Property
		
		'''<remarks/>
		<System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
		Public Property AnyAttr() As System.Xml.XmlAttribute()
			Get
				Return Me.anyAttrField
			End Get
			Set
				Me.anyAttrField = value
			End Set
		End Property
	End Class

	'''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class mdfeRecepcaoLoteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
		
		Private results() As Object
		
		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub
		
		'''<remarks/>
		Public ReadOnly Property Result() As System.Xml.XmlNode
			Get
				Me.RaiseExceptionIfNecessary
				Return CType(Me.results(0),System.Xml.XmlNode)
			End Get
		End Property
	End Class
End Namespace
