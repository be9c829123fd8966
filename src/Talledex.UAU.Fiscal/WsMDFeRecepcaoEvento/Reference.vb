' Delivers MDF-e event XML to the SOAP 1.2 event reception service together with a header holding
' the state code and data version. A caller assigns an mdfeCabecMsg to mdfeCabecMsgValue and then
' calls mdfeRecepcaoEvento. Invoke serializes that header and the body, posts them, and on return
' can store the response header in the same property. The mdfeCabecMsg here is its own type under
' this service's namespace, separate from the like-named classes of the other MDF-e proxies, so
' one header object cannot be handed from one proxy to another.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WsMDFeRecepcaoEvento

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.7.2558.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="MDFeRecepcaoEventoSoap12", [Namespace]:="http://www.portalfiscal.inf.br/mdfe/wsdl/MDFeRecepcaoEvento")>  _
    Partial Public Class MDFeRecepcaoEvento
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Holds the header sent with each call and updated from replies; Nothing until set.
        ''' </summary>
        Private mdfeCabecMsgValueField As mdfeCabecMsg

        Public Sub New()
            MyBase.New
            Me.SoapVersion = System.Web.Services.Protocols.SoapProtocolVersion.Soap12
            ' Address used unless the caller replaces Url after construction.
            Me.Url = "https://mdfe.svrs.rs.gov.br/ws/MDFeRecepcaoEvento/MDFeRecepcaoEvento.asmx"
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
        <System.Web.Services.Protocols.SoapHeaderAttribute("mdfeCabecMsgValue", Direction:=System.Web.Services.Protocols.SoapHeaderDirection.InOut),  _
         System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.portalfiscal.inf.br/mdfe/wsdl/MDFeRecepcaoEvento/mdfeRecepcaoEvento", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function mdfeRecepcaoEvento(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe/wsdl/MDFeRecepcaoEvento")> ByVal mdfeDadosMsg As System.Xml.XmlNode) As <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe/wsdl/MDFeRecepcaoEvento")> System.Xml.XmlNode
            ' The header binding is looked up by the literal name mdfeCabecMsgValue and runs in
            ' both directions. The request node is written bare as mdfeDadosMsg in the
            ' MDFeRecepcaoEvento namespace.
            Dim results() As Object = Me.Invoke("mdfeRecepcaoEvento", New Object() {mdfeDadosMsg})
            ' The reply body element is cast back to XmlNode; a SOAP fault is raised as
            ' SoapException before this line.
            Return CType(results(0),System.Xml.XmlNode)
        End Function
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.7.2558.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe/wsdl/MDFeRecepcaoEvento"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.portalfiscal.inf.br/mdfe/wsdl/MDFeRecepcaoEvento", IsNullable:=false)>  _
    Partial Public Class mdfeCabecMsg
        Inherits System.Web.Services.Protocols.SoapHeader

        ''' <summary>
        ''' Written as cUF inside the header element, in this service's namespace, with no check on
        ''' its content here.
        ''' </summary>
        Private cUFField As String

        ''' <summary>
        ''' Written as versaoDados inside the header; the value is passed on unchecked.
        ''' </summary>
        Private versaoDadosField As String

        ''' <summary>
        ''' Round-trips any unmapped attributes of the header element; when it is Nothing, no extra
        ''' attributes are written.
        ''' </summary>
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
End Namespace
