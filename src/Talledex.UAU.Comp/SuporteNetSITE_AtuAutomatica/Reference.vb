' Declares delegates for the asynchronous completion events of three SuporteNetSITE_AtuAutomatica
' web service calls, each taking the sender and that call's completed-event arguments, in the form
' System.Web.Services proxies use.
Imports System
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SuporteNetSITE_AtuAutomatica
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AtualizarListaLogUsoApiBufferComRetornoCompletedEventHandler(ByVal sender As Object, ByVal e As AtualizarListaLogUsoApiBufferComRetornoCompletedEventArgs)
    
    ''' <summary>
    ''' AtualizarLogInconsistenciaBuffer and AtualizarLogInconsistencia each have their own delegate
    ''' and event-argument type, though their names differ only by Buffer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AtualizarLogInconsistenciaBufferCompletedEventHandler(ByVal sender As Object, ByVal e As AtualizarLogInconsistenciaBufferCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")>  _
    Public Delegate Sub AtualizarLogInconsistenciaCompletedEventHandler(ByVal sender As Object, ByVal e As AtualizarLogInconsistenciaCompletedEventArgs)
    
End Namespace
