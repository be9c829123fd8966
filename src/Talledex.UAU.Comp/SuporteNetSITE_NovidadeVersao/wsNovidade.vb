' Synchronous SOAP client for the wsNovidade service: the constructor points the inherited
' SoapHttpClientProtocol at an endpoint URL kept in application settings, and each of the two
' functions sends a module number and a version string as a document-literal wrapped request and
' returns the DataSet from the reply. Both calls block until the response arrives, and a SOAP
' fault or transport error surfaces as an exception thrown from Invoke.
Option Strict Off
Option Explicit On

' Client of the support site's wsNovidade web service (the version news of a module), as the web
' reference generator writes it, with the two operations the code calls.
Namespace SuporteNetSITE_NovidadeVersao

    ''' <summary>
    ''' WebServiceBinding names the SOAP binding and namespace the operations belong to;
    ''' DebuggerStepThrough makes the debugger step over these members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="wsNovidadeSoap", [Namespace]:="http://tempuri.org/SuporteNet_site/wsNovidade")>  _
    Public Class wsNovidade
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New
            ' Url must be set before any call; because it comes from settings, the endpoint
            ' changes through configuration rather than code.
            Me.Url = My.MySettings.Default.UAU_Comp_SuporteNetSITE_NovidadeVersao_wsNovidade
        End Sub

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsNovidade/ConsultarNovidadePorModuloVersao", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsNovidade", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsNovidade", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNovidadePorModuloVersao(ByVal numeroModulo As Integer, ByVal numeroVersao As String) As System.Data.DataSet
            ' The argument array must follow the method's parameter order, since the serializer
            ' maps the values by position.
            Dim results() As Object = Me.Invoke("ConsultarNovidadePorModuloVersao", New Object() {numeroModulo, numeroVersao})
            ' Element 0 holds the return value; CType casts it to DataSet, so a Nothing reply
            ' returns Nothing.
            Return CType(results(0),System.Data.DataSet)
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/wsNovidade/ConsultarNovidadeCriticaPorModuloVersao", RequestNamespace:="http://tempuri.org/SuporteNet_site/wsNovidade", ResponseNamespace:="http://tempuri.org/SuporteNet_site/wsNovidade", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ConsultarNovidadeCriticaPorModuloVersao(ByVal numeroModulo As Integer, ByVal numeroVersao As String) As System.Data.DataSet
            ' Same request shape as the call above, sent to the critical-news operation.
            Dim results() As Object = Me.Invoke("ConsultarNovidadeCriticaPorModuloVersao", New Object() {numeroModulo, numeroVersao})
            Return CType(results(0),System.Data.DataSet)
        End Function

    End Class

End Namespace
