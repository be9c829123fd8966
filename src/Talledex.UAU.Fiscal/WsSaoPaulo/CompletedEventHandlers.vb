' Delegates and event arguments of the async Completed events of the web service proxies in this folder, as the proxy generator writes them.

Namespace WsSaoPaulo

    ''' <summary>
    ''' Each delegate below corresponds to one asynchronous operation. A handler receives the sender
    ''' and an argument object whose type is named after that operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub EnvioRPSCompletedEventHandler(ByVal sender As Object, ByVal e As EnvioRPSCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub EnvioLoteRPSCompletedEventHandler(ByVal sender As Object, ByVal e As EnvioLoteRPSCompletedEventArgs)

    ''' <summary>
    ''' This delegate is distinct from the one for EnvioLoteRPS, so handlers for the test submission
    ''' and the real submission are attached separately.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub TesteEnvioLoteRPSCompletedEventHandler(ByVal sender As Object, ByVal e As TesteEnvioLoteRPSCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub CancelamentoNFeCompletedEventHandler(ByVal sender As Object, ByVal e As CancelamentoNFeCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaNFeCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaNFeCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaNFeRecebidasCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaNFeRecebidasCompletedEventArgs)

    ''' <summary>
    ''' Received and issued queries have separate delegates and argument types, so one handler
    ''' method can't take both.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaNFeEmitidasCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaNFeEmitidasCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaLoteCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaLoteCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaInformacoesLoteCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaInformacoesLoteCompletedEventArgs)

    ''' <summary>
    ''' A handler attached to this event must take ConsultaCNPJCompletedEventArgs exactly as its
    ''' second parameter.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaCNPJCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaCNPJCompletedEventArgs)

End Namespace
