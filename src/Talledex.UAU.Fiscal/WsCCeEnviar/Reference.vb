' Sends one event message to the state endpoint over SOAP 1.2 and returns the reply. The caller
' builds the whole nfeDadosMsg content as an XmlNode, sets Url, then calls nfeRecepcaoEvento.
' Apart from settings inherited from SoapHttpClientProtocol, such as Url and Timeout, the class
' keeps no state between calls.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml
Imports System.Xml.Serialization

' Proxy of the web reference WsCCeEnviar (SEFAZ service RecepcaoEvento), as the web reference generator writes it.
' The address is set by the caller (UrlHomologacao/UrlProducao of the state).

Namespace WsCCeEnviar

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="RecepcaoEventoSoap12", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/RecepcaoEvento")>  _
    Public Class RecepcaoEvento
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New
            ' Matches the Soap12 binding named on the class. The base default is SOAP 1.1, whose
            ' envelope and content type differ.
            Me.SoapVersion = System.Web.Services.Protocols.SoapProtocolVersion.Soap12
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.portalfiscal.inf.br/nfe/wsdl/RecepcaoEvento/nfeRecepcaoEvento", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function nfeRecepcaoEvento(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/RecepcaoEvento")> ByVal nfeDadosMsg As System.Xml.XmlNode) As <System.Xml.Serialization.XmlElementAttribute("nfeResultMsg", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/RecepcaoEvento")> System.Xml.XmlNode
            ' Invoke finds this method by the name passed in and reads its attributes, so that
            ' string must be renamed along with the method. A SOAP fault comes back from here as a
            ' SoapException.
            Dim results() As Object = Me.Invoke("nfeRecepcaoEvento", New Object() {nfeDadosMsg})
            Return CType(results(0),System.Xml.XmlNode)
        End Function
    End Class
End Namespace
