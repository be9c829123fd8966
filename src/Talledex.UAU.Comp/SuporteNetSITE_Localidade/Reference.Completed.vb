' Event types of the asynchronous calls of this web reference (the …CompletedEventHandler
' delegates and …CompletedEventArgs classes), as the web reference generator writes them.

Namespace SuporteNetSITE_Localidade
    
    ''' <summary>
    ''' Handler signature for ConsultaLogradouro completion, with e typed to that operation's args
    ''' class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ConsultaLogradouroCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaLogradouroCompletedEventArgs)
    
    ''' <summary>
    ''' ConsultaBairro has its own handler type; a method written for ConsultaLogradouro's args
    ''' cannot be attached here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ConsultaBairroCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaBairroCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for ConsultaCidade completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ConsultaCidadeCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaCidadeCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for ConsultaUndfederativa completion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ConsultaUndfederativaCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaUndfederativaCompletedEventArgs)
    
    ''' <summary>
    ''' Handler type for ConsultaNacao completion; VB also accepts a parameterless handler here
    ''' through relaxed delegate conversion.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub ConsultaNacaoCompletedEventHandler(ByVal sender As Object, ByVal e As ConsultaNacaoCompletedEventArgs)
    
End Namespace
