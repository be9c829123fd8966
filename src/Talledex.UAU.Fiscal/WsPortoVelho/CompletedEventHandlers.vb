' Delegates and event arguments of the async Completed events of the web service proxies in this folder, as the proxy generator writes them.

Namespace WsPortoVelho

    ''' <summary>
    ''' Each delegate fixes the signature of one Completed handler. Rio de Janeiro and Simpliss
    ''' declare a CancelarNfseCompletedEventHandler with the same name, but its argument type
    ''' belongs to their namespace, so handlers can't be moved between them unchanged.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub CancelarNfseCompletedEventHandler(ByVal sender As Object, ByVal e As CancelarNfseCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultarLoteRpsCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarLoteRpsCompletedEventArgs)

    ''' <summary>
    ''' ConsultarNfseServicoPrestado and ConsultarNfseServicoTomado each have their own delegate and
    ''' argument type, so a single handler method can't serve both events.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultarNfseServicoPrestadoCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarNfseServicoPrestadoCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultarNfseServicoTomadoCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarNfseServicoTomadoCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultarNfsePorFaixaCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarNfsePorFaixaCompletedEventArgs)

    ''' <summary>
    ''' The delegate's second parameter decides what e exposes to the handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultarNfsePorRpsCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarNfsePorRpsCompletedEventArgs)

    ''' <summary>
    ''' This one is distinct from RecepcionarLoteRpsSincronoCompletedEventHandler below. Each has
    ''' its own argument type, so a handler for one can't be attached to the other's event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub RecepcionarLoteRpsCompletedEventHandler(ByVal sender As Object, ByVal e As RecepcionarLoteRpsCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub GerarNfseCompletedEventHandler(ByVal sender As Object, ByVal e As GerarNfseCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub SubstituirNfseCompletedEventHandler(ByVal sender As Object, ByVal e As SubstituirNfseCompletedEventArgs)

    ''' <summary>
    ''' This is the synchronous-named variant of batch reception, and it still completes through an
    ''' event like the others.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub RecepcionarLoteRpsSincronoCompletedEventHandler(ByVal sender As Object, ByVal e As RecepcionarLoteRpsSincronoCompletedEventArgs)

End Namespace
