' Sends an NF-e event message to the NFeRecepcaoEvento4 operation over SOAP 1.2 and returns the
' reply node. The constructor only selects the protocol. After the caller sets Url,
' nfeRecepcaoEventoNF passes the node to Invoke, which builds, posts and parses the envelope. No
' SOAP header is involved.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml
Imports System.Xml.Serialization

' Proxy of the web reference WsNFeCancelar4 (SEFAZ service NFeRecepcaoEvento4), as the web reference generator writes it.
' The address is set by the caller (UrlHomologacao/UrlProducao of the state).

Namespace WsNFeCancelar4

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="NFeRecepcaoEvento4Soap12", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeRecepcaoEvento4")>  _
    Public Class NFeRecepcaoEvento4
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New
            ' No endpoint is set here, so a call made before Url is assigned has no address to
            ' post to.
            Me.SoapVersion = System.Web.Services.Protocols.SoapProtocolVersion.Soap12
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.portalfiscal.inf.br/nfe/wsdl/NFeRecepcaoEvento4/nfeRecepcaoEventoNF", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function nfeRecepcaoEventoNF(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeRecepcaoEvento4")> ByVal nfeDadosMsg As System.Xml.XmlNode) As <System.Xml.Serialization.XmlElementAttribute("nfeResultMsg", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeRecepcaoEvento4")> System.Xml.XmlNode
            ' Bare literal style writes nfeDadosMsg as the body element in the NFeRecepcaoEvento4
            ' namespace; under SOAP 1.2 the action travels in the content type.
            Dim results() As Object = Me.Invoke("nfeRecepcaoEventoNF", New Object() {nfeDadosMsg})
            ' The reply is read from the nfeResultMsg element; a fault arrives as SoapException
            ' from Invoke instead.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
    End Class
End Namespace
