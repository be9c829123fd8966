' Delegates and event arguments of the async Completed events of the web service proxies in this folder, as the proxy generator writes them.

Namespace WsGinfesProducao

    ''' <summary>
    ''' These names repeat those in WsGinfes, but this namespace declares them anew. They are
    ''' therefore distinct types, and a handler written against the WsGinfes args cannot be attached
    ''' to these events.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub CancelarNfseCompletedEventHandler(ByVal sender As Object, ByVal e As CancelarNfseCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub CancelarNfseV3CompletedEventHandler(ByVal sender As Object, ByVal e As CancelarNfseV3CompletedEventArgs)

    ''' <summary>
    ''' As in WsGinfes, plain and V3 operations get separate delegates, so the handler's second
    ''' parameter type decides which event it can serve.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultarLoteRpsCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarLoteRpsCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultarLoteRpsV3CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarLoteRpsV3CompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultarNfseCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarNfseCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultarNfsePorRpsCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarNfsePorRpsCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultarNfsePorRpsV3CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarNfsePorRpsV3CompletedEventArgs)

    ''' <summary>
    ''' These delegates return nothing, so a handler cannot hand a value back to the code raising
    ''' the event. Any outcome must go through the args object or state shared elsewhere.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultarNfseV3CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarNfseV3CompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultarSituacaoLoteRpsCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarSituacaoLoteRpsCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultarSituacaoLoteRpsV3CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarSituacaoLoteRpsV3CompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub RecepcionarLoteRpsCompletedEventHandler(ByVal sender As Object, ByVal e As RecepcionarLoteRpsCompletedEventArgs)

    ''' <summary>
    ''' Handlers are added and removed with AddHandler and RemoveHandler using a delegate of this
    ''' type. A lambda added inline cannot later be removed unless the delegate was stored first.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub RecepcionarLoteRpsV3CompletedEventHandler(ByVal sender As Object, ByVal e As RecepcionarLoteRpsV3CompletedEventArgs)

End Namespace
