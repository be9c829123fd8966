' Event types of the asynchronous calls of this web reference (the …CompletedEventHandler
' delegates and …CompletedEventArgs classes), as the web reference generator writes them.

Namespace SuporteNetSITE_Empresa
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ConsultarComPermissaoCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarComPermissaoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ConsultarURLApiProducaoUAUCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarURLApiProducaoUAUCompletedEventArgs)
    
End Namespace
