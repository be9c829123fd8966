' Delegates and event arguments of the async Completed events of the web service proxies in this folder, as the proxy generator writes them.

Namespace WsGenererativa

    ''' <summary>
    ''' Each delegate here takes its own operation's args type as the second parameter, so a handler
    ''' written for one operation will not bind to another operation's event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub PROCESSARPSCompletedEventHandler(ByVal sender As Object, ByVal e As PROCESSARPSCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub CONSULTANOTASPROTOCOLOCompletedEventHandler(ByVal sender As Object, ByVal e As CONSULTANOTASPROTOCOLOCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub CONSULTAPROTOCOLOCompletedEventHandler(ByVal sender As Object, ByVal e As CONSULTAPROTOCOLOCompletedEventArgs)

    ''' <summary>
    ''' Visual Basic identifiers ignore case, so callers may write these names in any casing, but
    ''' the letters must match as declared, as in VERFICARPS.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub VERFICARPSCompletedEventHandler(ByVal sender As Object, ByVal e As VERFICARPSCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub CANCELANOTAELETRONICACompletedEventHandler(ByVal sender As Object, ByVal e As CANCELANOTAELETRONICACompletedEventArgs)

End Namespace
