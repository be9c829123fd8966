' Sends MDF-e reception data to the synchronous SOAP 1.2 reception service as a string and returns
' the response body as an XML node. The constructor sets the protocol and the endpoint.
' mdfeRecepcao then passes its argument to the base class Invoke, which builds the envelope, posts
' it and reads the reply.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WsMDFRecepcaoSinc

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="MDFeRecepcaoSincSoap12", [Namespace]:="http://www.portalfiscal.inf.br/mdfe/wsdl/MDFeRecepcaoSinc")>  _
    Partial Public Class MDFeRecepcaoSinc
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New
            ' Selects the SOAP 1.2 envelope and content type, which the Soap12 binding named on
            ' the class expects.
            Me.SoapVersion = System.Web.Services.Protocols.SoapProtocolVersion.Soap12
            ' Url stays writable, so a caller can point this instance at another address after
            ' construction.
            Me.Url = "https://mdfe.svrs.rs.gov.br/ws/MDFeRecepcaoSinc/MDFeRecepcaoSinc.asmx"
        End Sub

        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.portalfiscal.inf.br/mdfe/wsdl/MDFeRecepcaoSinc/mdfeRecepcao", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function mdfeRecepcao(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe/wsdl/MDFeRecepcaoSinc")> ByVal mdfeDadosMsg As String) As <System.Xml.Serialization.XmlElementAttribute("mdfeRecepcaoResult", [Namespace]:="http://www.portalfiscal.inf.br/mdfe/wsdl/MDFeRecepcaoSinc")> System.Xml.XmlNode
            ' Bare style writes mdfeDadosMsg straight into the body as a text element, and the
            ' serializer escapes any XML characters in the string, so callers pass text here
            ' rather than a node.
            Dim results() As Object = Me.Invoke("mdfeRecepcao", New Object() {mdfeDadosMsg})
            ' Takes the single mdfeRecepcaoResult element; a SOAP fault raises SoapException
            ' inside Invoke and never reaches this cast.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
    End Class
End Namespace
