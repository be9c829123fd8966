' Delegates and event arguments of the async Completed events of the web service proxies in this folder, as the proxy generator writes them.

Namespace WsConsultasReinf

    ''' <summary>
    ''' Handler signature for the end of an async ConsultaResultadoFechamento2099 call. sender is
    ''' the object that raised the event, and e carries that call's outcome.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaResultadoFechamento2099CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaResultadoFechamento2099CompletedEventArgs)

    ''' <summary>
    ''' Typed to ConsultaReciboEvento1000CompletedEventArgs, so only handlers written for that
    ''' call's arguments can be attached.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaReciboEvento1000CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaReciboEvento1000CompletedEventArgs)

    ''' <summary>
    ''' Same two-parameter shape; the arguments type ConsultaReciboEvento1070CompletedEventArgs is
    ''' what ties it to its call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaReciboEvento1070CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaReciboEvento1070CompletedEventArgs)

    ''' <summary>
    ''' Handler type for the ConsultaReciboEvento2010 completion, taking its own typed arguments.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaReciboEvento2010CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaReciboEvento2010CompletedEventArgs)

    ''' <summary>
    ''' Handler type for the ConsultaReciboEvento2020 completion. A handler for another call cannot
    ''' be attached, because the argument types differ.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaReciboEvento2020CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaReciboEvento2020CompletedEventArgs)

    ''' <summary>
    ''' Handler type for the ConsultaReciboEvento2030 completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaReciboEvento2030CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaReciboEvento2030CompletedEventArgs)

    ''' <summary>
    ''' Handler type for the ConsultaReciboEvento2040 completion, with
    ''' ConsultaReciboEvento2040CompletedEventArgs as e.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaReciboEvento2040CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaReciboEvento2040CompletedEventArgs)

    ''' <summary>
    ''' Handler type for the ConsultaReciboEvento2050 completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaReciboEvento2050CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaReciboEvento2050CompletedEventArgs)

    ''' <summary>
    ''' Handler type for the ConsultaReciboEvento2055 completion, with its matching arguments type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaReciboEvento2055CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaReciboEvento2055CompletedEventArgs)

    ''' <summary>
    ''' Handler type for the ConsultaReciboEvento2060 completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaReciboEvento2060CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaReciboEvento2060CompletedEventArgs)

    ''' <summary>
    ''' Handler type for the ConsultaReciboEvento2098 completion, with its matching arguments type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaReciboEvento2098CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaReciboEvento2098CompletedEventArgs)

    ''' <summary>
    ''' Handler type for the ConsultaReciboEvento2099 completion. It is distinct from
    ''' ConsultaResultadoFechamento2099CompletedEventHandler above, so the two are not
    ''' interchangeable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaReciboEvento2099CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaReciboEvento2099CompletedEventArgs)

    ''' <summary>
    ''' Handler type for the ConsultaReciboEvento3010 completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaReciboEvento3010CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaReciboEvento3010CompletedEventArgs)

    ''' <summary>
    ''' Handler type for the ConsultaReciboEvento4004 completion, with its matching arguments type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaReciboEvento4004CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaReciboEvento4004CompletedEventArgs)

    ''' <summary>
    ''' Handler type for the ConsultaReciboEvento4010 completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaReciboEvento4010CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaReciboEvento4010CompletedEventArgs)

    ''' <summary>
    ''' Handler type for the ConsultaReciboEvento4020 completion, with its matching arguments type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaReciboEvento4020CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaReciboEvento4020CompletedEventArgs)

    ''' <summary>
    ''' Handler type for the ConsultaReciboEvento4040 completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaReciboEvento4040CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaReciboEvento4040CompletedEventArgs)

    ''' <summary>
    ''' Handler type for the ConsultaReciboEvento4080 completion, with its matching arguments type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaReciboEvento4080CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaReciboEvento4080CompletedEventArgs)

    ''' <summary>
    ''' Handler type for the ConsultaReciboEvento4098 completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaReciboEvento4098CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaReciboEvento4098CompletedEventArgs)

    ''' <summary>
    ''' Handler type for the ConsultaReciboEvento4099 completion, the last of the ConsultaRecibo
    ''' handlers here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.2558.0")>  _
    Public Delegate Sub ConsultaReciboEvento4099CompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaReciboEvento4099CompletedEventArgs)

End Namespace
