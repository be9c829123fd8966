' Event types of the asynchronous calls of this web reference (the …CompletedEventHandler
' delegates and …CompletedEventArgs classes), as the web reference generator writes them.

Namespace SuporteNetSITE_ChaveRegistro
    
    ''' <summary>
    ''' Signature a handler must match to receive the outcome of an asynchronous ConsultarPelaChave
    ''' call; e is typed to that operation's own args class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ConsultarPelaChaveCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarPelaChaveCompletedEventArgs)
    
    ''' <summary>
    ''' Consultar handlers take ConsultarCompletedEventArgs, so a method written for another
    ''' operation's args class cannot be attached here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ConsultarCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarCompletedEventArgs)
    
    ''' <summary>
    ''' Inserir reports only completion: e is the base AsyncCompletedEventArgs, so a handler can
    ''' read Error, Cancelled and UserState but no reply value.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub InserirCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Alterar, like Inserir, completes with base args and no result, so e.Error is the only sign
    ''' of a failed call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AlterarCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Deletar uses its own args class rather than the base AsyncCompletedEventArgs that Inserir
    ''' and Alterar use.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DeletarCompletedEventHandler(ByVal sender As Object, ByVal e As DeletarCompletedEventArgs)
    
    ''' <summary>
    ''' A handler whose second parameter is a wider type, such as AsyncCompletedEventArgs, can also
    ''' be attached through VB's relaxed delegate conversion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ConsultarChaveRegistroPorEmpresaCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarChaveRegistroPorEmpresaCompletedEventArgs)
    
    ''' <summary>
    ''' InativarRegistro completes with the base args only; a cancelled call and a failed one are
    ''' told apart solely by e.Cancelled and e.Error.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub InativarRegistroCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' GravarChaveRegistro also hands no reply to its handler; UserState is the only way to tell
    ''' which of several pending calls finished.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GravarChaveRegistroCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for ConsultarChavePorEmpresaTipoBanco completion, typed to its own args class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ConsultarChavePorEmpresaTipoBancoCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarChavePorEmpresaTipoBancoCompletedEventArgs)
    
    ''' <summary>
    ''' sender is typed Object, so a handler that needs the object raising the event must cast it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ConsultarChavePorChaveInicialCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarChavePorChaveInicialCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for RegistrarAutomaticamente completion, with its own args class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub RegistrarAutomaticamenteCompletedEventHandler(ByVal sender As Object, ByVal e As RegistrarAutomaticamenteCompletedEventArgs)
    
    ''' <summary>
    ''' Criptografar and Descriptografar have separate handler types, so one method serves both only
    ''' if its e parameter is the wider AsyncCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub CriptografarCompletedEventHandler(ByVal sender As Object, ByVal e As CriptografarCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for Descriptografar completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DescriptografarCompletedEventHandler(ByVal sender As Object, ByVal e As DescriptografarCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for Delimitador completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DelimitadorCompletedEventHandler(ByVal sender As Object, ByVal e As DelimitadorCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for RenovarRegistroAutomaticamente completion, distinct from the
    ''' RegistrarAutomaticamente one above.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub RenovarRegistroAutomaticamenteCompletedEventHandler(ByVal sender As Object, ByVal e As RenovarRegistroAutomaticamenteCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for BuscaNomeEmpresa completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub BuscaNomeEmpresaCompletedEventHandler(ByVal sender As Object, ByVal e As BuscaNomeEmpresaCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for CarregarHospedagemQuePossuiConfiguracaoPorEmpresa completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub CarregarHospedagemQuePossuiConfiguracaoPorEmpresaCompletedEventHandler(ByVal sender As Object, ByVal e As CarregarHospedagemQuePossuiConfiguracaoPorEmpresaCompletedEventArgs)
    
    ''' <summary>
    ''' ConsultarDadosConfPortalUauPorCodigo and the PorToken variant below have unrelated args
    ''' classes, so their handlers are not interchangeable.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ConsultarDadosConfPortalUauPorCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarDadosConfPortalUauPorCodigoCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for ConsultarDadosConfPortalUauPorToken completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ConsultarDadosConfPortalUauPorTokenCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarDadosConfPortalUauPorTokenCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for GeraTokenEmpresaPorCodigo completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub GeraTokenEmpresaPorCodigoCompletedEventHandler(ByVal sender As Object, ByVal e As GeraTokenEmpresaPorCodigoCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for ConsultarEmpresasUauWebPorStatus completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ConsultarEmpresasUauWebPorStatusCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarEmpresasUauWebPorStatusCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for ConsultarConfPortalPorEmpresaHospedagem completion; the Principal variant
    ''' further down has its own type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ConsultarConfPortalPorEmpresaHospedagemCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarConfPortalPorEmpresaHospedagemCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for ConsultarConfPortalProducaoPorEmpresa completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ConsultarConfPortalProducaoPorEmpresaCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarConfPortalProducaoPorEmpresaCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for ConsultarConfPortalPorEmpresaHospedagemPrincipal completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ConsultarConfPortalPorEmpresaHospedagemPrincipalCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarConfPortalPorEmpresaHospedagemPrincipalCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for ConsultarDesenvolvedoresPorEmpresaAmbiente completion; VB also accepts a
    ''' handler with no parameters here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ConsultarDesenvolvedoresPorEmpresaAmbienteCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarDesenvolvedoresPorEmpresaAmbienteCompletedEventArgs)
    
End Namespace
