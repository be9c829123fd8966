' Event types of the asynchronous calls of this web reference (the …CompletedEventHandler
' delegates and …CompletedEventArgs classes), as the web reference generator writes them.

Namespace SuporteNetSITE_Usuario
    
    ''' <summary>
    ''' Handler type for VincularUsrSiteAoUsrUau completion; every operation in this group has a
    ''' dedicated args class, and none uses the bare AsyncCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub VincularUsrSiteAoUsrUauCompletedEventHandler(ByVal sender As Object, ByVal e As VincularUsrSiteAoUsrUauCompletedEventArgs)
    
    ''' <summary>
    ''' CriarNovoUsuarioVinculado handlers take their own args type and cannot be shared with the
    ''' Alterar handler below unless the parameter is widened.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub CriarNovoUsuarioVinculadoCompletedEventHandler(ByVal sender As Object, ByVal e As CriarNovoUsuarioVinculadoCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for AlterarUsuarioVinculado completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AlterarUsuarioVinculadoCompletedEventHandler(ByVal sender As Object, ByVal e As AlterarUsuarioVinculadoCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for DesvincularUsuario completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub DesvincularUsuarioCompletedEventHandler(ByVal sender As Object, ByVal e As DesvincularUsuarioCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for SincronizarUsuariosInativos completion; its args class differs from the
    ''' Ativos one even though the operations pair up.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub SincronizarUsuariosInativosCompletedEventHandler(ByVal sender As Object, ByVal e As SincronizarUsuariosInativosCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for SincronizarUsuariosAtivos completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub SincronizarUsuariosAtivosCompletedEventHandler(ByVal sender As Object, ByVal e As SincronizarUsuariosAtivosCompletedEventArgs)
    
    ''' <summary>
    ''' VerificarEmailDuplicado and its PorEmpresa variant have distinct handler types, so one
    ''' method serves both only if it declares e as a common base type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub VerificarEmailDuplicadoCompletedEventHandler(ByVal sender As Object, ByVal e As VerificarEmailDuplicadoCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for VerificarEmailDuplicadoPorEmpresa completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub VerificarEmailDuplicadoPorEmpresaCompletedEventHandler(ByVal sender As Object, ByVal e As VerificarEmailDuplicadoPorEmpresaCompletedEventArgs)
    
    ''' <summary>
    ''' ConsultarUsuarioPorEmpresa and ConsultarUsuarioPorEmpresas differ by one letter; attaching a
    ''' method built for one to the other fails at compile time because the args types differ.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ConsultarUsuarioPorEmpresaCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarUsuarioPorEmpresaCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for ConsultarUsuarioPorEmpresas completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ConsultarUsuarioPorEmpresasCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarUsuarioPorEmpresasCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for UsuarioPossuiEquipe completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub UsuarioPossuiEquipeCompletedEventHandler(ByVal sender As Object, ByVal e As UsuarioPossuiEquipeCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for SincronizarUsuariosRDStation completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub SincronizarUsuariosRDStationCompletedEventHandler(ByVal sender As Object, ByVal e As SincronizarUsuariosRDStationCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for ConsultarUsuarioSupnet completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ConsultarUsuarioSupnetCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultarUsuarioSupnetCompletedEventArgs)
    
End Namespace
