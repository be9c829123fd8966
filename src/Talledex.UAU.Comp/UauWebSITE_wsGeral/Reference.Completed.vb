' Event types of the asynchronous calls of this web reference (the …CompletedEventHandler
' delegates and …CompletedEventArgs classes), as the web reference generator writes them.

Namespace UauWebSITE_wsGeral
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AtualizaDadosBoletosReimpressosCompletedEventHandler(ByVal sender As Object, ByVal e As AtualizaDadosBoletosReimpressosCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ObtemCargaDeBoletosCompletedEventHandler(ByVal sender As Object, ByVal e As ObtemCargaDeBoletosCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub RetornaUrlVersaoUAUWebSiteCompletedEventHandler(ByVal sender As Object, ByVal e As RetornaUrlVersaoUAUWebSiteCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AutenticarCompletedEventHandler(ByVal sender As Object, ByVal e As AutenticarCompletedEventArgs)
    
End Namespace
