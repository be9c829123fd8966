' Delegates and event arguments of the async Completed events of the web service proxy in this folder, as the proxy generator writes them.

Namespace WsFiorilli

    ''' <summary>
    ''' Handler signature for the end of an async consultarNfseServicoTomado call. e is that call's
    ''' typed outcome.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub consultarNfseServicoTomadoCompletedEventHandler(ByVal sender As Object, ByVal e As consultarNfseServicoTomadoCompletedEventArgs)

    ''' <summary>
    ''' Typed to consultarNfsePorRpsCompletedEventArgs, so only handlers for that call can be
    ''' attached.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub consultarNfsePorRpsCompletedEventHandler(ByVal sender As Object, ByVal e As consultarNfsePorRpsCompletedEventArgs)

    ''' <summary>
    ''' Handler type for the recepcionarLoteRps completion. It is distinct from the Sincrono variant
    ''' further down.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub recepcionarLoteRpsCompletedEventHandler(ByVal sender As Object, ByVal e As recepcionarLoteRpsCompletedEventArgs)

    ''' <summary>
    ''' Handler type for the consultarNfseServicoPrestado completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub consultarNfseServicoPrestadoCompletedEventHandler(ByVal sender As Object, ByVal e As consultarNfseServicoPrestadoCompletedEventArgs)

    ''' <summary>
    ''' Handler type for the gerarNfse completion, with its matching arguments type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub gerarNfseCompletedEventHandler(ByVal sender As Object, ByVal e As gerarNfseCompletedEventArgs)

    ''' <summary>
    ''' Handler type for the cancelarNfse completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub cancelarNfseCompletedEventHandler(ByVal sender As Object, ByVal e As cancelarNfseCompletedEventArgs)

    ''' <summary>
    ''' Handler type for the substituirNfse completion, with its matching arguments type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub substituirNfseCompletedEventHandler(ByVal sender As Object, ByVal e As substituirNfseCompletedEventArgs)

    ''' <summary>
    ''' Handler type for the consultarLoteRps completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub consultarLoteRpsCompletedEventHandler(ByVal sender As Object, ByVal e As consultarLoteRpsCompletedEventArgs)

    ''' <summary>
    ''' Handler type for the recepcionarLoteRpsSincrono completion. It is not interchangeable with
    ''' the recepcionarLoteRps handler.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub recepcionarLoteRpsSincronoCompletedEventHandler(ByVal sender As Object, ByVal e As recepcionarLoteRpsSincronoCompletedEventArgs)

    ''' <summary>
    ''' Handler type for the consultarNfsePorFaixa completion, the last of the handlers here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub consultarNfsePorFaixaCompletedEventHandler(ByVal sender As Object, ByVal e As consultarNfsePorFaixaCompletedEventArgs)

End Namespace
